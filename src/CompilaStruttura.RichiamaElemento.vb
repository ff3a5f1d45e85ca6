' Lets the user pick one line or point in the active drawing and shows the matching structural
' record in the main form's panels. It first measures how many rows are filled in the shared
' tables MatriceTRePIL and Nodi, then prompts for a single selection and opens it read-only inside
' a transaction. A line is found by its rounded end coordinates and copied into the TRF or "Tr e
' Pil" panel according to the tag in column 2. A point is found by its rounded position and copied
' into the node panel, with each load name looked up in Carichi for its value and unit. Results go
' only to START.PRINCIPALE controls and message boxes, and nothing is written back to the drawing.
Option Strict Off
Option Explicit On

Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports VB = Microsoft.VisualBasic


Partial Module CompilaStruttura
    ''' <summary>
    ''' Takes no arguments and returns nothing; its output is the control values set on
    ''' START.PRINCIPALE and the message shown. The tables are read with 1-based rows, and each row
    ''' scan stops at the first row whose column 1 is empty, so records are expected to fill the
    ''' tables from row 1 with no gaps.
    ''' </summary>
    Public Sub RichiamaElemento()

        ' Declared Double and reused as the loop counter below, so the starting value of 1 is
        ' replaced before it is read.
        Dim j As Double = 1

        ' Filled only when the selection succeeds.
        Dim ids As ObjectId()
        ' After this loop j is the first row whose column 1 is empty, or UBound + 1 if every row
        ' is filled. The line search below stops on the row before it.
        For j = 1 To UBound(MatriceTRePIL)
            ' Comparing with Nothing under VB rules also treats a cell holding an empty string as
            ' empty.
            If MatriceTRePIL(j, 1) = Nothing Then
                Exit For
            End If
        Next j
        Dim i As Double
        ' Same scan for Nodi: i ends as the first row whose column 1 is empty, or UBound + 1 when
        ' every row is filled. Unlike the element search, the node search below runs up to i
        ' itself, so a miss is signalled by k = i + 1. Example: rows 1 to 5 filled and row 6 empty
        ' give i = 6.
        For i = 1 To UBound(Nodi)
            If Nodi(i, 1) = Nothing Then

                Exit For
            End If
        Next
        ' Prompts and selection go through the active document's editor.
        Dim ed As Editor = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor
        ' Select a single entity
        Dim pso As PromptSelectionOptions = _
          New PromptSelectionOptions()

        ' The prompt accepts only one pick, but the selection count is still checked inside the
        ' transaction below.
        pso.SingleOnly = True

        pso.MessageForAdding = _
          "Select a single entity"

        Dim psr As PromptSelectionResult = _
          ed.GetSelection(pso)

        ' If the prompt status was cancelled, then
        ' return
        If psr.Status = PromptStatus.Error Then
            ' An error only shows this message; the method then ends without prompting again, so
            ' the user has to run the command once more.
            MsgBox("Problema di selezione: riprovare")

        ElseIf psr.Status = PromptStatus.Cancel Then
            ' Cancelling leaves quietly, with no message and no transaction started.
            Exit Sub
        Else

            ' If it was not an error or cancellation, then extract the value
            Dim acSSet As SelectionSet = psr.Value

            ' Retrieve an array of the ObjectIds
            ids = acSSet.GetObjectIds()
            ' The database and its transaction manager come from the same active document as the
            ' editor, so the picked ids belong to this database.
            Dim db As Database = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
            ' Objects are opened through the transaction manager, which uses the transaction
            ' started below as its top transaction. That transaction only reads and is never
            ' committed; End Using disposes it.
            Dim tm As Autodesk.AutoCAD.DatabaseServices.TransactionManager = db.TransactionManager
            ' Start a transaction

            Using trans As Transaction = tm.StartTransaction()
                ' Rich.Elem Length = 1
                If acSSet.Count > 1 Then
                    ' More than one object shows this message and nothing is looked up.
                    MsgBox("Si può selezionare un elemento alla volta")

                    'If it is a line or a dbpoint
                Else
                    ' Exit For statements below leave this loop once the first entity has been
                    ' reported on.
                    For Each id As ObjectId In ids

                        ' Open the object for read
                        Dim acEnt As Entity = _
                          tm.GetObject(id, OpenMode.ForRead, True)
                        ' Shared by the line and point searches; its value after each search loop
                        ' tells whether a row matched.
                        Dim k As Integer
                        If TypeOf acEnt Is Line Then
                            ' The implicit cast to Line is allowed by Option Strict Off.
                            ' Coordinates are rounded to two decimals and compared exactly with
                            ' columns 8 to 13, so a start X of 250.004 rounds to 250 and matches a
                            ' stored 250, while 250.006 rounds to 250.01 and does not. Start and
                            ' end are compared in order, so a line whose stored start is this
                            ' line's end is not matched.
                            Dim acLine As Line = acEnt
                            'Stampo Coordinate dell' Elemento di Calcolo
                            Dim startX As Double = Math.Round(acLine.StartPoint.Coordinate(0), 2)
                            Dim startY As Double = Math.Round(acLine.StartPoint.Coordinate(1), 2)
                            Dim startZ As Double = Math.Round(acLine.StartPoint.Coordinate(2), 2)
                            Dim endX As Double = Math.Round(acLine.EndPoint.Coordinate(0), 2)
                            Dim endY As Double = Math.Round(acLine.EndPoint.Coordinate(1), 2)
                            Dim endZ As Double = Math.Round(acLine.EndPoint.Coordinate(2), 2)
                            'ricerca dell'elemento  
                            '1) confronto delle coordinate con quelli in CpMatriceTRePil
                            For k = 1 To j - 1
                                If MatriceTRePIL(k, 8) = startX And MatriceTRePIL(k, 9) = startY And MatriceTRePIL(k, 10) = startZ And MatriceTRePIL(k, 11) = endX And MatriceTRePIL(k, 12) = endY And MatriceTRePIL(k, 13) = endZ Then
                                    ' Leaves k on the matching row; with no match the loop runs
                                    ' out and leaves k = j.
                                    Exit For
                                End If
                            Next
                            'confronto con tutti gli elementi di TRePil e Fond, se fallisce avverto il messaggio
                            If k = j Then
                                ' Example: with j = 4 the search checks rows 1 to 3, a miss leaves
                                ' k = 4, and this message is shown before Exit For ends the entity
                                ' loop.
                                MsgBox("L'elemento selezionato non fa parte della struttura di calcolo")
                                Exit For
                            End If
                            'Fa parte della struttura Fondazioni?
                            If MatriceTRePIL(k, 2) = "TRF" Then

                                ' Columns 4 and 6 give the two end indices, 15 the section and 16
                                ' the material. The coordinate labels show the rounded picked
                                ' values, which equal columns 8 to 13 because the row matched on
                                ' them.
                                With START.PRINCIPALE
                                    .LabelTRFIndicei.Text = MatriceTRePIL(k, 4)
                                    .LabelTRFIndicek.Text = MatriceTRePIL(k, 6)
                                    .LabelTRFXi.Text = startX
                                    .LabelTRFYi.Text = startY
                                    .LabelTRFZi.Text = startZ
                                    .LabelTRFXk.Text = endX
                                    .LabelTRFYk.Text = endY
                                    .LabelTRFZk.Text = endZ
                                    .ComboBoxTRFSez.Text = MatriceTRePIL(k, 15)
                                    .ComboBoxTRFMat.Text = MatriceTRePIL(k, 16)
                                    ' Load slot n reads its name from column 16 + n and its
                                    ' multiplier from column 30 + n, so slot 1 uses 17 and 31 and
                                    ' slot 6 uses 22 and 36. A name of "//" marks an unused slot
                                    ' and clears both the combo and its multiplier box.
                                    If MatriceTRePIL(k, 17) = "//" Then
                                        .ComboBoxTRFCar1.Text = ""
                                        .TextBoxMoltInterasFond1.Text = ""
                                    Else
                                        .ComboBoxTRFCar1.Text = MatriceTRePIL(k, 17)
                                        .TextBoxMoltInterasFond1.Text = MatriceTRePIL(k, 31)
                                    End If
                                    If MatriceTRePIL(k, 18) = "//" Then
                                        .ComboBoxTRFCar2.Text = ""
                                        .TextBoxMoltInterasFond2.Text = ""
                                    Else
                                        .ComboBoxTRFCar2.Text = MatriceTRePIL(k, 18)
                                        .TextBoxMoltInterasFond2.Text = MatriceTRePIL(k, 32)
                                    End If
                                    If MatriceTRePIL(k, 19) = "//" Then
                                        .ComboBoxTRFCar3.Text = ""
                                        .TextBoxMoltInterasFond3.Text = ""
                                    Else
                                        .ComboBoxTRFCar3.Text = MatriceTRePIL(k, 19)
                                        .TextBoxMoltInterasFond3.Text = MatriceTRePIL(k, 33)
                                    End If
                                    If MatriceTRePIL(k, 20) = "//" Then
                                        .ComboBoxTRFCar4.Text = ""
                                        .TextBoxMoltInterasFond4.Text = ""
                                    Else
                                        .ComboBoxTRFCar4.Text = MatriceTRePIL(k, 20)
                                        .TextBoxMoltInterasFond4.Text = MatriceTRePIL(k, 34)
                                    End If
                                    If MatriceTRePIL(k, 21) = "//" Then
                                        .ComboBoxTRFCar5.Text = ""
                                        .TextBoxMoltInterasFond5.Text = ""
                                    Else
                                        .ComboBoxTRFCar5.Text = MatriceTRePIL(k, 21)
                                        .TextBoxMoltInterasFond5.Text = MatriceTRePIL(k, 35)
                                    End If
                                    If MatriceTRePIL(k, 22) = "//" Then
                                        .ComboBoxTRFCar6.Text = ""
                                        .TextBoxMoltInterasFond6.Text = ""
                                    Else
                                        .ComboBoxTRFCar6.Text = MatriceTRePIL(k, 22)
                                        .TextBoxMoltInterasFond6.Text = MatriceTRePIL(k, 36)
                                    End If
                                    ' Columns 29 and 30 are copied with no "//" check.
                                    .TextBoxTRFK.Text = MatriceTRePIL(k, 29)
                                    .TextBoxTRFNsudd.Text = MatriceTRePIL(k, 30)
                                End With

                                ' The panel is already filled at this point; the message only
                                ' tells the user where to look.
                                MsgBox("L'elemento fa parte della struttura  Fondazioni." & vbCrLf _
                                    & "Visualizzare le caratteristiche dell'elemento selezionato" & vbCrLf _
                                    & "al relativo pannello Fondazioni.")

                                ' Leaves the entity loop so the point-handling code below is not
                                ' reached for this line.
                                Exit For

                                'Fa parte della struttura Travi e Pilastri?
                            ElseIf MatriceTRePIL(k, 2) = "Tr e Pil" Then

                                'popolo i pannelli con le informazioni reperite
                                With START.PRINCIPALE
                                    ' End i controls ComboBoxTRPilRigAxialXi through
                                    ' ComboBoxTRPilRigRotazZi read columns 38 to 43 in the order
                                    ' written.
                                    .LabelTRPilIndicei.Text = MatriceTRePIL(k, 4)
                                    .ComboBoxTRPilRigAxialXi.Text = MatriceTRePIL(k, 38)
                                    .ComboBoxTRPilRigTaglioYi.Text = MatriceTRePIL(k, 39)
                                    .ComboBoxTRPilRigTaglioZi.Text = MatriceTRePIL(k, 40)
                                    .ComboBoxTRPilRigRotazXi.Text = MatriceTRePIL(k, 41)
                                    .ComboBoxTRPilRigRotazYi.Text = MatriceTRePIL(k, 42)
                                    .ComboBoxTRPilRigRotazZi.Text = MatriceTRePIL(k, 43)
                                    ' End k does not follow the end-i column order:
                                    ' ComboBoxTRPilRigAxialXk, TaglioYk and TaglioZk read columns
                                    ' 47 to 49, while RotazXk to RotazZk read 44 to 46.
                                    .LabelTRPilIndicek.Text = MatriceTRePIL(k, 6)
                                    .ComboBoxTRPilRigAxialXk.Text = MatriceTRePIL(k, 47)
                                    .ComboBoxTRPilRigTaglioYk.Text = MatriceTRePIL(k, 48)
                                    .ComboBoxTRPilRigTaglioZk.Text = MatriceTRePIL(k, 49)
                                    .ComboBoxTRPilRigRotazXk.Text = MatriceTRePIL(k, 44)
                                    .ComboBoxTRPilRigRotazYk.Text = MatriceTRePIL(k, 45)
                                    .ComboBoxTRPilRigRotazZk.Text = MatriceTRePIL(k, 46)

                                    ' As in the TRF panel, the coordinates shown are the rounded
                                    ' picked values that matched columns 8 to 13.
                                    .LabelTRPilXi.Text = startX
                                    .LabelTRPilYi.Text = startY
                                    .LabelTRPilZi.Text = startZ
                                    .LabelTRPilXk.Text = endX
                                    .LabelTRPilYk.Text = endY
                                    .LabelTRPilZk.Text = endZ
                                    .ComboBoxTRPilSez.Text = MatriceTRePIL(k, 15)
                                    .ComboBoxTRPilMat.Text = MatriceTRePIL(k, 16)
                                    ' Same slot layout as the TRF panel: names in columns 17 to
                                    ' 22, multipliers in 31 to 36, and "//" clears both boxes.
                                    If MatriceTRePIL(k, 17) = "//" Then
                                        .ComboBoxTRPilCar1.Text = ""
                                        .TextBoxMoltInterasTrePil1.Text = ""
                                    Else
                                        .ComboBoxTRPilCar1.Text = MatriceTRePIL(k, 17)
                                        .TextBoxMoltInterasTrePil1.Text = MatriceTRePIL(k, 31)
                                    End If
                                    If MatriceTRePIL(k, 18) = "//" Then
                                        .ComboBoxTRPilCar2.Text = ""
                                        .TextBoxMoltInterasTrePil2.Text = ""
                                    Else
                                        .ComboBoxTRPilCar2.Text = MatriceTRePIL(k, 18)
                                        .TextBoxMoltInterasTrePil2.Text = MatriceTRePIL(k, 32)
                                    End If
                                    If MatriceTRePIL(k, 19) = "//" Then
                                        .ComboBoxTRPilCar3.Text = ""
                                        .TextBoxMoltInterasTrePil3.Text = ""
                                    Else
                                        .ComboBoxTRPilCar3.Text = MatriceTRePIL(k, 19)
                                        .TextBoxMoltInterasTrePil3.Text = MatriceTRePIL(k, 33)
                                    End If
                                    If MatriceTRePIL(k, 20) = "//" Then
                                        .ComboBoxTRPilCar4.Text = ""
                                        .TextBoxMoltInterasTrePil4.Text = ""
                                    Else
                                        .ComboBoxTRPilCar4.Text = MatriceTRePIL(k, 20)
                                        .TextBoxMoltInterasTrePil4.Text = MatriceTRePIL(k, 34)
                                    End If
                                    If MatriceTRePIL(k, 21) = "//" Then
                                        .ComboBoxTRPilCar5.Text = ""
                                        .TextBoxMoltInterasTrePil5.Text = ""
                                    Else
                                        .ComboBoxTRPilCar5.Text = MatriceTRePIL(k, 21)
                                        .TextBoxMoltInterasTrePil5.Text = MatriceTRePIL(k, 35)
                                    End If
                                    If MatriceTRePIL(k, 22) = "//" Then
                                        .ComboBoxTRPilCar6.Text = ""
                                        .TextBoxMoltInterasTrePil6.Text = ""
                                    Else
                                        .ComboBoxTRPilCar6.Text = MatriceTRePIL(k, 22)
                                        .TextBoxMoltInterasTrePil6.Text = MatriceTRePIL(k, 36)
                                    End If
                                    ' Column 28 fills TextBoxTRPilRotTrasv; columns 29 and 30,
                                    ' which the TRF panel shows, are not shown here.
                                    .TextBoxTRPilRotTrasv.Text = MatriceTRePIL(k, 28)
                                End With

                                ' The panel is filled before this message appears, so the user
                                ' sees the values after closing it.
                                MsgBox("L'elemento fa parte della struttura Travi e Pilastri." & vbCrLf _
                                   & "Visualizzare le caratteristiche dell'elemento selezionato" & vbCrLf _
                                   & "al relativo pannello travi e Pilastri.")

                                ' Leaves the entity loop so the point-handling code below is not
                                ' reached for this line.
                                Exit For
                            End If

                        ElseIf Not TypeOf acEnt Is DBPoint Then
                            ' Any entity that is neither a Line nor a DBPoint is rejected here and
                            ' the loop ends.
                            MsgBox("L'elemento selezionato non è una linea(elemento) o un punto(Nodo) Di Structura")
                            Exit For
                        End If


                        ' DBPoint entities reach this code; the non-point branch and both
                        ' matched-line branches above leave the loop before it. The position is
                        ' rounded to two decimals, as for lines, and compared exactly with Nodi
                        ' columns 3 to 5.
                        Dim pnt As DBPoint = acEnt
                        'Stampo Coordinate dell' Elemento di Calcolo
                        Dim ptoX As Double = Math.Round(pnt.Position.Coordinate(0), 2)
                        Dim ptoY As Double = Math.Round(pnt.Position.Coordinate(1), 2)
                        Dim ptoZ As Double = Math.Round(pnt.Position.Coordinate(2), 2)
                        'ricerca dell'elemento  
                        '1) confronto delle coordinate con quelli in Nodi
                        If Nodi(1, 1) = Nothing Then
                            ' An empty first row means the table holds no nodes. Exit Sub leaves
                            ' the method at once, and the Using block still disposes the
                            ' transaction.
                            MsgBox("Non sono stati inseriti Nodi in Structura.")
                            Exit Sub
                        End If
                        ' Scans rows 1 through i inclusive; a match exits with k on that row,
                        ' while a miss leaves k = i + 1. With i = 6, a point matching no row
                        ' leaves k = 7.
                        For k = 1 To i
                            If Nodi(k, 3) = ptoX And Nodi(k, 4) = ptoY And Nodi(k, 5) = ptoZ Then
                                Exit For
                            End If
                        Next
                        'confronto con tutti gli elementi di Nodi, se fallisce avverto il messaggio
                        If k = i + 1 Then
                            ' Example: with i = 6 a miss leaves k = 7 = i + 1, so this message is
                            ' shown and the entity loop ends.
                            MsgBox("L'elemento selezionato non è un nodo della structura di calcolo.")
                            Exit For
                        End If
                        'che tipo di nodi è?
                        If Nodi(k, 2) = "NodoLib" Then
                            ' A node tagged NodoLib gets all six boxes from CheckButtonSpostX to
                            ' CheckButtonRotazZ checked, whatever columns 20 to 25 hold.
                            START.PRINCIPALE.OptionButtonNodiLib.Checked = True
                            START.PRINCIPALE.CheckButtonSpostX.Checked = True
                            START.PRINCIPALE.CheckButtonSpostY.Checked = True
                            START.PRINCIPALE.CheckButtonSpostZ.Checked = True
                            START.PRINCIPALE.CheckButtonRotazX.Checked = True
                            START.PRINCIPALE.CheckButtonRotazY.Checked = True
                            START.PRINCIPALE.CheckButtonRotazZ.Checked = True

                        End If
                        ' A NodoBloc node takes its six flags from columns 20 to 25, in the order
                        ' CheckButtonSpostX, SpostY, SpostZ, RotazX, RotazY, RotazZ. Only a value
                        ' equal to 1 checks a box; any other value, empty included, clears it.
                        If Nodi(k, 2) = "NodoBloc" Then
                            START.PRINCIPALE.OptionButtonNodiBloc.Checked = True
                            If Nodi(k, 20) = 1 Then
                                START.PRINCIPALE.CheckButtonSpostX.Checked = True
                            Else : START.PRINCIPALE.CheckButtonSpostX.Checked = False
                            End If
                            If Nodi(k, 21) = 1 Then
                                START.PRINCIPALE.CheckButtonSpostY.Checked = True
                            Else : START.PRINCIPALE.CheckButtonSpostY.Checked = False
                            End If
                            If Nodi(k, 22) = 1 Then
                                START.PRINCIPALE.CheckButtonSpostZ.Checked = True
                            Else : START.PRINCIPALE.CheckButtonSpostZ.Checked = False
                            End If
                            If Nodi(k, 23) = 1 Then
                                START.PRINCIPALE.CheckButtonRotazX.Checked = True
                            Else : START.PRINCIPALE.CheckButtonRotazX.Checked = False
                            End If
                            If Nodi(k, 24) = 1 Then
                                START.PRINCIPALE.CheckButtonRotazY.Checked = True
                            Else
                                START.PRINCIPALE.CheckButtonRotazY.Checked = False
                            End If
                            If Nodi(k, 25) = 1 Then
                                START.PRINCIPALE.CheckButtonRotazZ.Checked = True
                            Else
                                START.PRINCIPALE.CheckButtonRotazZ.Checked = False
                            End If

                        End If
                        ' A NodoFond node only selects its option button and leaves the six check
                        ' boxes as earlier calls set them. The three tag tests are independent, so
                        ' a tag matching none of them leaves the option buttons unchanged too.
                        If Nodi(k, 2) = "NodoFond" Then
                            START.PRINCIPALE.OptionButtonNodiFond.Checked = True

                        End If
                        ' The node index shown comes from column 1, the same column the row scans
                        ' use to detect the end of the table.
                        START.PRINCIPALE.LabelIndiceNodi.Text = Nodi(k, 1)
                        ' Columns 6 to 11 hold the names of load slots 1 to 6. A name of "//"
                        ' shows an empty combo, and the lookup below then compares Carichi names
                        ' with an empty string.
                        If Nodi(k, 6) = "//" Then
                            START.PRINCIPALE.ComboBoxNodiCarico1.Text = ""
                        Else
                            START.PRINCIPALE.ComboBoxNodiCarico1.Text = Nodi(k, 6)
                        End If
                        ' Scans every Carichi row with no early exit, so when several rows share
                        ' the name the last one sets the labels. If no row matches, the value and
                        ' unit labels keep what they showed before this call.
                        For g As Integer = 1 To UBound(Carichi)
                            If Carichi(g, 2) = START.PRINCIPALE.ComboBoxNodiCarico1.Text Then
                                START.PRINCIPALE.LabelValoreCarCon1.Text = Carichi(g, 3)
                                'verifica tipo carico e relativa UM
                                If VB.Left(Carichi(g, 1), 6) = "CarCon" Then
                                    START.PRINCIPALE.LabelNodiUMCarCon1.Text = "Kg"
                                ElseIf VB.Left(Carichi(g, 1), 6) = "CarMom" Then
                                    START.PRINCIPALE.LabelNodiUMCarCon1.Text = "Kgcm"
                                Else
                                    START.PRINCIPALE.LabelNodiUMCarCon1.Text = "-"
                                End If


                            End If
                        Next
                        ' Slot 2 repeats the slot-1 steps with column 7 and its own combo, value
                        ' label and unit label.
                        If Nodi(k, 7) = "//" Then
                            START.PRINCIPALE.ComboBoxNodiCarico2.Text = ""
                        Else
                            START.PRINCIPALE.ComboBoxNodiCarico2.Text = Nodi(k, 7)
                        End If
                        For g As Integer = 1 To UBound(Carichi)
                            If Carichi(g, 2) = START.PRINCIPALE.ComboBoxNodiCarico2.Text Then
                                START.PRINCIPALE.LabelValoreCarCon2.Text = Carichi(g, 3)
                                'verifica tipo carico e relativa UM
                                If VB.Left(Carichi(g, 1), 6) = "CarCon" Then
                                    START.PRINCIPALE.LabelNodiUMCarCon2.Text = "Kg"
                                ElseIf VB.Left(Carichi(g, 1), 6) = "CarMom" Then
                                    START.PRINCIPALE.LabelNodiUMCarCon2.Text = "Kgcm"
                                Else
                                    START.PRINCIPALE.LabelNodiUMCarCon2.Text = "-"
                                End If
                            End If
                        Next
                        ' Slot 3 uses column 8, with the same "//" handling and the same
                        ' last-match-wins lookup.
                        If Nodi(k, 8) = "//" Then
                            START.PRINCIPALE.ComboBoxNodiCarico3.Text = ""
                        Else
                            START.PRINCIPALE.ComboBoxNodiCarico3.Text = Nodi(k, 8)
                        End If
                        For g As Integer = 1 To UBound(Carichi)
                            If Carichi(g, 2) = START.PRINCIPALE.ComboBoxNodiCarico3.Text Then
                                START.PRINCIPALE.LabelValoreCarCon3.Text = Carichi(g, 3)
                                'verifica tipo carico e relativa UM
                                If VB.Left(Carichi(g, 1), 6) = "CarCon" Then
                                    START.PRINCIPALE.LabelNodiUMCarCon3.Text = "Kg"
                                ElseIf VB.Left(Carichi(g, 1), 6) = "CarMom" Then
                                    START.PRINCIPALE.LabelNodiUMCarCon3.Text = "Kgcm"
                                Else
                                    START.PRINCIPALE.LabelNodiUMCarCon3.Text = "-"
                                End If
                            End If
                        Next

                        ' Slot 4 uses column 9, with the same "//" handling and the same
                        ' last-match-wins lookup.
                        If Nodi(k, 9) = "//" Then
                            START.PRINCIPALE.ComboBoxNodiCarico4.Text = ""
                        Else
                            START.PRINCIPALE.ComboBoxNodiCarico4.Text = Nodi(k, 9)
                        End If
                        For g As Integer = 1 To UBound(Carichi)
                            If Carichi(g, 2) = START.PRINCIPALE.ComboBoxNodiCarico4.Text Then
                                START.PRINCIPALE.LabelValoreCarCon4.Text = Carichi(g, 3)
                                'verifica tipo carico e relativa UM
                                If VB.Left(Carichi(g, 1), 6) = "CarCon" Then
                                    START.PRINCIPALE.LabelNodiUMCarCon4.Text = "Kg"
                                ElseIf VB.Left(Carichi(g, 1), 6) = "CarMom" Then
                                    START.PRINCIPALE.LabelNodiUMCarCon4.Text = "Kgcm"
                                Else
                                    START.PRINCIPALE.LabelNodiUMCarCon4.Text = "-"
                                End If
                            End If
                        Next
                        ' Slot 5 uses column 10, with the same "//" handling and the same
                        ' last-match-wins lookup.
                        If Nodi(k, 10) = "//" Then
                            START.PRINCIPALE.ComboBoxNodiCarico5.Text = ""
                        Else
                            START.PRINCIPALE.ComboBoxNodiCarico5.Text = Nodi(k, 10)
                        End If
                        For g As Integer = 1 To UBound(Carichi)
                            If Carichi(g, 2) = START.PRINCIPALE.ComboBoxNodiCarico5.Text Then
                                START.PRINCIPALE.LabelValoreCarCon5.Text = Carichi(g, 3)
                                'verifica tipo carico e relativa UM
                                If VB.Left(Carichi(g, 1), 6) = "CarCon" Then
                                    START.PRINCIPALE.LabelNodiUMCarCon5.Text = "Kg"
                                ElseIf VB.Left(Carichi(g, 1), 6) = "CarMom" Then
                                    START.PRINCIPALE.LabelNodiUMCarCon5.Text = "Kgcm"
                                Else
                                    START.PRINCIPALE.LabelNodiUMCarCon5.Text = "-"
                                End If
                            End If
                        Next
                        ' Slot 6 uses column 11, the last of the six load columns.
                        If Nodi(k, 11) = "//" Then
                            START.PRINCIPALE.ComboBoxNodiCarico6.Text = ""
                        Else
                            START.PRINCIPALE.ComboBoxNodiCarico6.Text = Nodi(k, 11)
                        End If
                        For g As Integer = 1 To UBound(Carichi)
                            If Carichi(g, 2) = START.PRINCIPALE.ComboBoxNodiCarico6.Text Then
                                START.PRINCIPALE.LabelValoreCarCon6.Text = Carichi(g, 3)
                                'verifica tipo carico e relativa UM
                                If VB.Left(Carichi(g, 1), 6) = "CarCon" Then
                                    START.PRINCIPALE.LabelNodiUMCarCon6.Text = "Kg"
                                ElseIf VB.Left(Carichi(g, 1), 6) = "CarMom" Then
                                    START.PRINCIPALE.LabelNodiUMCarCon6.Text = "Kgcm"
                                Else
                                    START.PRINCIPALE.LabelNodiUMCarCon6.Text = "-"
                                End If
                            End If
                        Next
                        ' Shown only after the node panel, its check boxes and all six load slots
                        ' have been filled.
                        MsgBox("L'elemento selezionato è un nodo." & vbCrLf _
                               & "Visualizzare le caratteristiche dell'elemento selezionato" & vbCrLf _
                               & "al relativo pannello Nodi.")
                        ' Ends the entity loop; the transaction is then disposed at End Using
                        ' without being committed.
                        Exit For

                    Next


                End If
            End Using
        End If

    End Sub

End Module
