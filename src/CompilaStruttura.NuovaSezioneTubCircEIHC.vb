' Two routines add a cross-section row to the shared Sezioni table: one for a circular tube, one
' for an I/H profile picked from a list. The tube routine validates the diameter and thickness
' text, then computes area and second moments itself; the profile routine copies catalogue values
' already shown in labels. Both look for the section name in column 2, take the first row with an
' empty name, fill 15 columns with "////" where a column does not apply, and end by calling
' AggiornaPerSezioni to refresh.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices.Marshal
Imports ACSM = STRUCTURA.CompilaStruttura.DWGMANAGER
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports System.Drawing
Imports System.Windows.Forms

Partial Module CompilaStruttura  'This module is shared by all the forms of the Application

#Region "CREAZIONE NUOVA SEZIONE DI INPUT dalla finestra DATI SEZ."
    'SEZIONE CIRCOLARE
    'RIEMPIE SEZIONI DI INPUT dialogo TUBI Sagomati e poi fa il Ridisegno della sezione attiva
    Public Sub NuovaSezioneTubCirc()
        If START.PRINCIPALE.TextBoxNomeSezTubCirc.Text = "" Then
            MsgBox("Immettere un Nome per la sezione")
            Exit Sub
        End If
        If START.PRINCIPALE.TextBoxDiamTubCirc.Text = "" Or START.PRINCIPALE.TextBoxSpessTubCirc.Text = "" Then
            MsgBox("Immettere tutti i valori per la sezione")
            Exit Sub
        End If
        ' Only the literal text "0" is refused here, so an entry such as "0.0" passes this check.
        If START.PRINCIPALE.TextBoxDiamTubCirc.Text = "0" Or START.PRINCIPALE.TextBoxSpessTubCirc.Text = "0" Then
            MsgBox("Immettere tutti i valori diversi da zero per la sezione")
            Exit Sub
        End If
        ' A comma anywhere in the text stops the routine before IsNumeric and CDbl run, so only a
        ' point can be used as the decimal separator.
        For i = 1 To Len(START.PRINCIPALE.TextBoxDiamTubCirc.Text) 'obbligo separatore decimale
            If Mid(START.PRINCIPALE.TextBoxDiamTubCirc.Text, i, 1) = "," Then
                MsgBox("Usare il punto come separatore decimale")
                Exit Sub
            End If
        Next
        For i = 1 To Len(START.PRINCIPALE.TextBoxSpessTubCirc.Text) 'obbligo separatore decimale
            If Mid(START.PRINCIPALE.TextBoxSpessTubCirc.Text, i, 1) = "," Then
                MsgBox("Usare il punto come separatore decimale")
                Exit Sub
            End If
        Next
        If Not (IsNumeric(START.PRINCIPALE.TextBoxDiamTubCirc.Text)) Then
            MsgBox("Inserire Diametro come valore numerico")
            Exit Sub
        End If
        If Not (IsNumeric(START.PRINCIPALE.TextBoxSpessTubCirc.Text)) Then
            MsgBox("Inserire Spessore come valore numerico")
            Exit Sub
        End If
        Dim d, l As Single
        Dim Jx, Jy, Jz As Single
        Dim SUP As Double
        Dim INF As Double
        Dim AREA As Double
        ' CDbl converts the text to a number, and Abs turns a negative entry into a
        ' positive one.
        d = Math.Abs(CDbl(START.PRINCIPALE.TextBoxDiamTubCirc.Text))
        l = Math.Abs(CDbl(START.PRINCIPALE.TextBoxSpessTubCirc.Text))
        ' Pi is taken as 3.14. The ring area is the outer disc minus the inner disc: d=100, l=5
        ' gives SUP=7850, INF=45^2*3.14=6358.5 and AREA=1491.5.
        SUP = ((d / 2) ^ 2) * 3.14
        INF = ((d / 2 - l) ^ 2) * 3.14
        AREA = SUP - INF
        ' This is the hollow-circle moment 3.14/64*(d^4-(d-2l)^4): d=100, l=5 gives
        ' (1e8-65610000)*3.14/64, about 1687259, held as Single. Jy is the same by symmetry, and
        ' Jz is their sum, the polar moment.
        Jx = ((d ^ 4) * 3.14 / 64) - (((d - 2 * l) ^ 4) * 3.14 / 64)
        Jy = ((d ^ 4) * 3.14 / 64) - (((d - 2 * l) ^ 4) * 3.14 / 64)
        Jz = Jx + Jy
        'verifica se esiste già
        For i = 1 To UBound(Sezioni, 1)
            If Sezioni(i, 2) = START.PRINCIPALE.TextBoxNomeSezTubCirc.Text Then
                Dim from As String = "La sezione esiste già. Ridefinirla?"
                Dim knd As Object = 276
                Dim ttl As String = "ATTENZIONE"
                ' The answer is compared with MsgBoxResult.Yes; any other answer exits with no
                ' change and no refresh.
                Dim risp As Object = MsgBox(from, knd, ttl)
                If risp = MsgBoxResult.Yes Then
                    Sezioni(i, 1) = "TUBOCIRCOLARE"
                    Sezioni(i, 2) = START.PRINCIPALE.TextBoxNomeSezTubCirc.Text
                    Sezioni(i, 3) = Math.Round(d, 2)
                    Sezioni(i, 4) = "////"
                    Sezioni(i, 5) = "////"
                    Sezioni(i, 6) = "////"
                    Sezioni(i, 7) = "////"
                    Sezioni(i, 8) = "////"
                    Sezioni(i, 9) = Math.Round(l, 2) 'spessore
                    Sezioni(i, 10) = "////"         'spessore baricentrico
                    Sezioni(i, 11) = AREA
                    Sezioni(i, 12) = Jz
                    Sezioni(i, 13) = Jx
                    Sezioni(i, 14) = Jy
                    Sezioni(i, 15) = "////"
                    ' The labels show the stored values rounded to 2 decimals, while the table
                    ' columns keep the unrounded area and moments.
                    START.PRINCIPALE.LabelAreaSezTubCirc.Text = Math.Round(Sezioni(i, 11), 2)
                    START.PRINCIPALE.LabelInerziaXSezTubCirc.Text = Math.Round(Sezioni(i, 12), 2)
                    START.PRINCIPALE.LabelInerziaYSezTubCirc.Text = Math.Round(Sezioni(i, 13), 2)
                    START.PRINCIPALE.LabelInerziaZSezTubCirc.Text = Math.Round(Sezioni(i, 14), 2)
                Else
                    Exit Sub
                End If
                ' Jumping to the label skips the free-row search, so a redefined section is not
                ' added a second time, but the refresh still runs.
                GoTo 1
            End If
        Next
        Dim k As Integer
        ' The first row whose name column is empty counts as free; rows after it are not examined.
        For i = 1 To UBound(Sezioni, 1)
            If Sezioni(i, 2) = "" Then
                k = i
                Exit For
            End If
        Next
        ' k is only set inside the loop, which starts at 1, so 0 means every row already has a
        ' name.
        If k = 0 Then
            MsgBox("Nessuna riga libera nella tabella delle sezioni")
            Exit Sub
        End If
        Sezioni(k, 1) = "TUBOCIRCOLARE"
        Sezioni(k, 2) = START.PRINCIPALE.TextBoxNomeSezTubCirc.Text 'Nome Sezione
        Sezioni(k, 3) = Math.Round(d, 2)
        Sezioni(k, 4) = "////"
        Sezioni(k, 5) = "////"
        Sezioni(k, 6) = "////"
        Sezioni(k, 7) = "////"
        Sezioni(k, 8) = "////"
        Sezioni(k, 9) = Math.Round(l, 2) 'spessore
        Sezioni(k, 10) = "////"         'spessore baricentrico
        Sezioni(k, 11) = AREA
        Sezioni(k, 12) = Jz
        Sezioni(k, 13) = Jx
        Sezioni(k, 14) = Jy
        Sezioni(k, 15) = "////"
        START.PRINCIPALE.LabelAreaSezTubCirc.Text = Math.Round(Sezioni(k, 11), 2)
        START.PRINCIPALE.LabelInerziaXSezTubCirc.Text = Math.Round(Sezioni(k, 12), 2)
        START.PRINCIPALE.LabelInerziaYSezTubCirc.Text = Math.Round(Sezioni(k, 13), 2)
        START.PRINCIPALE.LabelInerziaZSezTubCirc.Text = Math.Round(Sezioni(k, 14), 2)
1:
        Call AggiornaPerSezioni()
    End Sub
    'SEZIONI HEB o HBLUS
    Public Sub NuovaSezioneIHC()
        Dim Ba, Ha, Jxa, Jya, Jza As Single
        Dim Aa As Double
        Dim dx As Single
        Dim s, r As Single
        Dim s_uo As Integer
        'verifica se esiste già
        For i = 1 To UBound(Sezioni, 1)
            ' Unlike the tube routine, a duplicate name is simply refused, with no offer to
            ' redefine it.
            If Sezioni(i, 2) = START.PRINCIPALE.LabelNomeIPEHE.Text Then
                MsgBox("La sezione esiste già.")
                Exit Sub
            End If
        Next
        ' "-" in the name label means no profile has been chosen from the list yet.
        If START.PRINCIPALE.LabelNomeIPEHE.Text = "-" Then
            MsgBox("Scegliere un profilo nel menù a discesa")
            Exit Sub
        End If
        ' Each dimension and property is parsed from label text with CDbl, and Abs keeps it
        ' non-negative.
        Ba = Math.Abs(CDbl(START.PRINCIPALE.LabelBIPEHE.Text))
        Ha = Math.Abs(CDbl(START.PRINCIPALE.LabelHIPEHE.Text))
        Aa = Math.Abs(CDbl(START.PRINCIPALE.LabelAreaIPEHE.Text))
        Jxa = Math.Abs(CDbl(START.PRINCIPALE.LabelIxIPEHE.Text))
        Jya = Math.Abs(CDbl(START.PRINCIPALE.LabelIyIPEHE.Text))
        Jza = Math.Abs(CDbl(START.PRINCIPALE.LabelIzIPEHE.Text))
        r = Math.Abs(CDbl(START.PRINCIPALE.LabelspessAnima.Text))
        s = Math.Abs(CDbl(START.PRINCIPALE.LabelspessAla.Text))
        ' The centroid-distance label may read "-". In that case dx keeps its default 0 and column
        ' 15 receives "////" below.
        If START.PRINCIPALE.LabelDistBordBaricen.Text <> "-" Then
            dx = Math.Abs(CDbl(START.PRINCIPALE.LabelDistBordBaricen.Text))
        End If
        For i = 1 To UBound(Sezioni, 1)
            If Sezioni(i, 2) = "" Then
                s_uo = i
                Exit For
            End If
        Next
        If s_uo = 0 Then
            MsgBox("Nessuna riga libera nella tabella delle sezioni")
            Exit Sub
        End If
        ' Columns 1 and 2 both take the profile name, while the tube routine puts a fixed type
        ' word in column 1.
        Sezioni(s_uo, 1) = START.PRINCIPALE.LabelNomeIPEHE.Text 'Range
        Sezioni(s_uo, 2) = START.PRINCIPALE.LabelNomeIPEHE.Text 'NomeSezione
        ' The dimensions are divided by 10 before storing, but the area and moments in columns 11
        ' to 14 are stored as read from the labels.
        Sezioni(s_uo, 3) = Ba / 10 'mm Base totale
        Sezioni(s_uo, 4) = Ha / 10 ' altezza totale mm
        Sezioni(s_uo, 5) = s / 10 'spessore ala superiore e inferiore
        Sezioni(s_uo, 6) = r / 10 'spessore anima
        Sezioni(s_uo, 7) = "////" 'raggio interno
        Sezioni(s_uo, 8) = "////" 'angolo di raccordo
        Sezioni(s_uo, 9) = "////" 'altezza retta piana
        Sezioni(s_uo, 10) = "////"
        Sezioni(s_uo, 11) = Aa 'area
        Sezioni(s_uo, 12) = Jxa 'momento d'inerzia theta x-x
        Sezioni(s_uo, 13) = Jya 'momento d'inerzia theta y-y
        Sezioni(s_uo, 14) = Jza 'momento d'inerzia theta z-z
        If START.PRINCIPALE.LabelDistBordBaricen.Text <> "-" Then
            Sezioni(s_uo, 15) = dx / 10
        Else
            Sezioni(s_uo, 15) = "////"
        End If
        Call AggiornaPerSezioni()
    End Sub
#End Region

End Module
