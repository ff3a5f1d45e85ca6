' Reads a rectangular hollow section's base, height and two wall thicknesses from the main form,
' checks them, and computes area, two second moments of area and a closed thin-walled torsion
' quantity. The result becomes a "TUBORETTANGOLARE" row in the shared Sezioni table, found by name
' or put in the first row whose name is empty. The values are shown rounded in the form's result
' labels. AggiornaPerSezioni runs only after a row has been written; every early exit leaves the
' table unchanged.
Imports Autodesk.AutoCAD.Interop
Imports Autodesk.AutoCAD.Interop.Common
Imports System
Imports Microsoft.Office.Interop
Imports System.Math
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Runtime

Partial Module CompilaStruttura

    '-------------------------------------------------- CREA NUOVA SEZIONE TUBOLARE RETTANGOLARE
    Sub NuovaSezioneTubRett()

        ' Base, height, thicknesses, inertias and SpessoreMedio are Single, so they keep only
        ' single precision even though CDbl later widens them for storage.
        Dim Area As Double, SpessoreMedio As Single
        Dim i, j, N As Integer
        Dim base, altezza As Single, area1, area2 As Double
        Dim Iz1, Iy1 As Single
        Dim s1, s2 As Single


        '********************************************* CONTROLLI NUMERICI


        If START.PRINCIPALE.TextBoxNomeSezTubRett.Text = "" Then  'controllo se è stato definito il nome della sezione
            ' Each check stops at the first failure, so the user sees one message at a time.
            MsgBox("Immettere un Nome per la sezione")

            Exit Sub

        ElseIf START.PRINCIPALE.TextBoxBaseTubRett.Text = "" Or START.PRINCIPALE.TextBoxAltTubRett.Text = "" _
        Or START.PRINCIPALE.TextBoxSpessBaseTubRett.Text = "" Or START.PRINCIPALE.TextBoxSpessAltTubRett.Text = "" Then
            MsgBox("Immettere tutti i valori per la sezione")

            Exit Sub

        ElseIf START.PRINCIPALE.TextBoxBaseTubRett.Text = "0" Or START.PRINCIPALE.TextBoxAltTubRett.Text = "0" _
        Or START.PRINCIPALE.TextBoxSpessBaseTubRett.Text = "0" Or START.PRINCIPALE.TextBoxSpessAltTubRett.Text = "0" Then
            MsgBox("Immettere tutti i valori diversi da zero per la sezione")

            Exit Sub
        End If

        ' All four fields reject any comma, so decimals must be typed with a point before
        ' IsNumeric and CDbl see the text.
        For i = 1 To Len(START.PRINCIPALE.TextBoxBaseTubRett.Text)

            If Mid(START.PRINCIPALE.TextBoxBaseTubRett.Text, i, 1) = "," Then

                MsgBox("Usare il punto come separatore decimale", MsgBoxStyle.OkOnly)
                Exit Sub

            End If

        Next i

        For i = 1 To Len(START.PRINCIPALE.TextBoxAltTubRett.Text)

            If Mid(START.PRINCIPALE.TextBoxAltTubRett.Text, i, 1) = "," Then

                MsgBox("Usare il punto come separatore decimale", MsgBoxStyle.OkOnly)
                Exit Sub

            End If

        Next i

        For i = 1 To Len(START.PRINCIPALE.TextBoxSpessBaseTubRett.Text)

            If Mid(START.PRINCIPALE.TextBoxSpessBaseTubRett.Text, i, 1) = "," Then

                MsgBox("Usare il punto come separatore decimale", MsgBoxStyle.OkOnly)
                Exit Sub

            End If

        Next i

        For i = 1 To Len(START.PRINCIPALE.TextBoxSpessAltTubRett.Text)

            If Mid(START.PRINCIPALE.TextBoxSpessAltTubRett.Text, i, 1) = "," Then

                MsgBox("Usare il punto come separatore decimale", MsgBoxStyle.OkOnly)
                Exit Sub

            End If

        Next i

        ' Runs after the comma checks, so this message only appears for text that has no comma.
        If Not IsNumeric(START.PRINCIPALE.TextBoxBaseTubRett.Text) Then

            MsgBox("Inserire Base come valore numerico")
            Exit Sub

        ElseIf Not IsNumeric(START.PRINCIPALE.TextBoxAltTubRett.Text) Then

            MsgBox("Inserire Altezza come valore numerico")
            Exit Sub

        ElseIf Not IsNumeric(START.PRINCIPALE.TextBoxSpessBaseTubRett.Text) Then

            MsgBox("Inserire Spessore Base come valore numerico")
            Exit Sub

        ElseIf Not IsNumeric(START.PRINCIPALE.TextBoxSpessAltTubRett.Text) Then

            MsgBox("Inserire Spessore Altezza come valore numerico")
            Exit Sub

        End If

        '************************************************************ CALCOLO SEZIONE


        base = Abs(CDbl(START.PRINCIPALE.TextBoxBaseTubRett.Text))
        ' Abs turns a negative entry into a positive dimension instead of rejecting it.
        altezza = Abs(CDbl(START.PRINCIPALE.TextBoxAltTubRett.Text))
        s1 = Abs(CDbl(START.PRINCIPALE.TextBoxSpessBaseTubRett.Text))
        s2 = Abs(CDbl(START.PRINCIPALE.TextBoxSpessAltTubRett.Text))

        ' s2 is subtracted twice from the base and s1 twice from the height, so s2 is the
        ' thickness of the vertical walls and s1 of the horizontal ones. Example b=100, h=200,
        ' s1=10, s2=5: 20000 - 90*180 = 3800.
        Area = (base * altezza) - (((base) - (2 * s2)) * ((altezza) - (2 * s1)))

        ' Outer rectangle minus inner void, each bh^3/12. Same example: 66,666,666.7 - 43,740,000
        ' ≈ 22,926,667 about the axis parallel to the base; Iz1 swaps the roles of b and h.
        Iy1 = ((base * altezza ^ 3) / 12) - (((base) - (2 * s2)) * ((altezza) - (2 * s1)) ^ 3) / 12
        Iz1 = ((altezza * base ^ 3) / 12) - (((altezza) - (2 * s1)) * ((base) - (2 * s2)) ^ 3) / 12

        ' area1 is the area enclosed by the wall mid-lines and area2 is the sum of each wall's
        ' mid-line length divided by its own thickness. Example: area1 = 190*95 = 18050, area2 =
        ' 380/5 + 190/10 = 95.
        area1 = (altezza - s1) * (base - s2)
        area2 = ((2 * ((altezza) - s1)) / s2) + ((2 * ((base) - s2)) / s1)

        ' Gives 4*area1^2/area2, the closed thin-walled torsion form. Example: 4*18050^2/95 =
        ' 13,718,000.
        SpessoreMedio = (4 * (area1 ^ 2)) / area2

        '################################### cerca se esiste una sezione con lo stesso nome
        For i = 1 To UBound(Sezioni, 1)

            ' Column 2 holds the section name, and the search starts at row 1.
            If Sezioni(i, 2) = START.PRINCIPALE.TextBoxNomeSezTubRett.Text Then

                Dim str As String = "La sezione esiste già. Ridefinirla?"
                ' 276 adds up to Yes/No buttons with a critical icon and No as the default button.
                Dim style As Object = 276
                Dim title As String = "ATTENZIONE"
                Dim Answer As Object


                Answer = MsgBox(str, style, title)

                If Answer = vbYes Then

                Else
                    Exit Sub
                End If

                ' The existing row is overwritten in place. Columns this shape does not use get
                ' the "////" marker.
                Sezioni(i, 1) = "TUBORETTANGOLARE"
                Sezioni(i, 2) = START.PRINCIPALE.TextBoxNomeSezTubRett.Text
                Sezioni(i, 3) = Math.Round(base, 2)
                Sezioni(i, 4) = Math.Round(altezza, 2)
                Sezioni(i, 5) = "////"
                Sezioni(i, 6) = "////"
                Sezioni(i, 7) = "////"
                Sezioni(i, 8) = "////"
                Sezioni(i, 9) = Math.Round(s1, 2)
                Sezioni(i, 10) = Math.Round(s2, 2)
                Sezioni(i, 11) = Area
                Sezioni(i, 12) = CDbl(SpessoreMedio)
                Sezioni(i, 13) = CDbl(Iy1)
                Sezioni(i, 14) = CDbl(Iz1)
                Sezioni(i, 15) = "////"

                ' The four labels show columns 11 to 14 in order, rounded to two decimals.
                START.PRINCIPALE.LabelAreaSezTubRett.Text = Math.Round(Sezioni(i, 11), 2)
                START.PRINCIPALE.LabelInerziaXSezTubRett.Text = Math.Round(Sezioni(i, 12), 2)
                START.PRINCIPALE.LabelInerziaYSezTubRett.Text = Math.Round(Sezioni(i, 13), 2)
                START.PRINCIPALE.LabelInerziaZSezTubRett.Text = Math.Round(Sezioni(i, 14), 2)

                ' Jumps past the free-row search so that a redefined section is never written a
                ' second time.
                GoTo 10

            End If

        Next i

        ' The first row with an empty name is taken as free. Rows after it are not looked at.
        For j = 1 To UBound(Sezioni, 1)

            If Sezioni(j, 2) = "" Then

                N = j

                GoTo 11 '-----uscita dal ciclo For

            End If

        Next j

        ' Reached only when every row has a name. The routine returns without refreshing anything.
        MsgBox("Nessuna riga libera nella tabella delle sezioni")
        Exit Sub

11:

        ' Same column layout as the overwrite branch, so both paths write identical rows.
        Sezioni(N, 1) = "TUBORETTANGOLARE"
        Sezioni(N, 2) = START.PRINCIPALE.TextBoxNomeSezTubRett.Text
        Sezioni(N, 3) = Math.Round(base, 2)
        Sezioni(N, 4) = Math.Round(altezza, 2)
        Sezioni(N, 5) = "////"
        Sezioni(N, 6) = "////"
        Sezioni(N, 7) = "////"
        Sezioni(N, 8) = "////"
        Sezioni(N, 9) = Math.Round(s1, 2)
        Sezioni(N, 10) = Math.Round(s2, 2)
        Sezioni(N, 11) = Area
        Sezioni(N, 12) = CDbl(SpessoreMedio)
        Sezioni(N, 13) = CDbl(Iy1)
        Sezioni(N, 14) = CDbl(Iz1)
        Sezioni(N, 15) = "////"


        START.PRINCIPALE.LabelAreaSezTubRett.Text = Math.Round(Sezioni(N, 11), 2)
        START.PRINCIPALE.LabelInerziaXSezTubRett.Text = Math.Round(Sezioni(N, 12), 2)
        START.PRINCIPALE.LabelInerziaYSezTubRett.Text = Math.Round(Sezioni(N, 13), 2)
        START.PRINCIPALE.LabelInerziaZSezTubRett.Text = Math.Round(Sezioni(N, 14), 2)


10:
        ' Both the overwrite path and the new-row path end here, so the refresh always follows a
        ' change to Sezioni.
        AggiornaPerSezioni()

    End Sub

End Module
