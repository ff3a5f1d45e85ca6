' Turns lines the user picks in the AutoCAD drawing into rows of type "TRF" in the shared element
' table MatriceTRePIL, or rewrites rows that already hold the same lines. It first runs the form
' check and confirms that each of the six load names exists in Carichi. It then finds the first
' free rows of Nodi and MatriceTRePIL and walks the selection twice inside one transaction. The
' first pass only validates: it skips non-lines and lines without nodes at both ends, and asks
' once before existing elements are redefined. The second pass fills each row from the form
' fields, then CapovolgiElemento runs.
Imports System
Imports System.Data.OleDb
Imports System.Math
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Partial Module CompilaStruttura
    Sub NuovaFondazione()
        ' SpiaControlloFallito is cleared first because ControlloSchedaNuovaTRF reports a failed form
        ' check through it, and the command stops before touching anything.
        SpiaControlloFallito = False
        ControlloSchedaNuovaTRF()
        If SpiaControlloFallito = True Then Exit Sub

        Dim i, j, k2, z1, z2, t As Integer
        Dim db As Database
        Dim ed As Editor
        Dim ID() As ObjectId
        Dim k As Integer = CInt(PRINCIPALE.TextBoxTRFNsudd.Text)
        Dim q As Single = CSng(PRINCIPALE.TextBoxTRFK.Text)

        '   CONTROLLO VALIDITà Carichi
        For i = 1 To UBound(Carichi)
            ' Scans column 2 of Carichi for the text of the first load box; Exit For leaves i on
            ' the matching row, so i only passes the upper bound when no row matched.
            If Carichi(i, 2) = PRINCIPALE.ComboBoxTRFCar1.Text Or Carichi(i, 2) = PRINCIPALE.ComboBoxTRFCar1.Text Then Exit For
        Next
        ' A loop that runs to its end leaves i one past its last value: with UBound(Carichi) = 5
        ' and no match, i is 6. The message language follows RadioButton1, as in every other
        ' message of this command.
        If i = UBound(Carichi) + 1 Then
            If PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Scegliere un carico 1 esistente")
            Else
                MsgBox("Insert a valid Load 1 name")
            End If
            Exit Sub
        End If
        ' The same search repeats for loads 2 to 6; any failure ends the command before the user
        ' is asked to select anything, so the tables stay untouched.
        For i = 1 To UBound(Carichi)
            If Carichi(i, 2) = PRINCIPALE.ComboBoxTRFCar2.Text Or Carichi(i, 2) = PRINCIPALE.ComboBoxTRFCar2.Text Then Exit For
        Next
        If i = UBound(Carichi) + 1 Then
            If PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Scegliere un carico 2 esistente")
            Else
                MsgBox("Insert a valid Load 2 name")
            End If
            Exit Sub
        End If
        For i = 1 To UBound(Carichi)
            If Carichi(i, 2) = PRINCIPALE.ComboBoxTRFCar3.Text Or Carichi(i, 2) = PRINCIPALE.ComboBoxTRFCar3.Text Then Exit For
        Next
        If i = UBound(Carichi) + 1 Then
            If PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Scegliere un carico 3 esistente")
            Else
                MsgBox("Insert a valid Load 3 name")
            End If
            Exit Sub
        End If
        For i = 1 To UBound(Carichi)
            If Carichi(i, 2) = PRINCIPALE.ComboBoxTRFCar4.Text Or Carichi(i, 2) = PRINCIPALE.ComboBoxTRFCar4.Text Then Exit For
        Next
        If i = UBound(Carichi) + 1 Then
            If PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Scegliere un carico 4 esistente")
            Else
                MsgBox("Insert a valid Load 4 name")
            End If
            Exit Sub
        End If
        For i = 1 To UBound(Carichi)
            If Carichi(i, 2) = PRINCIPALE.ComboBoxTRFCar5.Text Or Carichi(i, 2) = PRINCIPALE.ComboBoxTRFCar5.Text Then Exit For
        Next
        If i = UBound(Carichi) + 1 Then
            If PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Scegliere un carico 5 esistente")
            Else
                MsgBox("Insert a valid Load 5 name")
            End If
            Exit Sub
        End If
        For i = 1 To UBound(Carichi)
            If Carichi(i, 2) = PRINCIPALE.ComboBoxTRFCar6.Text Or Carichi(i, 2) = PRINCIPALE.ComboBoxTRFCar6.Text Then Exit For
        Next
        If i = UBound(Carichi) + 1 Then
            If PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Scegliere un carico 6 esistente")
            Else
                MsgBox("Insert a valid Load 6 name")
            End If
            Exit Sub
        End If

        ' j becomes the first row of Nodi whose column 1 is Nothing, so rows 1 to j-1 are the
        ' known nodes; if no row is empty, j ends at UBound(Nodi) + 1. The node searches below
        ' rely on this: a search that finds nothing ends with its index equal to j.
        For j = 1 To UBound(Nodi)
            If Nodi(j, 1) = Nothing Then Exit For
        Next
        ' k2 is found the same way, as the first free row of MatriceTRePIL; new elements are
        ' written there and k2 moves on by one each time.
        For k2 = 1 To UBound(MatriceTRePIL)
            If MatriceTRePIL(k2, 1) = Nothing Then Exit For
        Next

        ed = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor
        Dim opts As New PromptSelectionOptions()
        'PER ATTIVAZIONE FUNZIONI FENCE E CONTOUR (RIGHT TO LEFT)
        opts.Keywords.Add("myFence")
        opts.Keywords.Add("myWindow")
        opts.MessageForAdding = "Select a single entity"
        ' Both keywords are added to the prompt's keyword list; only an Error or Cancel status
        ' stops the command, and any other result goes on to read the selected ids.
        Dim sr As PromptSelectionResult = ed.GetSelection(opts)
        If sr.Status = PromptStatus.Error Then
            MsgBox("Problema di selezione: riprovare")
            Exit Sub
        End If
        If sr.Status = PromptStatus.Cancel Then Exit Sub
        Dim selSet As SelectionSet = sr.Value
        ID = selSet.GetObjectIds
        db = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        Dim tm As TransactionManager = db.TransactionManager
        ' The transaction is only used to open the selected entities for reading; nothing is
        ' written to the drawing, and leaving the Using block disposes it without a commit.
        Dim myT As Transaction = tm.StartTransaction()
        Using myT
            'controllo se le entità selezionate appartengono a craticci o se sono le linee già create che vengono ridefinite 
            'originando possibile errore
            Dim Controllo As Boolean = False
            Dim msg12 As Boolean = False

            ' First pass: it validates only and changes no table, so answering No to the redefine
            ' question can still leave everything as it was.
            For Each ObjID In ID
                ' The last argument lets an erased object be opened as well.
                Dim ent As Entity = CType(tm.GetObject(ObjID, OpenMode.ForRead, True), Entity)
                If TypeOf ent Is Line Then
                Else
                    ' msg12 makes the warning about non-line entities appear once per command,
                    ' however many such entities were picked.
                    If msg12 = False Then
                        If PRINCIPALE.RadioButton1.Checked = True Then
                            MsgBox("Alcuni elementi selezionati non sono linee e saranno ignorati.")
                        Else
                            MsgBox("Some selected elements are not lines and will be ignored.")
                        End If
                        msg12 = True
                    End If
                    GoTo Continua
                End If
                Dim Ln As Line = DirectCast(ent, Line)

                '----------ESTREMO1-----------
                Dim xi As Double = Round(CDbl((Ln.StartPoint).Coordinate(0)), 2)
                Dim yi As Double = Round(CDbl((Ln.StartPoint).Coordinate(1)), 2)
                Dim zi As Double = Round(CDbl((Ln.StartPoint).Coordinate(2)), 2)
                '----------ESTREMO2-----------
                Dim xk As Double = Round(CDbl((Ln.EndPoint).Coordinate(0)), 2)
                Dim yk As Double = Round(CDbl((Ln.EndPoint).Coordinate(1)), 2)
                Dim zk As Double = Round(CDbl((Ln.EndPoint).Coordinate(2)), 2)

                'CONRTOLLO CHE GLI ESTREMI DELLA LINEA ABBIAno NODI ASSEGNATI
                For z1 = 1 To j - 1
                    ' A match jumps straight to NodoV1 with z1 on the matching node; without one
                    ' the loop ends with z1 = j.
                    If Nodi(z1, 3) = xi And Nodi(z1, 4) = yi And Nodi(z1, 5) = zi Then GoTo NodoV1
                Next
NodoV1:
                For z2 = 1 To j - 1
                    If Nodi(z2, 3) = xk And Nodi(z2, 4) = yk And Nodi(z2, 5) = zk Then GoTo NodoV2
                Next

NodoV2:
                ' Either end without a node makes the line unusable here; the second pass runs the
                ' same node searches and skips it without a second message.
                If z1 = j Or z2 = j Then
                    If PRINCIPALE.RadioButton1.Checked = True Then
                        MsgBox("L'elemento di coordinate:" & vbCrLf & "Xi=" & xi & ", Yi=" & yi & ", Zi=" & zi & vbCrLf & "Xk=" & xk & ", Yk=" & yk & ", Zk= " & zk & vbCrLf & " non ha nodi agli estremi.")
                    Else
                        MsgBox("The element with coordinates:" & vbCrLf & "Xi=" & xi & ", Yi=" & yi & ", Zi=" & zi & vbCrLf & "Xk=" & xk & ", Yk=" & yk & ", Zk= " & zk & vbCrLf & " has no nodes in the extremes.")
                    End If
                    GoTo Continua

                Else
                    'CONTROLLO SE L'ELEMENTO STA GIà ESISTENDO, NEL CASO, CHIEDE SE RISCRIVERLO
                    For i = 1 To k2 - 1
                        ' Only rows before k2 are compared, and the match needs the same start and
                        ' end point, so a line drawn in the opposite direction is not seen as an
                        ' existing element.
                        If MatriceTRePIL(i, 8) = xi And MatriceTRePIL(i, 9) = yi And MatriceTRePIL(i, 10) = zi And MatriceTRePIL(i, 11) = xk And MatriceTRePIL(i, 12) = yk And MatriceTRePIL(i, 13) = zk Then
                            ' Controllo makes the question appear once; after a Yes, every other
                            ' duplicate in the selection is accepted without asking.
                            If Controllo = False Then
                                Dim bt As String
                                If PRINCIPALE.RadioButton1.Checked = True Then
                                    bt = "Uno  o più elementi sono già presenti in STRUCTURA. Ridefinire?"
                                Else
                                    bt = "One  o more elements already exists in STRUCTURA. Ridefine?"
                                End If
                                ' DefaultButton2 makes No the default, so pressing Enter ends the
                                ' command.
                                Dim style As Integer = MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2
                                Dim title As String = "ATTENZIONE"
                                Dim response As MsgBoxResult
                                response = MsgBox(bt, style, title)
                                If response = MsgBoxResult.Yes Then
                                    Controllo = True
                                Else
                                    ' Exit Sub here leaves the Using block, so the transaction is
                                    ' disposed, and CapovolgiElemento is skipped.
                                    Exit Sub
                                End If
                            End If
                        End If
                    Next
                End If

Continua:
            Next

            ' Second pass: every line is either written over the row that already has its
            ' coordinates or appended at k2.
            For Each ObjID In ID
                Dim ent As Entity = CType(tm.GetObject(ObjID, OpenMode.ForRead, True), Entity)
                If TypeOf ent Is Line Then
                Else
                    Continue For
                End If
                Dim Ln As Line = DirectCast(ent, Line)

                '----------ESTREMO1-----------
                Dim xi As Double = Round(CDbl((Ln.StartPoint).Coordinate(0)), 2)
                Dim yi As Double = Round(CDbl((Ln.StartPoint).Coordinate(1)), 2)
                Dim zi As Double = Round(CDbl((Ln.StartPoint).Coordinate(2)), 2)

                '----------ESTREMO2-----------
                Dim xk As Double = Round(CDbl((Ln.EndPoint).Coordinate(0)), 2)
                Dim yk As Double = Round(CDbl((Ln.EndPoint).Coordinate(1)), 2)
                Dim zk As Double = Round(CDbl((Ln.EndPoint).Coordinate(2)), 2)

                'CONTROLLO IL CASO di ridefinizione su elementi preesistenti
                For t = 1 To UBound(MatriceTRePIL)
                    ' Unlike the first pass, this scan covers every row up to
                    ' UBound(MatriceTRePIL), not just the rows before k2.
                    If MatriceTRePIL(t, 8) = xi And MatriceTRePIL(t, 9) = yi And MatriceTRePIL(t, 10) = zi And MatriceTRePIL(t, 11) = xk And MatriceTRePIL(t, 12) = yk And MatriceTRePIL(t, 13) = zk Then
                        For z1 = 1 To j - 1
                            If Nodi(z1, 3) = xi And Nodi(z1, 4) = yi And Nodi(z1, 5) = zi Then Exit For
                        Next
                        ' A matching row whose end has no node is skipped outright and is not
                        ' appended as a new row either.
                        If z1 = j Then GoTo Continua2
                        For z2 = 1 To j - 1
                            If Nodi(z2, 3) = xk And Nodi(z2, 4) = yk And Nodi(z2, 5) = zk Then Exit For
                        Next
                        If z2 = j Then GoTo Continua2
                        ' Columns 4 and 6 take the node numbers from column 1 of Nodi, not the
                        ' node's row index.
                        MatriceTRePIL(t, 4) = Nodi(z1, 1)
                        MatriceTRePIL(t, 6) = Nodi(z2, 1)
                        ' Column 1 is set to the row index, so the element number always equals
                        ' the row that holds it.
                        MatriceTRePIL(t, 1) = t
                        MatriceTRePIL(t, 2) = "TRF"
                        MatriceTRePIL(t, 3) = ent.Layer
                        ' An empty end-constraint box falls back to "Incastro"; the same default
                        ' is used for both ends and in the append branch.
                        If PRINCIPALE.ComboBoxTRFVincoloi.Text = "" Then
                            MatriceTRePIL(t, 5) = "Incastro"
                        Else
                            MatriceTRePIL(t, 5) = PRINCIPALE.ComboBoxTRFVincoloi.Text
                        End If
                        If PRINCIPALE.ComboBoxTRFVincolok.Text = "" Then
                            MatriceTRePIL(t, 7) = "Incastro"
                        Else
                            MatriceTRePIL(t, 7) = PRINCIPALE.ComboBoxTRFVincolok.Text
                        End If
                        MatriceTRePIL(t, 8) = xi
                        MatriceTRePIL(t, 9) = yi
                        MatriceTRePIL(t, 10) = zi
                        MatriceTRePIL(t, 11) = xk
                        MatriceTRePIL(t, 12) = yk
                        MatriceTRePIL(t, 13) = zk
                        ' The stored length is rounded to two decimals like the coordinates, and
                        ' is the length of the drawn line.
                        MatriceTRePIL(t, 14) = Round(Ln.Length, 2)
                        MatriceTRePIL(t, 15) = PRINCIPALE.ComboBoxTRFSez.Text
                        MatriceTRePIL(t, 16) = PRINCIPALE.ComboBoxTRFMat.Text
                        ' An empty load box is stored as "//"; the multiplier for a load, in
                        ' columns 31 to 36, is read only when that load is given.
                        If PRINCIPALE.ComboBoxTRFCar1.Text = "" Then
                            MatriceTRePIL(t, 17) = "//"
                        Else
                            MatriceTRePIL(t, 17) = PRINCIPALE.ComboBoxTRFCar1.Text
                            ' CDbl turns the multiplier text into a number and raises an error if
                            ' the text cannot be converted.
                            MatriceTRePIL(t, 31) = CDbl(PRINCIPALE.TextBoxMoltInterasFond1.Text)
                        End If
                        If PRINCIPALE.ComboBoxTRFCar2.Text = "" Then
                            MatriceTRePIL(t, 18) = "//"
                        Else
                            MatriceTRePIL(t, 18) = PRINCIPALE.ComboBoxTRFCar2.Text
                            MatriceTRePIL(t, 32) = CDbl(PRINCIPALE.TextBoxMoltInterasFond2.Text)
                        End If
                        If PRINCIPALE.ComboBoxTRFCar3.Text = "" Then
                            MatriceTRePIL(t, 19) = "//"
                        Else
                            MatriceTRePIL(t, 19) = PRINCIPALE.ComboBoxTRFCar3.Text
                            MatriceTRePIL(t, 33) = CDbl(PRINCIPALE.TextBoxMoltInterasFond3.Text)
                        End If
                        If PRINCIPALE.ComboBoxTRFCar4.Text = "" Then
                            MatriceTRePIL(t, 20) = "//"
                        Else
                            MatriceTRePIL(t, 20) = PRINCIPALE.ComboBoxTRFCar4.Text
                            MatriceTRePIL(t, 34) = CDbl(PRINCIPALE.TextBoxMoltInterasFond4.Text)
                        End If
                        If PRINCIPALE.ComboBoxTRFCar5.Text = "" Then
                            MatriceTRePIL(t, 21) = "//"
                        Else
                            MatriceTRePIL(t, 21) = PRINCIPALE.ComboBoxTRFCar5.Text
                            MatriceTRePIL(t, 35) = CDbl(PRINCIPALE.TextBoxMoltInterasFond5.Text)
                        End If
                        If PRINCIPALE.ComboBoxTRFCar6.Text = "" Then
                            MatriceTRePIL(t, 22) = "//"
                        Else
                            MatriceTRePIL(t, 22) = PRINCIPALE.ComboBoxTRFCar6.Text
                            MatriceTRePIL(t, 36) = CDbl(PRINCIPALE.TextBoxMoltInterasFond6.Text)
                        End If
                        ' Column 27 keeps the color index of the picked entity and column 28 is
                        ' set to zero.
                        MatriceTRePIL(t, 27) = ent.ColorIndex
                        MatriceTRePIL(t, 28) = 0.0#
                        ' Columns 29 and 30 take the same two form fields that were read into q
                        ' and k at the start.
                        MatriceTRePIL(t, 29) = CDbl(PRINCIPALE.TextBoxTRFK.Text)
                        MatriceTRePIL(t, 30) = CInt(PRINCIPALE.TextBoxTRFNsudd.Text)
                        ' Columns 38 to 49 are all set to 1 for every element this command writes.
                        MatriceTRePIL(t, 38) = 1
                        MatriceTRePIL(t, 39) = 1
                        MatriceTRePIL(t, 40) = 1
                        MatriceTRePIL(t, 41) = 1
                        MatriceTRePIL(t, 42) = 1
                        MatriceTRePIL(t, 43) = 1
                        MatriceTRePIL(t, 44) = 1
                        MatriceTRePIL(t, 45) = 1
                        MatriceTRePIL(t, 46) = 1
                        MatriceTRePIL(t, 47) = 1
                        MatriceTRePIL(t, 48) = 1
                        MatriceTRePIL(t, 49) = 1
                        ' These three flags are cleared after every row written, in this branch
                        ' and in the append branch alike.
                        SpiaAggiorna = False
                        SpiaCalcolo = False
                        SpiaCalcoloxMATGLOBModaleMASSGlob = False
                        ' The jump skips the node search and append below, so a redefined line
                        ' never gets a second row.
                        GoTo Continua2
                    End If
                Next

                ' These searches use Exit For rather than a jump, but end the same way: z1 or z2
                ' equals j when no node matches.
                For z1 = 1 To j - 1
                    If Nodi(z1, 3) = xi And Nodi(z1, 4) = yi And Nodi(z1, 5) = zi Then Exit For
                Next
                If z1 = j Then GoTo Continua2
                For z2 = 1 To j - 1
                    If Nodi(z2, 3) = xk And Nodi(z2, 4) = yk And Nodi(z2, 5) = zk Then Exit For
                Next
                If z2 = j Then GoTo Continua2
                ' Rows are appended at k2 with no resize; when no row is free the lines left get
                ' none.
                If k2 > UBound(MatriceTRePIL) Then
                    ' The check comes before any column is written, so no row is ever half filled;
                    ' e.g. with UBound(MatriceTRePIL) = 100 and rows 1 to 100 full, k2 is 101.
                    If PRINCIPALE.RadioButton1.Checked = True Then
                        MsgBox("Nessuna riga libera nella tabella degli elementi")
                    Else
                        MsgBox("No free row in the element table")
                    End If
                    ' Exit For ends the whole second pass, so lines after this one are not
                    ' processed, while rows already written are kept.
                    Exit For
                End If
                ' The append branch fills the same columns as the redefinition branch, with k2 as
                ' the row and its element number.
                MatriceTRePIL(k2, 4) = Nodi(z1, 1)
                MatriceTRePIL(k2, 6) = Nodi(z2, 1)
                MatriceTRePIL(k2, 1) = k2
                MatriceTRePIL(k2, 2) = "TRF"
                MatriceTRePIL(k2, 3) = ent.Layer
                If PRINCIPALE.ComboBoxTRFVincoloi.Text = "" Then
                    MatriceTRePIL(k2, 5) = "Incastro"
                Else
                    MatriceTRePIL(k2, 5) = PRINCIPALE.ComboBoxTRFVincoloi.Text
                End If
                If PRINCIPALE.ComboBoxTRFVincolok.Text = "" Then
                    MatriceTRePIL(k2, 7) = "Incastro"
                Else
                    MatriceTRePIL(k2, 7) = PRINCIPALE.ComboBoxTRFVincolok.Text
                End If
                MatriceTRePIL(k2, 8) = xi
                MatriceTRePIL(k2, 9) = yi
                MatriceTRePIL(k2, 10) = zi
                MatriceTRePIL(k2, 11) = xk
                MatriceTRePIL(k2, 12) = yk
                MatriceTRePIL(k2, 13) = zk
                MatriceTRePIL(k2, 14) = Round(Ln.Length, 2)
                MatriceTRePIL(k2, 15) = PRINCIPALE.ComboBoxTRFSez.Text
                MatriceTRePIL(k2, 16) = PRINCIPALE.ComboBoxTRFMat.Text
                If PRINCIPALE.ComboBoxTRFCar1.Text = "" Then
                    MatriceTRePIL(k2, 17) = "//"
                Else
                    MatriceTRePIL(k2, 17) = PRINCIPALE.ComboBoxTRFCar1.Text
                    MatriceTRePIL(k2, 31) = CDbl(PRINCIPALE.TextBoxMoltInterasFond1.Text)
                End If
                If PRINCIPALE.ComboBoxTRFCar2.Text = "" Then
                    MatriceTRePIL(k2, 18) = "//"
                Else
                    MatriceTRePIL(k2, 18) = PRINCIPALE.ComboBoxTRFCar2.Text
                    MatriceTRePIL(k2, 32) = CDbl(PRINCIPALE.TextBoxMoltInterasFond2.Text)
                End If
                If PRINCIPALE.ComboBoxTRFCar3.Text = "" Then
                    MatriceTRePIL(k2, 19) = "//"
                Else
                    MatriceTRePIL(k2, 19) = PRINCIPALE.ComboBoxTRFCar3.Text
                    MatriceTRePIL(k2, 33) = CDbl(PRINCIPALE.TextBoxMoltInterasFond3.Text)
                End If
                If PRINCIPALE.ComboBoxTRFCar4.Text = "" Then
                    MatriceTRePIL(k2, 20) = "//"
                Else
                    MatriceTRePIL(k2, 20) = PRINCIPALE.ComboBoxTRFCar4.Text
                    MatriceTRePIL(k2, 34) = CDbl(PRINCIPALE.TextBoxMoltInterasFond4.Text)
                End If
                If PRINCIPALE.ComboBoxTRFCar5.Text = "" Then
                    MatriceTRePIL(k2, 21) = "//"
                Else
                    MatriceTRePIL(k2, 21) = PRINCIPALE.ComboBoxTRFCar5.Text
                    MatriceTRePIL(k2, 35) = CDbl(PRINCIPALE.TextBoxMoltInterasFond5.Text)
                End If
                If PRINCIPALE.ComboBoxTRFCar6.Text = "" Then
                    MatriceTRePIL(k2, 22) = "//"
                Else
                    MatriceTRePIL(k2, 22) = PRINCIPALE.ComboBoxTRFCar6.Text
                    MatriceTRePIL(k2, 36) = CDbl(PRINCIPALE.TextBoxMoltInterasFond6.Text)
                End If
                MatriceTRePIL(k2, 27) = ent.ColorIndex
                MatriceTRePIL(k2, 28) = 0.0#
                MatriceTRePIL(k2, 29) = CDbl(PRINCIPALE.TextBoxTRFK.Text)
                MatriceTRePIL(k2, 38) = 1
                MatriceTRePIL(k2, 39) = 1
                MatriceTRePIL(k2, 40) = 1
                MatriceTRePIL(k2, 41) = 1
                MatriceTRePIL(k2, 42) = 1
                MatriceTRePIL(k2, 43) = 1
                MatriceTRePIL(k2, 44) = 1
                MatriceTRePIL(k2, 45) = 1
                MatriceTRePIL(k2, 46) = 1
                MatriceTRePIL(k2, 47) = 1
                MatriceTRePIL(k2, 48) = 1
                MatriceTRePIL(k2, 49) = 1

                ' Column 30 is written after columns 38 to 49 here, unlike the redefinition
                ' branch, but gets the same value.
                MatriceTRePIL(k2, 30) = CInt(PRINCIPALE.TextBoxTRFNsudd.Text)
                ' k2 moves only after a row is written, so skipped lines leave no gaps in the
                ' table.
                k2 = k2 + 1
                SpiaAggiorna = False
                SpiaCalcolo = False
                SpiaCalcoloxMATGLOBModaleMASSGlob = False
' Every skip in the second pass lands here and moves on to the next selected entity.
Continua2:
            Next
        End Using
        ' CapovolgiElemento runs whenever the command gets past the confirmation, even when no row was
        ' written.
        CapovolgiElemento()

    End Sub

End Module
