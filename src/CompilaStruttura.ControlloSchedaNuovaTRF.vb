#Region "Imports"
Imports Microsoft.Office.Interop
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing
#End Region

Partial Module CompilaStruttura

    ''' <summary>
    ''' Validates the foundation beam tab and stops at the first failing rule, showing one message
    ''' in Italian when RadioButton1 is checked and in English otherwise. On success it may also
    ''' rewrite the multiplier boxes.
    ''' </summary>
    Public Sub ControlloSchedaNuovaTRF()
        ' Each rule is one branch of a single If/ElseIf chain, so only the first failing rule
        ' shows its message and sets SpiaControlloFallito, and later rules are not checked. This
        ' method only ever sets the flag to True, never to False, so a True left by an earlier
        ' call stays until something else clears it. IsNumeric returns False for an empty string,
        ' so a blank Nsudd box fails here and gets the numeric message.
        If Not IsNumeric(START.PRINCIPALE.TextBoxTRFNsudd.Text) Then
            If START.PRINCIPALE.RadioButton1.Checked Then
                MsgBox("Inserire Nsuud come valore numerico")
            Else
                MsgBox("Insert Nsuud as numeric value")
            End If
            ' A Sub returns nothing, so the flag is how a failure is reported. The typed text is
            ' left as it is in the failing branches of the chain.
            SpiaControlloFallito = True
        ElseIf Not IsNumeric(START.PRINCIPALE.TextBoxTRFK.Text) Then
            If START.PRINCIPALE.RadioButton1.Checked Then
                MsgBox("Inserire K Winkler come valore numerico")
            Else
                MsgBox("Insert K Winkler as numeric value")
            End If
            SpiaControlloFallito = True
        ElseIf START.PRINCIPALE.ComboBoxTRFCar1.Text <> "" And START.PRINCIPALE.TextBoxMoltInterasFond1.Text <> "" And Not IsNumeric(START.PRINCIPALE.TextBoxMoltInterasFond1.Text) Then
            If START.PRINCIPALE.RadioButton1.Checked Then
                MsgBox("Inserire Moltiplicatore 1 come valore numerico")
            Else
                MsgBox("Insert Multiplicator 1 as numeric value")
            End If
            SpiaControlloFallito = True
        ElseIf START.PRINCIPALE.ComboBoxTRFCar2.Text <> "" And START.PRINCIPALE.TextBoxMoltInterasFond2.Text <> "" And Not IsNumeric(START.PRINCIPALE.TextBoxMoltInterasFond2.Text) Then
            If START.PRINCIPALE.RadioButton1.Checked Then
                MsgBox("Inserire Moltiplicatore 2 come valore numerico")
            Else
                MsgBox("Insert Multiplicator 2 as numeric value")
            End If
            SpiaControlloFallito = True
        ElseIf START.PRINCIPALE.ComboBoxTRFCar3.Text <> "" And START.PRINCIPALE.TextBoxMoltInterasFond3.Text <> "" And Not IsNumeric(START.PRINCIPALE.TextBoxMoltInterasFond3.Text) Then
            If START.PRINCIPALE.RadioButton1.Checked Then
                MsgBox("Inserire Moltiplicatore 3 come valore numerico")
            Else
                MsgBox("Insert Multiplicator 3 as numeric value")
            End If
            SpiaControlloFallito = True
        ElseIf START.PRINCIPALE.ComboBoxTRFCar4.Text <> "" And START.PRINCIPALE.TextBoxMoltInterasFond4.Text <> "" And Not IsNumeric(START.PRINCIPALE.TextBoxMoltInterasFond4.Text) Then
            If START.PRINCIPALE.RadioButton1.Checked Then
                MsgBox("Inserire Moltiplicatore 4 come valore numerico")
            Else
                MsgBox("Insert Multiplicator 4 as numeric value")
            End If
            SpiaControlloFallito = True
        ElseIf START.PRINCIPALE.ComboBoxTRFCar5.Text <> "" And START.PRINCIPALE.TextBoxMoltInterasFond5.Text <> "" And Not IsNumeric(START.PRINCIPALE.TextBoxMoltInterasFond5.Text) Then
            If START.PRINCIPALE.RadioButton1.Checked Then
                MsgBox("Inserire Moltiplicatore 5 come valore numerico")
            Else
                MsgBox("Insert Multiplicator 5 as numeric value")
            End If
            SpiaControlloFallito = True
        ElseIf START.PRINCIPALE.ComboBoxTRFCar6.Text <> "" And START.PRINCIPALE.TextBoxMoltInterasFond6.Text <> "" And Not IsNumeric(START.PRINCIPALE.TextBoxMoltInterasFond6.Text) Then
            If START.PRINCIPALE.RadioButton1.Checked Then
                MsgBox("Inserire Moltiplicatore 6 come valore numerico")
            Else
                MsgBox("Insert Multiplicator 6 as numeric value")
            End If
            SpiaControlloFallito = True
        ElseIf START.PRINCIPALE.TextBoxTRFNsudd.Text = "" Then
            If START.PRINCIPALE.RadioButton1.Checked Then
                MsgBox("inserire Nsudd")
            Else
                MsgBox("insert Nsudd")
            End If
            SpiaControlloFallito = True
        ElseIf START.PRINCIPALE.TextBoxTRFNsudd.Text < 3 Or START.PRINCIPALE.TextBoxTRFNsudd.Text > 10 Then
            If START.PRINCIPALE.RadioButton1.Checked Then
                MsgBox("Nsudd deve essere:  2 < Nsudd <= 10")
            Else
                MsgBox("Nsudd must be:   2 < Nsudd <= 10")
            End If
            SpiaControlloFallito = True
        ElseIf START.PRINCIPALE.TextBoxTRFK.Text = "" Then
            If START.PRINCIPALE.RadioButton1.Checked Then
                MsgBox("inserire K Winkler")
            Else
                MsgBox("insert K Winkler")
            End If
            SpiaControlloFallito = True
        ElseIf START.PRINCIPALE.TextBoxTRFK.Text = "0" Then
            If START.PRINCIPALE.RadioButton1.Checked Then
                MsgBox("inserire K Winkler diverso da zero")
            Else
                MsgBox("insert K Winkler different zero")
            End If
            SpiaControlloFallito = True
        ElseIf START.PRINCIPALE.TextBoxMoltInterasFond1.Text = "0" Or START.PRINCIPALE.TextBoxMoltInterasFond2.Text = "0" Or START.PRINCIPALE.TextBoxMoltInterasFond3.Text = "0" Or START.PRINCIPALE.TextBoxMoltInterasFond4.Text = "0" Or START.PRINCIPALE.TextBoxMoltInterasFond5.Text = "0" Or START.PRINCIPALE.TextBoxMoltInterasFond6.Text = "0" Then
            If START.PRINCIPALE.RadioButton1.Checked Then
                MsgBox("I moltiplicatori devono essere diversi da zero")
            Else
                MsgBox("The multiplicative factors must be different zero")
            End If
            SpiaControlloFallito = True
        Else
            ' Comma scans run only once every rule in the chain above has passed. Mid with length
            ' 1 reads one character at each position. An empty box has Len 0, so its loop does not
            ' run.
            For punto As Integer = 1 To Len(START.PRINCIPALE.TextBoxTRFNsudd.Text)
                If Mid(START.PRINCIPALE.TextBoxTRFNsudd.Text, punto, 1) = "," Then
                    If START.PRINCIPALE.RadioButton1.Checked Then
                        MsgBox("Usare il punto come separatore decimale")
                    Else
                        MsgBox("Enter point as decimal separator")
                    End If
                    SpiaControlloFallito = True
                    ' Leaving here skips every later check and the default filling of the
                    ' remaining multipliers.
                    Exit Sub
                End If
            Next
            ' The K scan runs only when Nsudd had no comma, because the Nsudd scan leaves the
            ' method on the first comma it finds.
            For punto As Integer = 1 To Len(START.PRINCIPALE.TextBoxTRFK.Text)
                If Mid(START.PRINCIPALE.TextBoxTRFK.Text, punto, 1) = "," Then
                    If START.PRINCIPALE.RadioButton1.Checked Then
                        MsgBox("Usare il punto come separatore decimale per K Winkler")
                    Else
                        MsgBox("Enter point as decimal separator for K Winkler")
                    End If
                    SpiaControlloFallito = True
                    Exit Sub
                End If
            Next
            ' Each factor's comma scan is followed at once by that factor's default step, so the
            ' factors are handled one at a time, in order 1 to 6.
            For punto As Integer = 1 To Len(START.PRINCIPALE.TextBoxMoltInterasFond1.Text)
                If Mid(START.PRINCIPALE.TextBoxMoltInterasFond1.Text, punto, 1) = "," Then
                    If START.PRINCIPALE.RadioButton1.Checked Then
                        MsgBox("Usare il punto come separatore decimale per il moltiplicatore 1")
                    Else
                        MsgBox("Enter point as decimal separator for Molt Factor 1")
                    End If
                    SpiaControlloFallito = True
                    Exit Sub
                End If
            Next
            ' The default is applied only after this factor's comma scan. A blank factor becomes
            ' "1" when a load is chosen, for example load chosen with an empty box gives "1".
            If START.PRINCIPALE.ComboBoxTRFCar1.Text <> "" Then
                If START.PRINCIPALE.TextBoxMoltInterasFond1.Text = "" Then
                    ' Assigning the integer 1 to Text stores the string "1".
                    START.PRINCIPALE.TextBoxMoltInterasFond1.Text = 1
                End If
            Else
                ' With no load chosen, the box is emptied whatever it held. For example, combo 1
                ' empty and box "2.5" leaves the box as "".
                START.PRINCIPALE.TextBoxMoltInterasFond1.Text = ""
            End If
            For punto As Integer = 1 To Len(START.PRINCIPALE.TextBoxMoltInterasFond2.Text)
                If Mid(START.PRINCIPALE.TextBoxMoltInterasFond2.Text, punto, 1) = "," Then
                    If START.PRINCIPALE.RadioButton1.Checked Then
                        MsgBox("Usare il punto come separatore decimale per il moltiplicatore 2")
                    Else
                        MsgBox("Enter point as decimal separator for Molt Factor 2")
                    End If
                    SpiaControlloFallito = True
                    Exit Sub
                End If
            Next
            If START.PRINCIPALE.ComboBoxTRFCar2.Text <> "" Then
                If START.PRINCIPALE.TextBoxMoltInterasFond2.Text = "" Then
                    START.PRINCIPALE.TextBoxMoltInterasFond2.Text = 1
                End If
            Else
                START.PRINCIPALE.TextBoxMoltInterasFond2.Text = ""
            End If
            ' When this scan finds a comma and exits, boxes 1 and 2 have already been defaulted or
            ' cleared. The form is then left partly rewritten, together with the failure flag.
            For punto As Integer = 1 To Len(START.PRINCIPALE.TextBoxMoltInterasFond3.Text)
                If Mid(START.PRINCIPALE.TextBoxMoltInterasFond3.Text, punto, 1) = "," Then
                    If START.PRINCIPALE.RadioButton1.Checked Then
                        MsgBox("Usare il punto come separatore decimale per il moltiplicatore 3")
                    Else
                        MsgBox("Enter point as decimal separator for Molt Factor 3")
                    End If
                    SpiaControlloFallito = True
                    Exit Sub
                End If
            Next
            If START.PRINCIPALE.ComboBoxTRFCar3.Text <> "" Then
                If START.PRINCIPALE.TextBoxMoltInterasFond3.Text = "" Then
                    START.PRINCIPALE.TextBoxMoltInterasFond3.Text = 1
                End If
            Else
                START.PRINCIPALE.TextBoxMoltInterasFond3.Text = ""
            End If
            For punto As Integer = 1 To Len(START.PRINCIPALE.TextBoxMoltInterasFond4.Text)
                If Mid(START.PRINCIPALE.TextBoxMoltInterasFond4.Text, punto, 1) = "," Then
                    If START.PRINCIPALE.RadioButton1.Checked Then
                        MsgBox("Usare il punto come separatore decimale per il moltiplicatore 4")
                    Else
                        MsgBox("Enter point as decimal separator for Molt Factor 4")
                    End If
                    SpiaControlloFallito = True
                    Exit Sub
                End If
            Next
            If START.PRINCIPALE.ComboBoxTRFCar4.Text <> "" Then
                If START.PRINCIPALE.TextBoxMoltInterasFond4.Text = "" Then
                    START.PRINCIPALE.TextBoxMoltInterasFond4.Text = 1
                End If
            Else
                START.PRINCIPALE.TextBoxMoltInterasFond4.Text = ""
            End If
            For punto As Integer = 1 To Len(START.PRINCIPALE.TextBoxMoltInterasFond5.Text)
                If Mid(START.PRINCIPALE.TextBoxMoltInterasFond5.Text, punto, 1) = "," Then
                    If START.PRINCIPALE.RadioButton1.Checked Then
                        MsgBox("Usare il punto come separatore decimale per il moltiplicatore 5")
                    Else
                        MsgBox("Enter point as decimal separator for Molt Factor 5")
                    End If
                    SpiaControlloFallito = True
                    Exit Sub
                End If
            Next
            If START.PRINCIPALE.ComboBoxTRFCar5.Text <> "" Then
                If START.PRINCIPALE.TextBoxMoltInterasFond5.Text = "" Then
                    START.PRINCIPALE.TextBoxMoltInterasFond5.Text = 1
                End If
            Else
                START.PRINCIPALE.TextBoxMoltInterasFond5.Text = ""
            End If
            ' Factor 6 is the last scan. Passing it means every box's default step has run before
            ' the section and material checks start.
            For punto As Integer = 1 To Len(START.PRINCIPALE.TextBoxMoltInterasFond6.Text)
                If Mid(START.PRINCIPALE.TextBoxMoltInterasFond6.Text, punto, 1) = "," Then
                    If START.PRINCIPALE.RadioButton1.Checked Then
                        MsgBox("Usare il punto come separatore decimale per il moltiplicatore 6")
                    Else
                        MsgBox("Enter point as decimal separator for Molt Factor 6")
                    End If
                    SpiaControlloFallito = True
                    Exit Sub
                End If
            Next
            If START.PRINCIPALE.ComboBoxTRFCar6.Text <> "" Then
                If START.PRINCIPALE.TextBoxMoltInterasFond6.Text = "" Then
                    START.PRINCIPALE.TextBoxMoltInterasFond6.Text = 1
                End If
            Else
                START.PRINCIPALE.TextBoxMoltInterasFond6.Text = ""
            End If

            ' Both a section and a material are required before their names are looked up.
            If START.PRINCIPALE.ComboBoxTRFMat.Text = "" Or START.PRINCIPALE.ComboBoxTRFSez.Text = "" Then
                If START.PRINCIPALE.RadioButton1.Checked Then
                    MsgBox("inserire una sezione e/o un materiale")
                Else
                    MsgBox("insert a section and/or a material")
                End If
                SpiaControlloFallito = True
            Else
                ' i is declared outside the loops so its final value can be read after each search
                ' ends. The same variable is reused for the material search.
                Dim i As Integer
                ' Rows start at index 1 and column 2 holds the name, so row 0 is never searched.
                ' Sezioni must already be filled, or UBound fails.
                For i = 1 To UBound(Sezioni)
                    ' Only whether some row matches is used. The matching row number is lost once
                    ' the material search reuses i.
                    If Sezioni(i, 2) = START.PRINCIPALE.ComboBoxTRFSez.Text Then
                        Exit For
                    End If
                Next
                ' When the loop finds no match it ends with i one past the upper bound, so this
                ' equality means the name was not found. For example, with UBound 4 an unknown
                ' name leaves i at 5.
                If i = UBound(Sezioni) + 1 Then
                    If START.PRINCIPALE.RadioButton1.Checked Then
                        MsgBox("Scegliere una sezione esistente")
                    Else
                        MsgBox("Insert a correct section name")
                    End If
                    SpiaControlloFallito = True
                Else
                    ' The material search follows the same rules as the section search: it starts
                    ' at row 1, compares column 2, and Materiali must be filled.
                    For i = 1 To UBound(Materiali)
                        ' The material is looked up only when the section was found, so a wrong
                        ' section produces only the section message.
                        If Materiali(i, 2) = START.PRINCIPALE.ComboBoxTRFMat.Text Then
                            Exit For
                        End If
                    Next
                    ' As with sections, i equal to UBound plus one means no material matched the
                    ' typed name.
                    If i = UBound(Materiali) + 1 Then
                        If START.PRINCIPALE.RadioButton1.Checked Then
                            MsgBox("Scegliere un materiale esistente")
                        Else
                            MsgBox("Insert a correct material name")
                        End If
                        ' The only way through the method that leaves the flag untouched is a
                        ' found section followed by a found material. By then the factor boxes
                        ' have already been rewritten.
                        SpiaControlloFallito = True
                    End If
                End If
            End If

        End If
    End Sub

End Module
