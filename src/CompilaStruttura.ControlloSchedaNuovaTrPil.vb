Partial Module CompilaStruttura
    ''' <summary>
    ''' Validates the frame-element inputs on START.PRINCIPALE in a fixed order and stops at the
    ''' first failure. On failure it shows one message, in Italian when RadioButton1 is checked and
    ''' in English otherwise, sets SpiaControlloFallito to True and exits. It never sets the flag to
    ''' False, so a run that passes leaves any earlier value of the flag unchanged. Along the way it
    ''' rewrites some inputs: an empty rotation becomes 0, empty stiffnesses become 1, and
    ''' multipliers become 1 or are cleared depending on whether a load is chosen.
    ''' </summary>
    Public Sub ControlloSchedaNuovaTrPil()

        ' i serves both as the array search index and as the character position in the comma
        ' scans. It is reset before each use.
        Dim i As Integer
        ' lenRead is recomputed from the field's current text right before each comma scan. On an
        ' empty field the For runs from 1 to 0 with no iterations, so the field passes that scan
        ' without a message.
        Dim lenRead As Integer
        ' upp bounds the section search loop. UBound with no dimension argument gives the upper
        ' bound of the first dimension, which is the row index in Sezioni(row, column).
        Dim upp As Integer
        ' upp2 does the same job for Materiali, so each search loop has its own limit.
        Dim upp2 As Integer
        ' Both section and material must be chosen. If either is empty, the check fails before the
        ' array lookups.
        If START.PRINCIPALE.ComboBoxTRPilMat.Text = "" Or START.PRINCIPALE.ComboBoxTRPilSez.Text = "" Then
            ' Every failure branch in this routine uses this same test. Only RadioButton1.Checked
            ' = True selects the Italian text, and any other state gives the English one.
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                ' MsgBox is modal, so the flag below is set only after the user closes the box.
                ' Because Exit Sub follows in every branch, a single run shows at most one
                ' message.
                MsgBox("inserire una sezione e/o un materiale")
            Else
                MsgBox("insert a section and/or a material")
            End If
            ' The flag is the only result this routine hands back. It is a Sub with no return
            ' value, so a caller learns of a failure only by reading SpiaControlloFallito
            ' afterwards.
            SpiaControlloFallito = True
            ' Leaving at this point also skips every later rewrite of the form, so on this early
            ' failure no rotation, multiplier or stiffness box has been defaulted or cleared yet.
            Exit Sub
        End If
        ' The search starts at index 1, so row 0 of Sezioni is never compared. The entered name is
        ' matched against column 2.
        i = 1
        upp = UBound(Sezioni)
        Do While i <= upp
            ' The match is by whole text against column 2 only, and case handling follows the
            ' project's string-compare setting. On a match Exit Do leaves i at that row, but the
            ' routine uses i only to tell found from not found and reuses it straight after.
            If Sezioni(i, 2) = START.PRINCIPALE.ComboBoxTRPilSez.Text Then Exit Do
            ' Example: with UBound(Sezioni) = 5 and no match, i runs from 1 to 5 and ends at 6,
            ' which equals UBound + 1 in the test below.
            i = i + 1
        Loop
        ' The loop leaves i at UBound + 1 only when it ran to the end without a match, so this is
        ' the not-found test. If the array's upper bound is 0, the loop body never runs, i stays
        ' 1, and the section is reported as missing.
        If i = (UBound(Sezioni) + 1) Then
            ' Reaching this branch means the section text is non-empty but equals no name in rows
            ' 1 and up. A name stored only in row 0 is therefore reported as missing too.
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Scegliere una sezione esistente")
            Else
                MsgBox("Insert a correct section name")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If
        ' This is the same search and not-found test as for sections, using column 2 of Materiali
        ' and starting at row 1.
        i = 1
        ' The material search reuses i, which is why it was reset to 1 just above. Its bound is
        ' taken fresh from Materiali and has nothing to do with the section search.
        upp2 = UBound(Materiali)
        Do While i <= upp2
            ' As with sections, the material text must equal the stored name in column 2 exactly.
            If Materiali(i, 2) = START.PRINCIPALE.ComboBoxTRPilMat.Text Then Exit Do
            i = i + 1
        Loop
        ' Example: with UBound(Materiali) = 3 and the name in row 2, the loop exits at i = 2. That
        ' is not 4, so the check passes.
        If i = (UBound(Materiali) + 1) Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Scegliere un materiale esistente")
            Else
                MsgBox("Insert a correct material name")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If
        ' Only the exact text "0" is rejected, and this test runs before any multiplier is
        ' defaulted or cleared. So a "0" in a box whose load combo is empty still fails here, even
        ' though that box would be cleared a few steps later. An empty box is not treated as zero.
        If START.PRINCIPALE.TextBoxMoltInterasTrePil1.Text = "0" Or START.PRINCIPALE.TextBoxMoltInterasTrePil2.Text = "0" Or START.PRINCIPALE.TextBoxMoltInterasTrePil3.Text = "0" Or START.PRINCIPALE.TextBoxMoltInterasTrePil4.Text = "0" Or START.PRINCIPALE.TextBoxMoltInterasTrePil5.Text = "0" Or START.PRINCIPALE.TextBoxMoltInterasTrePil6.Text = "0" Then
            ' One message covers all six boxes, so the user is not told which multiplier held the
            ' zero.
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("I moltiplicatori devono essere diversi da zero")
            Else
                MsgBox("The multiplicative factors must be different zero")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If
        ' Decimal input must use a point, and the first comma found anywhere in the text fails the
        ' check. Each later field repeats this scan with its own message.
        lenRead = Len(START.PRINCIPALE.TextBoxTRPilRotTrasv.Text)
        ' Mid is 1-based, so i from 1 to lenRead visits each character once. Example: "1,5" has
        ' length 3, and Mid at i = 2 returns ",", so the scan fails on the second character
        ' without looking further.
        For i = 1 To lenRead
            ' The single Case makes this an equality test on one character. Any other character,
            ' letters included, falls through and is left for the IsNumeric test later.
            Select Case Mid(START.PRINCIPALE.TextBoxTRPilRotTrasv.Text, i, 1)
                Case ","
                    If START.PRINCIPALE.RadioButton1.Checked = True Then
                        MsgBox("Usare il punto come separatore decimale per la rotazione trasversale")
                    Else
                        MsgBox("Enter point as decimal separator for Transversal Rotation")
                    End If
                    SpiaControlloFallito = True
                    ' Exit Sub inside the For loop ends the whole routine, not just the loop, so
                    ' the remaining fields are neither scanned nor defaulted.
                    Exit Sub
            End Select
        Next i


        ' An empty rotation becomes 0, which the implicit conversion stores as "0". This must stay
        ' after the comma scan and before the IsNumeric test, which would reject an empty string.
        If START.PRINCIPALE.TextBoxTRPilRotTrasv.Text = "" Then START.PRINCIPALE.TextBoxTRPilRotTrasv.Text = 0

        ' This scan runs before multiplier 1 is defaulted or cleared. So a comma in a box whose
        ' load combo is empty still fails here, even though the box would be emptied on the next
        ' step.
        lenRead = Len(START.PRINCIPALE.TextBoxMoltInterasTrePil1.Text)
        For i = 1 To lenRead
            Select Case Mid(START.PRINCIPALE.TextBoxMoltInterasTrePil1.Text, i, 1)
                Case ","
                    If START.PRINCIPALE.RadioButton1.Checked = True Then
                        MsgBox("Usare il punto come separatore decimale per il moltiplicatore 1")
                    Else
                        MsgBox("Enter point as decimal separator for Molt Factor 1")
                    End If
                    SpiaControlloFallito = True
                    ' By this point the rotation box may already hold the "0" written above. A run
                    ' that fails here can therefore leave earlier fields rewritten even though it
                    ' reports failure.
                    Exit Sub
            End Select
        Next i
        ' A multiplier is only used when the matching ComboBoxTRPilCar1 has text, and then an
        ' empty box defaults to 1. When no load is chosen the box is cleared, so the numeric check
        ' further down skips it. Slots 2 to 6 follow the same pattern.
        If Not START.PRINCIPALE.ComboBoxTRPilCar1.Text = "" Then
            ' Assigning the number 1 to Text relies on implicit conversion and stores "1". A box
            ' that already holds text keeps it unchanged, so a non-numeric entry survives until
            ' the IsNumeric test rejects it.
            If START.PRINCIPALE.TextBoxMoltInterasTrePil1.Text = "" Then START.PRINCIPALE.TextBoxMoltInterasTrePil1.Text = 1
        Else
            ' The box is cleared whatever it held, so a multiplier typed without a load is dropped
            ' without any message.
            START.PRINCIPALE.TextBoxMoltInterasTrePil1.Text = ""
        End If
        ' Slot 2 repeats slot 1: the comma scan comes first, then the default or clear driven by
        ' ComboBoxTRPilCar2.
        lenRead = Len(START.PRINCIPALE.TextBoxMoltInterasTrePil2.Text)
        For i = 1 To lenRead
            Select Case Mid(START.PRINCIPALE.TextBoxMoltInterasTrePil2.Text, i, 1)
                Case ","
                    If START.PRINCIPALE.RadioButton1.Checked = True Then
                        MsgBox("Usare il punto come separatore decimale per il moltiplicatore 2")
                    Else
                        MsgBox("Enter point as decimal separator for Molt Factor 2")
                    End If
                    SpiaControlloFallito = True
                    Exit Sub
            End Select
        Next i
        ' Only ComboBoxTRPilCar2 is consulted, so the slots are independent. Example: with loads
        ' in slots 1 and 3 and slot 2 empty, only box 2 is cleared.
        If Not START.PRINCIPALE.ComboBoxTRPilCar2.Text = "" Then
            If START.PRINCIPALE.TextBoxMoltInterasTrePil2.Text = "" Then START.PRINCIPALE.TextBoxMoltInterasTrePil2.Text = 1
        Else
            START.PRINCIPALE.TextBoxMoltInterasTrePil2.Text = ""
        End If
        ' Slots 3 to 6 repeat the same pair of scan and then default or clear. Only the control
        ' names and the number in the message change.
        lenRead = Len(START.PRINCIPALE.TextBoxMoltInterasTrePil3.Text)
        For i = 1 To lenRead
            Select Case Mid(START.PRINCIPALE.TextBoxMoltInterasTrePil3.Text, i, 1)
                Case ","
                    If START.PRINCIPALE.RadioButton1.Checked = True Then
                        MsgBox("Usare il punto come separatore decimale per il moltiplicatore 3")
                    Else
                        MsgBox("Enter point as decimal separator for Molt Factor 3")
                    End If
                    SpiaControlloFallito = True
                    Exit Sub
            End Select
        Next i
        If Not START.PRINCIPALE.ComboBoxTRPilCar3.Text = "" Then
            If START.PRINCIPALE.TextBoxMoltInterasTrePil3.Text = "" Then START.PRINCIPALE.TextBoxMoltInterasTrePil3.Text = 1
        Else
            START.PRINCIPALE.TextBoxMoltInterasTrePil3.Text = ""
        End If
        lenRead = Len(START.PRINCIPALE.TextBoxMoltInterasTrePil4.Text)
        For i = 1 To lenRead
            Select Case Mid(START.PRINCIPALE.TextBoxMoltInterasTrePil4.Text, i, 1)
                Case ","
                    If START.PRINCIPALE.RadioButton1.Checked = True Then
                        MsgBox("Usare il punto come separatore decimale per il moltiplicatore 4")
                    Else
                        MsgBox("Enter point as decimal separator for Molt Factor 4")
                    End If
                    SpiaControlloFallito = True
                    Exit Sub
            End Select
        Next i
        If Not START.PRINCIPALE.ComboBoxTRPilCar4.Text = "" Then
            If START.PRINCIPALE.TextBoxMoltInterasTrePil4.Text = "" Then START.PRINCIPALE.TextBoxMoltInterasTrePil4.Text = 1
        Else
            START.PRINCIPALE.TextBoxMoltInterasTrePil4.Text = ""
        End If
        lenRead = Len(START.PRINCIPALE.TextBoxMoltInterasTrePil5.Text)
        For i = 1 To lenRead
            Select Case Mid(START.PRINCIPALE.TextBoxMoltInterasTrePil5.Text, i, 1)
                Case ","
                    If START.PRINCIPALE.RadioButton1.Checked = True Then
                        MsgBox("Usare il punto come separatore decimale per il moltiplicatore 5")
                    Else
                        MsgBox("Enter point as decimal separator for Molt Factor 5")
                    End If
                    SpiaControlloFallito = True
                    Exit Sub
            End Select
        Next i
        If Not START.PRINCIPALE.ComboBoxTRPilCar5.Text = "" Then
            If START.PRINCIPALE.TextBoxMoltInterasTrePil5.Text = "" Then START.PRINCIPALE.TextBoxMoltInterasTrePil5.Text = 1
        Else
            START.PRINCIPALE.TextBoxMoltInterasTrePil5.Text = ""
        End If
        lenRead = Len(START.PRINCIPALE.TextBoxMoltInterasTrePil6.Text)
        For i = 1 To lenRead
            Select Case Mid(START.PRINCIPALE.TextBoxMoltInterasTrePil6.Text, i, 1)
                Case ","
                    If START.PRINCIPALE.RadioButton1.Checked = True Then
                        MsgBox("Usare il punto come separatore decimale per il moltiplicatore 6")
                    Else
                        MsgBox("Enter point as decimal separator for Molt Factor 6")
                    End If
                    SpiaControlloFallito = True
                    Exit Sub
            End Select
        Next i
        ' After this last slot, each multiplier box is empty if it has no load. If it has a load,
        ' it holds either the user's text or the default "1".
        If Not START.PRINCIPALE.ComboBoxTRPilCar6.Text = "" Then
            If START.PRINCIPALE.TextBoxMoltInterasTrePil6.Text = "" Then START.PRINCIPALE.TextBoxMoltInterasTrePil6.Text = 1
        Else
            START.PRINCIPALE.TextBoxMoltInterasTrePil6.Text = ""
        End If

        ' The stiffnesses are combo boxes, so Text may come from the list or from typing, and the
        ' scan treats both the same. The node-i fields follow in the order axial X, shear Y, shear
        ' Z, rotation X, Y and Z.
        lenRead = Len(START.PRINCIPALE.ComboBoxTRPilRigAxialXi.Text)
        For i = 1 To lenRead
            Select Case Mid(START.PRINCIPALE.ComboBoxTRPilRigAxialXi.Text, i, 1)
                Case ","
                    If START.PRINCIPALE.RadioButton1.Checked = True Then
                        MsgBox("Usare il punto come separatore decimale  per la rigidezza assiale X dell'estremo i ")
                    Else
                        MsgBox("Enter point as decimal separator for Axial Stiffness X in Node i ")
                    End If
                    SpiaControlloFallito = True
                    Exit Sub
            End Select
        Next i
        ' An empty stiffness defaults to 1, meaning fully fixed. It runs after the comma scan and
        ' before the numeric and range checks. That order means the later CDbl calls never see an
        ' empty string.
        If START.PRINCIPALE.ComboBoxTRPilRigAxialXi.Text = "" Then START.PRINCIPALE.ComboBoxTRPilRigAxialXi.Text = 1
        ' Each stiffness has its scan followed at once by its default. So a comma in a later field
        ' stops the run after earlier stiffnesses have already been set to 1.
        lenRead = Len(START.PRINCIPALE.ComboBoxTRPilRigTaglioYi.Text)
        For i = 1 To lenRead
            Select Case Mid(START.PRINCIPALE.ComboBoxTRPilRigTaglioYi.Text, i, 1)
                Case ","
                    If START.PRINCIPALE.RadioButton1.Checked = True Then
                        MsgBox("Usare il punto come separatore decimale  per la rigidezza a taglio Y dell'estremo i ")
                    Else
                        MsgBox("Enter point as decimal separator for Shear Stiffness Y in Node i ")
                    End If
                    SpiaControlloFallito = True
                    Exit Sub
            End Select
        Next i
        If START.PRINCIPALE.ComboBoxTRPilRigTaglioYi.Text = "" Then START.PRINCIPALE.ComboBoxTRPilRigTaglioYi.Text = 1
        lenRead = Len(START.PRINCIPALE.ComboBoxTRPilRigTaglioZi.Text)
        For i = 1 To lenRead
            Select Case Mid(START.PRINCIPALE.ComboBoxTRPilRigTaglioZi.Text, i, 1)
                Case ","
                    If START.PRINCIPALE.RadioButton1.Checked = True Then
                        MsgBox("Usare il punto come separatore decimale  per la rigidezza a taglio Z dell'estremo i ")
                    Else
                        MsgBox("Enter point as decimal separator for Shear Stiffness Z in Node i ")
                    End If
                    SpiaControlloFallito = True
                    Exit Sub
            End Select
        Next i
        If START.PRINCIPALE.ComboBoxTRPilRigTaglioZi.Text = "" Then START.PRINCIPALE.ComboBoxTRPilRigTaglioZi.Text = 1
        lenRead = Len(START.PRINCIPALE.ComboBoxTRPilRigRotazXi.Text)
        For i = 1 To lenRead
            Select Case Mid(START.PRINCIPALE.ComboBoxTRPilRigRotazXi.Text, i, 1)
                Case ","
                    If START.PRINCIPALE.RadioButton1.Checked = True Then
                        MsgBox("Usare il punto come separatore decimale  per la rigidezza rotazionale X dell'estremo i ")
                    Else
                        MsgBox("Enter point as decimal separator for Rotation Stiffness X in Node i ")
                    End If
                    SpiaControlloFallito = True
                    Exit Sub
            End Select
        Next i
        If START.PRINCIPALE.ComboBoxTRPilRigRotazXi.Text = "" Then START.PRINCIPALE.ComboBoxTRPilRigRotazXi.Text = 1
        lenRead = Len(START.PRINCIPALE.ComboBoxTRPilRigRotazYi.Text)
        For i = 1 To lenRead
            Select Case Mid(START.PRINCIPALE.ComboBoxTRPilRigRotazYi.Text, i, 1)
                Case ","
                    If START.PRINCIPALE.RadioButton1.Checked = True Then
                        MsgBox("Usare il punto come separatore decimale  per la rigidezza rotazionale Y dell'estremo i ")
                    Else
                        MsgBox("Enter point as decimal separator for Rotation Stiffness Y in Node i ")
                    End If
                    SpiaControlloFallito = True
                    Exit Sub
            End Select
        Next i
        If START.PRINCIPALE.ComboBoxTRPilRigRotazYi.Text = "" Then START.PRINCIPALE.ComboBoxTRPilRigRotazYi.Text = 1
        lenRead = Len(START.PRINCIPALE.ComboBoxTRPilRigRotazZi.Text)
        For i = 1 To lenRead
            Select Case Mid(START.PRINCIPALE.ComboBoxTRPilRigRotazZi.Text, i, 1)
                Case ","
                    If START.PRINCIPALE.RadioButton1.Checked = True Then
                        MsgBox("Usare il punto come separatore decimale  per la rigidezza rotazionale Z dell'estremo i ")
                    Else
                        MsgBox("Enter point as decimal separator for Rotation Stiffness Z in Node i ")
                    End If
                    SpiaControlloFallito = True
                    Exit Sub
            End Select
        Next i
        ' After this line all six node-i stiffness boxes hold non-empty text.
        If START.PRINCIPALE.ComboBoxTRPilRigRotazZi.Text = "" Then START.PRINCIPALE.ComboBoxTRPilRigRotazZi.Text = 1

        ' Node k repeats the node-i sequence field for field, with the same default of 1 and its
        ' own messages naming end k.
        lenRead = Len(START.PRINCIPALE.ComboBoxTRPilRigAxialXk.Text)
        For i = 1 To lenRead
            Select Case Mid(START.PRINCIPALE.ComboBoxTRPilRigAxialXk.Text, i, 1)
                Case ","
                    If START.PRINCIPALE.RadioButton1.Checked = True Then
                        MsgBox("Usare il punto come separatore decimale  per la rigidezza assiale X dell'estremo k ")
                    Else
                        MsgBox("Enter point as decimal separator for Axial Stiffness X in Node k ")
                    End If
                    SpiaControlloFallito = True
                    Exit Sub
            End Select
        Next i
        If START.PRINCIPALE.ComboBoxTRPilRigAxialXk.Text = "" Then START.PRINCIPALE.ComboBoxTRPilRigAxialXk.Text = 1
        lenRead = Len(START.PRINCIPALE.ComboBoxTRPilRigTaglioYk.Text)
        For i = 1 To lenRead
            Select Case Mid(START.PRINCIPALE.ComboBoxTRPilRigTaglioYk.Text, i, 1)
                Case ","
                    If START.PRINCIPALE.RadioButton1.Checked = True Then
                        MsgBox("Usare il punto come separatore decimale  per la rigidezza a taglio Y dell'estremo k ")
                    Else
                        MsgBox("Enter point as decimal separator for Shear Stiffness Y in Node k ")
                    End If
                    SpiaControlloFallito = True
                    Exit Sub
            End Select
        Next i
        If START.PRINCIPALE.ComboBoxTRPilRigTaglioYk.Text = "" Then START.PRINCIPALE.ComboBoxTRPilRigTaglioYk.Text = 1
        lenRead = Len(START.PRINCIPALE.ComboBoxTRPilRigTaglioZk.Text)
        For i = 1 To lenRead
            Select Case Mid(START.PRINCIPALE.ComboBoxTRPilRigTaglioZk.Text, i, 1)
                Case ","
                    If START.PRINCIPALE.RadioButton1.Checked = True Then
                        MsgBox("Usare il punto come separatore decimale  per la rigidezza a taglio Z dell'estremo k ")
                    Else
                        MsgBox("Enter point as decimal separator for Shear Stiffness Z in Node k ")
                    End If
                    SpiaControlloFallito = True
                    Exit Sub
            End Select
        Next i
        If START.PRINCIPALE.ComboBoxTRPilRigTaglioZk.Text = "" Then START.PRINCIPALE.ComboBoxTRPilRigTaglioZk.Text = 1
        lenRead = Len(START.PRINCIPALE.ComboBoxTRPilRigRotazXk.Text)
        For i = 1 To lenRead
            Select Case Mid(START.PRINCIPALE.ComboBoxTRPilRigRotazXk.Text, i, 1)
                Case ","
                    If START.PRINCIPALE.RadioButton1.Checked = True Then
                        MsgBox("Usare il punto come separatore decimale  per la rigidezza rotazionale X dell'estremo k ")
                    Else
                        MsgBox("Enter point as decimal separator for Rotation Stiffness X in Node k ")
                    End If
                    SpiaControlloFallito = True
                    Exit Sub
            End Select
        Next i
        If START.PRINCIPALE.ComboBoxTRPilRigRotazXk.Text = "" Then START.PRINCIPALE.ComboBoxTRPilRigRotazXk.Text = 1
        lenRead = Len(START.PRINCIPALE.ComboBoxTRPilRigRotazYk.Text)
        For i = 1 To lenRead
            Select Case Mid(START.PRINCIPALE.ComboBoxTRPilRigRotazYk.Text, i, 1)
                Case ","
                    If START.PRINCIPALE.RadioButton1.Checked = True Then
                        MsgBox("Usare il punto come separatore decimale  per la rigidezza rotazionale Y dell'estremo k ")
                    Else
                        MsgBox("Enter point as decimal separator for Rotation Stiffness Y in Node k ")
                    End If
                    SpiaControlloFallito = True
                    Exit Sub
            End Select
        Next i
        If START.PRINCIPALE.ComboBoxTRPilRigRotazYk.Text = "" Then START.PRINCIPALE.ComboBoxTRPilRigRotazYk.Text = 1
        lenRead = Len(START.PRINCIPALE.ComboBoxTRPilRigRotazZk.Text)
        For i = 1 To lenRead
            Select Case Mid(START.PRINCIPALE.ComboBoxTRPilRigRotazZk.Text, i, 1)
                Case ","
                    If START.PRINCIPALE.RadioButton1.Checked = True Then
                        MsgBox("Usare il punto come separatore decimale  per la rigidezza rotazionale Z dell'estremo k ")
                    Else
                        MsgBox("Enter point as decimal separator for Rotation Stiffness Z in Node k ")
                    End If
                    SpiaControlloFallito = True
                    Exit Sub
            End Select
        Next i
        ' Once this runs, the rotation box and all twelve stiffness boxes are non-empty, which the
        ' numeric and range checks below rely on.
        If START.PRINCIPALE.ComboBoxTRPilRigRotazZk.Text = "" Then START.PRINCIPALE.ComboBoxTRPilRigRotazZk.Text = 1


        ' The numeric tests run only after every field has been defaulted. The only empty box that
        ' can reach them is a multiplier with no load chosen, and its condition excludes it. CDbl
        ' throws InvalidCastException on non-numeric text, so these tests must stay ahead of the
        ' range checks.
        If Not (IsNumeric(START.PRINCIPALE.TextBoxTRPilRotTrasv.Text)) Then

            ' The rotation is only tested for being numeric. Unlike the stiffnesses it has no
            ' range limit here, so any numeric value, negative included, passes.
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Inserire Rotazione Trasversale come valore numerico")
            Else
                MsgBox("Insert Transversal Rotation as numeric value")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If
        ' Each multiplier is checked only when its load combo has text. After the clearing above,
        ' an unused slot is empty and passes.
        If (Not START.PRINCIPALE.ComboBoxTRPilCar1.Text = "") And (Not IsNumeric(START.PRINCIPALE.TextBoxMoltInterasTrePil1.Text)) Then
            ' With a load chosen, a box that was empty now holds "1" and passes. Only text the
            ' user typed can fail this test.
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Inserire Moltiplicatore 1 come valore numerico")
            Else
                MsgBox("Insert Multiplicator 1 as numeric value")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If
        If (Not START.PRINCIPALE.ComboBoxTRPilCar2.Text = "") And (Not IsNumeric(START.PRINCIPALE.TextBoxMoltInterasTrePil2.Text)) Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Inserire Moltiplicatore 2 come valore numerico")
            Else
                MsgBox("Insert Multiplicator 2 as numeric value")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If
        If (Not START.PRINCIPALE.ComboBoxTRPilCar3.Text = "") And (Not IsNumeric(START.PRINCIPALE.TextBoxMoltInterasTrePil3.Text)) Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Inserire Moltiplicatore 3 come valore numerico")
            Else
                MsgBox("Insert Multiplicator 3 as numeric value")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If
        If (Not START.PRINCIPALE.ComboBoxTRPilCar4.Text = "") And (Not IsNumeric(START.PRINCIPALE.TextBoxMoltInterasTrePil4.Text)) Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Inserire Moltiplicatore 4 come valore numerico")
            Else
                MsgBox("Insert Multiplicator 4 as numeric value")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If
        If (Not START.PRINCIPALE.ComboBoxTRPilCar5.Text = "") And (Not IsNumeric(START.PRINCIPALE.TextBoxMoltInterasTrePil5.Text)) Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Inserire Moltiplicatore 5 come valore numerico")
            Else
                MsgBox("Insert Multiplicator 5 as numeric value")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If
        If (Not START.PRINCIPALE.ComboBoxTRPilCar6.Text = "") And (Not IsNumeric(START.PRINCIPALE.TextBoxMoltInterasTrePil6.Text)) Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Inserire Moltiplicatore 6 come valore numerico")
            Else
                MsgBox("Insert Multiplicator 6 as numeric value")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If

        ' IsNumeric accepts a leading sign, so "-0.5" passes here and is rejected only by the
        ' range check further down.
        If (Not START.PRINCIPALE.ComboBoxTRPilRigAxialXi.Text = "") And (Not IsNumeric(START.PRINCIPALE.ComboBoxTRPilRigAxialXi.Text)) Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Inserire la rigidezza assiale X dell'estremo i come valore numerico")
            Else
                MsgBox("Insert Axial Stiffness X in Node i as numeric value")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If

        ' The stiffness tests keep the same field order as the scans. When several fields are bad,
        ' the first one in that order is the one reported.
        If (Not START.PRINCIPALE.ComboBoxTRPilRigTaglioYi.Text = "") And (Not IsNumeric(START.PRINCIPALE.ComboBoxTRPilRigTaglioYi.Text)) Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Inserire la rigidezza a Taglio Y dell'estremo i come valore numerico")
            Else
                MsgBox("Insert Shear Stiffness Y in Node i as numeric value")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If

        If (Not START.PRINCIPALE.ComboBoxTRPilRigTaglioZi.Text = "") And (Not IsNumeric(START.PRINCIPALE.ComboBoxTRPilRigTaglioZi.Text)) Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Inserire la rigidezza a Taglio Z dell'estremo i come valore numerico")
            Else
                MsgBox("Insert Shear Stiffness Z in Node i as numeric value")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If
        If (Not START.PRINCIPALE.ComboBoxTRPilRigRotazXi.Text = "") And (Not IsNumeric(START.PRINCIPALE.ComboBoxTRPilRigRotazXi.Text)) Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Inserire la rigidezza rotazionale X dell'estremo i come valore numerico")
            Else
                MsgBox("Insert Rotation Stiffness X in Node i as numeric value")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If
        If (Not START.PRINCIPALE.ComboBoxTRPilRigRotazYi.Text = "") And (Not IsNumeric(START.PRINCIPALE.ComboBoxTRPilRigRotazYi.Text)) Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Inserire la rigidezza rotazionale Y dell'estremo i come valore numerico")
            Else
                MsgBox("Insert Rotation Stiffness Y in Node i as numeric value")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If
        If (Not START.PRINCIPALE.ComboBoxTRPilRigRotazZi.Text = "") And (Not IsNumeric(START.PRINCIPALE.ComboBoxTRPilRigRotazZi.Text)) Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Inserire la rigidezza rotazionale Z dell'estremo i come valore numerico")
            Else
                MsgBox("Insert Rotation Stiffness Z in Node i as numeric value")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If
        ' From here the six node-k stiffnesses get the same numeric test as node i, in the same
        ' order.
        If (Not START.PRINCIPALE.ComboBoxTRPilRigAxialXk.Text = "") And (Not IsNumeric(START.PRINCIPALE.ComboBoxTRPilRigAxialXk.Text)) Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Inserire la rigidezza assiale X dell'estremo k come valore numerico")
            Else
                MsgBox("Insert Axial Stiffness X in Node k as numeric value")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If
        If (Not START.PRINCIPALE.ComboBoxTRPilRigTaglioYk.Text = "") And (Not IsNumeric(START.PRINCIPALE.ComboBoxTRPilRigTaglioYk.Text)) Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Inserire la rigidezza a Taglio Y dell'estremo k come valore numerico")
            Else
                MsgBox("Insert Shear Stiffness Y in Node k as numeric value")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If
        If (Not START.PRINCIPALE.ComboBoxTRPilRigTaglioZk.Text = "") And (Not IsNumeric(START.PRINCIPALE.ComboBoxTRPilRigTaglioZk.Text)) Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Inserire la rigidezza a Taglio Z dell'estremo k come valore numerico")
            Else
                MsgBox("Insert Shear Stiffness Z in Node k as numeric value")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If
        If (Not START.PRINCIPALE.ComboBoxTRPilRigRotazXk.Text = "") And (Not IsNumeric(START.PRINCIPALE.ComboBoxTRPilRigRotazXk.Text)) Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Inserire la rigidezza rotazionale X dell'estremo k come valore numerico")
            Else
                MsgBox("Insert Rotation Stiffness X in Node k as numeric value")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If
        If (Not START.PRINCIPALE.ComboBoxTRPilRigRotazYk.Text = "") And (Not IsNumeric(START.PRINCIPALE.ComboBoxTRPilRigRotazYk.Text)) Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Inserire la rigidezza rotazionale Y dell'estremo k come valore numerico")
            Else
                MsgBox("Insert Rotation Stiffness Y in Node k as numeric value")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If
        If (Not START.PRINCIPALE.ComboBoxTRPilRigRotazZk.Text = "") And (Not IsNumeric(START.PRINCIPALE.ComboBoxTRPilRigRotazZk.Text)) Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Inserire la rigidezza rotazionale Z dell'estremo k come valore numerico")
            Else
                MsgBox("Insert Rotation Stiffness Z in Node k as numeric value")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If

        ' Every stiffness must lie in the closed range 0 to 1. The messages define 0 as no
        ' constraint and 1 as fully fixed. All twelve values are numeric and non-empty by this
        ' point, so each CDbl here can convert. That is why this range test must stay after the
        ' IsNumeric checks and after the defaults to 1.
        If CDbl(START.PRINCIPALE.ComboBoxTRPilRigAxialXi.Text) < 0 Or CDbl(START.PRINCIPALE.ComboBoxTRPilRigAxialXi.Text) > 1 Or CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioYi.Text) < 0 Or CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioYi.Text) > 1 Or CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioZi.Text) < 0 Or CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioZi.Text) > 1 Or CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazXi.Text) < 0 Or CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazXi.Text) > 1 Or CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazYi.Text) < 0 Or CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazYi.Text) > 1 Or CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazZi.Text) < 0 Or CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazZi.Text) > 1 Or CDbl(START.PRINCIPALE.ComboBoxTRPilRigAxialXk.Text) < 0 Or CDbl(START.PRINCIPALE.ComboBoxTRPilRigAxialXk.Text) > 1 Or CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioYk.Text) < 0 Or CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioYk.Text) > 1 Or CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioZk.Text) < 0 Or CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioZk.Text) > 1 Or CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazXk.Text) < 0 Or CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazXk.Text) > 1 Or CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazYk.Text) < 0 Or CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazYk.Text) > 1 Or CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazZk.Text) < 0 Or CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazZk.Text) > 1 Then
            ' One message covers all twelve fields. The bounds are inclusive because the tests use
            ' < 0 and > 1: 0 and 1 both pass, while 1.2 or -0.1 fails. Or does not short-circuit,
            ' so all twenty-four conversions run before the branch is chosen.
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Inserire la rigidezze rotazionali come valore numerico compreso tra zero (non vincolato) e 1 (vincolato).")
            Else
                MsgBox("Insert all Rotation stiffness as numeric value >= zero (no constraint)  and  <= 1 (fixed).")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If

        ' A value below 1 counts as released. For the axial and both shear directions, at least
        ' one end must be exactly 1, or the element would be left unstable along that direction.
        ' Example: Xi = 0.5 with Xk = 1 passes, but Xi = 0.5 with Xk = 0.99 fails.
        If CDbl(START.PRINCIPALE.ComboBoxTRPilRigAxialXi.Text) < 1 And CDbl(START.PRINCIPALE.ComboBoxTRPilRigAxialXk.Text) < 1 Then
            ' The message appears only when both ends are below 1. Example: Xi = 0 with Xk = 0
            ' triggers it, while either end exactly at 1 does not.
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Non è possibile Inserire la rigidezze assiali entrambe svincolate (<1).")
            Else
                MsgBox("Is not possible insert Axial Stiffness both noConstraints (<1).")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If

        ' Example: TaglioYi = 0 with TaglioYk = 1 passes, while 0.3 with 0.7 fails. And evaluates
        ' both conversions either way, and they cannot throw because the range check has already
        ' passed.
        If CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioYi.Text) < 1 And CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioYk.Text) < 1 Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Non è possibile Inserire la rigidezze a taglio Y entrambe svincolate (<1).")
            Else
                MsgBox("Is not possible insert Shear Stiffness Y both noConstraints (<1).")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If

        ' The same rule applies to shear Z: one end exactly at 1 is enough to pass.
        If CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioZi.Text) < 1 And CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioZk.Text) < 1 Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Non è possibile Inserire la rigidezze a taglio Z entrambe svincolate (<1).")
            Else
                MsgBox("Is not possible insert Shear Stiffness Z both noConstraints (<1).")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If

        ' At the same node, shear Y and rotation Z may not both be below 1, and the next check
        ' applies the same rule to shear Z with rotation Y. Example: at node i, TaglioYi = 1 with
        ' RotazZi = 0 passes, but TaglioYi = 0.8 with RotazZi = 0.8 fails. Rotation X is only
        ' range-checked and has no pairing rule.
        If CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioYi.Text) < 1 And CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazZi.Text) < 1 Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Nodo i. Non è possibile Inserire la rigidezze a taglio Y e la rigidezza rotazionale Z entrambe svincolate (<1).")
            Else
                MsgBox("Node i. Is not possible insert Shear Stiffness Y and Rotation stiffness Z both noConstraints (<1).")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If

        ' Example: TaglioZi = 1 with RotazYi = 0.3 passes, but TaglioZi = 0.5 with RotazYi = 0.9
        ' fails because both are below 1.
        If CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioZi.Text) < 1 And CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazYi.Text) < 1 Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Nodo i. Non è possibile Inserire la rigidezze a taglio Z e la rigidezza rotazionale Y entrambe svincolate (<1).")
            Else
                MsgBox("Node i. Is not possible insert Shear Stiffness Z and Rotation stiffness Y both noConstraints (<1).")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If

        ' These are the same two pairing rules as for node i, applied to node k.
        If CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioYk.Text) < 1 And CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazZk.Text) < 1 Then
            ' This mirrors the node-i shear Y and rotation Z rule. The node-k pairs are tested
            ' only after both node-i pairs have passed.
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Nodo k. Non è possibile Inserire la rigidezze a taglio Y e la rigidezza rotazionale Z entrambe svincolate (<1).")
            Else
                MsgBox("Node k. Is not possible insert Shear Stiffness Y and Rotation stiffness Z both noConstraints (<1).")
            End If
            SpiaControlloFallito = True
            Exit Sub
        End If

        ' This is the last check. If it passes, control reaches End Sub with no message and the
        ' flag is not touched.
        If CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioZk.Text) < 1 And CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazYk.Text) < 1 Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Nodo k. Non è possibile Inserire la rigidezze a taglio Z e la rigidezza rotazionale Y entrambe svincolate (<1).")
            Else
                MsgBox("Node k. Is not possible insert Shear Stiffness Z and Rotation stiffness Y both noConstraints (<1).")
            End If
            SpiaControlloFallito = True

            Exit Sub
        End If
    End Sub

End Module
