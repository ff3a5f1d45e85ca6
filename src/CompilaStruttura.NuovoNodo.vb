' Adds nodes to the structural model from point entities the user picks in the active AutoCAD
' drawing, or redefines nodes that already sit at the same rounded coordinates. NuovoNodo first
' checks that each of the six load names typed in the main form matches a name in column 2 of
' Carichi, and that a node type is chosen. It then asks for a selection. A first pass over the
' selection only warns about non-point entities and asks once whether existing nodes may be
' redefined. A second pass writes rows of the shared Nodi array and clears the three Spia flags
' after each node it writes.
Imports System.Math
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Partial Module CompilaStruttura
    ''' <summary>
    ''' Reads every input from the START.PRINCIPALE form and writes only Nodi, the Spia flags and
    ''' some form labels. When RadioButton1 is checked, messages are shown in Italian, otherwise in
    ''' English.
    ''' </summary>
    Public Sub NuovoNodo()

        Dim i As Integer = 0
        Dim j As Integer
        ' A For loop leaves j one past UBound(Carichi) when no row matches, so the test below
        ' means the text of the first load box was not found in column 2. Row 0 of Carichi is
        ' never searched.
        For j = 1 To UBound(Carichi)
            If Carichi(j, 2) = START.PRINCIPALE.ComboBoxNodiCarico1.Text Then
                Exit For
            End If
        Next j

        If j = UBound(Carichi) + 1 Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Scegliere un carico 1 esistente")
            Else
                MsgBox("Insert a correct Load 1 name")
            End If
            Exit Sub
        End If


        ' The six load lookups run in the same way and in order, and the first name that is not
        ' found ends the command before any selection is requested.
        For j = 1 To UBound(Carichi)
            If Carichi(j, 2) = START.PRINCIPALE.ComboBoxNodiCarico2.Text Then
                Exit For
            End If
        Next j
        If j = UBound(Carichi) + 1 Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Scegliere un carico 2 esistente")
            Else
                MsgBox("Insert a correct Load 2 name")
            End If
            Exit Sub
        End If


        For j = 1 To UBound(Carichi)
            If Carichi(j, 2) = START.PRINCIPALE.ComboBoxNodiCarico3.Text Then
                Exit For
            End If
        Next j
        If j = UBound(Carichi) + 1 Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Scegliere un carico 3 esistente")
            Else
                MsgBox("Insert a correct Load 3 name")
            End If
            Exit Sub
        End If

        For j = 1 To UBound(Carichi)
            If Carichi(j, 2) = START.PRINCIPALE.ComboBoxNodiCarico4.Text Then
                Exit For
            End If
        Next j
        If j = UBound(Carichi) + 1 Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Scegliere un carico 4 esistente")
            Else
                MsgBox("Insert a correct Load 4 name")
            End If
            Exit Sub
        End If


        For j = 1 To UBound(Carichi)
            If Carichi(j, 2) = START.PRINCIPALE.ComboBoxNodiCarico5.Text Then
                Exit For
            End If
        Next j
        If j = UBound(Carichi) + 1 Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Scegliere un carico 5 esistente")
            Else
                MsgBox("Insert a correct Load 5 name")
            End If
            Exit Sub
        End If

        For j = 1 To UBound(Carichi)
            If Carichi(j, 2) = START.PRINCIPALE.ComboBoxNodiCarico6.Text Then
                Exit For
            End If
        Next j
        If j = UBound(Carichi) + 1 Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Scegliere un carico 6 esistente")
            Else
                MsgBox("Insert a correct Load 6 name")
            End If
            Exit Sub
        End If

        ' With none of the three node type options checked the command stops; unlike the load
        ' checks, this message exists only in Italian.
        If START.PRINCIPALE.OptionButtonNodiBloc.Checked = False And START.PRINCIPALE.OptionButtonNodiLib.Checked = False And START.PRINCIPALE.OptionButtonNodiFond.Checked = False Then
            MsgBox("Selezionare il tipo di nodo")
            Exit Sub
        End If


        ' Ticking all six displacement and rotation boxes switches the choice from blocked to
        ' free. The free branch below writes 1 into all six restraint columns, which matches what
        ' the ticked boxes would have produced.
        If START.PRINCIPALE.CheckButtonSpostX.Checked = True And START.PRINCIPALE.CheckButtonSpostY.Checked = True And START.PRINCIPALE.CheckButtonSpostZ.Checked = True And START.PRINCIPALE.CheckButtonRotazX.Checked = True And START.PRINCIPALE.CheckButtonRotazY.Checked = True And START.PRINCIPALE.CheckButtonRotazZ.Checked = True Then
            START.PRINCIPALE.OptionButtonNodiLib.Checked = True
            START.PRINCIPALE.OptionButtonNodiBloc.Checked = False

        End If
        ' j ends as the first row whose column 1 is Nothing, used as the next free slot. Example:
        ' with rows 1 to 3 filled and row 4 empty, j = 4.
        For j = 1 To UBound(Nodi)
            If Nodi(j, 1) = Nothing Then Exit For
        Next j
        Dim ed As Editor = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor
        Dim pso As New PromptSelectionOptions
        ' Two keywords are added to the selection prompt; nothing in this method reacts to them.
        pso.Keywords.Add("myFence")
        pso.Keywords.Add("myWindow")
        pso.MessageForAdding = "Select point entity"

        Dim psr As PromptSelectionResult = ed.GetSelection(pso)
        ' A selection error shows a message and a cancel returns silently; in both cases Nodi is
        ' left untouched.
        If psr.Status = PromptStatus.[Error] Then
            MsgBox("Problema di selezione: riprovare")
            Return
        ElseIf psr.Status = PromptStatus.Cancel Then

            Return
        End If

        Dim ss As SelectionSet = psr.Value
        Dim ids As ObjectId() = ss.GetObjectIds()
        Dim db As Database = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        Dim tm As Autodesk.AutoCAD.DatabaseServices.TransactionManager = db.TransactionManager
        ' Entities are only opened for reading, and the third argument of GetObject allows erased
        ' objects to be opened; nothing in the drawing is changed inside this transaction.
        Using tr As Transaction = tm.StartTransaction()
            ' myOverrule records that the user has already agreed to redefine existing nodes, and
            ' OverruleNodes records that the non-point warning was already shown, so each prompt
            ' appears at most once per command.
            Dim myOverrule As Boolean = False
            Dim OverruleNodes As Boolean = False
            Dim risp As Object
            Dim TestoMsg As String
            Dim Titolo As String
            Dim BottoniMsg As Object
            ' First pass, validation only. No row of Nodi is written here, so answering No to the
            ' redefine question leaves the model exactly as it was.
            For Each oId As ObjectId In ids

                Dim ent As Entity = CType(tm.GetObject(oId, OpenMode.ForRead, True), Entity)
                If Not TypeOf ent Is DBPoint Then
                    If OverruleNodes = False Then

                        If START.PRINCIPALE.RadioButton1.Checked = True Then
                            MsgBox("Alcuni elementi selezionati non sono punti e saranno ignorati.")
                        Else
                            MsgBox("Some selected elements are not points and will be ignored.")
                        End If
                        OverruleNodes = True
                    End If
                    Continue For
                End If
                Dim line As DBPoint = CType(ent, DBPoint)
                Dim xScelto, yScelto, zScelto As Object
                Dim k As Integer
                ' Coordinates are rounded to two decimals before any comparison, so points that
                ' differ by less than that land on the same node. Math.Round rounds halves to even
                ' by default: 0.125 gives 0.12, while 0.126 gives 0.13.
                xScelto = Math.Round(line.Position(0), 2)
                yScelto = Math.Round(line.Position(1), 2)
                zScelto = Math.Round(line.Position(2), 2)
                ' Rows 1 to j are scanned, including the free row j. A match asks the question
                ' only while myOverrule is still False.
                For k = 1 To j
                    If Nodi(k, 3) = xScelto And Nodi(k, 4) = yScelto And Nodi(k, 5) = zScelto Then
                        If myOverrule = False Then
                            If START.PRINCIPALE.RadioButton1.Checked = True Then
                                TestoMsg = "Uno o più elementi sono già presenti in STRUCTURA. " & _
                                    "Ridefinire?"
                            Else
                                TestoMsg = "One o more Nodes already exists in STRUCTURA. " & _
                                   "Ridefine?"
                            End If

                            ' The prompt shows Yes/No buttons with a critical icon and makes No
                            ' the default button, so pressing Enter declines.
                            BottoniMsg = MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2
                            Titolo = "ATTENZIONE"
                            risp = MsgBox(TestoMsg, BottoniMsg, Titolo)
                            If risp = MsgBoxResult.Yes Then
                                myOverrule = True
                            Else
                                ' Returning here leaves the Using block, which disposes the
                                ' transaction, and skips the second pass entirely.
                                Return
                            End If

                        End If
                    End If
                Next

            Next
            ' Second pass. Each point either redefines the first row with matching coordinates or
            ' is appended at row j.
            For Each oId As ObjectId In ids

                Dim ent As Entity = CType(tm.GetObject(oId, OpenMode.ForRead, True), Entity)
                If Not TypeOf ent Is DBPoint Then
                    Continue For
                End If
                Dim line As DBPoint = CType(ent, DBPoint)
                Dim xScelto, yScelto, zScelto As Object
                Dim k As Integer
                xScelto = Math.Round(line.Position(0), 2)
                yScelto = Math.Round(line.Position(1), 2)
                zScelto = Math.Round(line.Position(2), 2)
                ' Rows appended earlier in this loop fall inside 1..j - 1. A point repeated in the
                ' selection therefore redefines the node just added instead of creating a second
                ' one.
                For k = 1 To j - 1
                    If Nodi(k, 3) = xScelto And Nodi(k, 4) = yScelto And Nodi(k, 5) = zScelto Then
                        ' For a blocked node, restraint columns 20 to 25 are first cleared and
                        ' then set to 1 for each ticked box, in the order X, Y, Z displacement
                        ' followed by X, Y, Z rotation.
                        If START.PRINCIPALE.OptionButtonNodiBloc.Checked = True Then
                            Nodi(k, 2) = "NodoBloc"
                            For u As Integer = 0 To 5
                                Nodi(k, 20 + u) = 0
                            Next u
                            If START.PRINCIPALE.CheckButtonSpostX.Checked = True Then Nodi(k, 20) = 1
                            If START.PRINCIPALE.CheckButtonSpostY.Checked = True Then Nodi(k, 21) = 1
                            If START.PRINCIPALE.CheckButtonSpostZ.Checked = True Then Nodi(k, 22) = 1
                            If START.PRINCIPALE.CheckButtonRotazX.Checked = True Then Nodi(k, 23) = 1
                            If START.PRINCIPALE.CheckButtonRotazY.Checked = True Then Nodi(k, 24) = 1
                            If START.PRINCIPALE.CheckButtonRotazZ.Checked = True Then Nodi(k, 25) = 1
                        End If
                        If START.PRINCIPALE.OptionButtonNodiLib.Checked = True Then
                            Nodi(k, 2) = "NodoLib"
                            For u As Integer = 0 To 5
                                Nodi(k, 20 + u) = 1
                            Next u
                        End If
                        ' A foundation node only changes column 2; columns 20 to 25 keep the
                        ' values they already held.
                        If START.PRINCIPALE.OptionButtonNodiFond.Checked = True Then Nodi(k, 2) = "NodoFond"

                        ' Load names go into columns 6 to 11, one per combo box, and an empty box
                        ' stores "//".
                        If START.PRINCIPALE.ComboBoxNodiCarico1.Text = "" Then
                            Nodi(k, 6) = "//"
                        Else
                            Nodi(k, 6) = START.PRINCIPALE.ComboBoxNodiCarico1.Text
                        End If
                        If START.PRINCIPALE.ComboBoxNodiCarico2.Text = "" Then
                            Nodi(k, 7) = "//"
                        Else
                            Nodi(k, 7) = START.PRINCIPALE.ComboBoxNodiCarico2.Text
                        End If
                        If START.PRINCIPALE.ComboBoxNodiCarico3.Text = "" Then
                            Nodi(k, 8) = "//"
                        Else
                            Nodi(k, 8) = START.PRINCIPALE.ComboBoxNodiCarico3.Text
                        End If
                        If START.PRINCIPALE.ComboBoxNodiCarico4.Text = "" Then
                            Nodi(k, 9) = "//"
                        Else
                            Nodi(k, 9) = START.PRINCIPALE.ComboBoxNodiCarico4.Text
                        End If
                        If START.PRINCIPALE.ComboBoxNodiCarico5.Text = "" Then
                            Nodi(k, 10) = "//"
                        Else
                            Nodi(k, 10) = START.PRINCIPALE.ComboBoxNodiCarico5.Text
                        End If
                        If START.PRINCIPALE.ComboBoxNodiCarico6.Text = "" Then
                            Nodi(k, 11) = "//"
                        Else
                            Nodi(k, 11) = START.PRINCIPALE.ComboBoxNodiCarico6.Text
                        End If
                        ' A redefinition clears the same three flags as an append, but it leaves
                        ' the load labels on the form unchanged.
                        SpiaAggiorna = False
                        SpiaCalcolo = False
                        SpiaCalcoloxMATGLOBModaleMASSGlob = False
                        ' Jumping to final skips the append code and moves on to the next selected
                        ' entity.
                        GoTo final
                    End If
                Next
                ' The node number in column 1 equals its row index, so with j = 4 the new node is
                ' number 4.
                i = j
                Nodi(i, 1) = i
                If START.PRINCIPALE.OptionButtonNodiBloc.Checked = True Then
                    Nodi(i, 2) = "NodoBloc"
                    For u As Integer = 0 To 5
                        Nodi(i, 20 + u) = 0
                    Next u

                    If START.PRINCIPALE.CheckButtonSpostX.Checked = True Then Nodi(i, 20) = 1
                    If START.PRINCIPALE.CheckButtonSpostY.Checked = True Then Nodi(i, 21) = 1
                    If START.PRINCIPALE.CheckButtonSpostZ.Checked = True Then Nodi(i, 22) = 1
                    If START.PRINCIPALE.CheckButtonRotazX.Checked = True Then Nodi(i, 23) = 1
                    If START.PRINCIPALE.CheckButtonRotazY.Checked = True Then Nodi(i, 24) = 1
                    If START.PRINCIPALE.CheckButtonRotazZ.Checked = True Then Nodi(i, 25) = 1
                End If
                If START.PRINCIPALE.OptionButtonNodiLib.Checked = True Then
                    Nodi(i, 2) = "NodoLib"
                    For u As Integer = 0 To 5
                        Nodi(i, 20 + u) = 1
                    Next u
                End If
                ' For a new foundation node, columns 20 to 25 are not written here.
                If START.PRINCIPALE.OptionButtonNodiFond.Checked = True Then Nodi(i, 2) = "NodoFond"
                Nodi(i, 3) = xScelto
                Nodi(i, 4) = yScelto
                Nodi(i, 5) = zScelto
                If START.PRINCIPALE.ComboBoxNodiCarico1.Text = "" Then
                    Nodi(i, 6) = "//"
                Else
                    Nodi(i, 6) = START.PRINCIPALE.ComboBoxNodiCarico1.Text
                End If
                If START.PRINCIPALE.ComboBoxNodiCarico2.Text = "" Then
                    Nodi(i, 7) = "//"
                Else
                    Nodi(i, 7) = START.PRINCIPALE.ComboBoxNodiCarico2.Text
                End If
                If START.PRINCIPALE.ComboBoxNodiCarico3.Text = "" Then
                    Nodi(i, 8) = "//"
                Else
                    Nodi(i, 8) = START.PRINCIPALE.ComboBoxNodiCarico3.Text
                End If
                If START.PRINCIPALE.ComboBoxNodiCarico4.Text = "" Then
                    Nodi(i, 9) = "//"
                Else
                    Nodi(i, 9) = START.PRINCIPALE.ComboBoxNodiCarico4.Text
                End If
                If START.PRINCIPALE.ComboBoxNodiCarico5.Text = "" Then
                    Nodi(i, 10) = "//"
                Else
                    Nodi(i, 10) = START.PRINCIPALE.ComboBoxNodiCarico5.Text
                End If
                If START.PRINCIPALE.ComboBoxNodiCarico6.Text = "" Then
                    Nodi(i, 11) = "//"
                Else
                    Nodi(i, 11) = START.PRINCIPALE.ComboBoxNodiCarico6.Text
                End If
                ' Advancing j makes the next appended point use the following row, and it also
                ' brings this row into the 1 to j - 1 search for later points.
                j = j + 1
                ' The load value labels and unit labels on the form are reset to "-" after each
                ' appended node.
                START.PRINCIPALE.LabelValoreCarCon1.Text = "-"
                START.PRINCIPALE.LabelValoreCarCon2.Text = "-"
                START.PRINCIPALE.LabelValoreCarCon3.Text = "-"
                START.PRINCIPALE.LabelValoreCarCon4.Text = "-"
                START.PRINCIPALE.LabelValoreCarCon5.Text = "-"
                START.PRINCIPALE.LabelValoreCarCon6.Text = "-"
                START.PRINCIPALE.LabelNodiUMCarCon1.Text = "-"
                START.PRINCIPALE.LabelNodiUMCarCon2.Text = "-"
                START.PRINCIPALE.LabelNodiUMCarCon3.Text = "-"
                START.PRINCIPALE.LabelNodiUMCarCon4.Text = "-"
                START.PRINCIPALE.LabelNodiUMCarCon5.Text = "-"
                START.PRINCIPALE.LabelNodiUMCarCon6.Text = "-"

                SpiaAggiorna = False
                SpiaCalcolo = False
                SpiaCalcoloxMATGLOBModaleMASSGlob = False
' This label sits just before Next, so the jump from the redefine branch continues with the next
' entity and not after the loop.
final:
            Next
        End Using

    End Sub

End Module
