' Handles events of the main form: adding and removing steel sections, filling section details
' from combo boxes, saving and opening XML projects, switching language, setting node restraint
' options, and running and exporting a modal analysis. Most handlers pass straight to shared
' modules (CompilaStruttura, CalcoloModale, FileXML, Funzionalità) and read or write controls
' through START.PRINCIPALE. Structure data lives in shared 1-based arrays such as
' CompilaStruttura.Nodi and MatriceTRePIL, where the first row whose column 1 is Nothing ends the
' filled rows. The Excel export stops unless one of two modal-analysis flags is already set.
Imports Microsoft.Office.Interop
Namespace LordaRio
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Button41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button41.Click
        Call CompilaStruttura.NuovaSezioneIHC()

    End Sub


    ''' <summary>
    ''' Looks up the chosen name in CompilaStruttura.SezioniAcciaio by linear search from row 1 and
    ''' copies that row's fixed columns into the display labels. Column 0 holds the name, and
    ''' columns 2, 3, 4, 5, 8, 19, 17, 9 and 13 feed height, width, web, flange, area, edge distance
    ''' and the three inertias. The first match wins because the method exits there. If no row
    ''' matches, the labels keep their previous values.
    ''' </summary>
    Private Sub ComboBoxSezPresIPEHE_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSezPresIPEHE.SelectedIndexChanged

        ' The label is set first because the loop below reads the name back from it rather than
        ' from the combo box.
        START.PRINCIPALE.LabelNomeIPEHE.Text = START.PRINCIPALE.ComboBoxSezPresIPEHE.Text


        Dim i_S As Integer
        Dim NomeSez_S As String
        For i_S = 1 To UBound(CompilaStruttura.SezioniAcciaio, 1)
            NomeSez_S = START.PRINCIPALE.LabelNomeIPEHE.Text
            If CompilaStruttura.SezioniAcciaio(i_S, 0) = NomeSez_S Then
                'INSERISCE NELLA FINESTRA INS NUOVA SEZIONE LE GENERICHE INERZIE
                START.PRINCIPALE.LabelHIPEHE.Text = CompilaStruttura.SezioniAcciaio(i_S, 2)
                START.PRINCIPALE.LabelBIPEHE.Text = CompilaStruttura.SezioniAcciaio(i_S, 3)
                START.PRINCIPALE.LabelspessAnima.Text = CompilaStruttura.SezioniAcciaio(i_S, 4)
                START.PRINCIPALE.LabelspessAla.Text = CompilaStruttura.SezioniAcciaio(i_S, 5)
                START.PRINCIPALE.LabelAreaIPEHE.Text = CompilaStruttura.SezioniAcciaio(i_S, 8)
                ' Column 19 can be empty for some sections, so a dash is shown instead of leaving
                ' the label blank.
                If CompilaStruttura.SezioniAcciaio(i_S, 19) <> Nothing Then
                    START.PRINCIPALE.LabelDistBordBaricen.Text = CompilaStruttura.SezioniAcciaio(i_S, 19)
                Else
                    START.PRINCIPALE.LabelDistBordBaricen.Text = "-"
                End If
                START.PRINCIPALE.LabelIxIPEHE.Text = CompilaStruttura.SezioniAcciaio(i_S, 17)
                START.PRINCIPALE.LabelIyIPEHE.Text = CompilaStruttura.SezioniAcciaio(i_S, 9)
                START.PRINCIPALE.LabelIzIPEHE.Text = CompilaStruttura.SezioniAcciaio(i_S, 13)
                Exit Sub
            End If
        Next

    End Sub


    Private Sub Button40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button40.Click
        'SEZIONE IPE HE NELL'ELENCO DELLE SEZIONI IN CMPL STR
        Call CompilaStruttura.EliminaSezioneIHC()

    End Sub



    Private Sub SalvaToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalvaToolStripButton.Click

        ' Saving to a new name must be allowed, so the chosen file does not have to exist yet.
        SaveFileDialog1.CheckFileExists = False
        ' Determina il filtro usato per la scelta del nome file
        SaveFileDialog1.Filter = "File xml|*.xml"
        ' Visualizza la finestra di dialogo Salva con nome.
        If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim NomeFileSaveAs As String
            NomeFileSaveAs = SaveFileDialog1.FileName
            ' The path is stored on FileXML.NomeFile before the write, so it stays available as
            ' shared state after the call.
            FileXML.NomeFile = NomeFileSaveAs

            FileXML.CreaFileXML(FileXML.NomeFile)

        Else
            ' On cancel nothing is written and FileXML.NomeFile keeps its earlier value.
            MsgBox("Struttura non salvata")

        End If

    End Sub

    ''' <summary>
    ''' Opens an XML project chosen by the user. When the first element row of MatriceTRePIL already
    ''' holds data, the user must confirm, because loading replaces the current structure.
    ''' </summary>
    Private Sub ApriToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApriToolStripButton.Click

        OpenFileDialog1.CheckFileExists = True

        ' Determina il filtro usato per la scelta del nome file
        OpenFileDialog1.Filter = "File xml|*.xml"
        ' Visualizza la finestra di dialogo Apri.
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            'SE NELLA GRIGLIA CI SONO DATI VIENI EMESSO MESSAGGIO DI AVVISO PER CONFERMARE 
            If CompilaStruttura.MatriceTRePIL(1, 1) <> Nothing Then
                Dim myString1 As String
                Dim myString2 As String
                Dim Mybox As Object
                Dim Stile As Object
                myString2 = "Aprendo un altro progetto i dati attuali andranno persi." + vbCrLf + "Procedere?"
                ' vbDefaultButton2 makes No the default button, so pressing Enter cancels the
                ' load.
                Stile = vbYesNo + vbCritical + vbDefaultButton2
                myString1 = "ATTENZIONE"
                Mybox = MsgBox(myString2, Stile, myString1)
                If Mybox = vbYes Then

                Else
                    ' Choosing No leaves both FileXML.NomeFile and the current data untouched.
                    Exit Sub
                End If
            End If

            Dim NomeFileSaveAs As String
            NomeFileSaveAs = OpenFileDialog1.FileName
            ' As in save, the path is stored on FileXML.NomeFile before ApriFileXML reads it.
            FileXML.NomeFile = NomeFileSaveAs

            FileXML.ApriFileXML(FileXML.NomeFile)

        Else
            MsgBox("Struttura non importata")

        End If

    End Sub


    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        'PASSAGGIO ALLA VERSIONE ITALIANA
        Call Funzionalità.VersioneItaliana()

    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        'PASSAGGIO ALLA VERSIONE INGLESE
        Call Funzionalità.VersioneInglese()

    End Sub


    ''' <summary>
    ''' The three node-type option buttons drive the six restraint check boxes. Free nodes check all
    ''' six and lock the group, blocked nodes clear all six and unlock it for editing, and
    ''' foundation nodes clear all six and lock it. Each handler acts only when its own button
    ''' becomes checked, so the handler for the button being unchecked does nothing.
    ''' </summary>
    Private Sub OptionButtonNodiLib_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionButtonNodiLib.CheckedChanged
        If OptionButtonNodiLib.Checked = True Then
            GroupBoxSvincoli.Enabled = False
            CheckButtonSpostX.Checked = True
            CheckButtonSpostY.Checked = True
            CheckButtonSpostZ.Checked = True
            CheckButtonRotazX.Checked = True
            CheckButtonRotazY.Checked = True
            CheckButtonRotazZ.Checked = True
        End If
    End Sub

    Private Sub OptionButtonNodiBloc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionButtonNodiBloc.CheckedChanged
        If OptionButtonNodiBloc.Checked = True Then
            GroupBoxSvincoli.Enabled = True
            CheckButtonSpostX.Checked = False
            CheckButtonSpostY.Checked = False
            CheckButtonSpostZ.Checked = False
            CheckButtonRotazX.Checked = False
            CheckButtonRotazY.Checked = False
            CheckButtonRotazZ.Checked = False

        End If

    End Sub

    Private Sub OptionButtonNodiFond_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionButtonNodiFond.CheckedChanged
        If OptionButtonNodiFond.Checked = True Then
            CheckButtonSpostX.Checked = False
            CheckButtonSpostY.Checked = False
            CheckButtonSpostZ.Checked = False
            CheckButtonRotazX.Checked = False
            CheckButtonRotazY.Checked = False
            CheckButtonRotazZ.Checked = False
            GroupBoxSvincoli.Enabled = False

        End If

    End Sub

    '*****COMANDO PER TEST****
    Private Sub Button42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button42.Click

        ' Needs one of the two modal mass-matrix flags to be true, so the exported arrays are
        ' filled before Excel is started.
        If SpiaCalcoloxMATGLOBModaleMASSGlob = False And SpiaCalcoloxMATGLOBModaleMASSGlobVelox = False Then
            MsgBox("Non ci sono Valori da esportare. E' necessario lanciare una Analisi Modale.")
            Exit Sub
        End If

        Dim i_N As Integer
        'VERIFICA SE CI SONO STRUTTURA IN CMLPSTR
        For i_N = 1 To UBound(CompilaStruttura.Nodi, 1)
            If CompilaStruttura.Nodi(i_N, 1) = Nothing Then Exit For
        Next
        ' i_N = 1 means the first node row is empty. So this branch catches an empty node
        ' table, or an empty first element row.
        If i_N = 1 Or CompilaStruttura.MatriceTRePIL(1, 1) = Nothing Then
            MsgBox("Nessuna struttura da Esportare")
            Exit Sub

        End If


        Dim ExcelApp As Excel.Application
        ' Starts a new visible Excel instance through COM interop. It stays open after the export
        ' for the user to inspect.
        ExcelApp = New Excel.Application
        ExcelApp.Visible = True
        'Aggiungo un nuovo foglio EXCEL
        Dim WorkBk As Excel.Workbook
        Dim WorkSht1, WorkSht2, WorkSht3, WorkSht4 As Excel.Worksheet
        WorkBk = ExcelApp.Workbooks.Add

        ' Each Sheets.Add puts the new sheet in front, so the tabs end up as K, Autovettori,
        ' Autovalori and MassGlob, ahead of the workbook's default sheets.
        WorkSht1 = WorkBk.Sheets.Add   ' Aggiungo un foglio in cima
        WorkSht2 = WorkBk.Sheets.Add   ' Aggiungo un foglio in cima
        WorkSht3 = WorkBk.Sheets.Add
        WorkSht4 = WorkBk.Sheets.Add

        WorkSht1.Name = "MassGlob"
        WorkSht2.Name = "Autovalori"
        WorkSht3.Name = "Autovettori"
        WorkSht4.Name = "K"


        'MATRICE MASSA GLOBALE
        Dim i1, j1 As Integer

        ' Writes a square block using the row bound for both dimensions. Row and column 0 of the
        ' array are skipped, and Excel cells are 1-based too.
        For i1 = 1 To UBound(MassGlob, 1)
            For j1 = 1 To UBound(MassGlob, 1)
                WorkSht1.Cells(i1, j1) = MassGlob(i1, j1)
            Next
        Next

        'AUTOVALORI
        Dim i77 As Integer

        ' Each row i77 writes column 2 of the eigenvalue table, then its square root, then 6.28
        ' divided by that root. For example, an eigenvalue of 100 gives 100, 10 and 0.628.
        For i77 = 1 To UBound(CalcoloModale.Autovalori, 1)
            WorkSht2.Cells(i77, 1) = Autovalori(i77, 2)
            WorkSht2.Cells(i77, 2) = Math.Sqrt(Autovalori(i77, 2))
            WorkSht2.Cells(i77, 3) = 6.28 / Math.Sqrt(Autovalori(i77, 2))

        Next

        'MATRICE RIGIDEZZA MDL
        For i1 = 1 To UBound(MATGLOBMdl, 1)
            For j1 = 1 To UBound(MATGLOBMdl, 1)
                WorkSht4.Cells(i1, j1) = MATGLOBMdl(i1, j1)
            Next
        Next
        'AUTOVETTORI
        For i1 = 1 To UBound(Autovettori, 1)
            ' As with the mass matrix, the eigenvector block is written as square, using the row
            ' bound for both loops.
            For j1 = 1 To UBound(Autovettori, 1)
                WorkSht3.Cells(i1, j1) = Autovettori(i1, j1)
            Next
        Next

        ExcelApp.Visible = True
        MsgBox("Autovalori Esportati")

    End Sub


    Private Sub Button29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button29.Click
        Call CalcoloModale.SpostataModale()

    End Sub

    Private Sub Button43_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button43.Click
        'Pulizia dati su spositazioni Modali
        Call CalcoloModale.EliminaSpostataModale()

    End Sub


    ''' <summary>
    ''' Runs the modal analysis. It refreshes the modal model, counts its nodes, validates the
    ''' requested number of modes and the load combination, then checks that a structure exists with
    ''' more than one element. It then builds the global mass matrix, stops on the 50-node limit or
    ''' an unstable structure, and passes a copy of MassGlobinvxMATGLOBMdl to otherEGV.rg before
    ''' reordering the results.
    ''' </summary>
    Private Sub Button45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button45.Click

        ' This call runs before the node count below, which reads CalcoloModale.NodiMdl.
        Call CalcoloModale.AggiornaStrutturaGlobalexModale()

        START.PRINCIPALE.ProgressBar2.Value = 10

        Dim i_N As Integer
        Dim NodiTOTALI, NodiVINCOLATI As Integer
        'VERIFICA I NODI TOTALI DELLA STRUTTURA MODELLATA
        For i_N = 1 To UBound(CalcoloModale.NodiMdl, 1)
            If CalcoloModale.NodiMdl(i_N, 1) = Nothing Then Exit For
        Next

        ' The loop stops at the first empty row, or at UBound + 1, so i_N - 1 is the number of
        ' filled node rows.
        NodiTOTALI = i_N - 1

        Dim i1 As Integer
        For i1 = 1 To NodiTOTALI
            ' Only nodes marked "NodoBloc" are counted as restrained and removed from the
            ' degree-of-freedom count below.
            If CalcoloModale.NodiMdl(i1, 2) = "NodoBloc" Then
                NodiVINCOLATI = NodiVINCOLATI + 1

            End If

        Next




        'VERIFICA SE IL NUMERO DELL'UTENTE E SUPERIORE AL NUMERO DI NODI NON VINCOLATI MDL
        If START.PRINCIPALE.TextBoxNumSpostModal.Text = "" Then
            ' An empty box defaults to 10 modes before the numeric check runs.
            START.PRINCIPALE.TextBoxNumSpostModal.Text = 10  'imposta 10 spostate Modali default
        End If
        If Not (IsNumeric(START.PRINCIPALE.TextBoxNumSpostModal.Text)) Then
            MsgBox("Inserire Numero di spostate Modali come valore numerici interi")

            Exit Sub
        Else
            'verifica numero delle spostate modali massimo
            If START.PRINCIPALE.TextBoxNumSpostModal.Text > (NodiTOTALI - NodiVINCOLATI) * 6 Then
                MsgBox("Si possono calcolare massimo " + CStr((NodiTOTALI - NodiVINCOLATI) * 6) + " spostate." + vbCrLf + "Rilanciare Analisi Modale con il corretto numero di spostate")
                Exit Sub

            End If

            'Acquisizione spostate modali
            NumSpostate = START.PRINCIPALE.TextBoxNumSpostModal.Text

            'Definisco la combinazione di carico PP sismici necessari per il calcolo delle masse
            'VB Controllo che sia selezionata una comb. di carico altrimenti messaggio da selezionare comb carico
            If START.PRINCIPALE.ComboBoxCalcCombcar.Text = "" Then
                MsgBox("Attivare una combinazione di carico esistente nel relativo pannello 'Combinazioni di Carico'.")
                Exit Sub
            End If

            Dim i_C As Integer
            ' The loop matches the selected name against column 2 of Calcolo.Combinazioni.
            For i_C = 1 To UBound(Calcolo.Combinazioni, 1)
                If START.PRINCIPALE.ComboBoxCalcCombcar.Text = Calcolo.Combinazioni(i_C, 2) Then
                    Exit For
                End If
            Next

            ' When the name is not found, the For loop ends with i_C one past the upper bound, and
            ' that value is how the missing combination is detected.
            If i_C = UBound(Calcolo.Combinazioni, 1) + 1 Then

                MsgBox("Attivare una combinazione di carico esistente nel relativo pannello 'Combinazioni di Carico'.")
                Exit Sub

            End If

            Dim i3 As Integer
            For i3 = 1 To UBound(CompilaStruttura.Nodi, 1)
                If CompilaStruttura.Nodi(i3, 1) = Nothing Then Exit For
            Next

            'VERIFICA SE CI SONO STRUTTURA IN CMLPSTR
            If CompilaStruttura.Nodi(1, 1) = Nothing Or CompilaStruttura.MatriceTRePIL(1, 1) = Nothing Then
                MsgBox("Nessuna struttura da analizzare")
                Exit Sub

            End If

            Dim i4 As Integer
            For i4 = 1 To UBound(CompilaStruttura.MatriceTRePIL, 1)
                If CompilaStruttura.MatriceTRePIL(i4, 1) = Nothing Then Exit For
            Next

            ' The loop stops at the first empty element row, so i4 = 2 means only row 1 is filled
            ' and the structure has a single element.
            If i4 = 2 Then
                MsgBox("Non è possibile eseguire Analisi Modale per un solo elemento")
                Exit Sub

            End If

            'CHIAMA SUBROUTINE DI CALCOLO MATRICE DI MASSA GLOBALE
            Call CalcoloModale.CalcoloxMATGLOBModaleMASSGlob()

            'VERIFICA NUMERO MASSIMO DI NODI E INTERROMPE ANALISI
            If impedimento50nodi = 0 Then
                ' impedimento50nodi is checked right after the mass-matrix call. A value of 0
                ' stops the analysis and resets the progress bar.
                MsgBox(" Si possono calcolare strutture con un massimo di 50 nodi compresi quelli per le suddivisioni delle travi di fondazione.")
                START.PRINCIPALE.ProgressBar2.Value = 0
                Exit Sub
            End If

            'CALCOLO AUTOVALORI E AUTOVETTORI  

            If spiaMatGlobMdl_Labile = True Then
                MsgBox("La struttura è labile. L'analisi non è stata eseguita.")
                Exit Sub
            End If

            'PROGRESSBAR 30%
            START.PRINCIPALE.ProgressBar2.Value = 30

            ' The work arrays are sized from the upper bound of MassGlobinvxMATGLOBMdl, so they
            ' keep the same 1-based layout with index 0 unused.
            Dim lambda(UBound(MassGlobinvxMATGLOBMdl, 1)) As Double
            Dim Interchange(UBound(MassGlobinvxMATGLOBMdl, 1)) As Double
            Dim A_bkp(UBound(MassGlobinvxMATGLOBMdl, 1), UBound(MassGlobinvxMATGLOBMdl, 1)) As Double
            Dim Valore_A(UBound(MassGlobinvxMATGLOBMdl, 1), UBound(MassGlobinvxMATGLOBMdl, 1)) As Double

            'PROGRESSBAR 70%
            START.PRINCIPALE.ProgressBar2.Value = 70
            Dim i5, j5 As Integer
            ' The matrix is copied into Valore_A so the eigen solver works on its own array rather
            ' than on the shared matrix.
            For i5 = 1 To UBound(MassGlobinvxMATGLOBMdl, 1)
                For j5 = 1 To UBound(MassGlobinvxMATGLOBMdl, 1)
                    Valore_A(i5, j5) = MassGlobinvxMATGLOBMdl(i5, j5)

                Next
            Next

            'PROGRESSBAR 90%
            START.PRINCIPALE.ProgressBar2.Value = 90

            'CALCOLO AUTOVALORI LAMBDA E AUTOVETTORI Interchange
            otherEGV.rg(Valore_A, lambda, Interchange, 1, A_bkp, 0)

            ' Reordering runs after the solver so the stored eigenvalues and eigenvectors are
            ' arranged before the results are used elsewhere.
            Call CalcoloModale.RiordinoAutovalorieAutovettori()


            'PROGRESSBAR 100%
            START.PRINCIPALE.ProgressBar2.Value = 100
            '--------------------------------------------------------------------------------


            MsgBox("Analisi Modale eseguita")

            ' The bar is cleared only after the user dismisses the completion message.
            START.PRINCIPALE.ProgressBar2.Value = 0

        End If

    End Sub

    Private Sub Button48_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button48.Click

        Call CalcoloModale.CalcoloMassaModalePartecipante2()

    End Sub


    Private Sub Button51_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button51.Click
        'SEZIONE TUBOLARE RETTANGOLARE NELL'ELENCO DELLE SEZIONI IN CMPL STR
        Call CompilaStruttura.NuovaSezioneTubRett()

    End Sub

    Private Sub Button50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button50.Click
        'SEZIONE TUBOLARE RETTANGOLARE NELL'ELENCO DELLE SEZIONI IN CMPL STR
        Call CompilaStruttura.EliminaSezioneTubRett()

    End Sub

    ''' <summary>
    ''' Fills the rectangular tube fields from the CompilaStruttura.Sezioni row whose column 2
    ''' matches the chosen name. Columns 3, 4, 9 and 10 give the editable dimensions, and columns 11
    ''' to 14 give area and inertias rounded to two decimals. The loop has no early exit, so with
    ''' duplicate names the last matching row is the one shown.
    ''' </summary>
    Private Sub ComboBoxSezPresTubRett_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSezPresTubRett.SelectedIndexChanged

        START.PRINCIPALE.TextBoxNomeSezTubRett.Text = START.PRINCIPALE.ComboBoxSezPresTubRett.Text

        Dim i_S As Integer
        For i_S = 1 To UBound(CompilaStruttura.Sezioni, 1)
            If CompilaStruttura.Sezioni(i_S, 2) = START.PRINCIPALE.TextBoxNomeSezTubRett.Text Then
                'INSERISCE NELLA FINESTRA INS NUOVA SEZIONE LE GENERICHE INERZIE
                START.PRINCIPALE.TextBoxBaseTubRett.Text = CompilaStruttura.Sezioni(i_S, 3)
                START.PRINCIPALE.TextBoxAltTubRett.Text = CompilaStruttura.Sezioni(i_S, 4)
                START.PRINCIPALE.TextBoxSpessBaseTubRett.Text = CompilaStruttura.Sezioni(i_S, 9)
                START.PRINCIPALE.TextBoxSpessAltTubRett.Text = CompilaStruttura.Sezioni(i_S, 10)
                ' Math.Round with 2 digits turns, for example, 12.3456 into 12.35 before it is
                ' shown in the label.
                START.PRINCIPALE.LabelAreaSezTubRett.Text = Math.Round(CompilaStruttura.Sezioni(i_S, 11), 2)
                START.PRINCIPALE.LabelInerziaXSezTubRett.Text = Math.Round(CompilaStruttura.Sezioni(i_S, 12), 2)
                START.PRINCIPALE.LabelInerziaYSezTubRett.Text = Math.Round(CompilaStruttura.Sezioni(i_S, 13), 2)
                START.PRINCIPALE.LabelInerziaZSezTubRett.Text = Math.Round(CompilaStruttura.Sezioni(i_S, 14), 2)

            End If
        Next

    End Sub

    Private Sub Button52_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button52.Click

        Call CompilaStruttura.EliminaSezioneCirc()

    End Sub



    Private Sub Button53_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button53.Click
        ' SEZIONE INSERIMENTO SEZIONI CIRCOLARE: INSERISCE NELL'ELENCO SEZIONI IN CMPL STR, SU FORM  E IN DB
        Call CompilaStruttura.NuovaSezioneCirc()


    End Sub

    Private Sub Button55_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button55.Click

        Call CompilaStruttura.NuovaSezioneTubCirc()

    End Sub



End Class
End Namespace
