' Checks the main form's input fields and writes custom cross-sections and materials into the
' shared tables Sezioni and Materiali, then calls the matching refresh routine. Both insert
' routines first search the table for a row with the same name and, after a Yes/No prompt,
' overwrite it in place; otherwise they fill the first empty row. Deleting a section is refused
' while its name appears in column 15 of MatriceTRePIL, and otherwise shifts every later row up by
' one. For materials, the shear modulus is derived from E and Poisson's ratio before storing.
Imports System.Math
Imports Microsoft.Office.Interop

Partial Module CompilaStruttura

#Region "Metodi Cls_Sezioni"


    Sub NuovaSezionePers()
        If PRINCIPALE.TextBoxNomeSezPers.Text = "" Then
            MsgBox("Immettere un Nome per la sezione")
            Exit Sub
        End If
        ' Blank fields are caught before the numeric tests below, so each later message refers to
        ' a value that was actually entered.
        If PRINCIPALE.TextBoxAreaSezPers.Text = "" Or PRINCIPALE.TextBoxInerziaXPers.Text = "" Or PRINCIPALE.TextBoxInerziaYPers.Text = "" Or PRINCIPALE.TextBoxInerziaZPers.Text = "" Then
            MsgBox("Immettere tutti i valori per la sezione")
            Exit Sub
        End If
        ' Only the exact text "0" is caught here; an entry such as "0.0" passes this test.
        If PRINCIPALE.TextBoxAreaSezPers.Text = "0" Or PRINCIPALE.TextBoxInerziaXPers.Text = "0" Or PRINCIPALE.TextBoxInerziaYPers.Text = "0" Or PRINCIPALE.TextBoxInerziaZPers.Text = "0" Then
            MsgBox("Immettere tutti i valori diversi da zero per la sezione")
            Exit Sub
        End If
        If Not (IsNumeric(PRINCIPALE.TextBoxAreaSezPers.Text)) Then
            MsgBox("Inserire Area come valore numerico")
            Exit Sub
        End If
        ' The footprint field has no blank test above, but IsNumeric("") is False, so an empty
        ' footprint stops here.
        If Not (IsNumeric(PRINCIPALE.TextBoxImprontaFond.Text)) Then
            MsgBox("Inserire Impronta Fondazioni come valore numerico")
            Exit Sub
        End If
        If Not (IsNumeric(PRINCIPALE.TextBoxInerziaXPers.Text)) Or Not (IsNumeric(PRINCIPALE.TextBoxInerziaYPers.Text)) Or Not (IsNumeric(PRINCIPALE.TextBoxInerziaZPers.Text)) Then
            MsgBox("Inserire Inerzia X o Inerzia Y  o Inerzia Z come valore numerico")
            Exit Sub
        End If
        ' The text is converted implicitly using the current culture. The three inertias are held
        ' as Single, so they keep less precision than area and footprint.
        Dim Sgl As Double = PRINCIPALE.TextBoxImprontaFond.Text
        Dim Trd As Double = PRINCIPALE.TextBoxAreaSezPers.Text
        Dim I1 As Single = PRINCIPALE.TextBoxInerziaXPers.Text
        Dim I2 As Single = PRINCIPALE.TextBoxInerziaYPers.Text
        Dim I3 As Single = PRINCIPALE.TextBoxInerziaZPers.Text
        Dim U As Integer

        ' The search for an existing name runs over every row before any empty-row search. A Yes
        ' overwrites that row and jumps to Aggiorna; a No leaves the table unchanged.
        For i = 1 To UBound(Sezioni)
            'Se la sezione esiste già chiede di ridefinirla
            If Sezioni(i, 2) = PRINCIPALE.TextBoxNomeSezPers.Text Then
                Dim messaggio, titolo, stile, risposta
                messaggio = "La sezione esiste già. Ridefinirla?"
                stile = vbYesNo + vbCritical + vbDefaultButton2
                titolo = "ATTENZIONE"
                risposta = MsgBox(messaggio, stile, titolo)
                If risposta = vbYes Then
                    ' Columns 4 to 10 and 15 are filled with "////" because a custom section has
                    ' no values there; only the footprint (3), area (11) and the three inertias
                    ' (12 to 14) are real.
                    Sezioni(i, 1) = "PERSONALIZZATA"
                    Sezioni(i, 2) = PRINCIPALE.TextBoxNomeSezPers.Text
                    Sezioni(i, 3) = Sgl
                    Sezioni(i, 4) = "////"
                    Sezioni(i, 5) = "////"
                    Sezioni(i, 6) = "////"
                    Sezioni(i, 7) = "////"
                    Sezioni(i, 8) = "////"
                    Sezioni(i, 9) = "////"
                    Sezioni(i, 10) = "////"
                    Sezioni(i, 11) = Trd
                    Sezioni(i, 12) = I1
                    Sezioni(i, 13) = I2
                    Sezioni(i, 14) = I3
                    Sezioni(i, 15) = "////"

                    ' The fields are redisplayed rounded to two decimals while the table keeps the
                    ' full value. For example, an area of 12.3456 shows as 12.35.
                    PRINCIPALE.TextBoxAreaSezPers.Text = Math.Round(Sezioni(i, 11), 2)
                    PRINCIPALE.TextBoxInerziaXPers.Text = Math.Round(Sezioni(i, 12), 2)
                    PRINCIPALE.TextBoxInerziaYPers.Text = Math.Round(Sezioni(i, 13), 2)
                    PRINCIPALE.TextBoxInerziaZPers.Text = Math.Round(Sezioni(i, 14), 2)
                    GoTo Aggiorna
                Else
                    Exit Sub
                End If
                Exit Sub
            End If
        Next i


        ' U starts at 0 and the loop starts at 1, so U = 0 afterwards means no row had an empty
        ' name.
        For i = 1 To UBound(Sezioni)
            'Cerca il primo spazio vuoto e mette la nuova sezione
            If Sezioni(i, 2) = "" Then
                U = i
                Exit For
            End If
        Next i
        If U = 0 Then
            MsgBox("Nessuna riga libera nella tabella delle sezioni")
            Exit Sub
        End If

        Sezioni(U, 1) = "PERSONALIZZATA"
        Sezioni(U, 2) = PRINCIPALE.TextBoxNomeSezPers.Text
        Sezioni(U, 3) = Sgl
        Sezioni(U, 4) = "////"
        Sezioni(U, 5) = "////"
        Sezioni(U, 6) = "////"
        Sezioni(U, 7) = "////"
        Sezioni(U, 8) = "////"
        Sezioni(U, 9) = "////"
        Sezioni(U, 10) = "////"
        Sezioni(U, 11) = Trd
        Sezioni(U, 12) = I1
        Sezioni(U, 13) = I2
        Sezioni(U, 14) = I3
        Sezioni(U, 15) = "////"

        PRINCIPALE.TextBoxAreaSezPers.Text = Math.Round(Sezioni(U, 11), 2)
        PRINCIPALE.TextBoxInerziaXPers.Text = Math.Round(Sezioni(U, 12), 2)
        PRINCIPALE.TextBoxInerziaYPers.Text = Math.Round(Sezioni(U, 13), 2)
        PRINCIPALE.TextBoxInerziaZPers.Text = Math.Round(Sezioni(U, 14), 2)

Aggiorna:
        AggiornaPerSezioni()
    End Sub

    ''' <summary>
    ''' The section to remove is identified only by the name currently in TextBoxNomeSezPers.
    ''' </summary>
    Sub EliminaSezionePers()
        Dim i, n As Integer
        ' n becomes the first row whose column 1 is Nothing. If every row is filled, n ends at
        ' UBound + 1, so the check below still covers all rows.
        For n = 1 To UBound(MatriceTRePIL)
            If MatriceTRePIL(n, 1) = Nothing Then Exit For
        Next n
        For i = 1 To n - 1
            ' Column 15 of MatriceTRePIL holds the section name used by each row there; any match
            ' blocks the deletion.
            If MatriceTRePIL(i, 15) = PRINCIPALE.TextBoxNomeSezPers.Text Then
                MsgBox("Questa sezione è in uso e non è possibile eliminarla")
                Exit Sub
            End If
        Next i
        ' Each later row is copied onto the previous one across columns 1 to 20, which closes the
        ' gap left by the removed row. If the name is not found, nothing moves.
        For i = 1 To UBound(Sezioni)
            If Sezioni(i, 2) = PRINCIPALE.TextBoxNomeSezPers.Text Then
                For j = i + 1 To UBound(Sezioni)
                    For k = 1 To 20
                        Sezioni(j - 1, k) = Sezioni(j, k)
                    Next k
                Next j
                Exit For
            End If
        Next i
        ' The fields are cleared and the refresh runs whether or not a row was removed.
        PRINCIPALE.TextBoxNomeSezPers.Text = ""
        PRINCIPALE.TextBoxImprontaFond.Text = ""
        PRINCIPALE.TextBoxAreaSezPers.Text = ""
        PRINCIPALE.TextBoxInerziaXPers.Text = ""
        PRINCIPALE.TextBoxInerziaYPers.Text = ""
        PRINCIPALE.TextBoxInerziaZPers.Text = ""
        AggiornaPerSezioni()


    End Sub

#End Region

#Region "Metodi Cls_Materiali"
    Sub NuovoMateriale()
        Dim DP As Double
        Dim Prc As Double
        Dim Pn As Double
        Dim Gm As Double
        Dim Alf As Double
        Dim Riga As Integer

        If PRINCIPALE.TextBoxNomeMat.Text = "" Then
            MsgBox("Immettere un Nome per il materiale")
            Exit Sub
        End If
        If PRINCIPALE.TextBoxPS.Text = "" Or PRINCIPALE.TextBoxModuloE.Text = "" Or PRINCIPALE.TextBoxPoisson.Text = "" Or PRINCIPALE.TextBoxDilTermica.Text = "" Then
            MsgBox("Immettere tutti i valori per il materiale")
            Exit Sub
        End If
        If PRINCIPALE.TextBoxPS.Text = "0" Or PRINCIPALE.TextBoxModuloE.Text = "0" Or PRINCIPALE.TextBoxPoisson.Text = "0" Or PRINCIPALE.TextBoxDilTermica.Text = "0" Then
            MsgBox("Immettere tutti i valori diversi da zero per il materiale")
            Exit Sub
        End If
        Dim Lunghezza, k As Integer

        ' Any comma in the text is rejected, so the point is the only accepted decimal separator.
        ' These scans run before the IsNumeric tests.
        Lunghezza = Len(PRINCIPALE.TextBoxPoisson.Text)
        For k = 1 To Lunghezza
            If Mid(PRINCIPALE.TextBoxPoisson.Text, k, 1) = "," Then MsgBox("Usare il punto come separatore decimale") : Exit Sub
        Next

        Lunghezza = Len(PRINCIPALE.TextBoxModuloE.Text)
        For k = 1 To Lunghezza
            If Mid(PRINCIPALE.TextBoxModuloE.Text, k, 1) = "," Then MsgBox("Usare il punto come separatore decimale") : Exit Sub
        Next

        Lunghezza = Len(PRINCIPALE.TextBoxPS.Text)
        For k = 1 To Lunghezza
            If Mid(PRINCIPALE.TextBoxPS.Text, k, 1) = "," Then MsgBox("Usare il punto come separatore decimale") : Exit Sub
        Next

        Lunghezza = Len(PRINCIPALE.TextBoxDilTermica.Text)
        For k = 1 To Lunghezza
            If Mid(PRINCIPALE.TextBoxDilTermica.Text, k, 1) = "," Then MsgBox("Usare il punto come separatore decimale") : Exit Sub
        Next

        If Not (IsNumeric(PRINCIPALE.TextBoxPoisson.Text)) Then
            MsgBox("Inserire Coeff. di Poisson come valore numerico")
            Exit Sub
        End If
        If Not (IsNumeric(PRINCIPALE.TextBoxModuloE.Text)) Then
            MsgBox("Inserire Modulo E come valore numerico")
            Exit Sub
        End If
        If Not (IsNumeric(PRINCIPALE.TextBoxPS.Text)) Then
            MsgBox("Inserire Peso Specifico come valore numerico")
            Exit Sub
        End If
        If Not (IsNumeric(PRINCIPALE.TextBoxDilTermica.Text)) Then
            MsgBox("Inserire Dilatazione termica come valore numerico")
            Exit Sub
        End If
        ' The shear modulus is G = E / (2(1 + ν)), rounded to two decimals. For example, E =
        ' 3000000 and ν = 0.2 give 3000000 / 2.4 = 1250000.
        DP = PRINCIPALE.TextBoxModuloE.Text
        Pn = PRINCIPALE.TextBoxPoisson.Text

        'MATERIALI IN UNITA' DI TONNELLATE-METRO-GRADI

        Gm = Math.Round((DP / (2 * (1 + Pn))), 2)

        Prc = PRINCIPALE.TextBoxPS.Text
        Alf = PRINCIPALE.TextBoxDilTermica.Text

        ' Riga is the first row whose type column is empty. It is used only if the name turns out
        ' to be new.
        For i = 1 To UBound(Materiali)
            If Materiali(i, 1) = Nothing Then
                Riga = i
                Exit For
            End If
        Next
        'Blocca la ridefinizione del materiale default calces e acciaio
        If PRINCIPALE.TextBoxNomeMat.Text = "CALCESTRUZZO tipo" Or PRINCIPALE.TextBoxNomeMat.Text = "ACCIAIO tipo" Then MsgBox("Questo materiale è inserito di default e non si può ridefinire") : Exit Sub

        ' The name comparison is exact. A confirmed redefinition keeps the same row and replaces
        ' the type, E, ν, G, unit weight and thermal coefficient.
        For i = 1 To UBound(Materiali)
            'Se il materiale esiste già nell'elenco 
            If Materiali(i, 2) = PRINCIPALE.TextBoxNomeMat.Text Then
                Dim messaggio, titolo, stile, risposta
                messaggio = "Il materiale esiste già con questo nome. Ridefinirlo?"
                stile = vbYesNo + vbCritical + vbDefaultButton2
                titolo = "ATTENZIONE"
                risposta = MsgBox(messaggio, stile, titolo)
                If risposta = vbYes Then
                    ' The type in column 1 comes from whichever radio button is checked. If none
                    ' is checked, the existing type is kept.
                    If PRINCIPALE.RadioButtonCalces.Checked = True Then
                        Materiali(i, 1) = "CALCESTRUZZO"
                    ElseIf PRINCIPALE.RadioButtonAcciaio.Checked = True Then
                        Materiali(i, 1) = "ACCIAIO"
                    ElseIf PRINCIPALE.RadioButtonMatPers.Checked = True Then
                        Materiali(i, 1) = "PERSONAL"
                    End If
                    Materiali(i, 2) = PRINCIPALE.TextBoxNomeMat.Text
                    Materiali(i, 3) = DP
                    Materiali(i, 4) = Pn
                    Materiali(i, 5) = Gm
                    Materiali(i, 6) = Prc
                    Materiali(i, 7) = Alf
                    GoTo Aggiorna
                Else
                    Exit Sub
                End If

                Exit Sub
            End If
        Next

        ' The same column layout as the redefinition branch is written to the empty row found
        ' earlier.
        If PRINCIPALE.RadioButtonCalces.Checked = True Then
            Materiali(Riga, 1) = "CALCESTRUZZO"
        ElseIf PRINCIPALE.RadioButtonAcciaio.Checked = True Then
            Materiali(Riga, 1) = "ACCIAIO"
        ElseIf PRINCIPALE.RadioButtonMatPers.Checked = True Then
            Materiali(Riga, 1) = "PERSONAL"
        End If
        Materiali(Riga, 2) = PRINCIPALE.TextBoxNomeMat.Text
        Materiali(Riga, 3) = DP
        Materiali(Riga, 4) = Pn
        Materiali(Riga, 5) = Gm
        Materiali(Riga, 6) = Prc
        Materiali(Riga, 7) = Alf

' Both the overwrite path and the new-row path reach this label, so the material lists are
' refreshed after either kind of change.
Aggiorna:
        AggiornaPerMateriali()
    End Sub
#End Region

End Module
