' Handles deleting a material and adding, redefining and deleting loads. It works on the
' module-level tables Materiali, Carichi, MatriceTRePIL, Nodi and Combinazioni, and reads its
' inputs from controls on START.PRINCIPALE. Each routine checks the dialog fields first and leaves
' at the first failed check with a message box, so no table changes until every check has passed.
' New loads go in the first Carichi row whose column 1 is empty, and a deletion moves every later
' row up one place. After a change, the load routines call aggiornaPerCarichi and the material
' routine calls AggiornaPerMateriali, so the dialog shows the updated tables.
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Reflection
Imports Microsoft.Office.Interop.Excel
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices

Partial Module CompilaStruttura

    ''' <summary>
    ''' Removes the material named in TextBoxNomeMat from Materiali. It refuses the two default
    ''' names, and any name still found in column 16 of MatriceTRePIL. Both refusals return before
    ''' any table or combo box is touched.
    ''' </summary>
    Sub EliminaMateriale()
        Dim NuovoIncr As Integer
        Dim k As Integer
        Dim i As Integer
        Dim j As Integer
        Dim q1 As Integer
        Dim q2 As Integer
        Dim p1 As Integer
        Dim p2 As Integer

        ' Both default names are refused before any scan, so they cannot be removed even when no
        ' element uses them.
        If START.PRINCIPALE.TextBoxNomeMat.Text = "CALCESTRUZZO tipo" Or START.PRINCIPALE.TextBoxNomeMat.Text = "ACCIAIO tipo" Then
            MsgBox("Questo materiale è inserito di default e non è possibile eliminarlo")
            Exit Sub
        End If

        p1 = 1 'valore della riga in cui comincio a cercare
        p2 = UBound(MatriceTRePIL, 1) '---Ultimo INCREMENTO della Tabella Pilastri 
        ' NuovoIncr stops at the first row whose column 1 is empty. If every row is filled, the
        ' For loop ends one past p2, e.g. 101 for UBound 100, and the clamp below brings it back
        ' to 100 so the next loop stays inside the array.
        For NuovoIncr = p1 To p2
            If MatriceTRePIL(NuovoIncr, 1) = Nothing Then Exit For ' cerco la prima casella libera e mi fermo
        Next NuovoIncr

        ' The scan includes row NuovoIncr itself, the first empty row, and stops at the last row.
        If NuovoIncr > p2 Then NuovoIncr = p2
        ' Rows after the first empty one are not checked, so a matching column 16 there does not
        ' block the deletion.
        For i = 1 To NuovoIncr
            'si guarda se il materiale da eliminare è presente nella tabella dei pilastri
            '----MatriceTRePIL(i, 16) --- nome materiale come da dialogo
            '----PRINCIPALE.TextBoxNomeMat.Text    ---nome del materiale da eliminare
            If MatriceTRePIL(i, 16) = START.PRINCIPALE.TextBoxNomeMat.Text Then
                MsgBox("Questo materiale è in uso e non è possibile eliminarlo")
                Exit Sub
            End If
        Next i

        q1 = 1 'valore della riga in cui comincio a cercare
        q2 = UBound(Materiali, 1) '---Ultimo INCREMENTO della Tabella dei Materiali
        ' Only the first row whose column 2 matches is removed; when no row matches, Materiali is
        ' left as it is.
        For k = q1 To q2
            'trovo il materiale da eliminare
            '---Materiali(k, 2)    --- nome materiale const 
            '----PRINCIPALE.TextBoxNomeMat.Text    ---nome del materiale da eliminare
            If Materiali(k, 2) = START.PRINCIPALE.TextBoxNomeMat.Text Then
                ' Moves each later row up one place over columns 1 to 20. With a match at k=3 and
                ' UBound 5, row 4 is copied to 3 and row 5 to 4. q1 and q2 are reused as counters
                ' here; the outer loop never reads them again because Exit For follows.
                For q1 = k + 1 To UBound(Materiali, 1)
                    For q2 = 1 To 20
                        Materiali(q1 - 1, q2) = Materiali(q1, q2)
                    Next q2
                Next q1
                Exit For
            End If
        Next k

        ' This runs even when no row matched, so every call that passes the two checks empties
        ' and refills the three combo boxes.
        START.PRINCIPALE.ComboBoxMatPres.Items.Clear()
        START.PRINCIPALE.ComboBoxTRPilMat.Items.Clear()
        START.PRINCIPALE.ComboBoxTRFMat.Items.Clear()
        AggiornaPerMateriali()
    End Sub


    ''' <summary>
    ''' Adds a distributed load to Carichi from TextBoxNomeCar, TextBoxCarDis, the X/Y/Z direction
    ''' options and the Per/Var/Acc category options. If a row already has this name, it overwrites
    ''' that row instead, once the user confirms.
    ''' </summary>
    Sub NuovoCaricoDistribuito()
        Dim lungh, i, i1, i2 As Integer
        Dim NuovoIncr As Integer
        Dim k As Integer
        Dim v1 As Integer
        Dim v2 As Integer
        Dim EsisteC As Integer
        Dim risposta As Object
        Dim Messaggi As String
        Dim risp As Object
        Dim Titolo As String

        ' The default load name is refused before any value check, so it cannot be redefined even
        ' with a valid value.
        If START.PRINCIPALE.TextBoxNomeCar.Text = "Distr 200 kg/mq" Then
            MsgBox("Questo carico con questo nome è inserito in STRUCTURA di default e non si può ridefinire.")
            Exit Sub
        End If

        If START.PRINCIPALE.TextBoxCarDis.Text = "" Then
            MsgBox("Immettere Un Valore del carico.")
            Exit Sub
        End If

        ' The check compares text, so only the exact string "0" is refused at this step.
        If START.PRINCIPALE.TextBoxCarDis.Text = "0" Then
            MsgBox("Immettere Un Valore diverso da zero del carico distribuito.")
            Exit Sub
        End If

        'lettura dati
        lungh = Len(START.PRINCIPALE.TextBoxCarDis.Text)
        ' Any comma stops the routine before IsNumeric runs, so "2,5" gets the separator message
        ' rather than the numeric one.
        For i = 1 To lungh
            If Mid(START.PRINCIPALE.TextBoxCarDis.Text, i, 1) = "," Then
                MsgBox("Usare il punto come separatore decimale")
                Exit Sub
            End If
        Next i

        If IsNumeric(START.PRINCIPALE.TextBoxCarDis.Text) = False Then
            MsgBox("Inserire Valore del Carico come valore numerico")
            Exit Sub
        End If

        ' The name is checked only after the value is accepted, so with both fields empty the user
        ' sees the value message first.
        If START.PRINCIPALE.TextBoxNomeCar.Text = "" Then
            MsgBox("Immettere Nome carico distribuito.")
            Exit Sub
        End If

        v1 = 1 'valore della riga in cui comincio a cercare
        v2 = UBound(Carichi, 1) '---Ultimo INCREMENTO della Tabella Carichi 
        ' i1 ends at the first row with an empty column 1. With every row filled it ends at v2 +
        ' 1, which the check after the name search reports as a full table.
        For i1 = v1 To v2
            If Carichi(i1, 1) = Nothing Then Exit For ' cerco la prima casella libera e mi fermo
        Next i1

        ' Names are shared by every load kind in Carichi. A thermal or concentrated load with this
        ' name is also offered for redefinition here and gets a distributed type code. Only the
        ' first matching row is changed.
        For i2 = v1 To v2
            '----Carichi(i2, 2)    --- nome  carico come inserito in tabella
            '----PRINCIPALE.TextBoxNomeCar.Text    ---nome del carico da inserire
            If Carichi(i2, 2) = START.PRINCIPALE.TextBoxNomeCar.Text Then
                Messaggi = "Il Carico distribuito è già presente in STRUCTURA. Ridefinirlo?"
                risp = 276
                Titolo = "ATTENZIONE"
                ' Only a Yes answer goes on to overwrite row i2; any other answer leaves Carichi
                ' unchanged and returns without refreshing the dialog.
                risposta = MsgBox(Messaggi, risp, Titolo)
                If risposta = MsgBoxResult.Yes Then

                    ' The type code joins the direction and the category: Y with Var gives
                    ' "CarYDisVar". If no direction option is checked, column 1 keeps its previous
                    ' code.
                    If START.PRINCIPALE.OptionButtonCarXDis.Checked = True Then
                        If START.PRINCIPALE.OptionButtonCarDisPer.Checked = True Then Carichi(i2, 1) = "CarXDisPer"
                        If START.PRINCIPALE.OptionButtonCarDisVar.Checked = True Then Carichi(i2, 1) = "CarXDisVar"
                        If START.PRINCIPALE.OptionButtonCarDisAcc.Checked = True Then Carichi(i2, 1) = "CarXDisAcc"
                    End If

                    If START.PRINCIPALE.OptionButtonCarYDis.Checked = True Then
                        If START.PRINCIPALE.OptionButtonCarDisPer.Checked = True Then Carichi(i2, 1) = "CarYDisPer"
                        If START.PRINCIPALE.OptionButtonCarDisVar.Checked = True Then Carichi(i2, 1) = "CarYDisVar"
                        If START.PRINCIPALE.OptionButtonCarDisAcc.Checked = True Then Carichi(i2, 1) = "CarYDisAcc"
                    End If

                    If START.PRINCIPALE.OptionButtonCarZDis.Checked = True Then
                        If START.PRINCIPALE.OptionButtonCarDisPer.Checked = True Then Carichi(i2, 1) = "CarZDisPer"
                        If START.PRINCIPALE.OptionButtonCarDisVar.Checked = True Then Carichi(i2, 1) = "CarZDisVar"
                        If START.PRINCIPALE.OptionButtonCarDisAcc.Checked = True Then Carichi(i2, 1) = "CarZDisAcc"
                    End If

                    'PRINCIPALE.TextBoxNomeCar.Text nome dato nella dialog
                    Carichi(i2, 2) = START.PRINCIPALE.TextBoxNomeCar.Text
                    'PRINCIPALE.TextBoxCarDis.Text carico distrubito dato nella dialog
                    Carichi(i2, 3) = CDbl(START.PRINCIPALE.TextBoxCarDis.Text)


                    ' Column 8 holds the seismic-mass flag as one of two fixed strings, set again
                    ' from CheckBoxCarMassaSism on every redefinition.
                    If START.PRINCIPALE.CheckBoxCarMassaSism.Checked = True Then
                        Carichi(i2, 8) = "YesMassaSismica"
                    Else
                        Carichi(i2, 8) = "NoMassaSismica"
                    End If

                    ' Jumps past the full-table check and the new-row code, so an existing name
                    ' can still be redefined when no row is free.
                    GoTo 1234

                Else
                    Exit Sub

                End If
            End If
        Next i2

        ' Reached only when no row has this name. With UBound 50 and all 50 rows used, i1 is 51
        ' and nothing is written.
        If i1 > v2 Then
            MsgBox("Tabella dei carichi piena.")
            Exit Sub
        End If

        ' The new row at i1 gets the same codes and columns as a redefinition, including the
        ' seismic flag below.
        If START.PRINCIPALE.OptionButtonCarXDis.Checked = True Then
            If START.PRINCIPALE.OptionButtonCarDisPer.Checked = True Then Carichi(i1, 1) = "CarXDisPer"
            If START.PRINCIPALE.OptionButtonCarDisVar.Checked = True Then Carichi(i1, 1) = "CarXDisVar"
            If START.PRINCIPALE.OptionButtonCarDisAcc.Checked = True Then Carichi(i1, 1) = "CarXDisAcc"
        End If

        If START.PRINCIPALE.OptionButtonCarYDis.Checked = True Then
            If START.PRINCIPALE.OptionButtonCarDisPer.Checked = True Then Carichi(i1, 1) = "CarYDisPer"
            If START.PRINCIPALE.OptionButtonCarDisVar.Checked = True Then Carichi(i1, 1) = "CarYDisVar"
            If START.PRINCIPALE.OptionButtonCarDisAcc.Checked = True Then Carichi(i1, 1) = "CarYDisAcc"
        End If

        If START.PRINCIPALE.OptionButtonCarZDis.Checked = True Then
            If START.PRINCIPALE.OptionButtonCarDisPer.Checked = True Then Carichi(i1, 1) = "CarZDisPer"
            If START.PRINCIPALE.OptionButtonCarDisVar.Checked = True Then Carichi(i1, 1) = "CarZDisVar"
            If START.PRINCIPALE.OptionButtonCarDisAcc.Checked = True Then Carichi(i1, 1) = "CarZDisAcc"
        End If

        'PRINCIPALE.TextBoxNomeCar.Text nome dato nella dialog
        Carichi(i1, 2) = START.PRINCIPALE.TextBoxNomeCar.Text
        'PRINCIPALE.TextBoxCarDis.Text carico distrubito dato nella dialog
        Carichi(i1, 3) = CDbl(START.PRINCIPALE.TextBoxCarDis.Text)

        If START.PRINCIPALE.CheckBoxCarMassaSism.Checked = True Then
            Carichi(i1, 8) = "YesMassaSismica"
        Else
            Carichi(i1, 8) = "NoMassaSismica"
        End If

1234:
        ' The redefinition path (label 1234) and the new-row path both end here, so the dialog is
        ' rebuilt from Carichi after either change.
        Call aggiornaPerCarichi()

    End Sub
    ''' <summary>
    ''' Same flow as NuovoCaricoDistribuito for thermal loads, writing columns 1 to 3 only.
    ''' </summary>
    Sub NuovoCaricoTermico()
        Dim lungh, i, i1, i2 As Integer
        Dim NuovoIncr As Integer
        Dim k As Integer
        Dim v1 As Integer
        Dim v2 As Integer
        Dim EsisteC As Integer
        Dim risposta As Object
        Dim Messaggi As String
        Dim risp As Object
        Dim Titolo As String

        ' Uses the same default-name guard as the distributed routine, since both read the name
        ' from TextBoxNomeCar.
        If START.PRINCIPALE.TextBoxNomeCar.Text = "Distr 200 kg/mq" Then
            MsgBox("Questo carico con questo nome è inserito in STRUCTURA di default e non si può ridefinire.")
            Exit Sub
        End If

        If START.PRINCIPALE.TextBoxCarTer.Text = "" Then
            MsgBox("Immettere Un Valore del carico.")
            Exit Sub
        End If

        If START.PRINCIPALE.TextBoxCarTer.Text = "0" Then
            MsgBox("Immettere Un Valore diverso da zero del carico distribuito.")
            Exit Sub
        End If

        'lettura dati
        lungh = Len(START.PRINCIPALE.TextBoxCarTer.Text)
        For i = 1 To lungh
            If Mid(START.PRINCIPALE.TextBoxCarTer.Text, i, 1) = "," Then
                MsgBox("Usare il punto come separatore decimale")
                Exit Sub
            End If
        Next i

        If IsNumeric(START.PRINCIPALE.TextBoxCarTer.Text) = False Then
            MsgBox("Inserire Valore del Carico come valore numerico")
            Exit Sub
        End If

        If START.PRINCIPALE.TextBoxNomeCar.Text = "" Then
            MsgBox("Immettere Nome carico distribuito.")
            Exit Sub
        End If

        v1 = 1 'valore della riga in cui comincio a cercare
        v2 = UBound(Carichi, 1) '---Ultimo INCREMENTO della Tabella Carichi 
        ' Finds the first free row exactly as the distributed routine does; i1 is v2 + 1 when the
        ' table is full.
        For i1 = v1 To v2
            If Carichi(i1, 1) = Nothing Then Exit For ' cerco la prima casella libera e mi fermo
        Next i1

        ' Any load kind with this name, distributed or concentrated, is offered for redefinition
        ' here and then gets a thermal code.
        For i2 = v1 To v2
            '----Carichi(i2, 2)    --- nome  carico come inserito in tabella
            '----PRINCIPALE.TextBoxNomeCar.Text    ---nome del carico da inserire
            If Carichi(i2, 2) = START.PRINCIPALE.TextBoxNomeCar.Text Then
                Messaggi = "Il Carico distribuito è già presente in STRUCTURA. Ridefinirlo?"
                risp = 276
                Titolo = "ATTENZIONE"
                risposta = MsgBox(Messaggi, risp, Titolo)
                If risposta = MsgBoxResult.Yes Then

                    ' Only the X thermal option sets a code, e.g. X with Acc gives "CarXTerAcc".
                    ' With that option unchecked, column 1 is left as it was.
                    If START.PRINCIPALE.OptionButtonCarXTer.Checked = True Then
                        If START.PRINCIPALE.OptionButtonCarTerPer.Checked = True Then Carichi(i2, 1) = "CarXTerPer"
                        If START.PRINCIPALE.OptionButtonCarTerVar.Checked = True Then Carichi(i2, 1) = "CarXTerVar"
                        If START.PRINCIPALE.OptionButtonCarTerAcc.Checked = True Then Carichi(i2, 1) = "CarXTerAcc"
                    End If

                    'PRINCIPALE.TextBoxNomeCar.Text nome dato nella dialog
                    Carichi(i2, 2) = START.PRINCIPALE.TextBoxNomeCar.Text
                    'PRINCIPALE.TextBoxCarTer.Text carico dato nella dialog
                    Carichi(i2, 3) = CDbl(START.PRINCIPALE.TextBoxCarTer.Text)

                    ' Column 8 is never written for thermal loads, so a redefined row keeps whatever
                    ' seismic-mass flag it had before.
                    GoTo 1299

                Else
                    Exit Sub

                End If
            End If
        Next i2

        ' The full table is reported only after the name search, so an existing thermal name can
        ' be redefined even when no row is free.
        If i1 > v2 Then
            MsgBox("Tabella dei carichi piena.")
            Exit Sub
        End If

        ' A new row gets a code in column 1 only when the X thermal option is checked. Columns 2
        ' and 3 are written in every case.
        If START.PRINCIPALE.OptionButtonCarXTer.Checked = True Then
            If START.PRINCIPALE.OptionButtonCarTerPer.Checked = True Then Carichi(i1, 1) = "CarXTerPer"
            If START.PRINCIPALE.OptionButtonCarTerVar.Checked = True Then Carichi(i1, 1) = "CarXTerVar"
            If START.PRINCIPALE.OptionButtonCarTerAcc.Checked = True Then Carichi(i1, 1) = "CarXTerAcc"
        End If

        'PRINCIPALE.TextBoxNomeCar.Text nome dato nella dialog
        Carichi(i1, 2) = START.PRINCIPALE.TextBoxNomeCar.Text
        'PRINCIPALE.TextBoxCarTer.Text carico dato nella dialog
        Carichi(i1, 3) = CDbl(START.PRINCIPALE.TextBoxCarTer.Text)

1299:
        ' Both the label 1299 path and the new-row path refresh the dialog here.
        Call aggiornaPerCarichi()
    End Sub
    ''' <summary>
    ''' Adds or redefines a concentrated load in Carichi, taking the name from TextBoxNomeCarCon and
    ''' the value from TextBoxCarCon. Unlike the other two load routines, it has no default-name
    ''' guard and writes only columns 1 to 3.
    ''' </summary>
    Sub NuovoCaricoConcentrato()
        Dim lungh, i, i1, i2, i3, i4 As Integer
        Dim NuovoIncr As Integer
        Dim k As Integer
        Dim v1 As Integer
        Dim v2 As Integer
        Dim v3 As Integer
        Dim risposta As Object
        Dim Messaggi As String
        Dim risp As Object
        Dim Titolo As String

        For i = 1 To UBound(Nodi, 1)
            If Nodi(i, 1) = Nothing Then Exit For
        Next i

        ' The value checks follow the same order as in the distributed routine: empty, exact "0",
        ' comma, then IsNumeric.
        If START.PRINCIPALE.TextBoxCarCon.Text = "" Then
            MsgBox("Immettere Un Valore del carico concentrato.")
            Exit Sub
        End If

        If START.PRINCIPALE.TextBoxCarCon.Text = "0" Then
            MsgBox("Immettere Un Valore diverso da zero del carico concentrato.")
            Exit Sub
        End If

        'lettura dati
        lungh = Len(START.PRINCIPALE.TextBoxCarCon.Text)
        For i = 1 To lungh
            If Mid(START.PRINCIPALE.TextBoxCarCon.Text, i, 1) = "," Then
                MsgBox("Usare il punto come separatore decimale")
                Exit Sub
            End If
        Next i

        If IsNumeric(START.PRINCIPALE.TextBoxCarCon.Text) = False Then
            MsgBox("Inserire Valore del Carico come valore numerico")
            Exit Sub
        End If

        ' The name comes from TextBoxNomeCarCon, not from the TextBoxNomeCar field the other load
        ' routines use.
        If START.PRINCIPALE.TextBoxNomeCarCon.Text = "" Then
            MsgBox("Immettere Nome carico concentrato.")
            Exit Sub
        End If


        v1 = 1 'valore della riga in cui comincio a cercare
        v2 = UBound(Carichi, 1) '---Ultimo INCREMENTO della Tabella Carichi 
        For i1 = v1 To v2
            If Carichi(i1, 1) = Nothing Then Exit For ' cerco la prima casella libera e mi fermo
        Next i1

        Dim Crch As Boolean

        ' One of the six options CarConX/Y/Z or CarMomX/Y/Z must be checked. Together with the
        ' category check below, this means column 1 always receives a code on both the
        ' redefinition and the new-row paths.
        If START.PRINCIPALE.OptionButtonCarConX.Checked = False And START.PRINCIPALE.OptionButtonCarConY.Checked = False And START.PRINCIPALE.OptionButtonCarConZ.Checked = False And START.PRINCIPALE.OptionButtonCarMomX.Checked = False And START.PRINCIPALE.OptionButtonCarMomY.Checked = False And START.PRINCIPALE.OptionButtonCarMomZ.Checked = False Then
            MsgBox("Scegliere un Tipo di Carico")
            Exit Sub
        End If

        ' Both choices are checked before the name search, so a missing choice is reported before
        ' any redefinition question.
        If START.PRINCIPALE.OptionButtonCarConPer.Checked = False And START.PRINCIPALE.OptionButtonCarConVar.Checked = False And START.PRINCIPALE.OptionButtonCarConAcc.Checked = False Then
            MsgBox("Scegliere una Categoria di Carico")
            Exit Sub
        End If

        ' The whole table is compared, as in the distributed and thermal routines.
        For i2 = v1 To v2
            '----Carichi(i2, 2)    --- nome  carico come inserito in tabella
            '----PRINCIPALE.TextBoxNomeCarCon.Text    ---nome del carico da inserire
            If Carichi(i2, 2) = START.PRINCIPALE.TextBoxNomeCarCon.Text Then
                Messaggi = "Il Carico concentrato è già presente in STRUCTURA. Ridefinirlo?"
                risp = 276
                Titolo = "ATTENZIONE"
                risposta = MsgBox(Messaggi, risp, Titolo)
                ' On Yes, the code joins the option and the category, e.g. CarMomZ with Acc gives
                ' "CarMomZAcc". Any other answer exits with Carichi unchanged.
                If risposta = MsgBoxResult.Yes Then

                    If START.PRINCIPALE.OptionButtonCarConX.Checked = True Then
                        If START.PRINCIPALE.OptionButtonCarConPer.Checked = True Then Carichi(i2, 1) = "CarConXPer"
                        If START.PRINCIPALE.OptionButtonCarConVar.Checked = True Then Carichi(i2, 1) = "CarConXVar"
                        If START.PRINCIPALE.OptionButtonCarConAcc.Checked = True Then Carichi(i2, 1) = "CarConXAcc"
                    End If

                    If START.PRINCIPALE.OptionButtonCarConY.Checked = True Then
                        If START.PRINCIPALE.OptionButtonCarConPer.Checked = True Then Carichi(i2, 1) = "CarConYPer"
                        If START.PRINCIPALE.OptionButtonCarConVar.Checked = True Then Carichi(i2, 1) = "CarConYVar"
                        If START.PRINCIPALE.OptionButtonCarConAcc.Checked = True Then Carichi(i2, 1) = "CarConYAcc"
                    End If

                    If START.PRINCIPALE.OptionButtonCarConZ.Checked = True Then
                        If START.PRINCIPALE.OptionButtonCarConPer.Checked = True Then Carichi(i2, 1) = "CarConZPer"
                        If START.PRINCIPALE.OptionButtonCarConVar.Checked = True Then Carichi(i2, 1) = "CarConZVar"
                        If START.PRINCIPALE.OptionButtonCarConAcc.Checked = True Then Carichi(i2, 1) = "CarConZAcc"
                    End If

                    If START.PRINCIPALE.OptionButtonCarMomX.Checked = True Then
                        If START.PRINCIPALE.OptionButtonCarConPer.Checked = True Then Carichi(i2, 1) = "CarMomXPer"
                        If START.PRINCIPALE.OptionButtonCarConVar.Checked = True Then Carichi(i2, 1) = "CarMomXVar"
                        If START.PRINCIPALE.OptionButtonCarConAcc.Checked = True Then Carichi(i2, 1) = "CarMomXAcc"
                    End If

                    If START.PRINCIPALE.OptionButtonCarMomY.Checked = True Then
                        If START.PRINCIPALE.OptionButtonCarConPer.Checked = True Then Carichi(i2, 1) = "CarMomYPer"
                        If START.PRINCIPALE.OptionButtonCarConVar.Checked = True Then Carichi(i2, 1) = "CarMomYVar"
                        If START.PRINCIPALE.OptionButtonCarConAcc.Checked = True Then Carichi(i2, 1) = "CarMomYAcc"
                    End If

                    If START.PRINCIPALE.OptionButtonCarMomZ.Checked = True Then
                        If START.PRINCIPALE.OptionButtonCarConPer.Checked = True Then Carichi(i2, 1) = "CarMomZPer"
                        If START.PRINCIPALE.OptionButtonCarConVar.Checked = True Then Carichi(i2, 1) = "CarMomZVar"
                        If START.PRINCIPALE.OptionButtonCarConAcc.Checked = True Then Carichi(i2, 1) = "CarMomZAcc"
                    End If


                    'PRINCIPALE.TextBoxNomeCarCon.Text nome dato nella dialog
                    Carichi(i2, 2) = START.PRINCIPALE.TextBoxNomeCarCon.Text
                    'PRINCIPALE.TextBoxCarCon.Text carico concentrato dato nella dialog
                    Carichi(i2, 3) = CDbl(START.PRINCIPALE.TextBoxCarCon.Text)
                    ' Skips the full-table check and the new-row code, so a redefinition works
                    ' even when Carichi has no free row.
                    GoTo 1800
                Else
                    Exit Sub
                End If
            End If
        Next i2

        ' Reached only when no row has this name; i1 past v2 means the first-free search ran off
        ' the end.
        If i1 > v2 Then
            MsgBox("Tabella dei carichi piena.")
            Exit Sub
        End If

        ' The new row at i1 gets the same 18 possible codes as a redefinition, followed by the
        ' name and value.
        If START.PRINCIPALE.OptionButtonCarConX.Checked = True Then
            If START.PRINCIPALE.OptionButtonCarConPer.Checked = True Then Carichi(i1, 1) = "CarConXPer"
            If START.PRINCIPALE.OptionButtonCarConVar.Checked = True Then Carichi(i1, 1) = "CarConXVar"
            If START.PRINCIPALE.OptionButtonCarConAcc.Checked = True Then Carichi(i1, 1) = "CarConXAcc"
        End If

        If START.PRINCIPALE.OptionButtonCarConY.Checked = True Then
            If START.PRINCIPALE.OptionButtonCarConPer.Checked = True Then Carichi(i1, 1) = "CarConYPer"
            If START.PRINCIPALE.OptionButtonCarConVar.Checked = True Then Carichi(i1, 1) = "CarConYVar"
            If START.PRINCIPALE.OptionButtonCarConAcc.Checked = True Then Carichi(i1, 1) = "CarConYAcc"
        End If

        If START.PRINCIPALE.OptionButtonCarConZ.Checked = True Then
            If START.PRINCIPALE.OptionButtonCarConPer.Checked = True Then Carichi(i1, 1) = "CarConZPer"
            If START.PRINCIPALE.OptionButtonCarConVar.Checked = True Then Carichi(i1, 1) = "CarConZVar"
            If START.PRINCIPALE.OptionButtonCarConAcc.Checked = True Then Carichi(i1, 1) = "CarConZAcc"
        End If

        If START.PRINCIPALE.OptionButtonCarMomX.Checked = True Then
            If START.PRINCIPALE.OptionButtonCarConPer.Checked = True Then Carichi(i1, 1) = "CarMomXPer"
            If START.PRINCIPALE.OptionButtonCarConVar.Checked = True Then Carichi(i1, 1) = "CarMomXVar"
            If START.PRINCIPALE.OptionButtonCarConAcc.Checked = True Then Carichi(i1, 1) = "CarMomXAcc"
        End If

        If START.PRINCIPALE.OptionButtonCarMomY.Checked = True Then
            If START.PRINCIPALE.OptionButtonCarConPer.Checked = True Then Carichi(i1, 1) = "CarMomYPer"
            If START.PRINCIPALE.OptionButtonCarConVar.Checked = True Then Carichi(i1, 1) = "CarMomYVar"
            If START.PRINCIPALE.OptionButtonCarConAcc.Checked = True Then Carichi(i1, 1) = "CarMomYAcc"
        End If

        If START.PRINCIPALE.OptionButtonCarMomZ.Checked = True Then
            If START.PRINCIPALE.OptionButtonCarConPer.Checked = True Then Carichi(i1, 1) = "CarMomZPer"
            If START.PRINCIPALE.OptionButtonCarConVar.Checked = True Then Carichi(i1, 1) = "CarMomZVar"
            If START.PRINCIPALE.OptionButtonCarConAcc.Checked = True Then Carichi(i1, 1) = "CarMomZAcc"
        End If

        'PRINCIPALE.TextBoxNomeCarCon.Text nome dato nella dialog
        Carichi(i1, 2) = START.PRINCIPALE.TextBoxNomeCarCon.Text
        'PRINCIPALE.TextBoxCarCon.Text carico Concentrato dato nella dialog
        Carichi(i1, 3) = CDbl(START.PRINCIPALE.TextBoxCarCon.Text)

1800:
        ' Label 1800 and the new-row path both refresh the dialog here.
        Call aggiornaPerCarichi()

    End Sub

    ''' <summary>
    ''' Deletes the distributed or thermal load named in TextBoxNomeCar (Button10, Button11).
    ''' </summary>
    Sub EliminaCarico()
        ' The text boxes are cleared only when EliminaRigaCarichi returns True, so a refused load
        ' keeps the user's entries on screen.
        If EliminaRigaCarichi(START.PRINCIPALE.TextBoxNomeCar.Text) Then
            START.PRINCIPALE.TextBoxNomeCar.Text = ""
            START.PRINCIPALE.TextBoxCarDis.Text = ""
            START.PRINCIPALE.TextBoxCarTer.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Deletes the concentrated load named in TextBoxNomeCarCon (Button13).
    ''' </summary>
    Sub EliminaCaricoConcentrato()
        ' Works like EliminaCarico but clears the concentrated-load fields; the usage checks and
        ' the row removal are shared.
        If EliminaRigaCarichi(START.PRINCIPALE.TextBoxNomeCarCon.Text) Then
            START.PRINCIPALE.TextBoxNomeCarCon.Text = ""
            START.PRINCIPALE.TextBoxCarCon.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Removes the row of Carichi named Nome, unless it is the default load or a node (columns
    ''' 6-11 of Nodi), an element (columns 17-22 of MatriceTRePIL) or a combination uses it.
    ''' Later rows move up one place. Returns False when the load is refused.
    ''' </summary>
    Function EliminaRigaCarichi(ByVal Nome As String) As Boolean
        Dim i, j, k As Integer

        ' Messages come in Italian or English depending on PRINCIPALE.RadioButton1. The default
        ' name is refused before any scan.
        If Nome = "Distr 200 kg/mq" Then
            If PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Questo carico è inserito di default e non è possibile eliminarlo")
            Else
                MsgBox("This load is a default one and cannot be deleted")
            End If
            Return False
        End If

        ' Each usage scan stops at the first row with an empty column 1, so names in rows after a
        ' gap are not checked.
        For i = 1 To UBound(Nodi, 1)
            If Nodi(i, 1) = Nothing Then Exit For
            For j = 6 To 11
                If Nodi(i, j) = Nome Then GoTo InUso
            Next j
        Next i
        For i = 1 To UBound(MatriceTRePIL, 1)
            If MatriceTRePIL(i, 1) = Nothing Then Exit For
            For j = 17 To 22
                If MatriceTRePIL(i, j) = Nome Then GoTo InUso
            Next j
        Next i
        ' Combinazioni is checked in the odd columns 3 to 21, ten columns in all.
        For i = 1 To UBound(Combinazioni, 1)
            If Combinazioni(i, 1) = Nothing Then Exit For
            For j = 3 To 21 Step 2
                If Combinazioni(i, j) = Nome Then GoTo InUso
            Next j
        Next i

        ' Unlike the usage scans, this loop goes over the whole table and removes only the first
        ' row whose column 2 matches. With the name at row 2 of 4 used rows, rows 3 and 4 move to
        ' 2 and 3 over columns 1 to 20.
        For i = 1 To UBound(Carichi, 1)
            If Carichi(i, 2) = Nome Then
                For k = i + 1 To UBound(Carichi, 1)
                    For j = 1 To 20
                        Carichi(k - 1, j) = Carichi(k, j)
                    Next j
                Next k
                Exit For
            End If
        Next i

        ' Refreshes and returns True even when no row had this name, since the loop above then
        ' ends without a change.
        Call aggiornaPerCarichi()
        Return True

' Reached by GoTo from any usage scan before Carichi has been touched, so a refused load leaves
' the table and the dialog as they were.
InUso:
        If PRINCIPALE.RadioButton1.Checked = True Then
            MsgBox("Questo carico è in uso e non è possibile eliminarlo")
        Else
            MsgBox("This load is in use and cannot be deleted")
        End If
        Return False
    End Function

End Module
