' Each button handler on this form passes its click straight to a named command routine, and the
' combo-box handlers copy a stored record back into the input controls so the user can view or
' edit it. The combo handlers look up the selected name in the shared tables Carichi, Sezioni,
' Materiali and SezioniAcciaio, starting at row 1, and write into the controls through PRINCIPALE.
' A Carichi row's type code, in column 1, decides which option buttons are checked. Substrings of
' that code are tested, so the handlers depend on its exact letter layout.
Imports System.IO
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Imports System.Data.OleDb
Imports Autodesk.AutoCAD.Colors
Imports System.Math


Namespace LordaRio
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        'NUOVO COMANDO TROVA PILASTRI
        Call NuovaTravePilastro()

    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call NuovoNodo()

    End Sub

    Private Sub ButtonEliminaNodo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEliminaNodo.Click

        Call EliminaNodo()

    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click

        Call NuovoMateriale()

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Call NuovaSezioneRett()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Call EliminaElemento()


    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        Call RichiamaElemento()

    End Sub

    ''' <summary>
    ''' Fills the distributed or thermal load panel from the Carichi row whose column 2 matches the
    ''' chosen name: column 3 is the value and column 8 the seismic-mass flag. The loop never exits
    ''' early, so if several rows share a name, the last matching row's values are the ones left in
    ''' the controls.
    ''' </summary>
    Private Sub ComboBoxCarPres_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxCarPres.SelectedIndexChanged
        'MODIFICA CARICO PRESENTE
        PRINCIPALE.TextBoxNomeCar.Text = PRINCIPALE.ComboBoxCarPres.Text
        ' UBound gives the upper bound of the first dimension; starting at 1 means row 0 is never
        ' read.
        For i = 1 To UBound(Carichi)
            If Carichi(i, 2) = PRINCIPALE.TextBoxNomeCar.Text Then
                ' Mid takes three characters starting at position 5: for "CarYDisVar" that is
                ' C-a-r-Y, then "Dis". For "CarXTerAcc" it yields "Ter". Any other code matches
                ' neither branch and changes nothing.
                If Mid(Carichi(i, 1), 5, 3) = "Dis" Then
                    PRINCIPALE.TextBoxCarDis.Text = Carichi(i, 3)
                    ' Only the exact text "YesMassaSismica" checks the box. Any other content,
                    ' including empty, unchecks it.
                    If Carichi(i, 8) = "YesMassaSismica" Then
                        PRINCIPALE.CheckBoxCarMassaSism.Checked = True
                    Else
                        PRINCIPALE.CheckBoxCarMassaSism.Checked = False
                    End If
                    ' Each matching code checks two buttons: the load category from its last three
                    ' letters (Per, Var, Acc) and the direction from its fourth letter (X, Y, Z).
                    ' Buttons are only ever set to True here, never cleared by this code.
                    If Carichi(i, 1) = "CarXDisPer" Then
                        PRINCIPALE.OptionButtonCarDisPer.Checked = True
                        PRINCIPALE.OptionButtonCarXDis.Checked = True
                    End If
                    If Carichi(i, 1) = "CarXDisVar" Then
                        PRINCIPALE.OptionButtonCarDisVar.Checked = True
                        PRINCIPALE.OptionButtonCarXDis.Checked = True
                    End If
                    If Carichi(i, 1) = "CarXDisAcc" Then
                        PRINCIPALE.OptionButtonCarDisAcc.Checked = True
                        PRINCIPALE.OptionButtonCarXDis.Checked = True
                    End If

                    If Carichi(i, 1) = "CarYDisPer" Then
                        PRINCIPALE.OptionButtonCarDisPer.Checked = True
                        PRINCIPALE.OptionButtonCarYDis.Checked = True
                    End If
                    If Carichi(i, 1) = "CarYDisVar" Then
                        PRINCIPALE.OptionButtonCarDisVar.Checked = True
                        PRINCIPALE.OptionButtonCarYDis.Checked = True
                    End If
                    If Carichi(i, 1) = "CarYDisAcc" Then
                        PRINCIPALE.OptionButtonCarDisAcc.Checked = True
                        PRINCIPALE.OptionButtonCarYDis.Checked = True
                    End If

                    If Carichi(i, 1) = "CarZDisPer" Then
                        PRINCIPALE.OptionButtonCarDisPer.Checked = True
                        PRINCIPALE.OptionButtonCarZDis.Checked = True
                    End If
                    If Carichi(i, 1) = "CarZDisVar" Then
                        PRINCIPALE.OptionButtonCarDisVar.Checked = True
                        PRINCIPALE.OptionButtonCarZDis.Checked = True
                    End If
                    If Carichi(i, 1) = "CarZDisAcc" Then
                        PRINCIPALE.OptionButtonCarDisAcc.Checked = True
                        PRINCIPALE.OptionButtonCarZDis.Checked = True
                    End If

                ElseIf Mid(Carichi(i, 1), 5, 3) = "Ter" Then
                    PRINCIPALE.TextBoxCarTer.Text = Carichi(i, 3)
                    If Carichi(i, 1) = "CarXTerPer" Then
                        PRINCIPALE.OptionButtonCarTerPer.Checked = True
                        PRINCIPALE.OptionButtonCarXTer.Checked = True
                    End If
                    If Carichi(i, 1) = "CarXTerVar" Then
                        PRINCIPALE.OptionButtonCarTerVar.Checked = True
                        PRINCIPALE.OptionButtonCarXTer.Checked = True
                    End If
                    If Carichi(i, 1) = "CarXTerAcc" Then
                        PRINCIPALE.OptionButtonCarTerAcc.Checked = True
                        PRINCIPALE.OptionButtonCarXTer.Checked = True
                    End If

                End If
            End If
        Next i
    End Sub


    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Call NuovoCaricoDistribuito()


    End Sub
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Call NuovoCaricoConcentrato()

    End Sub
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Call NuovoCaricoTermico()

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Call EliminaSezione()


    End Sub
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Call EliminaMateriale()


    End Sub

    ''' <summary>
    ''' Fills the concentrated force or moment panel from the first Carichi row whose name matches.
    ''' Exit For stops at that row, unlike the distributed-load handler, which keeps scanning.
    ''' </summary>
    Private Sub ComboBoxCarConPres_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxCarConPres.SelectedIndexChanged
        ' MODIFICA CARICO PRESENTE DA TESTO

        PRINCIPALE.TextBoxNomeCarCon.Text = PRINCIPALE.ComboBoxCarConPres.Text
        For i = 1 To UBound(Carichi)
            If Carichi(i, 2) = PRINCIPALE.TextBoxNomeCarCon.Text Then
                PRINCIPALE.TextBoxCarCon.Text = Carichi(i, 3)
                ' Mid from position 8 for up to 10 characters: "CarConXPer" gives "Per". A code
                ' with extra characters after the category would give a longer string and match
                ' none of the three tests.
                If Mid(Carichi(i, 1), 8, 10) = "Per" Then
                    PRINCIPALE.OptionButtonCarConPer.Checked = True
                End If
                If Mid(Carichi(i, 1), 8, 10) = "Var" Then
                    PRINCIPALE.OptionButtonCarConVar.Checked = True
                End If
                If Mid(Carichi(i, 1), 8, 10) = "Acc" Then
                    PRINCIPALE.OptionButtonCarConAcc.Checked = True
                End If

                ' The first seven characters select both the kind (Con for a force, Mom for a
                ' moment) and the axis. For example, "CarMomZAcc" checks OptionButtonCarMomZ here
                ' and OptionButtonCarConAcc above.
                If Strings.Left(Carichi(i, 1), 7) = "CarConX" Then

                    PRINCIPALE.OptionButtonCarConX.Checked = True
                End If
                If Strings.Left(Carichi(i, 1), 7) = "CarConY" Then
                    PRINCIPALE.OptionButtonCarConY.Checked = True
                End If
                If Strings.Left(Carichi(i, 1), 7) = "CarConZ" Then
                    PRINCIPALE.OptionButtonCarConZ.Checked = True
                End If
                If Strings.Left(Carichi(i, 1), 7) = "CarMomX" Then
                    PRINCIPALE.OptionButtonCarMomX.Checked = True
                End If
                If Strings.Left(Carichi(i, 1), 7) = "CarMomY" Then
                    PRINCIPALE.OptionButtonCarMomY.Checked = True
                End If
                If Strings.Left(Carichi(i, 1), 7) = "CarMomZ" Then
                    PRINCIPALE.OptionButtonCarMomZ.Checked = True
                End If

                Exit For
            End If
        Next i

    End Sub


    ''' <summary>
    ''' Shows a rectangular section: columns 3 and 4 go to the base and height boxes. Columns 11 to
    ''' 14 go to the area and three inertia labels, rounded to two decimals, so 1234.5678 appears as
    ''' 1234.57. All matching rows are visited, so the last match wins.
    ''' </summary>
    Private Sub ComboBoxSezPres_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSezPres.SelectedIndexChanged
        PRINCIPALE.TextBoxNomeSezRett.Text = PRINCIPALE.ComboBoxSezPres.Text
        For i = 1 To UBound(Sezioni)
            If Sezioni(i, 2) = PRINCIPALE.TextBoxNomeSezRett.Text Then
                PRINCIPALE.TextBoxBaseRett.Text = Sezioni(i, 3)
                PRINCIPALE.TextBoxAltRett.Text = Sezioni(i, 4)
                PRINCIPALE.LabelAreaSezRett.Text = Math.Round(Sezioni(i, 11), 2)
                PRINCIPALE.LabelInerziaXSezRett.Text = Math.Round(Sezioni(i, 12), 2)
                PRINCIPALE.LabelInerziaYSezRett.Text = Math.Round(Sezioni(i, 13), 2)
                PRINCIPALE.LabelInerziaZSezRett.Text = Math.Round(Sezioni(i, 14), 2)

            End If

        Next i

    End Sub

    ''' <summary>
    ''' Materiali columns used: 1 is the kind, 2 the name, 3 the modulus, 4 Poisson, 6 the value for
    ''' TextBoxPS, and 7 thermal expansion. Column 5 is not shown. The loop does not stop at the
    ''' first match.
    ''' </summary>
    Private Sub ComboBoxMatPres_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxMatPres.SelectedIndexChanged
        PRINCIPALE.TextBoxNomeMat.Text = PRINCIPALE.ComboBoxMatPres.Text

        For i = 1 To UBound(Materiali)

            If PRINCIPALE.TextBoxNomeMat.Text = Materiali(i, 2) Then

                ' A kind other than the three listed strings leaves all three radio buttons
                ' unchanged, while the text boxes below are still filled.
                If Materiali(i, 1) = "CALCESTRUZZO" Then
                    PRINCIPALE.RadioButtonCalces.Checked = True
                ElseIf Materiali(i, 1) = "ACCIAIO" Then
                    PRINCIPALE.RadioButtonAcciaio.Checked = True
                ElseIf Materiali(i, 1) = "PERSONAL" Then
                    PRINCIPALE.RadioButtonMatPers.Checked = True
                End If

                ' This writes back the same name that was just matched, so the box text does not
                ' change.
                PRINCIPALE.TextBoxNomeMat.Text = Materiali(i, 2)
                PRINCIPALE.TextBoxModuloE.Text = Materiali(i, 3)
                PRINCIPALE.TextBoxPoisson.Text = Materiali(i, 4)
                PRINCIPALE.TextBoxPS.Text = Materiali(i, 6)
                PRINCIPALE.TextBoxDilTermica.Text = Materiali(i, 7)

            End If

        Next i

    End Sub

    ''' <summary>
    ''' Button10 and Button11 both run EliminaCarico, whichever panel they sit on.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        'ELIMINA CREATO POLILINEA CARICO DISTRIBUITO
        Call EliminaCarico()
    End Sub

    ''' <summary>
    ''' Both this button and Button10 call EliminaCarico.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        'ELIMINA CREATO POLILINEA CARICO CONCENTRATO
        Call EliminaCarico()

    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        Call AggiornaStrutturaGlobale()

    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        Call CalcoloStatico()

    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Call NuovaFondazione()
    End Sub

    ''' <summary>
    ''' Button19_Click_1 further down also runs Diagrammi.
    ''' </summary>
    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call Diagrammi()

    End Sub

    ''' <summary>
    ''' Draws the 3D structure according to the display choice. If none of the three radio buttons
    ''' is checked, only a message appears and nothing is drawn.
    ''' </summary>
    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click

        If RadioButtonVisElem.Checked = False And RadioButtonVisNodi.Checked = False And RadioButtonVisNodiElem.Checked = False Then
            MsgBox("Nel Pannello Generale scegliere cosa visualizzare")
        Else
            If RadioButtonVisNodi.Checked = True Then
                Call StrutturaNodi3D()
            End If

            If RadioButtonVisElem.Checked = True Then
                Call Struttura3D()
            End If

            ' The combined choice draws elements first, then nodes, by reusing the two single-mode
            ' routines.
            If RadioButtonVisNodiElem.Checked = True Then
                Call Struttura3D()
                Call StrutturaNodi3D()
            End If

        End If

    End Sub

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        Call EliminaStruttura3D()

    End Sub

    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        Call NumeraAste()

    End Sub

    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        Call EliminaTestoAste()

    End Sub

    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
        Call NumeraNodi()

    End Sub

    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        Call EliminaTestoNodi()

    End Sub

    ''' <summary>
    ''' Button27_Click_1 further down also runs EliminaDiagrammi.
    ''' </summary>
    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call EliminaDiagrammi()

    End Sub

    ''' <summary>
    ''' Concentrated loads drawn on screen are removed by EliminaCaricoConcentrato, not by the
    ''' EliminaCarico used by Button10 and Button11.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        'ELIMINA CREATO POLILINEA CARICO CONCENTRATO
        Call EliminaCaricoConcentrato()

    End Sub


    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        'Pulisce la box elementi della finestra RICARICA TRE PILASTRI
        Call CleanTRePILBox()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'Pulisce la box nodi pilastro della finestra RICARICA DEI TRE PILASTRI
        Call CleanNodiBox()

    End Sub

    ''' <summary>
    ''' Shares EliminaElemento with Button3, so both panels delete elements the same way.
    ''' </summary>
    Private Sub Button31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button31.Click
        'ELIMINA ELEMENTO IN ELIMINA ELEMENTI
        Call EliminaElemento()
    End Sub

    Private Sub Button30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button30.Click
        'Pulisce la box nodi finestra RICARICA DEI TRE FONDAZIONE
        Call CleanTRFBox()

    End Sub

    ''' <summary>
    ''' Both this handler and Button19_Click call Diagrammi.
    ''' </summary>
    Private Sub Button19_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        'Disegna deformata di un elemento selezionato
        Call Diagrammi()
    End Sub

    Private Sub Button27_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        Call EliminaDiagrammi()

    End Sub

    Private Sub Button33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button33.Click
        Call NuovaSezionePers()

    End Sub


    Private Sub Button32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button32.Click
        Call EliminaSezionePers()

    End Sub


    ''' <summary>
    ''' For personal sections, column 3 is shown in TextBoxImprontaFond. Columns 11 to 14 are shown
    ''' as in the rectangular case, all rounded to two decimals, and editable text boxes are used
    ''' instead of labels.
    ''' </summary>
    Private Sub ComboBoxSezPresPers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSezPresPers.SelectedIndexChanged
        'VISUALIZZAZIONE CARATTERISTICHE SEZIONE SCELTA DA ELENCO DELLE SEZIONI PERSONALI PRESENTI NEL FILE DATI
        PRINCIPALE.TextBoxNomeSezPers.Text = PRINCIPALE.ComboBoxSezPresPers.Text
        For i = 1 To UBound(Sezioni)
            If Sezioni(i, 2) = PRINCIPALE.TextBoxNomeSezPers.Text Then
                PRINCIPALE.TextBoxImprontaFond.Text = Math.Round(Sezioni(i, 3), 2)
                PRINCIPALE.TextBoxAreaSezPers.Text = Math.Round(Sezioni(i, 11), 2)
                PRINCIPALE.TextBoxInerziaXPers.Text = Math.Round(Sezioni(i, 12), 2)
                PRINCIPALE.TextBoxInerziaYPers.Text = Math.Round(Sezioni(i, 13), 2)
                PRINCIPALE.TextBoxInerziaZPers.Text = Math.Round(Sezioni(i, 14), 2)
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Spostata and EliminaSpostata (Button34) act as a pair for a node's displacement output.
    ''' </summary>
    Private Sub Button35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button35.Click
        Call Spostata()

    End Sub

    Private Sub Button34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button34.Click
        'ELIMINA SPOSTAMENTO STAMPATO DA RISULTATI PER UN NODO
        Call EliminaSpostata()
    End Sub

    ''' <summary>
    ''' Button36 and Button37 draw and erase the distributed-load values for the chosen element.
    ''' Button39 and Button38 do the same for concentrated loads.
    ''' </summary>
    Private Sub Button36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button36.Click
        'DISEGNA VALORI DEL CARICO DISTRIBUITO SELEZIONATO NEL PANNELLO CARICHI PER ELEMENTO SCELTO
        Call DisegnaCarichiDis()

    End Sub

    Private Sub Button37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button37.Click
        'ELIMINA VISUALIZZAZIONE VALORI DEL CARICO DISTRIBUITO SELEZIONATO NEL PANNELLO CARICHI PER ELEMENTO SCELTO
        Call EliminaVisualizzazioneCarichiDis()

    End Sub

    Private Sub Button39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button39.Click
        'DISEGNA VALORI DEL CARICO CONCENTRATO SELEZIONATO NEL PANNELLO CARICHI PER ELEMENTO SCELTO
        Call DisegnaCarichiCon()

    End Sub

    Private Sub Button38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button38.Click
        'ELIMINA VISUALIZZAZIONE VALORI DEL CARICO CONCENTRATO SELEZIONATO NEL PANNELLO CARICHI PER ELEMENTO SCELTO
        Call EliminaVisualizzazioneCarichiCon()

    End Sub

    ''' <summary>
    ''' SezioniAcciaio keeps the profile name in column 0, not column 2 as the other tables do, and
    ''' the search starts at row 1. Exit For stops at the first profile with that name.
    ''' </summary>
    Private Sub ComboBoxProfiliIPEHE_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxProfiliIPEHE.SelectedIndexChanged
        'INSERIMENTO CARATTERISTICHE PROFILO METALLICO SCELTO NELLE COMBO BOX DEL PANELLO MATERIALI
        PRINCIPALE.LabelNomeIPEHE.Text = PRINCIPALE.ComboBoxProfiliIPEHE.Text

        For p = 1 To UBound(SezioniAcciaio)

            If SezioniAcciaio(p, 0) = PRINCIPALE.LabelNomeIPEHE.Text Then
                ' Columns 2, 3, 4, 5 and 8 feed the height, width, web thickness, flange thickness
                ' and area labels, in that order. The values are copied as stored, without
                ' rounding.
                PRINCIPALE.LabelHIPEHE.Text = SezioniAcciaio(p, 2)
                PRINCIPALE.LabelBIPEHE.Text = SezioniAcciaio(p, 3)
                PRINCIPALE.LabelspessAnima.Text = SezioniAcciaio(p, 4)
                PRINCIPALE.LabelspessAla.Text = SezioniAcciaio(p, 5)
                PRINCIPALE.LabelAreaIPEHE.Text = SezioniAcciaio(p, 8)

                ' Column 19 may be empty for some profiles. When it is Nothing, a dash is shown
                ' instead of a blank label.
                If SezioniAcciaio(p, 19) <> Nothing Then
                    PRINCIPALE.LabelDistBordBaricen.Text = SezioniAcciaio(p, 19)
                Else
                    PRINCIPALE.LabelDistBordBaricen.Text = "-"
                End If

                ' The inertia labels read columns 17, 9 and 13 for X, Y and Z, so they do not
                ' follow column order. Changing the table layout means updating these indices
                ' together.
                PRINCIPALE.LabelIxIPEHE.Text = SezioniAcciaio(p, 17)
                PRINCIPALE.LabelIyIPEHE.Text = SezioniAcciaio(p, 9)
                PRINCIPALE.LabelIzIPEHE.Text = SezioniAcciaio(p, 13)

                Exit For
            End If
        Next
    End Sub

End Class
End Namespace
