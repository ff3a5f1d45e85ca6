' Deletes selected drawing lines from the structure by matching each one against the rows of the
' module-level array MatriceTRePIL and then erasing it from the drawing. Every selected object is
' opened inside a single transaction, and objects that are not Line entities are skipped. For each
' line, the rounded endpoint coordinates are compared with columns 8 to 13 of the array rows. On a
' match the entity is erased, the later rows are shifted up one place, and the three module flags
' are cleared. Message boxes then report skipped objects before the transaction is committed.
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports System.Math


Partial Module CompilaStruttura
    'Per Matrice3DPIL(,)
    '*****

    Sub EliminaElemento()

        Dim doc As Document = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
        Dim ed As Editor = doc.Editor
        Dim pPtRes As PromptSelectionResult
        Dim pPtOpts As PromptSelectionOptions = New PromptSelectionOptions()

        pPtOpts.Keywords.Add("myFence")
        pPtOpts.Keywords.Add("myWindow")
        pPtOpts.MessageForAdding = "Select a single entity"
        ' The selection can hold several objects even though the prompt asks for one, and each
        ' object is handled in turn.
        pPtRes = ed.GetSelection(pPtOpts)

        ' An Error status shows a message and leaves the drawing and the array unchanged, Cancel
        ' exits silently, and any other status goes on to process the selection.
        If (pPtRes.Status = PromptStatus.Error) Then
            MsgBox("Problema di selezione: riprovare")

        ElseIf (pPtRes.Status = PromptStatus.Cancel) Then
            Exit Sub

        Else
            Dim selSet As SelectionSet = pPtRes.Value
            Dim selObjs As ObjectId() = selSet.GetObjectIds()
            Dim db As Database = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
            Dim tm As Autodesk.AutoCAD.DatabaseServices.TransactionManager = db.TransactionManager
            Dim ln As Line

            Dim btr As BlockTableRecord
            Dim ent As Entity

            Dim PuntoA As Point3d
            Dim ax As Double, ay As Double, az As Double
            Dim bx As Double, by As Double, bz As Double
            Dim punto As Integer
            Dim AT As Integer, L As Integer, k1 As Integer
            Dim X As Integer
            Dim continua As Boolean
            Dim continuanewL As Boolean


            ' One transaction covers every erasure, so the whole selection is committed together
            ' after the loop.
            Dim myT As Transaction = tm.StartTransaction()
            Try      'Finally Commit

                continua = False
                continuanewL = False

                'Voglio ciclare su ogni oggetto selezionato
                For Each oid As ObjectId In selObjs

                    ' The True argument also allows already erased objects to be opened.
                    ent = tm.GetObject(oid, OpenMode.ForWrite, True)

                    'Verifico che sono "linee di AutoCad"
                    If TypeOf ent Is Line Then

                    Else
                        ' This flag only drives the final message about non-line objects.
                        continua = True

                        Continue For

                    End If

                    '//****
                    ln = ent

                    'Leggo le coordinate degli elementi selezionati
                    PuntoA = ln.StartPoint
                    ' Coordinates are rounded to two decimals because matching below uses exact
                    ' equality. Start must match columns 8-10 and end must match columns 11-13, so
                    ' a line stored in the opposite direction will not match.
                    ax = Round(PuntoA.X, 2)
                    ay = Round(PuntoA.Y, 2)
                    az = Round(PuntoA.Z, 2)
                    PuntoA = ln.EndPoint
                    bx = Round(PuntoA.X, 2)
                    by = Round(PuntoA.Y, 2)
                    bz = Round(PuntoA.Z, 2)

                    '//****
                    For AT = 1 To UBound(MatriceTRePIL, 1)
                        ' AT becomes the index of the first row whose column 1 is empty.
                        If MatriceTRePIL(AT, 1) = Nothing Then Exit For  'vado all'assegnazione
                    Next
                    ' With no empty row the loop ends at upper bound + 1, so AT is brought back to
                    ' the last row.
                    If AT > UBound(MatriceTRePIL, 1) Then AT = UBound(MatriceTRePIL, 1)
                    ' Exit For keeps L at the matched row, while no match leaves L at AT + 1.
                    For L = 1 To AT
                        'Cerco se trovo delle corripondenze tra coord. punti o indici nodi
                        '//*******************************************
                        If MatriceTRePIL(L, 8) = ax And MatriceTRePIL(L, 9) = ay And MatriceTRePIL(L, 10) = az And MatriceTRePIL(L, 11) = bx And MatriceTRePIL(L, 12) = by And MatriceTRePIL(L, 13) = bz Then
                            'LURE
                            SpiaAggiorna = False
                            ' Clearing these shared flags follows every successful deletion.
                            SpiaCalcolo = False
                            SpiaCalcoloxMATGLOBModaleMASSGlob = False

                            Dim bt As BlockTable = myT.GetObject(db.BlockTableId, OpenMode.ForRead)
                            btr = myT.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForWrite)

                            'Cancello l'oggetto del disegno senza compromettere "MatriceTRePIL(,)
                            ent.Erase(True)

                            'Sposto tutti gli elementi di vMatriceTRePIL(,) LI where L > L
                            For k1 = L + 1 To AT
                                ' Example: with rows 1-5 filled and AT = 6, a match at L = 3
                                ' copies rows 4-6 into 3-5, so the empty row 6 becomes row 5.
                                For X = 1 To 50
                                    MatriceTRePIL(k1 - 1, X) = MatriceTRePIL(k1, X)
                                Next
                            Next
                            ' A last row that is still filled happens only when the array was
                            ' full, and it is cleared so the final entry is not duplicated.
                            If Not (MatriceTRePIL(AT, 1) = Nothing) Then
                                For X = 1 To 50
                                    MatriceTRePIL(AT, X) = Nothing
                                Next
                            End If
                            Exit For
                        End If
                    Next

                    'CONTROLLA SE L'ELEMENTO E' STATO CANELLATO////////////////////////////////////////////////
                    If L = AT + 1 Then
                        ' L = AT + 1 means no row matched. Continue For only skips setting the
                        ' flag again.
                        If continuanewL = True Then
                            Continue For
                        End If
                        continuanewL = True
                    End If
                Next
                '//****

                If continuanewL = True Then
                    MsgBox("Uno o più linee selezionate non sono elementi di Structura e verranno ignorati")
                End If

                If continua = True Then
                    MsgBox("Uno o più elementi selezionati non sono linee di AutoCad e verranno ignorati")
                End If

                ' The erasures become permanent only through this commit.
                myT.Commit()


            Finally
                ' Dispose runs even after an exception, and without a commit the transaction's
                ' erasures are discarded.
                myT.Dispose()
            End Try

        End If

    End Sub

End Module
