' Validates a rectangular cross-section typed into the PRINCIPALE form, computes its area and
' second moments of area, and stores them as a row of the shared Sezioni table. The input checks
' run first, and any one of them stops the routine with a message. A name that matches an existing
' row can overwrite that row after a Yes/No prompt. Otherwise the first row with an empty name
' receives the data. Either path writes the same 15 columns, shows the results on the form's
' labels and then calls AggiornaPerSezioni.
Partial Module CompilaStruttura
    ' NUOVE VARIABILI


    Sub NuovaSezioneRett()

        Dim a, b, c As Single
        Dim area As Double
        Dim iniz, inizx, inziy As Single
        Dim j As Integer

        If PRINCIPALE.TextBoxNomeSezRett.Text = "" Then
            MsgBox("Immettere un Nome per la sezione")
            Exit Sub
        End If

        If PRINCIPALE.TextBoxBaseRett.Text = "" Or PRINCIPALE.TextBoxAltRett.Text = "" Then
            MsgBox("Immettere Base e/o Altezza per la sezione")
            Exit Sub
        End If

        ' The comparison is on the raw text, so it catches only an entry of exactly "0".
        If PRINCIPALE.TextBoxBaseRett.Text = "0" Or PRINCIPALE.TextBoxAltRett.Text = "0" Then
            MsgBox("Immettere Base e/o Altezza diversi da zero per la sezione")
            Exit Sub
        End If

        ' A comma anywhere in the text rejects the entry before IsNumeric is reached.
        For i = 1 To Len(PRINCIPALE.TextBoxBaseRett.Text)

            If Mid(PRINCIPALE.TextBoxBaseRett.Text, i, 1) = "," Then
                MsgBox("Usare il punto come separatore decimale")
                Exit Sub
            End If

        Next

        For i = 1 To Len(PRINCIPALE.TextBoxAltRett.Text)

            If Mid(PRINCIPALE.TextBoxAltRett.Text, i, 1) = "," Then
                MsgBox("Usare il punto come separatore decimale")
                Exit Sub
            End If

        Next

        If Not IsNumeric(PRINCIPALE.TextBoxBaseRett.Text) Then
            MsgBox("Inserire Base come valore numerico")
            Exit Sub
        End If

        If Not IsNumeric(PRINCIPALE.TextBoxAltRett.Text) Then
            MsgBox("Inserire Altezza come valore numerico")
            Exit Sub
        End If

        ' CDbl converts the text to a number, so c holds the base and a the height. Abs
        ' turns a negative entry positive.
        c = Math.Abs(CDbl(PRINCIPALE.TextBoxBaseRett.Text))
        a = Math.Abs(CDbl(PRINCIPALE.TextBoxAltRett.Text))
        ' AREA ' 
        area = (c * a)
        ' INERZIA X-X: MOMENTO D'INERZIA rispetto asse baricentrico orizzontale '
        inizx = (c * a ^ 3) / 12
        ' INERZIA Y-Y: MOMENTO D'INERZIA rispetto asse baricentrico verticale '
        inziy = (a * c ^ 3) / 12

        ' For base 30 and height 50, area is 1500, inizx = 30·50³/12 = 312500 and inziy =
        ' 50·30³/12 = 112500, so iniz is 425000, the sum of the two centroidal moments.
        iniz = inizx + inziy

        ' The reserved name is checked after the values are computed but before Sezioni is
        ' touched, so this routine never changes that row.
        If PRINCIPALE.TextBoxNomeSezRett.Text = "Rett 30x50" Then
            MsgBox("Questa sezione è inserita di default e non si può ridefinire")
            Exit Sub
        End If

        ' Rows are scanned from 1, and column 2 holds the section name. A match takes the
        ' overwrite path.
        For i = 1 To UBound(Sezioni, 1)

            If Sezioni(i, 2) = PRINCIPALE.TextBoxNomeSezRett.Text Then

                Dim msg As String = "La sezione esiste già con questo nome. Ridefinirla?" ' Define message.
                Dim style As Object = MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Critical + MsgBoxStyle.YesNo ' Define buttons.
                Dim title As String = "ATTENZIONE" ' Define title.
                ' Display message.
                Dim response As Object = MsgBox(msg, style, title)

                ' Answering No leaves the table and labels unchanged and skips AggiornaPerSezioni.
                If response = MsgBoxResult.Yes Then    ' User chose Yes.

                    Sezioni(i, 1) = "RETTANGOLARE"
                    Sezioni(i, 2) = PRINCIPALE.TextBoxNomeSezRett.Text
                    ' Base and height are stored rounded to two decimals, while area and inertias
                    ' come from the unrounded values.
                    Sezioni(i, 3) = Math.Round(c, 2)
                    Sezioni(i, 4) = Math.Round(a, 2)
                    Sezioni(i, 5) = "////"
                    Sezioni(i, 6) = "////"
                    Sezioni(i, 7) = "////"
                    Sezioni(i, 8) = "////"
                    Sezioni(i, 9) = "////"
                    Sezioni(i, 10) = "////"
                    Sezioni(i, 11) = area
                    Sezioni(i, 12) = CDbl(iniz)
                    Sezioni(i, 13) = CDbl(inizx)
                    Sezioni(i, 14) = CDbl(inziy)
                    Sezioni(i, 15) = "////"

                    PRINCIPALE.LabelAreaSezRett.Text = Math.Round(Sezioni(i, 11), 2)
                    PRINCIPALE.LabelInerziaXSezRett.Text = Math.Round(Sezioni(i, 12), 2)
                    PRINCIPALE.LabelInerziaYSezRett.Text = Math.Round(Sezioni(i, 13), 2)
                    PRINCIPALE.LabelInerziaZSezRett.Text = Math.Round(Sezioni(i, 14), 2)

                Else
                    Exit Sub
                End If

                ' Exiting after the refresh stops a redefined section from also being written to a
                ' free row below.
                AggiornaPerSezioni()
                Exit Sub
            End If

        Next


        ' The first row with an empty name counts as free. If every row is used, j keeps its
        ' initial 0, and the next check turns that into an error.
        For i = 1 To UBound(Sezioni, 1)
            If Sezioni(i, 2) = "" Then
                j = i
                Exit For
            End If
        Next

        If j = 0 Then
            MsgBox("Nessuna riga libera nella tabella delle sezioni")
            Exit Sub
        End If

        ' Same layout as the overwrite path: 1 type, 2 name, 3 base, 4 height, 11 area, 12 iniz,
        ' 13 inizx, 14 inziy. The remaining columns get "////".
        Sezioni(j, 1) = "RETTANGOLARE"
        Sezioni(j, 2) = PRINCIPALE.TextBoxNomeSezRett.Text
        Sezioni(j, 3) = Math.Round(c, 2)
        Sezioni(j, 4) = Math.Round(a, 2)
        Sezioni(j, 5) = "////"
        Sezioni(j, 6) = "////"
        Sezioni(j, 7) = "////"
        Sezioni(j, 8) = "////"
        Sezioni(j, 9) = "////"
        Sezioni(j, 10) = "////"
        Sezioni(j, 11) = area
        Sezioni(j, 12) = CDbl(iniz)
        Sezioni(j, 13) = CDbl(inizx)
        Sezioni(j, 14) = CDbl(inziy)
        Sezioni(j, 15) = "////"

        PRINCIPALE.LabelAreaSezRett.Text = Math.Round(Sezioni(j, 11), 2)
        PRINCIPALE.LabelInerziaXSezRett.Text = Math.Round(Sezioni(j, 12), 2)
        PRINCIPALE.LabelInerziaYSezRett.Text = Math.Round(Sezioni(j, 13), 2)
        PRINCIPALE.LabelInerziaZSezRett.Text = Math.Round(Sezioni(j, 14), 2)

        ' Called only after the new row and labels are set, so it sees the stored section.
        AggiornaPerSezioni()

    End Sub

End Module
