' Places and removes text labels in the model space of the active drawing. Bar labels go at each
' bar's midpoint and node labels at each node's position, each kind on its own layer; a separate
' routine removes entities on six diagram layers. Each labeling routine checks a text height from
' a form box, then erases the old labels on its layer. It makes that layer current, creating it if
' absent, and adds one DBText per filled row of a module-level array, each in its own transaction.
' It then sets layer "0" current and regenerates. Arrays are read from row 1 up to the first row
' whose column 1 is Nothing.
Imports System.Math
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices.Core.Application
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports System
Imports System.Windows.Forms
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Partial Module Funzionalità


    ''' <summary>
    ''' Labels every filled row of MatriceTRePIL with its column 1 text, placed at the bar midpoint
    ''' on layer "Numero Aste". The text height comes from TextBoxScalaElement.
    ''' </summary>
    Sub NumeraAste()
        ' A blank box is filled in with 20 on the form itself, so the default stays visible and is
        ' reused on the next run.
        If START.PRINCIPALE.TextBoxScalaElement.Text = "" Then START.PRINCIPALE.TextBoxScalaElement.Text = 20
        ' The language of the message follows RadioButton1: checked gives Italian, otherwise
        ' English.
        If IsNumeric(START.PRINCIPALE.TextBoxScalaElement.Text) = False Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Inserire Valori di scala come valore numerici per Scala nel pannello generale.")
            Else
                MsgBox("Enter a scale factor as numeric value for Scala in general Panel.")
            End If
            Exit Sub
        End If
        Dim n As Integer
        ' A comma is rejected even when IsNumeric accepts it under a comma-decimal culture,
        ' because Val stops at the comma: "2,5" would give a height of 2.
        For n = 1 To Len(START.PRINCIPALE.TextBoxScalaElement.Text)
            If Mid(START.PRINCIPALE.TextBoxScalaElement.Text, n, 1) = "," Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Usare il punto come separatore decimale di scala.")
                Else
                    MsgBox("Enter point as scale decimal separator.")
                End If
                Exit Sub
            End If
        Next n

        Dim acDoc As Document = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Autodesk.AutoCAD.DatabaseServices.Database
        acCurDb = acDoc.Database

        ' Clearing the layer first keeps repeated runs from stacking duplicate labels on top of
        ' each other.
        Using acTrans1 As Transaction = acCurDb.TransactionManager.StartTransaction()
            Dim acBlkTbl As BlockTable
            acBlkTbl = acTrans1.GetObject(acCurDb.BlockTableId, OpenMode.ForRead)
            Dim acBlkTblRec As BlockTableRecord
            acBlkTblRec = acTrans1.GetObject(acBlkTbl(BlockTableRecord.ModelSpace), OpenMode.ForRead)
            For Each acObjId As ObjectId In acBlkTblRec
                Try
                    ' The entity is opened for read and upgraded only when it is on the label
                    ' layer, so other entities are never opened for write.
                    Dim acEntDel As Entity = acTrans1.GetObject(acObjId, OpenMode.ForRead)
                    If acEntDel.Layer = "Numero Aste" Then
                        acEntDel.UpgradeOpen()
                        acEntDel.Erase()
                    End If
                Catch
                    ' A failure on one entity shows this message for that entity, and the loop
                    ' goes on with the rest. The erasures already made still commit at the end.
                    MsgBox("Problema con i layers!!")
                End Try
            Next

            Dim acLyrTbl As LayerTable
            acLyrTbl = acTrans1.GetObject(acCurDb.LayerTableId, OpenMode.ForRead)
            ' The layer is created here when missing, so the Has test below is true from this
            ' point on.
            If acLyrTbl.Has("Numero Aste") = False Then
                acLyrTbl.UpgradeOpen()
                Dim acLyrTblRec As LayerTableRecord
                acLyrTblRec = New LayerTableRecord()
                acLyrTblRec.Name = "Numero Aste"
                acLyrTbl.Add(acLyrTblRec)
                acTrans1.AddNewlyCreatedDBObject(acLyrTblRec, True)
            End If
            Dim acLayerTable As String
            acLayerTable = "Numero Aste"
            ' The label layer is made current so each new DBText takes it through
            ' SetDatabaseDefaults.
            If acLyrTbl.Has(acLayerTable) = True Then acCurDb.Clayer = acLyrTbl(acLayerTable)
            ' Committing here makes the new layer and the erasures visible to the per-label
            ' transactions that follow.
            acTrans1.Commit()
        End Using

        Dim i As Integer
        ' i ends on the first empty row, or at UBound+1 when no row is empty. With rows 1–3 filled
        ' and row 4 Nothing, i is 4 and rows 1 to 3 are labeled. Row 0 is never read.
        For i = 1 To UBound(MatriceTRePIL, 1)
            If MatriceTRePIL(i, 1) = Nothing Then Exit For
        Next
        Dim j As Integer
        For j = 1 To i - 1
            ' Columns 8–10 hold the start point and columns 11–13 the end point of the bar.
            Dim startX As Double = MatriceTRePIL(j, 8)
            Dim startY As Double = MatriceTRePIL(j, 9)
            Dim startZ As Double = MatriceTRePIL(j, 10)
            Dim endX As Double = MatriceTRePIL(j, 11)
            Dim endY As Double = MatriceTRePIL(j, 12)
            Dim endZ As Double = MatriceTRePIL(j, 13)
            Dim TestoAsta As String = MatriceTRePIL(j, 1)
            Dim med(2) As Double
            ' Each coordinate is averaged: a start at (0,0,0) and an end at (4,0,2) give a label
            ' at (2,0,1).
            med(0) = (endX + startX) / 2
            med(1) = (endY + startY) / 2
            med(2) = (endZ + startZ) / 2

            ' Each label commits in its own transaction, so an exception on one row leaves the
            ' labels already added in place.
            Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()

                Dim acBlkTbl As BlockTable
                acBlkTbl = acTrans.GetObject(acCurDb.BlockTableId, OpenMode.ForRead)

                Dim acBlkTblRec As BlockTableRecord
                acBlkTblRec = acTrans.GetObject(acBlkTbl(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
                Dim acText As DBText
                acText = New DBText()
                acText.SetDatabaseDefaults()
                ' A normal of (0,-1,0) lays the text in the XZ plane instead of the default XY
                ' plane.
                acText.Normal = New Autodesk.AutoCAD.Geometry.Vector3d(0, -1, 0)
                acText.Position = New Autodesk.AutoCAD.Geometry.Point3d(med(0), med(1), med(2))
                ' The box text is read with Val, which always takes the point as the decimal
                ' separator. The checks at the top make sure the text is a number.
                acText.Height = Val(START.PRINCIPALE.TextBoxScalaElement.Text)
                acText.TextString = TestoAsta
                acBlkTblRec.AppendEntity(acText)

                ' The new text must be registered with the transaction so that the commit keeps
                ' it.
                acTrans.AddNewlyCreatedDBObject(acText, True)
                acTrans.Commit()

            End Using

        Next j

        ' Restoring layer "0" as current keeps later drawing work off the label layer.
        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()
            Dim acLyrTbl As LayerTable
            acLyrTbl = acTrans.GetObject(acCurDb.LayerTableId, OpenMode.ForRead)
            acCurDb.Clayer = acLyrTbl("0")
            acTrans.Commit()
        End Using
        ' The regeneration redraws the view so the erased and added labels show at once.
        Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.Regen()

    End Sub

    ''' <summary>
    ''' Removes every model-space entity on layer "Numero Aste" and leaves the layer itself in
    ''' place. Each entity is opened for write directly, so one that cannot be opened that way
    ''' triggers the message for that entity only.
    ''' </summary>
    Sub EliminaTestoAste()
        Dim acDoc As Document = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Autodesk.AutoCAD.DatabaseServices.Database
        acCurDb = acDoc.Database

        Using acTrans1 As Transaction = acCurDb.TransactionManager.StartTransaction()

            Dim acBlkTbl As BlockTable
            acBlkTbl = acTrans1.GetObject(acCurDb.BlockTableId, OpenMode.ForRead)
            Dim acBlkTblRec As BlockTableRecord
            acBlkTblRec = acTrans1.GetObject(acBlkTbl(BlockTableRecord.ModelSpace), OpenMode.ForRead)
            For Each acObjId As ObjectId In acBlkTblRec
                Try
                    Dim acEntDel As Entity = acTrans1.GetObject(acObjId, OpenMode.ForWrite)
                    If acEntDel.Layer = "Numero Aste" Then
                        acEntDel.Erase()
                    End If
                Catch
                    MsgBox("Problema con i layers!!")
                End Try
            Next

            ' The erasures made before any failure are still kept by this commit.
            acTrans1.Commit()
        End Using
        Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.Regen()
    End Sub

    ''' <summary>
    ''' Mirrors NumeraAste for nodes. It uses TextBoxScalaNode for the height, layer "Numero Nodi",
    ''' and the rows of Nodi as the point where each label goes.
    ''' </summary>
    Sub NumeraNodi()
        ' A blank box becomes 20, the same default used for bar labels.
        If START.PRINCIPALE.TextBoxScalaNode.Text = "" Then START.PRINCIPALE.TextBoxScalaNode.Text = 20
        If IsNumeric(START.PRINCIPALE.TextBoxScalaNode.Text) = False Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Inserire Valori di scala come valore numerici per Scala nel pannello generale.")
            Else
                MsgBox("Enter a scale factor as numeric value for Scala in general Panel.")
            End If
            Exit Sub
        End If
        Dim n As Integer
        ' As for bars, a comma is refused because Val would cut the value at it.
        For n = 1 To Len(START.PRINCIPALE.TextBoxScalaNode.Text)
            If Mid(START.PRINCIPALE.TextBoxScalaNode.Text, n, 1) = "," Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Usare il punto come separatore decimale di scala.")
                Else
                    MsgBox("Enter point as scale decimal separator.")
                End If
                Exit Sub
            End If
        Next n

        Dim acDoc As Document = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Autodesk.AutoCAD.DatabaseServices.Database
        acCurDb = acDoc.Database

        Using acTrans1 As Transaction = acCurDb.TransactionManager.StartTransaction()
            Dim acBlkTbl As BlockTable
            acBlkTbl = acTrans1.GetObject(acCurDb.BlockTableId, OpenMode.ForRead)
            Dim acBlkTblRec As BlockTableRecord
            acBlkTblRec = acTrans1.GetObject(acBlkTbl(BlockTableRecord.ModelSpace), OpenMode.ForRead)
            For Each acObjId As ObjectId In acBlkTblRec
                Try
                    ' Every entity is opened for write here, unlike the read-then-upgrade approach
                    ' in NumeraAste.
                    Dim acEntDel As Entity = acTrans1.GetObject(acObjId, OpenMode.ForWrite)
                    If acEntDel.Layer = "Numero Nodi" Then
                        acEntDel.Erase()
                    End If
                Catch
                    MsgBox("Problema con i layers!!")
                End Try
            Next

            Dim acLyrTbl As LayerTable
            acLyrTbl = acTrans1.GetObject(acCurDb.LayerTableId, OpenMode.ForRead)
            ' The layer is created only on the first run; later runs reuse it.
            If acLyrTbl.Has("Numero Nodi") = False Then
                acLyrTbl.UpgradeOpen()
                Dim acLyrTblRec As LayerTableRecord
                acLyrTblRec = New LayerTableRecord()
                acLyrTblRec.Name = "Numero Nodi"
                acLyrTbl.Add(acLyrTblRec)
                acTrans1.AddNewlyCreatedDBObject(acLyrTblRec, True)
            End If
            Dim acLayerTable As String
            acLayerTable = "Numero Nodi"
            ' The current layer must be "Numero Nodi" before the texts are created so that
            ' SetDatabaseDefaults assigns it.
            If acLyrTbl.Has(acLayerTable) = True Then acCurDb.Clayer = acLyrTbl(acLayerTable)
            acTrans1.Commit()
        End Using

        Dim i As Integer
        ' The row scan ends at the first row whose column 1 is Nothing, with the same bounds as
        ' for MatriceTRePIL.
        For i = 1 To UBound(Nodi, 1)
            If Nodi(i, 1) = Nothing Then Exit For
        Next
        Dim j As Integer
        For j = 1 To i - 1
            ' Columns 3–5 of Nodi hold the node coordinates and column 1 holds the label text; the
            ' label sits exactly on the node.
            Dim posNX As Double = Nodi(j, 3)
            Dim posNY As Double = Nodi(j, 4)
            Dim posNZ As Double = Nodi(j, 5)
            Dim TestoNodo As String = Nodi(j, 1)
            Dim med(2) As Double
            med(0) = posNX
            med(1) = posNY
            med(2) = posNZ

            Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()

                Dim acBlkTbl As BlockTable
                acBlkTbl = acTrans.GetObject(acCurDb.BlockTableId, OpenMode.ForRead)

                Dim acBlkTblRec As BlockTableRecord
                acBlkTblRec = acTrans.GetObject(acBlkTbl(BlockTableRecord.ModelSpace), OpenMode.ForWrite)

                Dim acText As DBText
                acText = New DBText()
                acText.SetDatabaseDefaults()
                ' The normal matches the bar labels, so node labels and bar labels lie in the same
                ' plane orientation.
                acText.Normal = New Autodesk.AutoCAD.Geometry.Vector3d(0, -1, 0)
                acText.Position = New Autodesk.AutoCAD.Geometry.Point3d(med(0), med(1), med(2))
                acText.Height = Val(START.PRINCIPALE.TextBoxScalaNode.Text)
                acText.TextString = TestoNodo
                acBlkTblRec.AppendEntity(acText)
                acTrans.AddNewlyCreatedDBObject(acText, True)
                acTrans.Commit()
            End Using
        Next j

        ' Layer "0" is set back to current after all node labels are placed.
        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()
            Dim acLyrTbl As LayerTable
            acLyrTbl = acTrans.GetObject(acCurDb.LayerTableId, OpenMode.ForRead)
            acCurDb.Clayer = acLyrTbl("0")
            acTrans.Commit()
        End Using
        Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.Regen()

    End Sub

    ''' <summary>
    ''' Erases all model-space entities on layer "Numero Nodi" and keeps the layer. NumeraNodi
    ''' performs the same clearing before it redraws the labels.
    ''' </summary>
    Sub EliminaTestoNodi()
        Dim acDoc As Document = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Autodesk.AutoCAD.DatabaseServices.Database
        acCurDb = acDoc.Database

        Using acTrans1 As Transaction = acCurDb.TransactionManager.StartTransaction()

            Dim acBlkTbl As BlockTable
            acBlkTbl = acTrans1.GetObject(acCurDb.BlockTableId, OpenMode.ForRead)
            Dim acBlkTblRec As BlockTableRecord
            acBlkTblRec = acTrans1.GetObject(acBlkTbl(BlockTableRecord.ModelSpace), OpenMode.ForRead)
            For Each acObjId As ObjectId In acBlkTblRec
                Try
                    Dim acEntDel As Entity = acTrans1.GetObject(acObjId, OpenMode.ForWrite)
                    If acEntDel.Layer = "Numero Nodi" Then
                        acEntDel.Erase()
                    End If
                Catch
                    MsgBox("Problema con i layers!!")
                End Try
            Next

            ' Erasures made before any failing entity are kept.
            acTrans1.Commit()
        End Using
        Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.Regen()

    End Sub
    ''' <summary>
    ''' Erases every model-space entity on the six diagram layers named in the test below. The
    ''' layers themselves are left in the drawing.
    ''' </summary>
    Public Sub EliminaDiagrammi()
        Dim acDoc As Document = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Autodesk.AutoCAD.DatabaseServices.Database
        acCurDb = acDoc.Database

        Using acTrans1 As Transaction = acCurDb.TransactionManager.StartTransaction()

            Dim acBlkTbl As BlockTable
            acBlkTbl = acTrans1.GetObject(acCurDb.BlockTableId, OpenMode.ForRead)
            Dim acBlkTblRec As BlockTableRecord
            acBlkTblRec = acTrans1.GetObject(acBlkTbl(BlockTableRecord.ModelSpace), OpenMode.ForRead)
            For Each acObjId As ObjectId In acBlkTblRec
                Try
                    Dim acEntDel As Entity = acTrans1.GetObject(acObjId, OpenMode.ForWrite)
                    ' An entity is erased only when its layer name equals one of the six names
                    ' exactly as written; other layers are left alone.
                    If acEntDel.Layer = "Diagr N" Or acEntDel.Layer = "Diagr Ty" Or acEntDel.Layer = "Diagr Tz" Or acEntDel.Layer = "Diagr Mx" Or acEntDel.Layer = "Diagr My" Or acEntDel.Layer = "Diagr Mz" Then
                        acEntDel.Erase()
                    End If
                Catch
                    ' The message appears once per entity that fails, and the loop continues with
                    ' the next entity.
                    MsgBox("Problema con i layers!!")
                End Try
            Next

            acTrans1.Commit()
        End Using
        ' The regeneration refreshes the view after the diagram entities are erased.
        Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.Regen()

    End Sub
End Module
