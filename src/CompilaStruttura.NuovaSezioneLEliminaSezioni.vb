' Defines and deletes cross-sections held in the shared Sezioni table, reading input from and
' writing results to the form PRINCIPALE. NuovaSezioneL validates the L-section text boxes,
' computes area, torsion constant and two second moments, then overwrites the row with the same
' name or fills the first free row. The delete routines refuse the built-in "Rett 30x50" and any
' name found in column 15 of the used rows of MatriceTRePIL. Otherwise they shift the later rows
' of Sezioni up over the match and clear the panel's fields. Any path that changes or clears data
' ends with AggiornaPerSezioni, so dependent views are refreshed.
Imports Microsoft.Office.Interop

Partial Module CompilaStruttura


    ''' <summary>
    ''' Builds an L-section from the L panel and stores it in Sezioni under the typed name. Every
    ''' early exit leaves Sezioni untouched and skips AggiornaPerSezioni.
    ''' </summary>
    Public Sub NuovaSezioneL()

        Dim B As Single
        Dim H As Single
        Dim Ax1 As Double
        Dim Ax2 As Double
        Dim Ix1 As Double
        Dim Iy1 As Double
        Dim Ix As Single
        Dim Iy As Single
        Dim It As Single
        Dim BTaglio As Single
        Dim HTaglio As Single
        Dim Bx1 As Double
        Dim Hy1 As Double
        Dim Xc1 As Double
        Dim Xc2 As Double
        Dim Yc1 As Double
        Dim Yc2 As Double
        Dim Ix11 As Double
        Dim Ix22 As Double
        Dim Iy11 As Double
        Dim Iy22 As Double
        Dim a As Integer
        Dim Libero As Integer
        Dim I As Integer
        Dim READ1 As String
        Dim READ2 As Object
        Dim answ As Object
        Dim Btit As String
        Dim Q As Integer
        Dim J As Integer


        ' The checks run in order and the first failure shows a message and exits. The zero tests
        ' compare the text literally with "0", so other spellings of zero reach the numeric
        ' checks.
        If PRINCIPALE.TextBoxNomeSezL.Text = "" Then
            MsgBox("Immettere un Nome per la sezione")
            Exit Sub
        ElseIf PRINCIPALE.TextBoxBaseL.Text = "" Or PRINCIPALE.TextBoxAltL.Text = "" Then
            MsgBox("Immettere Base e/o Altezza per la sezione")
            Exit Sub
        ElseIf PRINCIPALE.TextBoxBaseL.Text = "0" Or PRINCIPALE.TextBoxAltL.Text = "0" Then
            MsgBox("Immettere Base e/o Altezza diversi da zero per la sezione")
            Exit Sub
        ElseIf PRINCIPALE.TextBoxSpessAltL.Text = "0" Or PRINCIPALE.TextBoxSpessBaseL.Text = "0" Then
            MsgBox("Immettere spessori diversi da zero per la sezione")
            Exit Sub
        End If


        'VERIFICHE ALTRE

        Q = Len(PRINCIPALE.TextBoxBaseL.Text)
        ' Any comma in the four inputs is rejected, so only a dot can reach CDbl as the decimal
        ' separator.
        For J = 1 To Q

            If Mid(PRINCIPALE.TextBoxBaseL.Text, J, 1) = "," Then
                MsgBox("Usare il punto come separatore decimale")
                Exit Sub
            End If
        Next J

        Q = Len(PRINCIPALE.TextBoxAltL.Text)
        For J = 1 To Q

            If Mid(PRINCIPALE.TextBoxAltL.Text, J, 1) = "," Then
                MsgBox("Usare il punto come separatore decimale")
                Exit Sub
            End If
        Next J

        Q = Len(PRINCIPALE.TextBoxSpessBaseL.Text)
        For J = 1 To Q

            If Mid(PRINCIPALE.TextBoxSpessBaseL.Text, J, 1) = "," Then
                MsgBox("Usare il punto come separatore decimale")
                Exit Sub
            End If
        Next J

        Q = Len(PRINCIPALE.TextBoxSpessAltL.Text)
        For J = 1 To Q

            If Mid(PRINCIPALE.TextBoxSpessAltL.Text, J, 1) = "," Then
                MsgBox("Usare il punto come separatore decimale")
                Exit Sub
            End If
        Next J

        ' The thickness boxes are not tested for emptiness above, but IsNumeric returns False for
        ' an empty string, so they are caught here.
        If Not IsNumeric(PRINCIPALE.TextBoxBaseL.Text) Then
            MsgBox("Inserire Base come valore numerico")
            Exit Sub
        ElseIf Not IsNumeric(PRINCIPALE.TextBoxAltL.Text) Then
            MsgBox("Inserire Altezza come valore numerico")
            Exit Sub
        ElseIf Not IsNumeric(PRINCIPALE.TextBoxSpessBaseL.Text) Then
            MsgBox("Inserire Spessore Base come valore numerico")
            Exit Sub
        ElseIf Not IsNumeric(PRINCIPALE.TextBoxSpessAltL.Text) Then
            MsgBox("Inserire Spessore Altezza come valore numerico")
            Exit Sub


        End If

        ' Signs are dropped, so a negative entry is used as its absolute value. The Double from
        ' CDbl is narrowed to Single.
        B = Math.Abs(CDbl(PRINCIPALE.TextBoxBaseL.Text))
        H = Math.Abs(CDbl(PRINCIPALE.TextBoxAltL.Text))
        BTaglio = Math.Abs(CDbl(PRINCIPALE.TextBoxSpessBaseL.Text))
        HTaglio = Math.Abs(CDbl(PRINCIPALE.TextBoxSpessAltL.Text))

        ' The L is treated as a B by H rectangle minus an inner Hy1 by Bx1 rectangle. BTaglio is
        ' the thickness of the leg of width B and HTaglio the thickness of the leg of height H.
        ' Ax1 is the net area.
        Bx1 = H - BTaglio
        Hy1 = B - HTaglio
        Ax1 = B * H - Bx1 * Hy1
        Ax2 = Bx1 * Hy1
        ' First moments about the outer edges, each summed over two non-overlapping rectangles.
        ' Iy1 uses the full horizontal leg plus the rest of the vertical leg, and Ix1 uses the
        ' full vertical leg plus the rest of the horizontal leg.
        Iy1 = BTaglio * System.Math.Pow(B, 2) / 2 + (H - BTaglio) * System.Math.Pow(HTaglio, 2) / 2
        Ix1 = HTaglio * System.Math.Pow(H, 2) / 2 + (B - HTaglio) * System.Math.Pow(BTaglio, 2) / 2
        ' Centroid distances from the outer edges. Example: B=H=10, both thicknesses 1 gives
        ' Ax1=100-81=19, Iy1=50+4.5=54.5, so Xc2=Yc2≈2.868.
        Xc2 = Iy1 / Ax1
        Yc2 = Ix1 / Ax1
        ' Yc1 is the offset of the partial vertical leg's centre, at (H+BTaglio)/2, from the
        ' centroid. Xc1 is the same for the partial horizontal leg. Only their squares are used,
        ' so the sign does not matter.
        Yc1 = (H - Yc2) - (H - BTaglio) / 2
        Xc1 = (B - Xc2) - (B - HTaglio) / 2
        ' Each term is a rectangle's own second moment plus area times offset squared, taken about
        ' centroidal axes. With the example above, Ix11≈123.1 and Ix22≈56.9, so Ix≈180.
        Ix11 = HTaglio * System.Math.Pow(H - BTaglio, 3) / 12 + (H - BTaglio) * HTaglio * System.Math.Pow(Yc1, 2)
        Ix22 = (B * System.Math.Pow(BTaglio, 3)) / 12 + B * BTaglio * System.Math.Pow((Yc2 - BTaglio / 2), 2)
        Iy11 = (BTaglio * System.Math.Pow((B - HTaglio), 3)) / 12 + (B - HTaglio) * BTaglio * System.Math.Pow(Xc1, 2)
        Iy22 = H * System.Math.Pow(HTaglio, 3) / 12 + H * HTaglio * System.Math.Pow((Xc2 - HTaglio / 2), 2)
        Ix = Ix11 + Ix22
        Iy = Iy11 + Iy22
        ' Torsion constant as a sum of thin rectangles, length times thickness cubed over three.
        ' Example: 10·1/3+9·1/3≈6.33.
        It = B * System.Math.Pow(BTaglio, 3) / 3 + (H - BTaglio) * System.Math.Pow(HTaglio, 3) / 3


        ' Rows are scanned from index 1. A name match asks for confirmation: Yes overwrites that
        ' row in place, No leaves the table unchanged and exits.
        For a = 1 To UBound(Sezioni, 1)
            If Sezioni(a, 2) = PRINCIPALE.TextBoxNomeSezL.Text Then
                READ1 = "La sezione esiste già. Ridefinirla?"
                READ2 = vbYesNo + vbCritical + vbDefaultButton2
                Btit = "ATTENZIONE"
                answ = MsgBox(READ1, READ2, Btit)
                If answ = vbYes Then
                    Sezioni(a, 1) = "ELLE"
                    Sezioni(a, 2) = PRINCIPALE.TextBoxNomeSezL.Text
                    Sezioni(a, 3) = Math.Round(B, 2)
                    Sezioni(a, 4) = Math.Round(H, 2)
                    Sezioni(a, 5) = "////"
                    Sezioni(a, 6) = "////"
                    Sezioni(a, 7) = "////"
                    Sezioni(a, 8) = "////"
                    Sezioni(a, 9) = Math.Round(BTaglio, 2)
                    Sezioni(a, 10) = Math.Round(HTaglio, 2)
                    Sezioni(a, 11) = Ax1
                    Sezioni(a, 12) = It
                    Sezioni(a, 13) = Ix
                    Sezioni(a, 14) = Iy
                    Sezioni(a, 15) = "////"
                    ' The labels whose names end in X, Y and Z receive columns 12, 13 and 14 (It,
                    ' Ix, Iy) in that order.
                    PRINCIPALE.LabelAreaSezL.Text = Math.Round(Sezioni(a, 11), 2)
                    PRINCIPALE.LabelInerziaXSezL.Text = Math.Round(Sezioni(a, 12), 2)
                    PRINCIPALE.LabelInerziaYSezL.Text = Math.Round(Sezioni(a, 13), 2)
                    PRINCIPALE.LabelInerziaZSezL.Text = Math.Round(Sezioni(a, 14), 2)
                Else
                    Exit Sub
                End If

                ' Jumps past the free-row search so a redefined section is not stored twice.
                GoTo FINEESISTE


            End If
        Next
        ' The first row with an empty name column counts as free. Rows after it are not inspected.
        For I = 1 To UBound(Sezioni, 1)
            If Sezioni(I, 2) = "" Then
                Libero = I
                GoTo ESCI_DA_RICERCA
            End If
        Next I
ESCI_DA_RICERCA:
        ' Libero keeps its initial 0 only when every row has a name.
        If Libero = 0 Then
            MsgBox("Nessuna riga libera nella tabella delle sezioni")
            Exit Sub
        End If
        ' Column layout: 1 type tag, 2 name, 3–4 B and H rounded to two decimals, 9–10
        ' thicknesses, 11 area, 12 It, 13 Ix, 14 Iy. Columns 5–8 and 15 hold the placeholder
        ' "////".
        Sezioni(Libero, 1) = "ELLE"
        Sezioni(Libero, 2) = PRINCIPALE.TextBoxNomeSezL.Text
        Sezioni(Libero, 3) = Math.Round(B, 2)
        Sezioni(Libero, 4) = Math.Round(H, 2)
        Sezioni(Libero, 5) = "////"
        Sezioni(Libero, 6) = "////"
        Sezioni(Libero, 7) = "////"
        Sezioni(Libero, 8) = "////"
        Sezioni(Libero, 9) = Math.Round(BTaglio, 2)
        Sezioni(Libero, 10) = Math.Round(HTaglio, 2)
        Sezioni(Libero, 11) = Ax1
        Sezioni(Libero, 12) = It
        Sezioni(Libero, 13) = Ix
        Sezioni(Libero, 14) = Iy
        Sezioni(Libero, 15) = "////"
        PRINCIPALE.LabelAreaSezL.Text = Math.Round(Sezioni(Libero, 11), 2)
        PRINCIPALE.LabelInerziaXSezL.Text = Math.Round(Sezioni(Libero, 12), 2)
        PRINCIPALE.LabelInerziaYSezL.Text = Math.Round(Sezioni(Libero, 13), 2)
        PRINCIPALE.LabelInerziaZSezL.Text = Math.Round(Sezioni(Libero, 14), 2)


FINEESISTE:
        AggiornaPerSezioni()

    End Sub
    ''' <summary>
    ''' Deletes the section named in the rectangular panel, then clears that panel even when no row
    ''' matched.
    ''' </summary>
    Public Sub EliminaSezione()

        Dim a As Integer
        Dim b As Integer
        Dim X As Integer
        Dim Y As Integer

        ' The built-in section is protected by name only, whatever its row.
        If PRINCIPALE.TextBoxNomeSezRett.Text = "Rett 30x50" Then
            MsgBox("Questa sezione è inserita di default e non è possibile eliminarla")
            Exit Sub
        End If

        ' b stops at the first row whose column 1 is Nothing. With no such row, the loop ends at
        ' UBound+1, so b-1 still covers every row.
        For b = 1 To UBound(MatriceTRePIL, 1)
            If MatriceTRePIL(b, 1) = Nothing Then
                GoTo FINE1
            End If
        Next

FINE1:

        For a = 1 To b - 1
            ' A section referenced in column 15 of any used row cannot be deleted.
            If MatriceTRePIL(a, 15) = PRINCIPALE.TextBoxNomeSezRett.Text Then
                MsgBox("Questa sezione è in uso e non è possibile eliminarla")
                Exit Sub
            End If
        Next

        ' Each later row moves up one place across columns 1–20. The last row is copied upward but
        ' not cleared, and only the first matching row is removed.
        For a = 1 To UBound(Sezioni, 1)
            If Sezioni(a, 2) = PRINCIPALE.TextBoxNomeSezRett.Text Then
                For X = a + 1 To UBound(Sezioni, 1)
                    For Y = 1 To 20
                        Sezioni(X - 1, Y) = Sezioni(X, Y)
                    Next Y
                Next X
                GoTo Chiudi
            End If
        Next a

' Also reached when the name was not found, so the panel is cleared regardless.
Chiudi:
        PRINCIPALE.TextBoxNomeSezRett.Text = ""
        PRINCIPALE.TextBoxBaseRett.Text = ""
        PRINCIPALE.TextBoxAltRett.Text = ""
        PRINCIPALE.LabelAreaSezRett.Text = "-"
        PRINCIPALE.LabelInerziaXSezRett.Text = "-"
        PRINCIPALE.LabelInerziaYSezRett.Text = "-"
        PRINCIPALE.LabelInerziaZSezRett.Text = "-"

        AggiornaPerSezioni()


    End Sub

    ''' <summary>
    ''' Same rules as EliminaSezione, applied to the rectangular-tube fields.
    ''' </summary>
    Public Sub EliminaSezioneTubRett()

        Dim a As Integer
        Dim b As Integer
        Dim c As Integer
        Dim d As Integer

        If PRINCIPALE.TextBoxNomeSezTubRett.Text = "Rett 30x50" Then
            MsgBox("Questa sezione è inserita di default e non è possibile eliminarla")
            Exit Sub
        End If

        ' c plays the role of b in EliminaSezione and bounds the in-use scan.
        For c = 1 To UBound(MatriceTRePIL, 1)
            If MatriceTRePIL(c, 1) = Nothing Then
                GoTo FINE1
            End If
        Next

FINE1:

        For a = 1 To c - 1
            If MatriceTRePIL(a, 15) = PRINCIPALE.TextBoxNomeSezTubRett.Text Then
                MsgBox("Questa sezione è in uso e non è possibile eliminarla")
                Exit Sub
            End If
        Next

        For a = 1 To UBound(Sezioni, 1)
            If Sezioni(a, 2) = PRINCIPALE.TextBoxNomeSezTubRett.Text Then
                For d = a + 1 To UBound(Sezioni, 1)
                    For b = 1 To 20
                        Sezioni(d - 1, b) = Sezioni(d, b)
                    Next b
                Next d
                GoTo Chiudi
            End If
        Next a

Chiudi:
        PRINCIPALE.TextBoxNomeSezTubRett.Text = ""
        PRINCIPALE.TextBoxBaseTubRett.Text = ""
        PRINCIPALE.TextBoxAltTubRett.Text = ""
        PRINCIPALE.TextBoxSpessBaseTubRett.Text = ""
        PRINCIPALE.TextBoxSpessAltTubRett.Text = ""
        PRINCIPALE.LabelAreaSezTubRett.Text = "-"
        PRINCIPALE.LabelInerziaXSezTubRett.Text = "-"
        PRINCIPALE.LabelInerziaYSezTubRett.Text = "-"
        PRINCIPALE.LabelInerziaZSezTubRett.Text = "-"

        AggiornaPerSezioni()


    End Sub

    ''' <summary>
    ''' Same rules as EliminaSezione, for the section named in the name box or label Nome. Then Nome and
    ''' the fields of Campi are cleared: text boxes emptied, labels reset to "-".
    ''' </summary>
    Sub EliminaSezionePannello(ByVal Nome As Control, ByVal ParamArray Campi() As Control)

        Dim a As Integer
        Dim b As Integer
        Dim X As Integer
        Dim Y As Integer

        If Nome.Text = "Rett 30x50" Then
            MsgBox("Questa sezione è inserita di default e non è possibile eliminarla")
            Exit Sub
        End If

        ' Exit For leaves b as the first empty row, or UBound+1 when none is empty, as the GoTo
        ' does in the other routines.
        For b = 1 To UBound(MatriceTRePIL, 1)
            If MatriceTRePIL(b, 1) = Nothing Then Exit For
        Next

        For a = 1 To b - 1
            If MatriceTRePIL(a, 15) = Nome.Text Then
                MsgBox("Questa sezione è in uso e non è possibile eliminarla")
                Exit Sub
            End If
        Next

        For a = 1 To UBound(Sezioni, 1)
            If Sezioni(a, 2) = Nome.Text Then
                For X = a + 1 To UBound(Sezioni, 1)
                    For Y = 1 To 20
                        Sezioni(X - 1, Y) = Sezioni(X, Y)
                    Next Y
                Next X
                Exit For
            End If
        Next a

        ' Append places Nome after the other fields, so the name control is cleared last. A Label
        ' given as Nome is set to "-".
        For Each Campo As Control In Campi.Append(Nome)
            If TypeOf Campo Is TextBox Then Campo.Text = "" Else Campo.Text = "-"
        Next

        AggiornaPerSezioni()

    End Sub

    ''' <summary>
    ''' The IPE/HE panel passes a label as the name, so the name is read from that label's text.
    ''' </summary>
    Public Sub EliminaSezioneIHC()
        EliminaSezionePannello(PRINCIPALE.LabelNomeIPEHE, PRINCIPALE.LabelHIPEHE, PRINCIPALE.LabelBIPEHE, PRINCIPALE.LabelspessAnima, PRINCIPALE.LabelspessAla,
                       PRINCIPALE.LabelAreaIPEHE, PRINCIPALE.LabelDistBordBaricen, PRINCIPALE.LabelIxIPEHE, PRINCIPALE.LabelIyIPEHE, PRINCIPALE.LabelIzIPEHE)
    End Sub

    Public Sub EliminaSezioneCirc()
        EliminaSezionePannello(PRINCIPALE.TextBoxNomeSezCirc, PRINCIPALE.TextBoxDiamCirc,
                       PRINCIPALE.LabelAreaSezCirc, PRINCIPALE.LabelInerziaXSezCirc, PRINCIPALE.LabelInerziaYSezCirc, PRINCIPALE.LabelInerziaZSezCirc)
    End Sub

    Public Sub EliminaSezioneTubCirc()
        EliminaSezionePannello(PRINCIPALE.TextBoxNomeSezTubCirc, PRINCIPALE.TextBoxDiamTubCirc, PRINCIPALE.TextBoxSpessTubCirc,
                       PRINCIPALE.LabelAreaSezTubCirc, PRINCIPALE.LabelInerziaXSezTubCirc, PRINCIPALE.LabelInerziaYSezTubCirc, PRINCIPALE.LabelInerziaZSezTubCirc)
    End Sub

    Public Sub EliminaSezioneT()
        EliminaSezionePannello(PRINCIPALE.TextBoxNomeSezT, PRINCIPALE.TextBoxBaseT, PRINCIPALE.TextBoxAltT, PRINCIPALE.TextBoxSpessBaseT, PRINCIPALE.TextBoxSpessAltT,
                       PRINCIPALE.LabelAreaSezT, PRINCIPALE.LabelInerziaXSezT, PRINCIPALE.LabelInerziaYSezT, PRINCIPALE.LabelInerziaZSezT)
    End Sub

    ''' <summary>
    ''' Clears the same fields that NuovaSezioneL reads.
    ''' </summary>
    Public Sub EliminaSezioneL()
        EliminaSezionePannello(PRINCIPALE.TextBoxNomeSezL, PRINCIPALE.TextBoxBaseL, PRINCIPALE.TextBoxAltL, PRINCIPALE.TextBoxSpessBaseL, PRINCIPALE.TextBoxSpessAltL,
                       PRINCIPALE.LabelAreaSezL, PRINCIPALE.LabelInerziaXSezL, PRINCIPALE.LabelInerziaYSezL, PRINCIPALE.LabelInerziaZSezL)
    End Sub


End Module
