Option Strict Off
Option Explicit On

Imports _
Autodesk.AutoCAD.ApplicationServices
Imports _
Autodesk.AutoCAD.DatabaseServices
Imports _
Autodesk.AutoCAD.Runtime
Imports _
Autodesk.AutoCAD.EditorInput
Imports _
Autodesk.AutoCAD.Colors

Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports Autodesk.AutoCAD.Interop
Imports Autodesk.AutoCAD.Interop.Common
Imports System.Math
Imports System.Windows
Imports Microsoft
Imports Autodesk

Partial Module Calcolo

    ''' <summary>
    ''' Checks the load-combination form and stores it in Combinazioni. The checks run in this
    ''' order: a name, at least one load, no repeated load, no factor typed as "0", each load in
    ''' slots 2 to 10 found in Carichi, numeric factors, and no commas. The first failed check shows
    ''' a message and exits without writing to Combinazioni. Earlier steps may already have set
    ''' default factors of 1 or cleared factors beside empty slots. Only the unknown-load check also
    ''' clears the offending load box. Messages are in Italian when RadioButton1 is checked,
    ''' otherwise in English.
    ''' </summary>
    Public Sub NuovaCombinazioneCarichi()
        ' Shared loop counter for the Carichi lookups and for both Combinazioni scans. Its value
        ' after a loop is read: in each lookup, i = UBound(Carichi) + 1 means no row matched.
        ' Nothing may change i between a For and the test that reads it.
        Dim i As Integer
        ' Character position used only by the comma scans near the end. Each For that uses it
        ' resets it, so no value carries over from one factor to the next.
        Dim ii As Integer
        ' Only an empty name is refused, so a name made only of spaces passes. The name then
        ' becomes the key that decides between redefining an existing row and filling a free one.
        If START.PRINCIPALE.TextBoxNomeCombCar.Text = "" Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Immettere un Nome per la Combinazione")
            Else
                MsgBox(" Enter name for Load Case")
            End If
            ' This is the first check, so leaving here changes nothing on the form and nothing in
            ' Combinazioni.
            Exit Sub

        ElseIf START.PRINCIPALE.ComboBoxCombCar1.Text = "" Then
            ' The nested tests reach the message only when all ten load boxes are empty. One
            ' filled box anywhere lets the combination proceed. Filled slots need not be
            ' contiguous; the gaps are saved as "/".
            If START.PRINCIPALE.ComboBoxCombCar2.Text = "" Then
                ' Example: boxes 1 and 2 are empty and box 3 holds a load. The test here fails,
                ' the nesting ends without a message, and control falls through to the duplicate
                ' checks.
                If START.PRINCIPALE.ComboBoxCombCar3.Text = "" Then
                    If START.PRINCIPALE.ComboBoxCombCar4.Text = "" Then
                        If START.PRINCIPALE.ComboBoxCombCar5.Text = "" Then
                            If START.PRINCIPALE.ComboBoxCombCar6.Text = "" Then
                                If START.PRINCIPALE.ComboBoxCombCar7.Text = "" Then
                                    If START.PRINCIPALE.ComboBoxCombCar8.Text = "" Then
                                        If START.PRINCIPALE.ComboBoxCombCar9.Text = "" Then
                                            If START.PRINCIPALE.ComboBoxCombCar10.Text = "" Then
                                                If START.PRINCIPALE.RadioButton1.Checked = True Then
                                                    MsgBox("Immettere Almeno un Carico per la Combinazione")
                                                Else
                                                    MsgBox(" Enter at least one load for load case")
                                                End If
                                                ' No factor box has been touched when this exit is
                                                ' taken, because defaulting and clearing come later.
                                                Exit Sub
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' Each box is compared only with the boxes after it. Run for boxes 1 to 9, this covers
        ' every pair once. The outer test skips empty boxes, so several empty slots are never
        ' taken as a repeated load.
        If START.PRINCIPALE.ComboBoxCombCar1.Text <> "" Then
            ' Or, unlike OrElse, evaluates all nine comparisons, and the result is the same.
            ' Comparison is on the full text, so "G1" and "G1 " count as different loads. Example:
            ' box 1 holds G1 and box 7 holds G1, so the test is true and the save stops.
            If START.PRINCIPALE.ComboBoxCombCar1.Text = START.PRINCIPALE.ComboBoxCombCar2.Text Or START.PRINCIPALE.ComboBoxCombCar1.Text = START.PRINCIPALE.ComboBoxCombCar3.Text Or START.PRINCIPALE.ComboBoxCombCar1.Text = START.PRINCIPALE.ComboBoxCombCar4.Text Or START.PRINCIPALE.ComboBoxCombCar1.Text = START.PRINCIPALE.ComboBoxCombCar5.Text Or START.PRINCIPALE.ComboBoxCombCar1.Text = START.PRINCIPALE.ComboBoxCombCar6.Text Or START.PRINCIPALE.ComboBoxCombCar1.Text = START.PRINCIPALE.ComboBoxCombCar7.Text Or START.PRINCIPALE.ComboBoxCombCar1.Text = START.PRINCIPALE.ComboBoxCombCar8.Text Or START.PRINCIPALE.ComboBoxCombCar1.Text = START.PRINCIPALE.ComboBoxCombCar9.Text Or START.PRINCIPALE.ComboBoxCombCar1.Text = START.PRINCIPALE.ComboBoxCombCar10.Text Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Non è possibile inserire più volte lo stesso carico." & Chr(13) & Chr(10) & "La combinazione non è stata creata.")
                Else
                    MsgBox(" Is not possible enter more times same load." & Chr(13) & Chr(10) & "Load case is not create.")
                End If

                ' Repetitions are caught before any Carichi lookup. A name that is both repeated
                ' and unknown is therefore reported as a repetition, not as an unknown load.
                Exit Sub
            End If
        End If
        ' Box 2 is compared only with boxes 3 to 10, because its pairing with box 1 was tested in
        ' the block above. Example: box 1 holds G1 and boxes 2 and 5 both hold Q1. The block above
        ' finds no match and this one exits.
        If START.PRINCIPALE.ComboBoxCombCar2.Text <> "" Then
            If START.PRINCIPALE.ComboBoxCombCar2.Text = START.PRINCIPALE.ComboBoxCombCar3.Text Or START.PRINCIPALE.ComboBoxCombCar2.Text = START.PRINCIPALE.ComboBoxCombCar4.Text Or START.PRINCIPALE.ComboBoxCombCar2.Text = START.PRINCIPALE.ComboBoxCombCar5.Text Or START.PRINCIPALE.ComboBoxCombCar2.Text = START.PRINCIPALE.ComboBoxCombCar6.Text Or START.PRINCIPALE.ComboBoxCombCar2.Text = START.PRINCIPALE.ComboBoxCombCar7.Text Or START.PRINCIPALE.ComboBoxCombCar2.Text = START.PRINCIPALE.ComboBoxCombCar8.Text Or START.PRINCIPALE.ComboBoxCombCar2.Text = START.PRINCIPALE.ComboBoxCombCar9.Text Or START.PRINCIPALE.ComboBoxCombCar2.Text = START.PRINCIPALE.ComboBoxCombCar10.Text Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Non è possibile inserire più volte lo stesso carico." & Chr(13) & Chr(10) & "La combinazione non è stata creata.")
                Else
                    MsgBox(" Is not possible enter more times same load." & Chr(13) & Chr(10) & "Load case is not create.")
                End If
                Exit Sub
            End If
        End If
        ' Box 3 is compared with boxes 4 to 10. Each later block makes one comparison fewer than
        ' the one before, from 9 for box 1 down to 1 for box 9, which gives 45 pairs in all.
        If START.PRINCIPALE.ComboBoxCombCar3.Text <> "" Then
            If START.PRINCIPALE.ComboBoxCombCar3.Text = START.PRINCIPALE.ComboBoxCombCar4.Text Or START.PRINCIPALE.ComboBoxCombCar3.Text = START.PRINCIPALE.ComboBoxCombCar5.Text Or START.PRINCIPALE.ComboBoxCombCar3.Text = START.PRINCIPALE.ComboBoxCombCar6.Text Or START.PRINCIPALE.ComboBoxCombCar3.Text = START.PRINCIPALE.ComboBoxCombCar7.Text Or START.PRINCIPALE.ComboBoxCombCar3.Text = START.PRINCIPALE.ComboBoxCombCar8.Text Or START.PRINCIPALE.ComboBoxCombCar3.Text = START.PRINCIPALE.ComboBoxCombCar9.Text Or START.PRINCIPALE.ComboBoxCombCar3.Text = START.PRINCIPALE.ComboBoxCombCar10.Text Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Non è possibile inserire più volte lo stesso carico." & Chr(13) & Chr(10) & "La combinazione non è stata creata.")
                Else
                    MsgBox(" Is not possible enter more times same load." & Chr(13) & Chr(10) & "Load case is not create.")
                End If
                Exit Sub
            End If
        End If
        ' Box 4 needs no test against boxes 1 to 3, because those pairs were already checked when
        ' boxes 1 to 3 were the outer box.
        If START.PRINCIPALE.ComboBoxCombCar4.Text <> "" Then
            If START.PRINCIPALE.ComboBoxCombCar4.Text = START.PRINCIPALE.ComboBoxCombCar5.Text Or START.PRINCIPALE.ComboBoxCombCar4.Text = START.PRINCIPALE.ComboBoxCombCar6.Text Or START.PRINCIPALE.ComboBoxCombCar4.Text = START.PRINCIPALE.ComboBoxCombCar7.Text Or START.PRINCIPALE.ComboBoxCombCar4.Text = START.PRINCIPALE.ComboBoxCombCar8.Text Or START.PRINCIPALE.ComboBoxCombCar4.Text = START.PRINCIPALE.ComboBoxCombCar9.Text Or START.PRINCIPALE.ComboBoxCombCar4.Text = START.PRINCIPALE.ComboBoxCombCar10.Text Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Non è possibile inserire più volte lo stesso carico." & Chr(13) & Chr(10) & "La combinazione non è stata creata.")
                Else
                    MsgBox(" Is not possible enter more times same load." & Chr(13) & Chr(10) & "Load case is not create.")
                End If
                Exit Sub
            End If
        End If
        If START.PRINCIPALE.ComboBoxCombCar5.Text <> "" Then
            If START.PRINCIPALE.ComboBoxCombCar5.Text = START.PRINCIPALE.ComboBoxCombCar6.Text Or START.PRINCIPALE.ComboBoxCombCar5.Text = START.PRINCIPALE.ComboBoxCombCar7.Text Or START.PRINCIPALE.ComboBoxCombCar5.Text = START.PRINCIPALE.ComboBoxCombCar8.Text Or START.PRINCIPALE.ComboBoxCombCar5.Text = START.PRINCIPALE.ComboBoxCombCar9.Text Or START.PRINCIPALE.ComboBoxCombCar5.Text = START.PRINCIPALE.ComboBoxCombCar10.Text Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Non è possibile inserire più volte lo stesso carico." & Chr(13) & Chr(10) & "La combinazione non è stata creata.")
                Else
                    MsgBox(" Is not possible enter more times same load." & Chr(13) & Chr(10) & "Load case is not create.")
                End If
                Exit Sub
            End If
        End If
        If START.PRINCIPALE.ComboBoxCombCar6.Text <> "" Then
            If START.PRINCIPALE.ComboBoxCombCar6.Text = START.PRINCIPALE.ComboBoxCombCar7.Text Or START.PRINCIPALE.ComboBoxCombCar6.Text = START.PRINCIPALE.ComboBoxCombCar8.Text Or START.PRINCIPALE.ComboBoxCombCar6.Text = START.PRINCIPALE.ComboBoxCombCar9.Text Or START.PRINCIPALE.ComboBoxCombCar6.Text = START.PRINCIPALE.ComboBoxCombCar10.Text Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Non è possibile inserire più volte lo stesso carico." & Chr(13) & Chr(10) & "La combinazione non è stata creata.")
                Else
                    MsgBox(" Is not possible enter more times same load." & Chr(13) & Chr(10) & "Load case is not create.")
                End If
                Exit Sub
            End If
        End If
        ' Box 7 is compared only with boxes 8 to 10. An empty box 7 skips the block, even if boxes
        ' 8 and 9 hold the same load; the box 8 block below catches that pair.
        If START.PRINCIPALE.ComboBoxCombCar7.Text <> "" Then
            If START.PRINCIPALE.ComboBoxCombCar7.Text = START.PRINCIPALE.ComboBoxCombCar8.Text Or START.PRINCIPALE.ComboBoxCombCar7.Text = START.PRINCIPALE.ComboBoxCombCar9.Text Or START.PRINCIPALE.ComboBoxCombCar7.Text = START.PRINCIPALE.ComboBoxCombCar10.Text Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Non è possibile inserire più volte lo stesso carico." & Chr(13) & Chr(10) & "La combinazione non è stata creata.")
                Else
                    MsgBox(" Is not possible enter more times same load." & Chr(13) & Chr(10) & "Load case is not create.")
                End If
                Exit Sub
            End If
        End If
        If START.PRINCIPALE.ComboBoxCombCar8.Text <> "" Then
            If START.PRINCIPALE.ComboBoxCombCar8.Text = START.PRINCIPALE.ComboBoxCombCar9.Text Or START.PRINCIPALE.ComboBoxCombCar8.Text = START.PRINCIPALE.ComboBoxCombCar10.Text Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Non è possibile inserire più volte lo stesso carico." & Chr(13) & Chr(10) & "La combinazione non è stata creata.")
                Else
                    MsgBox(" Is not possible enter more times same load." & Chr(13) & Chr(10) & "Load case is not create.")
                End If
                Exit Sub
            End If
        End If
        ' Box 9 against box 10 is the last pair. Box 10 needs no block of its own, because every
        ' earlier box has already been compared with it.
        If START.PRINCIPALE.ComboBoxCombCar9.Text <> "" Then
            If START.PRINCIPALE.ComboBoxCombCar9.Text = START.PRINCIPALE.ComboBoxCombCar10.Text Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Non è possibile inserire più volte lo stesso carico." & Chr(13) & Chr(10) & "La combinazione non è stata creata.")
                Else
                    MsgBox(" Is not possible enter more times same load." & Chr(13) & Chr(10) & "Load case is not create.")
                End If
                Exit Sub
            End If
        End If

        'controllo se molt di carico e' stata inserita zero
        If START.PRINCIPALE.TextBoxMoltCombCar1.Text = "0" Or START.PRINCIPALE.TextBoxMoltCombCar2.Text = "0" Or START.PRINCIPALE.TextBoxMoltCombCar3.Text = "0" Or START.PRINCIPALE.TextBoxMoltCombCar4.Text = "0" Or START.PRINCIPALE.TextBoxMoltCombCar5.Text = "0" Or START.PRINCIPALE.TextBoxMoltCombCar6.Text = "0" Or START.PRINCIPALE.TextBoxMoltCombCar7.Text = "0" Or START.PRINCIPALE.TextBoxMoltCombCar8.Text = "0" Or START.PRINCIPALE.TextBoxMoltCombCar9.Text = "0" Or START.PRINCIPALE.TextBoxMoltCombCar10.Text = "0" Then
            ' Any one of the ten factors equal to "0" aborts the whole combination. This includes
            ' a factor beside an empty load, because those are only cleared further down.
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                ' At this point no factor has been defaulted yet, so an empty factor box cannot
                ' match "0". Only a value the user typed can trigger this message.
                MsgBox("Non è possibile inserire un valore zero per i moltiplicatori")
            Else
                MsgBox("Is not possible enter zero value for multiplicative factor")
            End If
            ' Exiting here leaves every factor box exactly as typed. The default for slot 1 sits
            ' in the ElseIf branch, and slots 2 to 10 are handled later.
            Exit Sub
        ElseIf START.PRINCIPALE.TextBoxMoltCombCar1.Text = "" Then
            ' Slot 1 is defaulted without a Carichi lookup, and even when load box 1 is empty. In
            ' that case the row gets "/" and the 1 is never stored. Option Strict Off lets the
            ' Double from CDbl(1) be assigned to the text of the box.
            START.PRINCIPALE.TextBoxMoltCombCar1.Text = CDbl(1)
        End If

        If START.PRINCIPALE.ComboBoxCombCar2.Text <> "" Then
            ' The search starts at row 1, so row 0 of Carichi is never matched. Column 2 holds the
            ' load name compared with the combo text. Exit For leaves i on the matching row. When
            ' nothing matches, the loop ends with i = UBound(Carichi) + 1, and the test below
            ' reads that as "load not found". If Carichi has no row past 0, the loop does not run,
            ' i becomes 1 and the load counts as unknown. Slots 3 to 10 repeat this pattern.
            For i = 1 To UBound(Carichi)

                If Carichi(i, 2) = START.PRINCIPALE.ComboBoxCombCar2.Text Then

                    ' A known load with an empty factor gets factor 1. Every listed load therefore
                    ' reaches the save step with a factor text to convert.
                    If START.PRINCIPALE.TextBoxMoltCombCar2.Text = "" Then START.PRINCIPALE.TextBoxMoltCombCar2.Text = CDbl(1)
                    Exit For
                End If
            Next i

            ' Relies on the For loop leaving i one past the upper bound when no row matched. A
            ' match exits early with i at most UBound(Carichi).
            If i = UBound(Carichi) + 1 Then
                ' The message names the slot number, so the user can tell which of the ten boxes
                ' held the unknown name.
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Inserire Carico 2 esistente")
                Else
                    MsgBox("Enter correct load 2")
                End If

                ' Both the bad load name and its factor are cleared before leaving, so the user
                ' finds the slot emptied. Slots after this one are not examined on this pass.
                START.PRINCIPALE.ComboBoxCombCar2.Text = ""
                START.PRINCIPALE.TextBoxMoltCombCar2.Text = ""
                Exit Sub
            End If
        Else
            ' A factor typed next to an empty load slot is discarded here, before the numeric and
            ' comma checks. It can then neither block the save nor be stored.
            START.PRINCIPALE.TextBoxMoltCombCar2.Text = ""
        End If
        If START.PRINCIPALE.ComboBoxCombCar3.Text <> "" Then

            ' This is the same lookup as for slot 2. i restarts at 1, so the test below reflects
            ' only this slot's search, not where slot 2 was found.
            For i = 1 To UBound(Carichi)

                ' Example: Carichi rows 1 to 3 hold the names G1, G2 and Q1, and box 3 holds Q1.
                ' The loop stops at i = 3, which is not 3 + 1, so the load counts as known.
                If Carichi(i, 2) = START.PRINCIPALE.ComboBoxCombCar3.Text Then


                    ' The default is written into the form itself. After the save, the user sees 1
                    ' in a factor box that was left blank.
                    If START.PRINCIPALE.TextBoxMoltCombCar3.Text = "" Then START.PRINCIPALE.TextBoxMoltCombCar3.Text = CDbl(1)
                    Exit For
                End If
            Next i

            ' Example: UBound(Carichi) = 3 and box 3 holds an unknown name. The loop runs with i =
            ' 1, 2, 3, then ends with i = 4. That equals 3 + 1, so the message is shown.
            If i = UBound(Carichi) + 1 Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Inserire Carico 3 esistente")
                Else
                    MsgBox("Enter correct load 3")
                End If

                ' Only slot 3 is emptied. Any default of 1 already written into slots 1 and 2
                ' during this call stays in those boxes.
                START.PRINCIPALE.ComboBoxCombCar3.Text = ""
                START.PRINCIPALE.TextBoxMoltCombCar3.Text = ""
                Exit Sub
            End If
        Else
            ' A non-numeric or comma-bearing text beside an empty load is wiped here as well, so
            ' it cannot stop the numeric or comma checks below.
            START.PRINCIPALE.TextBoxMoltCombCar3.Text = ""
        End If
        ' Slot 4 repeats the lookup pattern. The order of the slots only decides which unknown
        ' load is reported first, because the first failing slot exits.
        If START.PRINCIPALE.ComboBoxCombCar4.Text <> "" Then

            For i = 1 To UBound(Carichi)

                If Carichi(i, 2) = START.PRINCIPALE.ComboBoxCombCar4.Text Then


                    ' Example: box 4 holds a known load and its factor box is blank. After this
                    ' line the box shows 1, and the numeric check below accepts it.
                    If START.PRINCIPALE.TextBoxMoltCombCar4.Text = "" Then START.PRINCIPALE.TextBoxMoltCombCar4.Text = CDbl(1)
                    Exit For
                End If
            Next i

            ' i here comes only from the slot 4 search, because the For above always starts again
            ' at 1.
            If i = UBound(Carichi) + 1 Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Inserire Carico 4 esistente")
                Else
                    MsgBox("Enter correct load 4")
                End If

                START.PRINCIPALE.ComboBoxCombCar4.Text = ""
                START.PRINCIPALE.TextBoxMoltCombCar4.Text = ""
                Exit Sub
            End If
        Else
            START.PRINCIPALE.TextBoxMoltCombCar4.Text = ""
        End If
        ' Slot 5. If slots 4 and 5 both hold unknown names, only slot 4 is reported and cleared on
        ' this call; slot 5 is reported on the next attempt.
        If START.PRINCIPALE.ComboBoxCombCar5.Text <> "" Then

            For i = 1 To UBound(Carichi)

                If Carichi(i, 2) = START.PRINCIPALE.ComboBoxCombCar5.Text Then


                    ' A factor already typed is kept as it is. Only an empty box receives the
                    ' default, and a typed value is validated later by the numeric and comma
                    ' checks.
                    If START.PRINCIPALE.TextBoxMoltCombCar5.Text = "" Then START.PRINCIPALE.TextBoxMoltCombCar5.Text = CDbl(1)
                    Exit For
                End If
            Next i

            If i = UBound(Carichi) + 1 Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Inserire Carico 5 esistente")
                Else
                    MsgBox("Enter correct load 5")
                End If

                ' Clearing the box forces the user to pick the load again before the next attempt.
                ' The earlier slots keep their contents.
                START.PRINCIPALE.ComboBoxCombCar5.Text = ""
                START.PRINCIPALE.TextBoxMoltCombCar5.Text = ""
                Exit Sub
            End If
        Else
            START.PRINCIPALE.TextBoxMoltCombCar5.Text = ""
        End If
        ' Slot 6 is searched only when its box is not empty, so an empty name in column 2 of
        ' Carichi is never matched against an empty slot.
        If START.PRINCIPALE.ComboBoxCombCar6.Text <> "" Then

            For i = 1 To UBound(Carichi)

                If Carichi(i, 2) = START.PRINCIPALE.ComboBoxCombCar6.Text Then


                    If START.PRINCIPALE.TextBoxMoltCombCar6.Text = "" Then START.PRINCIPALE.TextBoxMoltCombCar6.Text = CDbl(1)
                    Exit For
                End If
            Next i

            ' Unknown slot 6 is reported only after slots 2 to 5 have all passed their own lookups
            ' on this call.
            If i = UBound(Carichi) + 1 Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Inserire Carico 6 esistente")
                Else
                    MsgBox("Enter correct load 6")
                End If

                START.PRINCIPALE.ComboBoxCombCar6.Text = ""
                START.PRINCIPALE.TextBoxMoltCombCar6.Text = ""
                Exit Sub
            End If
        Else
            START.PRINCIPALE.TextBoxMoltCombCar6.Text = ""
        End If
        ' Slot 7 follows the same pattern. Its defaulted factor is written even if a later slot
        ' then fails, and the default stays in the box.
        If START.PRINCIPALE.ComboBoxCombCar7.Text <> "" Then

            For i = 1 To UBound(Carichi)

                If Carichi(i, 2) = START.PRINCIPALE.ComboBoxCombCar7.Text Then


                    If START.PRINCIPALE.TextBoxMoltCombCar7.Text = "" Then START.PRINCIPALE.TextBoxMoltCombCar7.Text = CDbl(1)
                    Exit For
                End If
            Next i

            ' Example: UBound(Carichi) = 10 and box 7 holds a name missing from rows 1 to 10. The
            ' loop ends with i = 11, which equals 10 + 1, so the load is reported.
            If i = UBound(Carichi) + 1 Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Inserire Carico 7 esistente")
                Else
                    MsgBox("Enter correct load 7")
                End If

                START.PRINCIPALE.ComboBoxCombCar7.Text = ""
                START.PRINCIPALE.TextBoxMoltCombCar7.Text = ""
                Exit Sub
            End If
        Else
            START.PRINCIPALE.TextBoxMoltCombCar7.Text = ""
        End If
        ' Slot 8. A known load here leaves i at its row, at most UBound(Carichi), so the test
        ' below stays false.
        If START.PRINCIPALE.ComboBoxCombCar8.Text <> "" Then

            For i = 1 To UBound(Carichi)

                If Carichi(i, 2) = START.PRINCIPALE.ComboBoxCombCar8.Text Then


                    If START.PRINCIPALE.TextBoxMoltCombCar8.Text = "" Then START.PRINCIPALE.TextBoxMoltCombCar8.Text = CDbl(1)
                    Exit For
                End If
            Next i
            If i = UBound(Carichi) + 1 Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Inserire Carico 8 esistente")
                Else
                    MsgBox("Enter correct load 8")
                End If

                ' The load name is removed from the combo text only. The list of choices in the
                ' combo is not touched here.
                START.PRINCIPALE.ComboBoxCombCar8.Text = ""
                START.PRINCIPALE.TextBoxMoltCombCar8.Text = ""
                Exit Sub
            End If
        Else
            START.PRINCIPALE.TextBoxMoltCombCar8.Text = ""
        End If
        ' Slot 9 uses the same search. Its not-found test depends only on the loop just above it.
        If START.PRINCIPALE.ComboBoxCombCar9.Text <> "" Then

            For i = 1 To UBound(Carichi)

                If Carichi(i, 2) = START.PRINCIPALE.ComboBoxCombCar9.Text Then


                    If START.PRINCIPALE.TextBoxMoltCombCar9.Text = "" Then START.PRINCIPALE.TextBoxMoltCombCar9.Text = CDbl(1)
                    Exit For
                End If
            Next i

            If i = UBound(Carichi) + 1 Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Inserire Carico 9 esistente")
                Else
                    MsgBox("Enter correct load 9")
                End If

                START.PRINCIPALE.ComboBoxCombCar9.Text = ""
                START.PRINCIPALE.TextBoxMoltCombCar9.Text = ""
                Exit Sub
            End If
        Else
            ' Clearing happens before the numeric and comma checks, so any text left over in this
            ' factor box is no longer seen by them.
            START.PRINCIPALE.TextBoxMoltCombCar9.Text = ""
        End If

        ' This is the last lookup. Getting past this block means every filled slot from 2 to 10
        ' names a row of Carichi and has a non-empty factor text.
        If START.PRINCIPALE.ComboBoxCombCar10.Text <> "" Then

            For i = 1 To UBound(Carichi)
                If Carichi(i, 2) = START.PRINCIPALE.ComboBoxCombCar10.Text Then


                    If START.PRINCIPALE.TextBoxMoltCombCar10.Text = "" Then START.PRINCIPALE.TextBoxMoltCombCar10.Text = CDbl(1)
                    Exit For
                End If
            Next i

            ' Example: box 10 holds an unknown name while slots 2 to 9 are known. Slots 2 to 9
            ' keep any defaults written in this call, and only slot 10 is cleared.
            If i = UBound(Carichi) + 1 Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Inserire Carico 10 esistente")
                Else
                    MsgBox("Enter correct load 10")
                End If

                START.PRINCIPALE.ComboBoxCombCar10.Text = ""
                START.PRINCIPALE.TextBoxMoltCombCar10.Text = ""
                Exit Sub
            End If
        Else
            ' Like slots 2 to 9, the factor of slot 10 is cleared when its load is empty. Only
            ' slot 1 keeps its factor, which is defaulted instead.
            START.PRINCIPALE.TextBoxMoltCombCar10.Text = ""
        End If

        '-------------------------------------------------------------------------------
        '-------------------------------------------------------------------------------
        '--------------------------Controllo che siano inseriti numeri------------------


        If START.PRINCIPALE.TextBoxMoltCombCar1.Text <> "" Then
            ' Empty factors are skipped. By this point every listed load has a non-empty factor,
            ' either typed or defaulted to 1, so this test covers every factor that will be
            ' stored.
            If IsNumeric(START.PRINCIPALE.TextBoxMoltCombCar1.Text) = False Then
                ' IsNumeric accepts signed values. A negative factor such as "-1.5" passes both
                ' this check and the zero check, and is stored as -1.5. A text such as "1.5a" is
                ' refused here.
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Inserire Fattore Moltiplicativo 1 come valore numerico")
                Else
                    MsgBox(" Enter a multiplicative factor 1 as numeric value")
                End If
                ' Exiting here keeps the defaults and clearings made above in the boxes, while
                ' Combinazioni stays unchanged.
                Exit Sub
            End If
        End If

        If START.PRINCIPALE.TextBoxMoltCombCar2.Text <> "" Then
            ' Factor 2 is still non-empty only if load 2 is known. The slot 2 block either cleared
            ' it or left it with typed or defaulted text.
            If IsNumeric(START.PRINCIPALE.TextBoxMoltCombCar2.Text) = False Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Inserire Fattore Moltiplicativo 2 come valore numerico")
                Else
                    MsgBox(" Enter a multiplicative factor 2 as numeric value")
                End If

                Exit Sub
            End If
        End If

        If START.PRINCIPALE.TextBoxMoltCombCar3.Text <> "" Then
            ' Each numeric check names its slot in the message, and the first non-numeric factor
            ' in slot order stops the save.
            If IsNumeric(START.PRINCIPALE.TextBoxMoltCombCar3.Text) = False Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Inserire Fattore Moltiplicativo 3 come valore numerico")
                Else
                    MsgBox(" Enter a multiplicative factor 3 as numeric value")
                End If

                Exit Sub
            End If
        End If

        If START.PRINCIPALE.TextBoxMoltCombCar4.Text <> "" Then
            If IsNumeric(START.PRINCIPALE.TextBoxMoltCombCar4.Text) = False Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Inserire Fattore Moltiplicativo 4 come valore numerico")
                Else
                    MsgBox(" Enter a multiplicative factor 4 as numeric value")
                End If

                Exit Sub
            End If
        End If

        If START.PRINCIPALE.TextBoxMoltCombCar5.Text <> "" Then
            If IsNumeric(START.PRINCIPALE.TextBoxMoltCombCar5.Text) = False Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Inserire Fattore Moltiplicativo 5 come valore numerico")
                Else
                    MsgBox(" Enter a multiplicative factor 5 as numeric value")
                End If

                Exit Sub
            End If
        End If

        If START.PRINCIPALE.TextBoxMoltCombCar6.Text <> "" Then
            If IsNumeric(START.PRINCIPALE.TextBoxMoltCombCar6.Text) = False Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Inserire Fattore Moltiplicativo 6 come valore numerico")
                Else
                    MsgBox(" Enter a multiplicative factor 6 as numeric value")
                End If

                Exit Sub
            End If
        End If

        If START.PRINCIPALE.TextBoxMoltCombCar7.Text <> "" Then
            If IsNumeric(START.PRINCIPALE.TextBoxMoltCombCar7.Text) = False Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Inserire Fattore Moltiplicativo 7 come valore numerico")
                Else
                    MsgBox(" Enter a multiplicative factor 7 as numeric value")
                End If

                Exit Sub
            End If
        End If

        If START.PRINCIPALE.TextBoxMoltCombCar8.Text <> "" Then
            If IsNumeric(START.PRINCIPALE.TextBoxMoltCombCar8.Text) = False Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Inserire Fattore Moltiplicativo 8 come valore numerico")
                Else
                    MsgBox(" Enter a multiplicative factor 8 as numeric value")
                End If

                Exit Sub
            End If
        End If

        If START.PRINCIPALE.TextBoxMoltCombCar9.Text <> "" Then
            If IsNumeric(START.PRINCIPALE.TextBoxMoltCombCar9.Text) = False Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Inserire Fattore Moltiplicativo 9 come valore numerico")
                Else
                    MsgBox(" Enter a multiplicative factor 9 as numeric value")
                End If

                Exit Sub
            End If
        End If

        ' Factor 10 is the last numeric check. After it, every non-empty factor text is numeric
        ' under the current culture.
        If START.PRINCIPALE.TextBoxMoltCombCar10.Text <> "" Then
            If IsNumeric(START.PRINCIPALE.TextBoxMoltCombCar10.Text) = False Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Inserire Fattore Moltiplicativo 10 come valore numerico")
                Else
                    MsgBox(" Enter a multiplicative factor 10 as numeric value")
                End If

                Exit Sub
            End If
        End If

        '---------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------
        '--------------------Cotnrollo che non siano usate le virgole ma i punti-----------------------

        Dim VerificaPunti As Integer = Len(START.PRINCIPALE.TextBoxMoltCombCar1.Text)
        ' IsNumeric and CDbl follow the current culture, where a comma may be the decimal or the
        ' thousands separator. Refusing any comma leaves the point as the only accepted separator.
        ' Len of an empty text is 0, so the loop body never runs for an empty factor. Mid counts
        ' from 1, hence ii runs from 1 to the length.
        For ii = 1 To VerificaPunti
            ' Example: "1,35" has length 4, and at ii = 2 Mid returns ",", so the save stops.
            ' "1.35" has no comma at any of its four positions and passes.
            If Mid(START.PRINCIPALE.TextBoxMoltCombCar1.Text, ii, 1) = "," Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Usare il punto come separatore decimale per il Molt del Carico 1")
                Else
                    MsgBox("Enter point as decimal separator for load Factor 1")
                End If

                ' Only the first comma found matters. The scan is left through Exit Sub, so the
                ' remaining characters and factors are not examined.
                Exit Sub
            End If
        Next ii

        ' VerificaPunti is reloaded with the length of factor 2 before its scan. A box cleared
        ' above has length 0, and its scan does nothing.
        VerificaPunti = Len(START.PRINCIPALE.TextBoxMoltCombCar2.Text)
        For ii = 1 To VerificaPunti
            If Mid(START.PRINCIPALE.TextBoxMoltCombCar2.Text, ii, 1) = "," Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Usare il punto come separatore decimale per il Molt del Carico 2")
                Else
                    MsgBox("Enter point as decimal separator for load Factor 2")
                End If

                Exit Sub
            End If
        Next ii

        VerificaPunti = Len(START.PRINCIPALE.TextBoxMoltCombCar3.Text)
        For ii = 1 To VerificaPunti
            If Mid(START.PRINCIPALE.TextBoxMoltCombCar3.Text, ii, 1) = "," Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Usare il punto come separatore decimale per il Molt del Carico 3")
                Else
                    MsgBox("Enter point as decimal separator for load Factor 3")
                End If

                Exit Sub
            End If
        Next ii

        VerificaPunti = Len(START.PRINCIPALE.TextBoxMoltCombCar4.Text)
        For ii = 1 To VerificaPunti
            If Mid(START.PRINCIPALE.TextBoxMoltCombCar4.Text, ii, 1) = "," Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Usare il punto come separatore decimale per il Molt del Carico 4")
                Else
                    MsgBox("Enter point as decimal separator for load Factor 4")
                End If

                Exit Sub
            End If
        Next ii

        VerificaPunti = Len(START.PRINCIPALE.TextBoxMoltCombCar5.Text)
        For ii = 1 To VerificaPunti
            If Mid(START.PRINCIPALE.TextBoxMoltCombCar5.Text, ii, 1) = "," Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Usare il punto come separatore decimale per il Molt del Carico 5")
                Else
                    MsgBox("Enter point as decimal separator for load Factor 5")
                End If

                Exit Sub
            End If
        Next ii

        VerificaPunti = Len(START.PRINCIPALE.TextBoxMoltCombCar6.Text)
        For ii = 1 To VerificaPunti
            If Mid(START.PRINCIPALE.TextBoxMoltCombCar6.Text, ii, 1) = "," Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Usare il punto come separatore decimale per il Molt del Carico 6")
                Else
                    MsgBox("Enter point as decimal separator for load Factor 6")
                End If

                Exit Sub
            End If
        Next ii

        VerificaPunti = Len(START.PRINCIPALE.TextBoxMoltCombCar7.Text)
        For ii = 1 To VerificaPunti
            If Mid(START.PRINCIPALE.TextBoxMoltCombCar7.Text, ii, 1) = "," Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Usare il punto come separatore decimale per il Molt del Carico 7")
                Else
                    MsgBox("Enter point as decimal separator for load Factor 7")
                End If

                Exit Sub
            End If
        Next ii

        VerificaPunti = Len(START.PRINCIPALE.TextBoxMoltCombCar8.Text)
        For ii = 1 To VerificaPunti
            If Mid(START.PRINCIPALE.TextBoxMoltCombCar8.Text, ii, 1) = "," Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Usare il punto come separatore decimale per il Molt del Carico 8")
                Else
                    MsgBox("Enter point as decimal separator for load Factor 8")
                End If

                Exit Sub
            End If
        Next ii


        VerificaPunti = Len(START.PRINCIPALE.TextBoxMoltCombCar9.Text)
        For ii = 1 To VerificaPunti
            If Mid(START.PRINCIPALE.TextBoxMoltCombCar9.Text, ii, 1) = "," Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Usare il punto come separatore decimale per il Molt del Carico 9")
                Else
                    MsgBox("Enter point as decimal separator for load Factor 9")
                End If

                Exit Sub
            End If
        Next ii

        ' Factor 10 is the last comma scan. Once past it, every non-empty factor contains only
        ' characters that Val can read with the point as decimal separator.
        VerificaPunti = Len(START.PRINCIPALE.TextBoxMoltCombCar10.Text)
        For ii = 1 To VerificaPunti
            If Mid(START.PRINCIPALE.TextBoxMoltCombCar10.Text, ii, 1) = "," Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Usare il punto come separatore decimale per il Molt del Carico 10")
                Else
                    MsgBox("Enter point as decimal separator for load Factor 10")
                End If

                Exit Sub
            End If
        Next ii

        ' MoltC1 to MoltC10 carry the converted factors to both write branches. They are filled in
        ' one pass, so a redefinition and an append store identical values.
        Dim MoltC1 As Double
        Dim MoltC2 As Double
        Dim MoltC3 As Double
        Dim MoltC4 As Double
        Dim MoltC5 As Double
        Dim MoltC6 As Double
        Dim MoltC7 As Double
        Dim MoltC8 As Double
        Dim MoltC9 As Double
        Dim MoltC10 As Double

        ' Each factor is rounded to two decimals. Math.Round sends halves to the even digit: 1.375
        ' becomes 1.38 and 1.125 becomes 1.12. A MoltC left at 0 because its text was empty is
        ' never stored, since its load slot is empty and gets "/" instead.
        If START.PRINCIPALE.TextBoxMoltCombCar1.Text <> "" Then MoltC1 = Math.Round(Val(START.PRINCIPALE.TextBoxMoltCombCar1.Text), 2)
        ' Val reads the text with the point as decimal separator whatever the culture, and stops
        ' at the first character it cannot read. Example: "1.5" gives 1.5, and "1.234" gives
        ' 1.234, which rounds to 1.23.
        If START.PRINCIPALE.TextBoxMoltCombCar2.Text <> "" Then MoltC2 = Math.Round(Val(START.PRINCIPALE.TextBoxMoltCombCar2.Text), 2)
        If START.PRINCIPALE.TextBoxMoltCombCar3.Text <> "" Then MoltC3 = Math.Round(Val(START.PRINCIPALE.TextBoxMoltCombCar3.Text), 2)
        If START.PRINCIPALE.TextBoxMoltCombCar4.Text <> "" Then MoltC4 = Math.Round(Val(START.PRINCIPALE.TextBoxMoltCombCar4.Text), 2)
        If START.PRINCIPALE.TextBoxMoltCombCar5.Text <> "" Then MoltC5 = Math.Round(Val(START.PRINCIPALE.TextBoxMoltCombCar5.Text), 2)
        If START.PRINCIPALE.TextBoxMoltCombCar6.Text <> "" Then MoltC6 = Math.Round(Val(START.PRINCIPALE.TextBoxMoltCombCar6.Text), 2)
        If START.PRINCIPALE.TextBoxMoltCombCar7.Text <> "" Then MoltC7 = Math.Round(Val(START.PRINCIPALE.TextBoxMoltCombCar7.Text), 2)
        If START.PRINCIPALE.TextBoxMoltCombCar8.Text <> "" Then MoltC8 = Math.Round(Val(START.PRINCIPALE.TextBoxMoltCombCar8.Text), 2)
        If START.PRINCIPALE.TextBoxMoltCombCar9.Text <> "" Then MoltC9 = Math.Round(Val(START.PRINCIPALE.TextBoxMoltCombCar9.Text), 2)
        If START.PRINCIPALE.TextBoxMoltCombCar10.Text <> "" Then MoltC10 = Math.Round(Val(START.PRINCIPALE.TextBoxMoltCombCar10.Text), 2)


        ' Names are compared with the exact text in column 2, scanning every row from 1. The first
        ' match decides that the existing row is redefined instead of a new one being added.
        For i = 1 To UBound(Combinazioni)
            ' Every match leaves this loop through GoTo or Exit Sub. At most one existing row is
            ' therefore ever offered for redefinition, the one with the lowest index.
            If Combinazioni(i, 2) = START.PRINCIPALE.TextBoxNomeCombCar.Text Then
                Dim Inter As Object
                Dim StrUltAggiorn As String
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    StrUltAggiorn = "La Combinazione esiste già. Ridefinirla?"
                Else
                    StrUltAggiorn = "Load case already exist. Ridefine it?"
                End If
                ' DefaultButton2 makes No the default, so pressing Enter leaves the stored
                ' combination untouched. MsgBox returns a MsgBoxResult, held here in the Object
                ' Inter.
                Inter = MsgBox(StrUltAggiorn, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2, "ATTENZIONE")
                ' With Option Strict Off, the Object Inter is compared late-bound with
                ' MsgBoxResult.Yes. Any answer other than Yes takes the Else branch.
                If Inter = MsgBoxResult.Yes Then
                    ' The row layout is shared with the append branch below. Column 1 is the tag
                    ' "Combinazione" and column 2 the name. For slot k from 1 to 10, the load name
                    ' goes in column 2k+1 and its factor in column 2k+2; slot 4, for example, uses
                    ' columns 9 and 10. An empty slot holds "/" in both columns. All 22 columns
                    ' are rewritten, so nothing from the old definition of this combination
                    ' survives.
                    Combinazioni(i, 1) = "Combinazione"
                    ' The name is written again with the very text it was matched on, so the row
                    ' keeps its name.
                    Combinazioni(i, 2) = START.PRINCIPALE.TextBoxNomeCombCar.Text
                    If START.PRINCIPALE.ComboBoxCombCar1.Text <> "" Then
                        Combinazioni(i, 3) = START.PRINCIPALE.ComboBoxCombCar1.Text
                        ' Example: slot 1 holds load G1 with factor text "1.35". Column 3 gets G1
                        ' and column 4 gets 1.35.
                        Combinazioni(i, 4) = MoltC1
                    Else
                        Combinazioni(i, 3) = "/"
                        ' A slot whose load box is empty gets "/" in both columns, whatever MoltC1
                        ' holds.
                        Combinazioni(i, 4) = "/"
                    End If
                    If START.PRINCIPALE.ComboBoxCombCar2.Text <> "" Then
                        Combinazioni(i, 5) = START.PRINCIPALE.ComboBoxCombCar2.Text
                        ' Slot 2 writes columns 5 and 6. A slot 2 cleared as unknown never reaches
                        ' this point, because that path exits earlier.
                        Combinazioni(i, 6) = MoltC2
                    Else
                        Combinazioni(i, 5) = "/"
                        Combinazioni(i, 6) = "/"
                    End If
                    If START.PRINCIPALE.ComboBoxCombCar3.Text <> "" Then
                        Combinazioni(i, 7) = START.PRINCIPALE.ComboBoxCombCar3.Text
                        Combinazioni(i, 8) = MoltC3
                    Else
                        Combinazioni(i, 7) = "/"
                        Combinazioni(i, 8) = "/"
                    End If
                    If START.PRINCIPALE.ComboBoxCombCar4.Text <> "" Then
                        Combinazioni(i, 9) = START.PRINCIPALE.ComboBoxCombCar4.Text
                        Combinazioni(i, 10) = MoltC4
                    Else
                        Combinazioni(i, 9) = "/"
                        Combinazioni(i, 10) = "/"
                    End If
                    If START.PRINCIPALE.ComboBoxCombCar5.Text <> "" Then
                        Combinazioni(i, 11) = START.PRINCIPALE.ComboBoxCombCar5.Text
                        Combinazioni(i, 12) = MoltC5
                    Else
                        Combinazioni(i, 11) = "/"
                        Combinazioni(i, 12) = "/"
                    End If
                    If START.PRINCIPALE.ComboBoxCombCar6.Text <> "" Then
                        Combinazioni(i, 13) = START.PRINCIPALE.ComboBoxCombCar6.Text
                        Combinazioni(i, 14) = MoltC6
                    Else
                        Combinazioni(i, 13) = "/"
                        Combinazioni(i, 14) = "/"
                    End If
                    If START.PRINCIPALE.ComboBoxCombCar7.Text <> "" Then
                        Combinazioni(i, 15) = START.PRINCIPALE.ComboBoxCombCar7.Text
                        Combinazioni(i, 16) = MoltC7
                    Else
                        Combinazioni(i, 15) = "/"
                        Combinazioni(i, 16) = "/"
                    End If
                    If START.PRINCIPALE.ComboBoxCombCar8.Text <> "" Then
                        Combinazioni(i, 17) = START.PRINCIPALE.ComboBoxCombCar8.Text
                        Combinazioni(i, 18) = MoltC8
                    Else
                        Combinazioni(i, 17) = "/"
                        Combinazioni(i, 18) = "/"
                    End If
                    If START.PRINCIPALE.ComboBoxCombCar9.Text <> "" Then
                        Combinazioni(i, 19) = START.PRINCIPALE.ComboBoxCombCar9.Text
                        Combinazioni(i, 20) = MoltC9
                    Else
                        Combinazioni(i, 19) = "/"
                        Combinazioni(i, 20) = "/"
                    End If
                    If START.PRINCIPALE.ComboBoxCombCar10.Text <> "" Then
                        Combinazioni(i, 21) = START.PRINCIPALE.ComboBoxCombCar10.Text
                        ' Slot 10 fills the last two columns, 21 and 22.
                        Combinazioni(i, 22) = MoltC10
                    Else
                        Combinazioni(i, 21) = "/"
                        Combinazioni(i, 22) = "/"
                    End If
                    ' Skips the append, so the redefined row is not written a second time as a new
                    ' one. The refresh still runs.
                    GoTo NuovaCombinazioneOK
                Else
                    ' Answering No leaves Combinazioni unchanged and skips the refresh. Factor
                    ' boxes already defaulted or cleared above stay as they are.
                    Exit Sub
                End If
            End If
        Next i

        'controllo se e' la prima combinazione inserita
        Dim num As Integer
        ' The first row whose name column is empty is taken as free. Rows are scanned from 1, as
        ' in the lookup above.
        For i = 1 To UBound(Combinazioni)
            ' Rows written by this method always have a non-empty name, because an empty name is
            ' refused at the top.
            If Combinazioni(i, 2) = "" Then
                num = i
                Exit For
            End If
        Next i
        ' num keeps its initial value of 0 when no row is free. 0 is never a candidate, because
        ' the scan starts at 1. Example: UBound(Combinazioni) = 20 with all 20 names filled leaves
        ' num = 0, and the message is shown.
        If num = 0 Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Numero massimo di combinazioni raggiunto." & Chr(13) & Chr(10) & "La combinazione non è stata creata.")
            Else
                MsgBox("Maximum number of load cases reached." & Chr(13) & Chr(10) & "Load case is not create.")
            End If
            Exit Sub
        End If
        ' Same column layout as the redefinition branch. Keep both branches in step when changing
        ' it.
        Combinazioni(num, 1) = "Combinazione"
        Combinazioni(num, 2) = START.PRINCIPALE.TextBoxNomeCombCar.Text
        If START.PRINCIPALE.ComboBoxCombCar1.Text <> "" Then
            Combinazioni(num, 3) = START.PRINCIPALE.ComboBoxCombCar1.Text
            ' Example: the first free row is 5 and slot 1 holds G1 with factor 1.5.
            ' Combinazioni(5, 3) becomes G1 and Combinazioni(5, 4) becomes 1.5.
            Combinazioni(num, 4) = MoltC1
        Else
            Combinazioni(num, 3) = "/"
            ' An empty slot 1 is possible here, because only one filled slot anywhere is required.
            ' This slot then stores "/" even though its factor box may hold the default 1.
            Combinazioni(num, 4) = "/"
        End If
        If START.PRINCIPALE.ComboBoxCombCar2.Text <> "" Then
            Combinazioni(num, 5) = START.PRINCIPALE.ComboBoxCombCar2.Text
            Combinazioni(num, 6) = MoltC2
        Else
            Combinazioni(num, 5) = "/"
            Combinazioni(num, 6) = "/"
        End If
        If START.PRINCIPALE.ComboBoxCombCar3.Text <> "" Then
            Combinazioni(num, 7) = START.PRINCIPALE.ComboBoxCombCar3.Text
            Combinazioni(num, 8) = MoltC3
        Else
            Combinazioni(num, 7) = "/"
            Combinazioni(num, 8) = "/"
        End If
        If START.PRINCIPALE.ComboBoxCombCar4.Text <> "" Then
            Combinazioni(num, 9) = START.PRINCIPALE.ComboBoxCombCar4.Text
            Combinazioni(num, 10) = MoltC4
        Else
            Combinazioni(num, 9) = "/"
            Combinazioni(num, 10) = "/"
        End If
        If START.PRINCIPALE.ComboBoxCombCar5.Text <> "" Then
            Combinazioni(num, 11) = START.PRINCIPALE.ComboBoxCombCar5.Text
            Combinazioni(num, 12) = MoltC5
        Else
            Combinazioni(num, 11) = "/"
            Combinazioni(num, 12) = "/"
        End If
        If START.PRINCIPALE.ComboBoxCombCar6.Text <> "" Then
            Combinazioni(num, 13) = START.PRINCIPALE.ComboBoxCombCar6.Text
            Combinazioni(num, 14) = MoltC6
        Else
            Combinazioni(num, 13) = "/"
            Combinazioni(num, 14) = "/"
        End If
        If START.PRINCIPALE.ComboBoxCombCar7.Text <> "" Then
            Combinazioni(num, 15) = START.PRINCIPALE.ComboBoxCombCar7.Text
            Combinazioni(num, 16) = MoltC7
        Else
            Combinazioni(num, 15) = "/"
            Combinazioni(num, 16) = "/"
        End If
        If START.PRINCIPALE.ComboBoxCombCar8.Text <> "" Then
            Combinazioni(num, 17) = START.PRINCIPALE.ComboBoxCombCar8.Text
            Combinazioni(num, 18) = MoltC8
        Else
            Combinazioni(num, 17) = "/"
            Combinazioni(num, 18) = "/"
        End If
        If START.PRINCIPALE.ComboBoxCombCar9.Text <> "" Then
            Combinazioni(num, 19) = START.PRINCIPALE.ComboBoxCombCar9.Text
            Combinazioni(num, 20) = MoltC9
        Else
            Combinazioni(num, 19) = "/"
            Combinazioni(num, 20) = "/"
        End If
        If START.PRINCIPALE.ComboBoxCombCar10.Text <> "" Then
            Combinazioni(num, 21) = START.PRINCIPALE.ComboBoxCombCar10.Text
            ' Slot 10 writes the last factor column, 22, which completes the row for the new
            ' combination.
            Combinazioni(num, 22) = MoltC10
        Else
            Combinazioni(num, 21) = "/"
            Combinazioni(num, 22) = "/"
        End If

' This point is reached either by falling through after the append or by the GoTo from the
' redefinition branch.
NuovaCombinazioneOK:

        ' Runs after every successful save, new or redefined, so data derived from Combinazioni is
        ' refreshed. Every failed check exits before this point.
        Call AggiornaPerCombinazioni()

    End Sub

End Module
