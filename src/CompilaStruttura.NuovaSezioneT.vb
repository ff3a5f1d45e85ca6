' Validates the name and four dimension boxes on PRINCIPALE, then computes area and three section
' properties for a "TI" section. The results go into one row of the shared Sezioni table: the row
' already holding that name if the user agrees to redefine it, otherwise the first row with an
' empty name. Both the redefine path and the new-row path end at ESCI, which calls
' AggiornaPerSezioni. Any failed check, a refusal to redefine, or a full table exits before the
' table is touched or AggiornaPerSezioni runs.
Partial Module CompilaStruttura
    Public Sub NuovaSezioneT()
        If PRINCIPALE.TextBoxNomeSezT.Text = "" Then
            MsgBox("Immettere un Nome per la sezione")
            Exit Sub
        ElseIf PRINCIPALE.TextBoxBaseT.Text = "" Or PRINCIPALE.TextBoxAltT.Text = "" Or PRINCIPALE.TextBoxSpessBaseT.Text = "" Or PRINCIPALE.TextBoxSpessAltT.Text = "" Then
            MsgBox("Immettere tutti i valori per la sezione")
            Exit Sub
        ElseIf PRINCIPALE.TextBoxBaseT.Text = "0" Or PRINCIPALE.TextBoxAltT.Text = "0" Or PRINCIPALE.TextBoxSpessBaseT.Text = "0" Or PRINCIPALE.TextBoxSpessAltT.Text = "0" Then
            MsgBox("Immettere tutti i valori diversi da zero per la sezione")
            Exit Sub
        End If
        Dim i As Integer
        Dim Alt As Single
        Dim Bas As Single
        Dim BasAlt As Double
        Dim AreaTrap As Double
        Dim Jx As Single
        Dim Jy As Single
        Dim K As Single
        Dim SpessAlt As Single
        Dim SpessBas As Single
        Dim ContBas As Double
        Dim Cont As Integer
        Dim ContBasCasi As Integer
        ' A comma anywhere in the four boxes stops the procedure, so only a point can act as the
        ' decimal separator before IsNumeric and CType read the text.
        For Cont = 1 To Len(PRINCIPALE.TextBoxBaseT.Text)
            If Mid(PRINCIPALE.TextBoxBaseT.Text, Cont, 1) = "," Then
                MsgBox("Usare il punto come separatore decimale")
                Exit Sub
            End If
        Next
        For Cont = 1 To Len(PRINCIPALE.TextBoxAltT.Text)
            If Mid(PRINCIPALE.TextBoxAltT.Text, Cont, 1) = "," Then
                MsgBox("Usare il punto come separatore decimale")
                Exit Sub
            End If
        Next
        For Cont = 1 To Len(PRINCIPALE.TextBoxSpessBaseT.Text)
            If Mid(PRINCIPALE.TextBoxSpessBaseT.Text, Cont, 1) = "," Then
                MsgBox("Usare il punto come separatore decimale")
                Exit Sub
            End If
        Next
        For Cont = 1 To Len(PRINCIPALE.TextBoxSpessAltT.Text)
            If Mid(PRINCIPALE.TextBoxSpessAltT.Text, Cont, 1) = "," Then
                MsgBox("Usare il punto come separatore decimale")
                Exit Sub
            End If
        Next
        If Not IsNumeric(PRINCIPALE.TextBoxBaseT.Text) Then
            MsgBox("Inserire Base come valore numerico")
            Exit Sub
        End If
        If Not IsNumeric(PRINCIPALE.TextBoxAltT.Text) Then
            MsgBox("Inserire Altezza come valore numerico")
            Exit Sub
        End If
        If Not IsNumeric(PRINCIPALE.TextBoxSpessBaseT.Text) Then
            MsgBox("Inserire Spessore Base come valore numerico")
            Exit Sub
        End If
        If Not IsNumeric(PRINCIPALE.TextBoxSpessAltT.Text) Then
            MsgBox("Inserire Spessore Altezza come valore numerico")
            Exit Sub
        End If
        ' Math.Abs turns negative inputs positive, and the results are stored in Single variables.
        Bas = Math.Abs(CType(PRINCIPALE.TextBoxBaseT.Text, Double))
        Alt = Math.Abs(CType(PRINCIPALE.TextBoxAltT.Text, Double))
        SpessBas = Math.Abs(CType(PRINCIPALE.TextBoxSpessBaseT.Text, Double))
        SpessAlt = Math.Abs(CType(PRINCIPALE.TextBoxSpessAltT.Text, Double))
        ' Both are inner lengths, the outer size minus the other thickness. For example, Bas=10,
        ' Alt=20, SpessBas=2 and SpessAlt=1 give BasAlt=18 and ContBas=9.
        BasAlt = Alt - SpessBas
        ContBas = Bas - SpessAlt
        ' The full rectangle minus the inner one: with the numbers above, 200 - 162 = 38.
        AreaTrap = Bas * Alt - BasAlt * ContBas
        ' The denominator equals 12 times AreaTrap (456 in the example). The Double result is
        ' narrowed to Single.
        K = ((Bas * Alt ^ 2 - ContBas * BasAlt ^ 2) ^ 2 - 4 * Bas * Alt * ContBas * BasAlt * (Alt - BasAlt) ^ 2) / (12 * (Bas * Alt - ContBas * BasAlt))
        Jx = Alt * Bas ^ 3 / 12 - 2 * (BasAlt * (ContBas / 2) ^ 3 / 12 + BasAlt * ContBas / 2 * ((ContBas / 4 + (Bas - ContBas) / 2) ^ 2))
        ' Sums b·t³/3 over the two parts. In the example this is 10·8/3 + 18·1/3 ≈ 32.67.
        Jy = Bas * SpessBas ^ 3 / 3 + (Alt - SpessBas) * SpessAlt ^ 3 / 3
        'VERIFICO SE GIA' ESISTE
        For i = 1 To UBound(Sezioni)
            If Sezioni(i, 2) = PRINCIPALE.TextBoxNomeSezT.Text Then
                Dim msg As String
                msg = "La sezione esiste già. Ridefinirla?"
                Dim P As Object
                ' Any answer other than vbYes leaves the table unchanged and skips
                ' AggiornaPerSezioni.
                P = MsgBox(msg, 276, "ATTENZIONE")
                If P = vbYes Then
                    Sezioni(i, 1) = "TI"
                    Sezioni(i, 2) = PRINCIPALE.TextBoxNomeSezT.Text
                    Sezioni(i, 3) = Math.Round(Bas, 2)
                    Sezioni(i, 4) = Math.Round(Alt, 2)
                    ' Columns 5–8 and 15 get the "////" text, while 3, 4, 9 and 10 keep values
                    ' rounded to two decimals. Columns 11–14 are stored unrounded.
                    Sezioni(i, 5) = "////"
                    Sezioni(i, 6) = "////"
                    Sezioni(i, 7) = "////"
                    Sezioni(i, 8) = "////"
                    Sezioni(i, 9) = Math.Round(SpessBas, 2)
                    Sezioni(i, 10) = Math.Round(SpessAlt, 2)
                    Sezioni(i, 11) = AreaTrap
                    Sezioni(i, 12) = Jy
                    Sezioni(i, 13) = K
                    Sezioni(i, 14) = Jx
                    Sezioni(i, 15) = "////"
                    ' The labels show columns 11–14 in order, so the InerziaX label shows Jy, the
                    ' InerziaY label shows K, and the InerziaZ label shows Jx.
                    PRINCIPALE.LabelAreaSezT.Text = Math.Round(Sezioni(i, 11), 2)
                    PRINCIPALE.LabelInerziaXSezT.Text = Math.Round(Sezioni(i, 12), 2)
                    PRINCIPALE.LabelInerziaYSezT.Text = Math.Round(Sezioni(i, 13), 2)
                    PRINCIPALE.LabelInerziaZSezT.Text = Math.Round(Sezioni(i, 14), 2)
                    ' Jumps past the new-row code so a redefined section is not also added a
                    ' second time.
                    GoTo ESCI
                Else
                    Exit Sub
                End If
            End If
        Next
        Dim IndiceNuovaSez As Integer
        ' Takes the first row whose name column is empty.
        For i = 1 To UBound(Sezioni)
            If Sezioni(i, 2) = "" Then
                IndiceNuovaSez = i
                Exit For
            End If
        Next
        ' IndiceNuovaSez keeps its default of 0 only when no empty row was found, because the
        ' search starts at 1.
        If IndiceNuovaSez = 0 Then
            MsgBox("Nessuna riga libera nella tabella delle sezioni")
            Exit Sub
        End If
        Sezioni(IndiceNuovaSez, 1) = "TI"
        Sezioni(IndiceNuovaSez, 2) = PRINCIPALE.TextBoxNomeSezT.Text
        Sezioni(IndiceNuovaSez, 3) = Math.Round(Bas, 2)
        Sezioni(IndiceNuovaSez, 4) = Math.Round(Alt, 2)
        Sezioni(IndiceNuovaSez, 5) = "////"
        Sezioni(IndiceNuovaSez, 6) = "////"
        Sezioni(IndiceNuovaSez, 7) = "////"
        Sezioni(IndiceNuovaSez, 8) = "////"
        Sezioni(IndiceNuovaSez, 9) = Math.Round(SpessBas, 2)
        Sezioni(IndiceNuovaSez, 10) = Math.Round(SpessAlt, 2)
        Sezioni(IndiceNuovaSez, 11) = AreaTrap
        Sezioni(IndiceNuovaSez, 12) = Jy
        Sezioni(IndiceNuovaSez, 13) = K
        Sezioni(IndiceNuovaSez, 14) = Jx
        Sezioni(IndiceNuovaSez, 15) = "////"
        PRINCIPALE.LabelAreaSezT.Text = Math.Round(Sezioni(IndiceNuovaSez, 11), 2)
        PRINCIPALE.LabelInerziaXSezT.Text = Math.Round(Sezioni(IndiceNuovaSez, 12), 2)
        PRINCIPALE.LabelInerziaYSezT.Text = Math.Round(Sezioni(IndiceNuovaSez, 13), 2)
        PRINCIPALE.LabelInerziaZSezT.Text = Math.Round(Sezioni(IndiceNuovaSez, 14), 2)
' Reached by both the redefine path and the new-row path, so the table update is followed by
' AggiornaPerSezioni either way.
ESCI:
        'AGGIORNA LA SEZIONE UTILIZZATA NEL CALCOLO PER FASE SUCCESSIVA
        AggiornaPerSezioni()
    End Sub

End Module
