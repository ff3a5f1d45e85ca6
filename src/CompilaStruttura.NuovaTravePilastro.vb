' Assigns the beam-and-column properties entered on the main form to AutoCAD lines the user
' selects, and stores them in the MatriceTRePIL table. The form check runs first, then the six
' chosen load names are looked up in Carichi, and the first free rows of Nodi and MatriceTRePIL
' are found before the user is asked for a selection. A first pass over the selected lines only
' validates: both ends must sit on stored nodes, they may not both be foundation nodes, and
' overwriting existing elements needs one confirmation. A second pass writes the data, either
' updating the row whose rounded end coordinates match or appending a new row. CapovolgiElemento
' runs last.
Option Strict Off
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Partial Module CompilaStruttura
    Public Sub NuovaTravePilastro()
        ' Cleared before the check so that a True left by an earlier run cannot stop this one
        ' unless the check sets it again.
        SpiaControlloFallito = False
        ControlloSchedaNuovaTrPil()
        If SpiaControlloFallito = True Then Exit Sub

        Dim L As Integer
        ' Looks up the first load name in column 2 of Carichi, starting from row 1. A match exits
        ' early with L at the matching row. When no row matches, the loop runs to completion and
        ' leaves L one past the upper bound, which the test below uses as the not-found signal.
        For L = 1 To UBound(Carichi)
            If Carichi(L, 2) = START.PRINCIPALE.ComboBoxTRPilCar1.Text Or Carichi(L, 2) = START.PRINCIPALE.ComboBoxTRPilCar1.Text Then Exit For
        Next L
        ' When the name is not found, the message is in Italian if RadioButton1 is checked and in
        ' English otherwise. The command then stops before anything is selected or written. The
        ' same pattern repeats for loads 2 to 6.
        If L = UBound(Carichi) + 1 Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Scegliere un carico 1 esistente")
            Else
                MsgBox("Insert a valid Load 1 name")
            End If
            Exit Sub
        End If
        ' Same lookup for the second load name. L is reused, so its value from the previous check
        ' is discarded.
        For L = 1 To UBound(Carichi)
            If Carichi(L, 2) = START.PRINCIPALE.ComboBoxTRPilCar2.Text Or Carichi(L, 2) = START.PRINCIPALE.ComboBoxTRPilCar2.Text Then Exit For
        Next L
        If L = UBound(Carichi) + 1 Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Scegliere un carico 2 esistente")
            Else
                MsgBox("Insert a valid Load 2 name")
            End If
            Exit Sub
        End If
        For L = 1 To UBound(Carichi)
            If Carichi(L, 2) = START.PRINCIPALE.ComboBoxTRPilCar3.Text Or Carichi(L, 2) = START.PRINCIPALE.ComboBoxTRPilCar3.Text Then Exit For
        Next L
        If L = UBound(Carichi) + 1 Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Scegliere un carico 3 esistente")
            Else
                MsgBox("Insert a valid Load 3 name")
            End If
            Exit Sub
        End If
        For L = 1 To UBound(Carichi)
            If Carichi(L, 2) = START.PRINCIPALE.ComboBoxTRPilCar4.Text Or Carichi(L, 2) = START.PRINCIPALE.ComboBoxTRPilCar4.Text Then Exit For
        Next L
        If L = UBound(Carichi) + 1 Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Scegliere un carico 4 esistente")
            Else
                MsgBox("Insert a valid Load 4 name")
            End If
            Exit Sub
        End If
        For L = 1 To UBound(Carichi)
            If Carichi(L, 2) = START.PRINCIPALE.ComboBoxTRPilCar5.Text Or Carichi(L, 2) = START.PRINCIPALE.ComboBoxTRPilCar5.Text Then Exit For
        Next L
        If L = UBound(Carichi) + 1 Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Scegliere un carico 5 esistente")
            Else
                MsgBox("Insert a valid Load 5 name")
            End If
            Exit Sub
        End If
        ' This is the sixth and last load check; the node table and the drawing are touched only
        ' after all six names pass.
        For L = 1 To UBound(Carichi)
            If Carichi(L, 2) = START.PRINCIPALE.ComboBoxTRPilCar6.Text Or Carichi(L, 2) = START.PRINCIPALE.ComboBoxTRPilCar6.Text Then Exit For
        Next L
        If L = UBound(Carichi) + 1 Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Scegliere un carico 6 esistente")
            Else
                MsgBox("Insert a valid Load 6 name")
            End If
            Exit Sub
        End If
        Dim J As Integer
        ' Finds the first row of Nodi whose column 1 is empty; J is that row, or UBound+1 when
        ' every row is used. All node searches below scan rows 1 to J-1, so a result equal to J
        ' means no node has those coordinates. Example: with nodes in rows 1 to 3 and row 4 empty,
        ' J = 4, and a search that ends with index 4 found nothing.
        For J = 1 To UBound(Nodi)
            If Nodi(J, 1) = Nothing Then Exit For
        Next J


        Dim r As Integer
        ' Same scan for MatriceTRePIL. r becomes the first empty row, where new elements are
        ' appended, and rows 1 to r-1 are the existing elements searched for duplicates. If the
        ' table is full, r is UBound+1, which the append step checks before writing.
        For r = 1 To UBound(MatriceTRePIL)
            If MatriceTRePIL(r, 1) = Nothing Then Exit For
        Next r


        ' The selection runs in the active document's editor; the keywords and the prompt only
        ' change what the user sees while picking.
        Dim ed As Editor = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor
        Dim pPtOpt As PromptSelectionOptions = New PromptSelectionOptions()
        pPtOpt.Keywords.Add("myFence")
        pPtOpt.Keywords.Add("myWindow")

        pPtOpt.MessageForAdding = "Select a single entity"


        Dim pPtRes As PromptSelectionResult
        pPtRes = ed.GetSelection(pPtOpt)

        ' Error shows a message and Cancel stops silently; any other status goes on to read the
        ' selection value.
        If pPtRes.Status = PromptStatus.Error Then
            MsgBox("Problema di selezione: riprovare")
            Exit Sub
        ElseIf pPtRes.Status = PromptStatus.Cancel Then
            Exit Sub
        End If

        ' La selezione viene inserita in un set
        Dim selSet As SelectionSet = pPtRes.Value
        ' Restituire gli Id selezionati
        Dim ids() As ObjectId = selSet.GetObjectIds


        ' The transaction is used only to open the selected entities for reading. Every result
        ' goes to the in-memory arrays, and the transaction is disposed without a commit in
        ' Finally, which leaves the drawing unchanged.
        Dim db As Database = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        Dim tm As TransactionManager = db.TransactionManager
        Dim t As Transaction
        ' Coll records that the user has already agreed to overwrite existing elements, so the
        ' question is asked at most once per command.
        Dim Coll As Boolean

        t = tm.StartTransaction()
        Try
            Dim NonLinee As Boolean
            Dim I As Integer
            Dim F As Integer
            Dim mLine As Line
            Dim XI1 As Double = 0.0#
            Dim YI1 As Double = 0.0#
            Dim ZI1 As Double = 0.0#
            Dim XK1 As Double = 0.0#
            Dim YK1 As Double = 0.0#
            Dim ZK1 As Double = 0.0#
            Dim Gj As Integer
            Dim Fi As Integer
            Dim d As Integer

            ' First pass, validation only. Nothing is written to MatriceTRePIL here, so any Exit
            ' Sub in this loop leaves the table exactly as it was. Finally still disposes the
            ' transaction, but CapovolgiElemento is not called.
            Coll = False
            NonLinee = False
            For Each id As ObjectId In ids
                ' The third argument True lets GetObject open an erased entity too. Entities are
                ' opened read-only because only geometry, layer and colour are read.
                Dim ent As Entity = DirectCast(tm.GetObject(id, OpenMode.ForRead, True), Entity)

                ' Entities that are not lines are skipped in both passes; NonLinee makes the
                ' warning appear once, however many there are.
                If Not TypeOf ent Is Line Then
                    If NonLinee = False Then
                        If START.PRINCIPALE.RadioButton1.Checked = True Then
                            MsgBox("Alcuni elementi selezionati non sono linee e saranno ignorati.")
                        Else
                            MsgBox("Some selected elements are not lines and will be ignored.")
                        End If
                        NonLinee = True
                    End If
                    Continue For
                End If

                mLine = DirectCast(ent, Line)
                ' End coordinates are rounded to two decimals so they can be compared exactly with
                ' the node table and with columns 8 to 13 of MatriceTRePIL. Example: a start point
                ' of (2.3349, 0, 3.0001) becomes (2.33, 0, 3), which matches a node stored as
                ' 2.33, 0, 3.
                XI1 = Math.Round(mLine.StartPoint(0), 2)
                YI1 = Math.Round(mLine.StartPoint(1), 2)
                ZI1 = Math.Round(mLine.StartPoint(2), 2)
                XK1 = Math.Round(mLine.EndPoint(0), 2)
                YK1 = Math.Round(mLine.EndPoint(1), 2)
                ZK1 = Math.Round(mLine.EndPoint(2), 2)
                ' Gj and Fi are the node rows at the start and the end of the line; a value equal
                ' to J means no node sits at that end.
                For Gj = 1 To J - 1
                    If Nodi(Gj, 3) = XI1 And Nodi(Gj, 4) = YI1 And Nodi(Gj, 5) = ZI1 Then Exit For
                Next Gj
                For Fi = 1 To J - 1
                    If Nodi(Fi, 3) = XK1 And Nodi(Fi, 4) = YK1 And Nodi(Fi, 5) = ZK1 Then Exit For
                Next Fi
                ' A line with a free end only triggers a message, and validation goes on. The
                ' second pass skips the same line, so it gets no row.
                If Gj = J Or Fi = J Then
                    If START.PRINCIPALE.RadioButton1.Checked = True Then
                        MsgBox("L'elemento di coordinate:" & vbCrLf & _
                                "Xi=" & XI1 & ", Yi=" & YI1 & ", Zi=" & ZI1 & vbCrLf & _
                                "Xk=" & XK1 & ", Yk=" & YK1 & ", Zk= " & ZK1 & vbCrLf & _
                                " non ha nodi agli estremi.")
                    Else
                        MsgBox("The element with coordinates:" & vbCrLf & _
                                "Xi=" & XI1 & ", Yi=" & YI1 & ", Zi=" & ZI1 & vbCrLf & _
                                "Xk=" & XK1 & ", Yk=" & YK1 & ", Zk= " & ZK1 & vbCrLf & _
                                " has no nodes in the extremes.")
                    End If
                Else
                    ' Column 2 of Nodi marks foundation nodes with "NodoFond". A line whose two
                    ' ends are both such nodes aborts the whole command, so the other selected
                    ' lines are not assigned either. A line with one foundation end is accepted.
                    If Nodi(Gj, 2) = "NodoFond" Then
                        If Nodi(Fi, 2) = "NodoFond" Then
                            If START.PRINCIPALE.RadioButton1.Checked = True Then
                                MsgBox("L'elemento di coordinate:" & vbCrLf & _
                                        "Xi=" & XI1 & ", Yi=" & YI1 & ", Zi=" & ZI1 & vbCrLf & _
                                        "Xk=" & XK1 & ", Yk=" & YK1 & ", Zk= " & ZK1 & vbCrLf & _
                                        " ha entrambi gli estremi come nodi fondazioni. Non è possibile andare avanti con l'assegnazione.")
                            Else
                                MsgBox("The element with coordinates:" & vbCrLf & _
                                        "Xi=" & XI1 & ", Yi=" & YI1 & ", Zi=" & ZI1 & vbCrLf & _
                                        "Xk=" & XK1 & ", Yk=" & YK1 & ", Zk= " & ZK1 & vbCrLf & _
                                        " has both the extremes as foundation Nodes. Is not possible go ahead with assignment.")
                            End If
                            Exit Sub
                        End If
                    End If
                    For d = 1 To r - 1
                        If MatriceTRePIL(d, 8) = XI1 And MatriceTRePIL(d, 9) = YI1 And MatriceTRePIL(d, 10) = ZI1 And _
                           MatriceTRePIL(d, 11) = XK1 And MatriceTRePIL(d, 12) = YK1 And MatriceTRePIL(d, 13) = ZK1 Then
                            ' Only the first duplicate asks the question. A Yes lets every
                            ' duplicate in the selection be overwritten, and any other answer ends
                            ' the command with nothing written.
                            If Coll = False Then
                                Dim myMsg As String
                                If START.PRINCIPALE.RadioButton1.Checked = True Then
                                    myMsg = "Uno  o più elementi sono già presenti in STRUCTURA. Ridefinire?"
                                Else
                                    myMsg = "One  o more elements already exists in STRUCTURA. Ridefine?"
                                End If
                                Dim myRes = MsgBox(myMsg, 276, "ATTENZIONE")
                                If (myRes = MsgBoxResult.Yes) Then
                                    Coll = True
                                Else
                                    Exit Sub
                                End If
                            End If
                        End If
                    Next
                End If
            Next

            ' Second pass, writing. The same entities are reopened and re-rounded, and each line
            ' either updates its matching row or is appended at r. Lines rejected for a missing
            ' end node in the first pass are skipped again here.
            For Each id As ObjectId In ids
                Dim ent As Entity = DirectCast(tm.GetObject(id, OpenMode.ForRead, True), Entity)
                If Not TypeOf ent Is Line Then Continue For
                mLine = DirectCast(ent, Line)
                XI1 = Math.Round(mLine.StartPoint(0), 2)
                YI1 = Math.Round(mLine.StartPoint(1), 2)
                ZI1 = Math.Round(mLine.StartPoint(2), 2)
                XK1 = Math.Round(mLine.EndPoint(0), 2)
                YK1 = Math.Round(mLine.EndPoint(1), 2)
                ZK1 = Math.Round(mLine.EndPoint(2), 2)

                ' elemento già presente: aggiornare i dati
                For d = 1 To r - 1
                    ' The matching row keeps its coordinates in columns 8 to 13, which equal the
                    ' line's by this very test; only the node numbers and the form data are
                    ' rewritten.
                    If MatriceTRePIL(d, 8) = XI1 And MatriceTRePIL(d, 9) = YI1 And MatriceTRePIL(d, 10) = ZI1 And _
                       MatriceTRePIL(d, 11) = XK1 And MatriceTRePIL(d, 12) = YK1 And MatriceTRePIL(d, 13) = ZK1 Then
                        ' Node rows are searched again because Gj and Fi from the first pass
                        ' belong to the last line checked, not to this one. If either end has no
                        ' node, GoTo Successivo skips the line.
                        For I = 1 To J - 1
                            If Nodi(I, 3) = XI1 And Nodi(I, 4) = YI1 And Nodi(I, 5) = ZI1 Then Exit For
                        Next I
                        If I = J Then GoTo Successivo
                        For F = 1 To J - 1
                            If Nodi(F, 3) = XK1 And Nodi(F, 4) = YK1 And Nodi(F, 5) = ZK1 Then Exit For
                        Next F
                        If F = J Then GoTo Successivo
                        ' Columns 4 and 6 take the node identifiers from column 1 of Nodi. Column
                        ' 1 of the element becomes its row number, so each element written here is
                        ' numbered by its position in the table.
                        MatriceTRePIL(d, 4) = Nodi(I, 1)
                        MatriceTRePIL(d, 6) = Nodi(F, 1)
                        MatriceTRePIL(d, 1) = d
                        MatriceTRePIL(d, 2) = "Tr e Pil"
                        MatriceTRePIL(d, 3) = ent.Layer
                        ' Each end-release value in columns 38 to 49 follows one rule: an empty
                        ' box stores the string "1", a zero stores 0.0, and anything else stores
                        ' its number. Example: "" gives "1", "0" gives 0.0 and "0.5" gives 0.5. If
                        ' CDbl cannot convert the text it throws; with no Catch, the exception
                        ' leaves the method after Finally, and rows already written in this pass
                        ' stay changed.
                        If START.PRINCIPALE.ComboBoxTRPilRigAxialXi.Text = "" Then
                            MatriceTRePIL(d, 38) = "1"
                        ElseIf CDbl(START.PRINCIPALE.ComboBoxTRPilRigAxialXi.Text) = 0.0# Then
                            MatriceTRePIL(d, 38) = 0.0#
                        Else
                            MatriceTRePIL(d, 38) = CDbl(START.PRINCIPALE.ComboBoxTRPilRigAxialXi.Text)
                        End If
                        If START.PRINCIPALE.ComboBoxTRPilRigTaglioYi.Text = "" Then
                            MatriceTRePIL(d, 39) = "1"
                        ElseIf CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioYi.Text) = 0.0# Then
                            MatriceTRePIL(d, 39) = 0.0#
                        Else
                            MatriceTRePIL(d, 39) = CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioYi.Text)
                        End If
                        If START.PRINCIPALE.ComboBoxTRPilRigTaglioZi.Text = "" Then
                            MatriceTRePIL(d, 40) = "1"
                        ElseIf CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioZi.Text) = 0.0# Then
                            MatriceTRePIL(d, 40) = 0.0#
                        Else
                            MatriceTRePIL(d, 40) = CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioZi.Text)
                        End If
                        If START.PRINCIPALE.ComboBoxTRPilRigRotazXi.Text = "" Then
                            MatriceTRePIL(d, 41) = "1"
                        ElseIf CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazXi.Text) = 0.0# Then
                            MatriceTRePIL(d, 41) = 0.0#
                        Else
                            MatriceTRePIL(d, 41) = CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazXi.Text)
                        End If
                        If START.PRINCIPALE.ComboBoxTRPilRigRotazYi.Text = "" Then
                            MatriceTRePIL(d, 42) = "1"
                        ElseIf CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazYi.Text) = 0.0# Then
                            MatriceTRePIL(d, 42) = 0.0#
                        Else
                            MatriceTRePIL(d, 42) = CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazYi.Text)
                        End If
                        If START.PRINCIPALE.ComboBoxTRPilRigRotazZi.Text = "" Then
                            MatriceTRePIL(d, 43) = "1"
                        ElseIf CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazZi.Text) = 0.0# Then
                            MatriceTRePIL(d, 43) = 0.0#
                        Else
                            MatriceTRePIL(d, 43) = CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazZi.Text)
                        End If
                        If START.PRINCIPALE.ComboBoxTRPilRigRotazXk.Text = "" Then
                            MatriceTRePIL(d, 44) = "1"
                        ElseIf CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazXk.Text) = 0.0# Then
                            MatriceTRePIL(d, 44) = 0.0#
                        Else
                            MatriceTRePIL(d, 44) = CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazXk.Text)
                        End If
                        If START.PRINCIPALE.ComboBoxTRPilRigRotazYk.Text = "" Then
                            MatriceTRePIL(d, 45) = "1"
                        ElseIf CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazYk.Text) = 0.0# Then
                            MatriceTRePIL(d, 45) = 0.0#
                        Else
                            MatriceTRePIL(d, 45) = CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazYk.Text)
                        End If
                        If START.PRINCIPALE.ComboBoxTRPilRigRotazZk.Text = "" Then
                            MatriceTRePIL(d, 46) = "1"
                        ElseIf CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazZk.Text) = 0.0# Then
                            MatriceTRePIL(d, 46) = 0.0#
                        Else
                            MatriceTRePIL(d, 46) = CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazZk.Text)
                        End If
                        If START.PRINCIPALE.ComboBoxTRPilRigAxialXk.Text = "" Then
                            MatriceTRePIL(d, 47) = "1"
                        ElseIf CDbl(START.PRINCIPALE.ComboBoxTRPilRigAxialXk.Text) = 0.0# Then
                            MatriceTRePIL(d, 47) = 0.0#
                        Else
                            MatriceTRePIL(d, 47) = CDbl(START.PRINCIPALE.ComboBoxTRPilRigAxialXk.Text)
                        End If
                        If START.PRINCIPALE.ComboBoxTRPilRigTaglioYk.Text = "" Then
                            MatriceTRePIL(d, 48) = "1"
                        ElseIf CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioYk.Text) = 0.0# Then
                            MatriceTRePIL(d, 48) = 0.0#
                        Else
                            MatriceTRePIL(d, 48) = CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioYk.Text)
                        End If
                        If START.PRINCIPALE.ComboBoxTRPilRigTaglioZk.Text = "" Then
                            MatriceTRePIL(d, 49) = "1"
                        ElseIf CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioZk.Text) = 0.0# Then
                            MatriceTRePIL(d, 49) = 0.0#
                        Else
                            MatriceTRePIL(d, 49) = CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioZk.Text)
                        End If

                        ' The length comes from the drawn line and is rounded to two decimals like
                        ' the coordinates.
                        MatriceTRePIL(d, 14) = Math.Round(mLine.Length, 2)
                        ' Section and material are copied as typed; nothing here checks them
                        ' against a list.
                        MatriceTRePIL(d, 15) = START.PRINCIPALE.ComboBoxTRPilSez.Text
                        MatriceTRePIL(d, 16) = START.PRINCIPALE.ComboBoxTRPilMat.Text
                        ' Each of the six load slots, columns 17 to 22, stores the load name, or
                        ' "//" when the box is empty. Its multiplier in columns 31 to 36 is parsed
                        ' only when a load is given, so an empty slot keeps whatever multiplier
                        ' the row held before.
                        If START.PRINCIPALE.ComboBoxTRPilCar1.Text = "" Then
                            MatriceTRePIL(d, 17) = "//"
                        Else
                            MatriceTRePIL(d, 17) = START.PRINCIPALE.ComboBoxTRPilCar1.Text
                            MatriceTRePIL(d, 31) = CDbl(START.PRINCIPALE.TextBoxMoltInterasTrePil1.Text)
                        End If
                        If START.PRINCIPALE.ComboBoxTRPilCar2.Text = "" Then
                            MatriceTRePIL(d, 18) = "//"
                        Else
                            MatriceTRePIL(d, 18) = START.PRINCIPALE.ComboBoxTRPilCar2.Text
                            MatriceTRePIL(d, 32) = CDbl(START.PRINCIPALE.TextBoxMoltInterasTrePil2.Text)
                        End If
                        If START.PRINCIPALE.ComboBoxTRPilCar3.Text = "" Then
                            MatriceTRePIL(d, 19) = "//"
                        Else
                            MatriceTRePIL(d, 19) = START.PRINCIPALE.ComboBoxTRPilCar3.Text
                            MatriceTRePIL(d, 33) = CDbl(START.PRINCIPALE.TextBoxMoltInterasTrePil3.Text)
                        End If
                        If START.PRINCIPALE.ComboBoxTRPilCar4.Text = "" Then
                            MatriceTRePIL(d, 20) = "//"
                        Else
                            MatriceTRePIL(d, 20) = START.PRINCIPALE.ComboBoxTRPilCar4.Text
                            MatriceTRePIL(d, 34) = CDbl(START.PRINCIPALE.TextBoxMoltInterasTrePil4.Text)
                        End If
                        If START.PRINCIPALE.ComboBoxTRPilCar5.Text = "" Then
                            MatriceTRePIL(d, 21) = "//"
                        Else
                            MatriceTRePIL(d, 21) = START.PRINCIPALE.ComboBoxTRPilCar5.Text
                            MatriceTRePIL(d, 35) = CDbl(START.PRINCIPALE.TextBoxMoltInterasTrePil5.Text)
                        End If
                        If START.PRINCIPALE.ComboBoxTRPilCar6.Text = "" Then
                            MatriceTRePIL(d, 22) = "//"
                        Else
                            MatriceTRePIL(d, 22) = START.PRINCIPALE.ComboBoxTRPilCar6.Text
                            MatriceTRePIL(d, 36) = CDbl(START.PRINCIPALE.TextBoxMoltInterasTrePil6.Text)
                        End If
                        ' An empty transverse rotation box is filled with 0 on the form itself, so
                        ' the CDbl below has text to read and the form then shows the value used.
                        If START.PRINCIPALE.TextBoxTRPilRotTrasv.Text = "" Then START.PRINCIPALE.TextBoxTRPilRotTrasv.Text = 0.0#
                        MatriceTRePIL(d, 27) = ent.ColorIndex
                        MatriceTRePIL(d, 28) = CDbl(START.PRINCIPALE.TextBoxTRPilRotTrasv.Text)
                        ' These three flags are cleared whenever a row is written; if no line in
                        ' the selection is written, they keep their previous values.
                        SpiaAggiorna = False
                        SpiaCalcolo = False
                        SpiaCalcoloxMATGLOBModaleMASSGlob = False

                        ' Jumps to the label before Next. This ends the search over existing rows
                        ' so that the same line is not also appended.
                        GoTo Successivo
                    End If
                Next

                ' elemento nuovo: aggiungerlo in coda
                For I = 1 To J - 1
                    If Nodi(I, 3) = XI1 And Nodi(I, 4) = YI1 And Nodi(I, 5) = ZI1 Then Exit For
                Next I
                ' Reached only when no existing row matched. If the start node is missing, this If
                ' skips the line; if the end node is missing, Continue For skips it.
                If I <> J Then
                    For F = 1 To J - 1
                        If Nodi(F, 3) = XK1 And Nodi(F, 4) = YK1 And Nodi(F, 5) = ZK1 Then Exit For
                    Next F
                    If F = J Then Continue For
                    ' When r has passed the upper bound the table is full. The message is shown
                    ' and Exit For stops the whole pass, so later lines get no row, while earlier
                    ' writes stay and CapovolgiElemento still runs.
                    If r > UBound(MatriceTRePIL) Then
                        If START.PRINCIPALE.RadioButton1.Checked = True Then
                            MsgBox("Nessuna riga libera nella tabella degli elementi")
                        Else
                            MsgBox("No free row in the element table")
                        End If
                        Exit For
                    End If
                    MatriceTRePIL(r, 4) = Nodi(I, 1)
                    MatriceTRePIL(r, 6) = Nodi(F, 1)
                    MatriceTRePIL(r, 1) = r
                    MatriceTRePIL(r, 2) = "Tr e Pil"
                    MatriceTRePIL(r, 3) = ent.Layer
                    If START.PRINCIPALE.ComboBoxTRPilRigAxialXi.Text = "" Then
                        MatriceTRePIL(r, 38) = "1"
                    ElseIf CDbl(START.PRINCIPALE.ComboBoxTRPilRigAxialXi.Text) = 0.0# Then
                        MatriceTRePIL(r, 38) = 0.0#
                    Else
                        MatriceTRePIL(r, 38) = CDbl(START.PRINCIPALE.ComboBoxTRPilRigAxialXi.Text)
                    End If
                    If START.PRINCIPALE.ComboBoxTRPilRigTaglioYi.Text = "" Then
                        MatriceTRePIL(r, 39) = "1"
                    ElseIf CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioYi.Text) = 0.0# Then
                        MatriceTRePIL(r, 39) = 0.0#
                    Else
                        MatriceTRePIL(r, 39) = CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioYi.Text)
                    End If
                    If START.PRINCIPALE.ComboBoxTRPilRigTaglioZi.Text = "" Then
                        MatriceTRePIL(r, 40) = "1"
                    ElseIf CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioZi.Text) = 0.0# Then
                        MatriceTRePIL(r, 40) = 0.0#
                    Else
                        MatriceTRePIL(r, 40) = CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioZi.Text)
                    End If
                    If START.PRINCIPALE.ComboBoxTRPilRigRotazXi.Text = "" Then
                        MatriceTRePIL(r, 41) = "1"
                    ElseIf CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazXi.Text) = 0.0# Then
                        MatriceTRePIL(r, 41) = 0.0#
                    Else
                        MatriceTRePIL(r, 41) = CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazXi.Text)
                    End If
                    If START.PRINCIPALE.ComboBoxTRPilRigRotazYi.Text = "" Then
                        MatriceTRePIL(r, 42) = "1"
                    ElseIf CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazYi.Text) = 0.0# Then
                        MatriceTRePIL(r, 42) = 0.0#
                    Else
                        MatriceTRePIL(r, 42) = CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazYi.Text)
                    End If
                    If START.PRINCIPALE.ComboBoxTRPilRigRotazZi.Text = "" Then
                        MatriceTRePIL(r, 43) = "1"
                    ElseIf CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazZi.Text) = 0.0# Then
                        MatriceTRePIL(r, 43) = 0.0#
                    Else
                        MatriceTRePIL(r, 43) = CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazZi.Text)
                    End If
                    If START.PRINCIPALE.ComboBoxTRPilRigRotazXk.Text = "" Then
                        MatriceTRePIL(r, 44) = "1"
                    ElseIf CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazXk.Text) = 0.0# Then
                        MatriceTRePIL(r, 44) = 0.0#
                    Else
                        MatriceTRePIL(r, 44) = CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazXk.Text)
                    End If
                    If START.PRINCIPALE.ComboBoxTRPilRigRotazYk.Text = "" Then
                        MatriceTRePIL(r, 45) = "1"
                    ElseIf CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazYk.Text) = 0.0# Then
                        MatriceTRePIL(r, 45) = 0.0#
                    Else
                        MatriceTRePIL(r, 45) = CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazYk.Text)
                    End If
                    If START.PRINCIPALE.ComboBoxTRPilRigRotazZk.Text = "" Then
                        MatriceTRePIL(r, 46) = "1"
                    ElseIf CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazZk.Text) = 0.0# Then
                        MatriceTRePIL(r, 46) = 0.0#
                    Else
                        MatriceTRePIL(r, 46) = CDbl(START.PRINCIPALE.ComboBoxTRPilRigRotazZk.Text)
                    End If
                    If START.PRINCIPALE.ComboBoxTRPilRigAxialXk.Text = "" Then
                        MatriceTRePIL(r, 47) = "1"
                    ElseIf CDbl(START.PRINCIPALE.ComboBoxTRPilRigAxialXk.Text) = 0.0# Then
                        MatriceTRePIL(r, 47) = 0.0#
                    Else
                        MatriceTRePIL(r, 47) = CDbl(START.PRINCIPALE.ComboBoxTRPilRigAxialXk.Text)
                    End If
                    If START.PRINCIPALE.ComboBoxTRPilRigTaglioYk.Text = "" Then
                        MatriceTRePIL(r, 48) = "1"
                    ElseIf CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioYk.Text) = 0.0# Then
                        MatriceTRePIL(r, 48) = 0.0#
                    Else
                        MatriceTRePIL(r, 48) = CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioYk.Text)
                    End If
                    If START.PRINCIPALE.ComboBoxTRPilRigTaglioZk.Text = "" Then
                        MatriceTRePIL(r, 49) = "1"
                    ElseIf CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioZk.Text) = 0.0# Then
                        MatriceTRePIL(r, 49) = 0.0#
                    Else
                        MatriceTRePIL(r, 49) = CDbl(START.PRINCIPALE.ComboBoxTRPilRigTaglioZk.Text)
                    End If

                    ' A new row also gets the rounded coordinates in columns 8 to 13, which later
                    ' duplicate checks compare against.
                    MatriceTRePIL(r, 8) = XI1
                    MatriceTRePIL(r, 9) = YI1
                    MatriceTRePIL(r, 10) = ZI1
                    MatriceTRePIL(r, 11) = XK1
                    MatriceTRePIL(r, 12) = YK1
                    MatriceTRePIL(r, 13) = ZK1

                    MatriceTRePIL(r, 14) = Math.Round(mLine.Length, 2)
                    MatriceTRePIL(r, 15) = START.PRINCIPALE.ComboBoxTRPilSez.Text
                    MatriceTRePIL(r, 16) = START.PRINCIPALE.ComboBoxTRPilMat.Text
                    If START.PRINCIPALE.ComboBoxTRPilCar1.Text = "" Then
                        MatriceTRePIL(r, 17) = "//"
                    Else
                        MatriceTRePIL(r, 17) = START.PRINCIPALE.ComboBoxTRPilCar1.Text
                        MatriceTRePIL(r, 31) = CDbl(START.PRINCIPALE.TextBoxMoltInterasTrePil1.Text)
                    End If
                    If START.PRINCIPALE.ComboBoxTRPilCar2.Text = "" Then
                        MatriceTRePIL(r, 18) = "//"
                    Else
                        MatriceTRePIL(r, 18) = START.PRINCIPALE.ComboBoxTRPilCar2.Text
                        MatriceTRePIL(r, 32) = CDbl(START.PRINCIPALE.TextBoxMoltInterasTrePil2.Text)
                    End If
                    If START.PRINCIPALE.ComboBoxTRPilCar3.Text = "" Then
                        MatriceTRePIL(r, 19) = "//"
                    Else
                        MatriceTRePIL(r, 19) = START.PRINCIPALE.ComboBoxTRPilCar3.Text
                        MatriceTRePIL(r, 33) = CDbl(START.PRINCIPALE.TextBoxMoltInterasTrePil3.Text)
                    End If
                    If START.PRINCIPALE.ComboBoxTRPilCar4.Text = "" Then
                        MatriceTRePIL(r, 20) = "//"
                    Else
                        MatriceTRePIL(r, 20) = START.PRINCIPALE.ComboBoxTRPilCar4.Text
                        MatriceTRePIL(r, 34) = CDbl(START.PRINCIPALE.TextBoxMoltInterasTrePil4.Text)
                    End If
                    If START.PRINCIPALE.ComboBoxTRPilCar5.Text = "" Then
                        MatriceTRePIL(r, 21) = "//"
                    Else
                        MatriceTRePIL(r, 21) = START.PRINCIPALE.ComboBoxTRPilCar5.Text
                        MatriceTRePIL(r, 35) = CDbl(START.PRINCIPALE.TextBoxMoltInterasTrePil5.Text)
                    End If
                    If START.PRINCIPALE.ComboBoxTRPilCar6.Text = "" Then
                        MatriceTRePIL(r, 22) = "//"
                    Else
                        MatriceTRePIL(r, 22) = START.PRINCIPALE.ComboBoxTRPilCar6.Text
                        MatriceTRePIL(r, 36) = CDbl(START.PRINCIPALE.TextBoxMoltInterasTrePil6.Text)
                    End If
                    If START.PRINCIPALE.TextBoxTRPilRotTrasv.Text = "" Then START.PRINCIPALE.TextBoxTRPilRotTrasv.Text = 0.0#
                    MatriceTRePIL(r, 27) = ent.ColorIndex
                    MatriceTRePIL(r, 28) = CDbl(START.PRINCIPALE.TextBoxTRPilRotTrasv.Text)
                    ' r advances only after a successful append. Because the update search above
                    ' runs to r - 1, a second selected line with the same rounded ends finds the
                    ' row just added and updates it instead of appending another.
                    r = r + 1
                    SpiaAggiorna = False
                    SpiaCalcolo = False
                    SpiaCalcoloxMATGLOBModaleMASSGlob = False
                End If
' Target of the GoTo statements above. It sits just before Next, so jumping here moves on to the
' next selected entity.
Successivo:
            Next

        Finally
            ' Runs on every exit from the Try, including the Exit Sub calls and exceptions;
            ' without a commit, the read-only transaction is discarded.
            t.Dispose()
        End Try

        ' Runs only when both passes reach the end; every Exit Sub above returns before this call.
        CapovolgiElemento()
    End Sub

End Module
