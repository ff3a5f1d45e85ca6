' Connects the section controls on the main form to the shared table CompilaStruttura.Sezioni and
' to routines in CompilaStruttura, Calcolo and Funzionalità. Each ComboBoxSezPres handler copies
' the chosen name into its name box. It then looks that name up in column 2 of the table and fills
' the geometry boxes and rounded property labels from the matching row. The button handlers
' forward to those modules and keep no state of their own. The Paint handlers draw a fixed sketch
' of each section shape, with the section in red and thin black lines beside or across it, all
' placed from the same shifted origin.
Namespace LordaRio
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub ComboBoxSezPresCirc_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBoxSezPresCirc.SelectedIndexChanged
        ' The name box is filled first because the loop below compares against it, not against the
        ' combo text.
        START.PRINCIPALE.TextBoxNomeSezCirc.Text = START.PRINCIPALE.ComboBoxSezPresCirc.Text
        Dim i As Integer
        ' Scans rows 1 to UBound of the first dimension, so row 0 is never checked. There is no
        ' Exit For, so if two rows share a name the last one wins, and if none match the boxes
        ' keep their earlier values.
        For i = 1 To UBound(CompilaStruttura.Sezioni)
            If CompilaStruttura.Sezioni(i, 2) = START.PRINCIPALE.TextBoxNomeSezCirc.Text Then
                START.PRINCIPALE.TextBoxDiamCirc.Text = CompilaStruttura.Sezioni(i, 3)
                ' Columns 11 to 14 are rounded to two decimals and converted to text implicitly,
                ' so for example 12.3456 shows as 12.35.
                START.PRINCIPALE.LabelAreaSezCirc.Text = Math.Round(CompilaStruttura.Sezioni(i, 11), 2)
                START.PRINCIPALE.LabelInerziaXSezCirc.Text = Math.Round(CompilaStruttura.Sezioni(i, 12), 2)
                START.PRINCIPALE.LabelInerziaYSezCirc.Text = Math.Round(CompilaStruttura.Sezioni(i, 13), 2)
                START.PRINCIPALE.LabelInerziaZSezCirc.Text = Math.Round(CompilaStruttura.Sezioni(i, 14), 2)
            End If
        Next
    End Sub

    Private Sub ComboBoxSezPresTubCirc_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBoxSezPresTubCirc.SelectedIndexChanged
        START.PRINCIPALE.TextBoxNomeSezTubCirc.Text = START.PRINCIPALE.ComboBoxSezPresTubCirc.Text
        Dim i As Integer
        For i = 1 To UBound(CompilaStruttura.Sezioni)
            ' Same lookup as the solid circle, plus column 9, which goes into TextBoxSpessTubCirc.
            If CompilaStruttura.Sezioni(i, 2) = START.PRINCIPALE.TextBoxNomeSezTubCirc.Text Then
                START.PRINCIPALE.TextBoxDiamTubCirc.Text = CompilaStruttura.Sezioni(i, 3)
                START.PRINCIPALE.TextBoxSpessTubCirc.Text = CompilaStruttura.Sezioni(i, 9)
                START.PRINCIPALE.LabelAreaSezTubCirc.Text = Math.Round(CompilaStruttura.Sezioni(i, 11), 2)
                START.PRINCIPALE.LabelInerziaXSezTubCirc.Text = Math.Round(CompilaStruttura.Sezioni(i, 12), 2)
                START.PRINCIPALE.LabelInerziaYSezTubCirc.Text = Math.Round(CompilaStruttura.Sezioni(i, 13), 2)
                START.PRINCIPALE.LabelInerziaZSezTubCirc.Text = Math.Round(CompilaStruttura.Sezioni(i, 14), 2)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Forwards with no arguments, so which section is removed is decided inside CompilaStruttura.
    ''' </summary>
    Private Sub Button54_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button54.Click
        CompilaStruttura.EliminaSezioneTubCirc()
    End Sub

    Private Sub TabPage9_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles TabPage9.Paint
        ' Moves the origin to (w/2, w/2), where w is TabPage9's width on both axes. With w = 400
        ' the origin is (200, 200), and the rectangle below covers x 240 to 320 and y 80 to 200,
        ' so its bottom edge lies on the origin's level.
        e.Graphics.TranslateTransform(TabPage9.Width / 2, TabPage9.Width / 2)
        Dim LapisRed As New Pen(Color.Red, 3)
        Dim LapisBlack As New Pen(Color.Black, 1)
        ' The black lines at x = 30 and y = 10 run along the left side and the bottom of the
        ' shape, 10 pixels clear of it.
        e.Graphics.DrawLine(LapisBlack, 30, -120, 30, 0)
        e.Graphics.DrawLine(LapisBlack, 40, 10, 120, 10)
        e.Graphics.FillRectangle(Brushes.Red, 40, -120, 80, 120)
        LapisRed.Dispose()
        LapisBlack.Dispose()
    End Sub

    Private Sub TabPage12_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles TabPage12.Paint
        ' Uses TabPage9's width rather than this page's own, so every sketch shares one origin.
        e.Graphics.TranslateTransform(TabPage9.Width / 2, TabPage9.Width / 2)
        Dim LapisRed As New Pen(Color.Red, 7)
        Dim LapisBlack As New Pen(Color.Black, 1)
        ' The 7-pixel pen is centred on the outline, so the red wall spreads 3.5 pixels to each
        ' side of the 80 by 120 box.
        e.Graphics.DrawRectangle(LapisRed, 40, -120, 80, 120)
        e.Graphics.DrawLine(LapisBlack, 30, -120, 30, 0)
        e.Graphics.DrawLine(LapisBlack, 40, 10, 120, 10)
        ' Short ticks cross the left wall at y = -30 and the top wall at x = 100.
        e.Graphics.DrawLine(LapisBlack, 33, -30, 48, -30)
        e.Graphics.DrawLine(LapisBlack, 100, -130, 100, -110)
        LapisRed.Dispose()
        LapisBlack.Dispose()
    End Sub

    Private Sub TabPage13_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles TabPage13.Paint
        e.Graphics.TranslateTransform(TabPage9.Width / 2, TabPage9.Width / 2)
        Dim LapisRed As New Pen(Color.Red, 3)
        Dim LapisBlack As New Pen(Color.Black, 1)
        e.Graphics.DrawLine(LapisBlack, 40, 5, 160, 5)
        e.Graphics.FillEllipse(Brushes.Red, 40, -120, 120, 120)
        LapisRed.Dispose()
        LapisBlack.Dispose()
    End Sub

    Private Sub TabPage14_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles TabPage14.Paint
        e.Graphics.TranslateTransform(TabPage9.Width / 2, TabPage9.Width / 2)
        Dim LapisRed As New Pen(Color.Red, 7)
        Dim LapisBlack As New Pen(Color.Black, 1)
        ' The circle's centre is at x = 100, so the tick at x = 100 crosses the top of the ring at
        ' y = -120.
        e.Graphics.DrawEllipse(LapisRed, 40, -120, 120, 120)
        e.Graphics.DrawLine(LapisBlack, 40, 10, 160, 10)
        e.Graphics.DrawLine(LapisBlack, 100, -130, 100, -110)
        LapisRed.Dispose()
        LapisBlack.Dispose()
    End Sub

    ''' <summary>
    ''' Creating and deleting T and L sections is forwarded unchanged to CompilaStruttura.
    ''' </summary>
    Private Sub Button57_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button57.Click
        CompilaStruttura.NuovaSezioneT()
    End Sub

    Private Sub Button56_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button56.Click
        CompilaStruttura.EliminaSezioneT()
    End Sub

    Private Sub TabPage20_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles TabPage20.Paint
        e.Graphics.TranslateTransform(TabPage9.Width / 2, TabPage9.Width / 2)
        Dim LapisRed As New Pen(Color.Red, 7)
        Dim LapisBlack As New Pen(Color.Black, 1)
        ' The web at x = 80 is the midpoint of the 40 to 120 flange, which keeps the T symmetric.
        ' The two 7-pixel strokes overlap where they meet.
        e.Graphics.DrawLine(LapisRed, 80, -120, 80, 0)
        e.Graphics.DrawLine(LapisRed, 40, -120, 120, -120)
        ' Starts at -124 so it reaches the top of the flange stroke, which extends 3.5 pixels
        ' above -120.
        e.Graphics.DrawLine(LapisBlack, 30, -124, 30, 0)
        e.Graphics.DrawLine(LapisBlack, 40, -130, 120, -130)
        e.Graphics.DrawLine(LapisBlack, 73, -30, 93, -30)
        e.Graphics.DrawLine(LapisBlack, 100, -130, 100, -110)
        LapisRed.Dispose()
        LapisBlack.Dispose()
    End Sub

    Private Sub TabPage22_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles TabPage22.Paint
        e.Graphics.TranslateTransform(TabPage9.Width / 2, TabPage9.Width / 2)
        Dim LapisRed As New Pen(Color.Red, 7)
        Dim LapisBlack As New Pen(Color.Black, 1)
        ' The leg at x = 42 and the foot at y = -5 are inset from the 40 to 120 and -120 to 0 box,
        ' so the thick strokes sit inside the frame formed by the black lines at x = 30 and y =
        ' 10.
        e.Graphics.DrawLine(LapisRed, 42, -120, 42, 0)
        e.Graphics.DrawLine(LapisRed, 40, -5, 120, -5)
        e.Graphics.DrawLine(LapisBlack, 30, -124, 30, 0)
        e.Graphics.DrawLine(LapisBlack, 40, 10, 120, 10)
        ' Ticks cross the vertical leg at y = -30 and the foot at x = 100.
        e.Graphics.DrawLine(LapisBlack, 35, -30, 55, -30)
        e.Graphics.DrawLine(LapisBlack, 100, -20, 100, 0)
        LapisRed.Dispose()
        LapisBlack.Dispose()
    End Sub

    Private Sub Button59_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button59.Click
        CompilaStruttura.NuovaSezioneL()
    End Sub

    Private Sub Button58_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button58.Click
        CompilaStruttura.EliminaSezioneL()
    End Sub

    Private Sub ComboBoxSezPresT_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBoxSezPresT.SelectedIndexChanged
        START.PRINCIPALE.TextBoxNomeSezT.Text = START.PRINCIPALE.ComboBoxSezPresT.Text
        Dim i As Integer
        For i = 1 To UBound(CompilaStruttura.Sezioni)
            ' T rows use columns 3 and 4 for the base and height boxes and columns 9 and 10 for
            ' their thicknesses. The loop has the same row-0, last-match and no-match behaviour as
            ' the circle handler.
            If CompilaStruttura.Sezioni(i, 2) = START.PRINCIPALE.TextBoxNomeSezT.Text Then
                START.PRINCIPALE.TextBoxBaseT.Text = CompilaStruttura.Sezioni(i, 3)
                START.PRINCIPALE.TextBoxAltT.Text = CompilaStruttura.Sezioni(i, 4)
                START.PRINCIPALE.TextBoxSpessBaseT.Text = CompilaStruttura.Sezioni(i, 9)
                START.PRINCIPALE.TextBoxSpessAltT.Text = CompilaStruttura.Sezioni(i, 10)
                START.PRINCIPALE.LabelAreaSezT.Text = Math.Round(CompilaStruttura.Sezioni(i, 11), 2)
                START.PRINCIPALE.LabelInerziaXSezT.Text = Math.Round(CompilaStruttura.Sezioni(i, 12), 2)
                START.PRINCIPALE.LabelInerziaYSezT.Text = Math.Round(CompilaStruttura.Sezioni(i, 13), 2)
                START.PRINCIPALE.LabelInerziaZSezT.Text = Math.Round(CompilaStruttura.Sezioni(i, 14), 2)
            End If
        Next
    End Sub

    Private Sub ComboBoxSezPresL_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBoxSezPresL.SelectedIndexChanged
        START.PRINCIPALE.TextBoxNomeSezL.Text = START.PRINCIPALE.ComboBoxSezPresL.Text
        Dim i As Integer
        For i = 1 To UBound(CompilaStruttura.Sezioni)
            ' L rows use the same column layout as T rows, so one table serves both shapes.
            If CompilaStruttura.Sezioni(i, 2) = START.PRINCIPALE.TextBoxNomeSezL.Text Then
                START.PRINCIPALE.TextBoxBaseL.Text = CompilaStruttura.Sezioni(i, 3)
                START.PRINCIPALE.TextBoxAltL.Text = CompilaStruttura.Sezioni(i, 4)
                START.PRINCIPALE.TextBoxSpessBaseL.Text = CompilaStruttura.Sezioni(i, 9)
                START.PRINCIPALE.TextBoxSpessAltL.Text = CompilaStruttura.Sezioni(i, 10)
                START.PRINCIPALE.LabelAreaSezL.Text = Math.Round(CompilaStruttura.Sezioni(i, 11), 2)
                START.PRINCIPALE.LabelInerziaXSezL.Text = Math.Round(CompilaStruttura.Sezioni(i, 12), 2)
                START.PRINCIPALE.LabelInerziaYSezL.Text = Math.Round(CompilaStruttura.Sezioni(i, 13), 2)
                START.PRINCIPALE.LabelInerziaZSezL.Text = Math.Round(CompilaStruttura.Sezioni(i, 14), 2)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The remaining buttons are plain forwards to Funzionalità and Calcolo and add no checks of
    ''' their own.
    ''' </summary>
    Private Sub Button60_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button60.Click
        Funzionalità.ExportRelazExcel()
    End Sub

    Private Sub Button62_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button62.Click
        Calcolo.Deformata()
    End Sub

    Private Sub Button61_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button61.Click
        Calcolo.EliminaDeformata()
    End Sub

    Private Sub Button64_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button64.Click
        Calcolo.NuovaCombinazioneCarichi()
    End Sub

    Private Sub Button63_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button63.Click
        Calcolo.EliminaCombinazioneCarichi()
    End Sub

End Class
End Namespace
