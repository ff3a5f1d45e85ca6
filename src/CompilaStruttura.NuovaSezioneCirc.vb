' Validates the circular-section name and diameter typed on START.PRINCIPALE, computes area and
' second moments of a solid circle, and stores them in a row of the shared Sezioni table. A row
' whose name matches is overwritten only if the user confirms; otherwise the first row with an
' empty name is filled. After either write, the four result labels show the values rounded to two
' decimals and AggiornaPerSezioni is called. Declining to overwrite, or finding no free row,
' leaves the table and labels untouched and skips the refresh.
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.GraphicsInterface
Imports Microsoft.Win32
Imports System.Math
Imports System.Data.OleDb
Imports System.String


Partial Module CompilaStruttura

    Public Sub NuovaSezioneCirc()

        Dim Diam As Single, Area As Double
        Dim RigidezzaFlesMin As Single, RigidezzaFlesMag As Single, RigidezzaFles As Single
        Dim Messaggio As String, MsgBoxVar As Object, MsgBoxStyle As Object, Titolo As String
        Dim Lungh As Integer, liv As Integer, Liv2 As Integer
        Dim ContaSteelParasit As Integer

        If START.PRINCIPALE.TextBoxNomeSezCirc.Text = "" Then
            MsgBox("Immettere un Nome per la sezione")
            Exit Sub
        End If
        If START.PRINCIPALE.TextBoxDiamCirc.Text = "" Then
            MsgBox("Immettere un Valore del Diametro per la sezione")
            Exit Sub
        End If
        If START.PRINCIPALE.TextBoxDiamCirc.Text = "0" Then
            MsgBox("Immettere un Valore del Diametro diverso da zero per la sezione")
            Exit Sub
        End If

        ' The comma scan runs before IsNumeric so that a comma decimal separator gets its own
        ' message instead of the generic numeric one.
        Lungh = Len((START.PRINCIPALE.TextBoxDiamCirc.Text))
        For liv = 1 To Lungh

            If Mid((START.PRINCIPALE.TextBoxDiamCirc.Text), liv, 1) = "," Then
                MsgBox("Usare il punto come separatore decimale")
                Exit Sub
            End If

        Next liv
        If Not IsNumeric(START.PRINCIPALE.TextBoxDiamCirc.Text) Then
            MsgBox("Inserire Diametro come valore numerico")
            Exit Sub
        End If

        ' CDbl converts the text to a number, and Abs turns a negative diameter into a
        ' positive one.
        Diam = System.Math.Abs(CDbl(START.PRINCIPALE.TextBoxDiamCirc.Text))
        ' Pi is taken as 3.14; for Diam = 10 the area is 5^2 * 3.14 = 78.5.
        Area = ((Diam / 2) ^ 2) * (3.14)
        ' Both moments use D^4 * pi / 64, so they are always equal; for Diam = 10 each is 10000 *
        ' 3.14 / 64 = 490.625, held in Single precision.
        RigidezzaFlesMin = (Diam ^ 4) * 3.14 / 64
        RigidezzaFlesMag = (Diam ^ 4) * 3.14 / 64
        ' The sum is the polar moment of the circle; for Diam = 10 it is 981.25.
        RigidezzaFles = RigidezzaFlesMin + RigidezzaFlesMag

        ' Rows start at index 1 and are matched on the name in column 2; only the first matching
        ' row is considered, since both answers jump out of the loop.
        For Liv2 = 1 To UBound(Sezioni, 1)

            If Sezioni(Liv2, 2) = START.PRINCIPALE.TextBoxNomeSezCirc.Text Then
                Messaggio = "La sezione esiste già. Ridefinirla?"
                ' 276 is 4 + 16 + 256 in MsgBox style flags: Yes/No buttons, critical icon, and No
                ' as the default button.
                MsgBoxStyle = 276
                Titolo = "ATTENZIONE"
                MsgBoxVar = MsgBox(Messaggio, MsgBoxStyle, Titolo)
                If MsgBoxVar = MsgBoxResult.Yes Then
                    Sezioni(Liv2, 1) = "CIRCOLARE"
                    Sezioni(Liv2, 2) = START.PRINCIPALE.TextBoxNomeSezCirc.Text
                    Sezioni(Liv2, 3) = Round(Diam, 2)
                    Sezioni(Liv2, 4) = "////"
                    Sezioni(Liv2, 5) = "////"
                    Sezioni(Liv2, 6) = "////"
                    Sezioni(Liv2, 7) = "////"
                    Sezioni(Liv2, 8) = "////"
                    Sezioni(Liv2, 9) = "////"
                    Sezioni(Liv2, 10) = "////"
                    Sezioni(Liv2, 11) = Area
                    Sezioni(Liv2, 12) = CDbl(RigidezzaFles)
                    Sezioni(Liv2, 13) = CDbl(RigidezzaFlesMin)
                    Sezioni(Liv2, 14) = CDbl(RigidezzaFlesMag)
                    Sezioni(Liv2, 15) = "////"

                    START.PRINCIPALE.LabelAreaSezCirc.Text = Math.Round(Sezioni(Liv2, 11), 2)
                    START.PRINCIPALE.LabelInerziaXSezCirc.Text = Math.Round(Sezioni(Liv2, 12), 2)
                    START.PRINCIPALE.LabelInerziaYSezCirc.Text = Math.Round(Sezioni(Liv2, 13), 2)
                    START.PRINCIPALE.LabelInerziaZSezCirc.Text = Math.Round(Sezioni(Liv2, 14), 2)

                    ' Jumping to Aggiorna skips the free-row search, so an overwritten section
                    ' never also takes a second row.
                    GoTo Aggiorna

                Else
                    ' Declining ends the procedure without writing the table or calling
                    ' AggiornaPerSezioni.
                    GoTo 1001

                End If
            End If
        Next Liv2

        For liv = 1 To UBound(Sezioni, 1)

            ' A free row is one whose name column is empty; the first such row is used.
            If Sezioni(liv, 2) = "" Then
                ContaSteelParasit = liv
                GoTo Compila
            End If

        Next liv

        MsgBox("Nessuna riga libera nella tabella delle sezioni")
        GoTo 1001

Compila:

        ' Columns 4 to 10 and 15 hold "////" because a circular section has no flange or web
        ' dimensions; column 3 keeps the diameter rounded to two decimals while area and moments
        ' are stored unrounded.
        Sezioni(ContaSteelParasit, 1) = "CIRCOLARE"                        'TIPO SEZIONE
        Sezioni(ContaSteelParasit, 2) = START.PRINCIPALE.TextBoxNomeSezCirc.Text                        'NOME SEZIONE
        Sezioni(ContaSteelParasit, 3) = Round(Diam, 2)                        'ALTEZZA SEZIONE
        Sezioni(ContaSteelParasit, 4) = "////"                        'BASE SEZIONE
        Sezioni(ContaSteelParasit, 5) = "////"                        'ANIMA SEZIONE
        Sezioni(ContaSteelParasit, 6) = "////"                        'SPESSORE ANIMA SEZIONE
        Sezioni(ContaSteelParasit, 7) = "////"                        'SPESSORE SOLETTA SUPERIORE
        Sezioni(ContaSteelParasit, 8) = "////"                        'SPESSORE SOLETTA INFERIORE
        Sezioni(ContaSteelParasit, 9) = "////"                        'CORROSIONE SOLETTA SUPERIORE
        Sezioni(ContaSteelParasit, 10) = "////"                        'CORROSIONE SOLETTA INFERIORE
        Sezioni(ContaSteelParasit, 11) = Area                        'AREA
        ' Column 12 receives the summed moment and columns 13 and 14 the two equal single-axis
        ' moments, matching the X, Y and Z labels below.
        Sezioni(ContaSteelParasit, 12) = CDbl(RigidezzaFles)                        'INERZIA X
        Sezioni(ContaSteelParasit, 13) = CDbl(RigidezzaFlesMin)                        'INERZIA Y
        Sezioni(ContaSteelParasit, 14) = CDbl(RigidezzaFlesMag)                        'INERZIA Z
        Sezioni(ContaSteelParasit, 15) = "////"                        'PM4

        ' The labels show values rounded for display only; the table keeps full precision.
        START.PRINCIPALE.LabelAreaSezCirc.Text = Math.Round(Sezioni(ContaSteelParasit, 11), 2)
        START.PRINCIPALE.LabelInerziaXSezCirc.Text = Math.Round(Sezioni(ContaSteelParasit, 12), 2)
        START.PRINCIPALE.LabelInerziaYSezCirc.Text = Math.Round(Sezioni(ContaSteelParasit, 13), 2)
        START.PRINCIPALE.LabelInerziaZSezCirc.Text = Math.Round(Sezioni(ContaSteelParasit, 14), 2)

Aggiorna:
        ' Reached after either a new row or a confirmed overwrite, so the refresh always sees the
        ' updated Sezioni table.
        AggiornaPerSezioni()
1001:

    End Sub

End Module
