' Places a solid sphere at each node listed in Nodi, on the layer "Nodi 3D" of the active AutoCAD
' drawing. It first checks that the structure has been updated and that the scale box holds a
' numeric radius with a point as decimal separator. A first transaction erases whatever is on that
' layer, creates the layer if absent, and commits so the second transaction can find it. The
' second transaction builds one template sphere at the origin, places a moved clone at each node,
' then erases the template and restores layer 0.
Imports Microsoft.Office.Interop
Imports System.Math
Imports Microsoft.Office.Interop.Excel
Imports Autodesk.AutoCAD
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Interop
Imports Autodesk.AutoCAD.Interop.Common
Imports System.Runtime.InteropServices

Partial Module Funzionalità

    Public Sub StrutturaNodi3D()




        If SpiaAggiorna = False Or MatriceElementiGlob(1, 1) = Nothing Then
            MsgBox("Bisogna aggiornare la struttura")

            Exit Sub

        End If
        ' An empty scale box falls back to 20, which later becomes the sphere radius.
        If PRINCIPALE.TextBoxScalaSfera.Text = "" Then
            PRINCIPALE.TextBoxScalaSfera.Text = 20
        End If
        If IsNumeric(PRINCIPALE.TextBoxScalaSfera.Text) = False Then
            ' When RadioButton1 is checked the messages are shown in Italian, otherwise in
            ' English.
            If PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Inserire Valori di scala come valore numerici per Scala nel pannello generale.")
            Else
                MsgBox("Enter a scale factor  as numeric value for Scala in general Panel.")
            End If

            Exit Sub

        Else
            ' Commas are rejected because Val, used later to read the radius, stops at the first
            ' comma, so "2,5" would silently become 2.
            For k = 1 To Len(PRINCIPALE.TextBoxScalaSfera.Text)

                If Mid(PRINCIPALE.TextBoxScalaSfera.Text, k, 1) = "," Then
                    If PRINCIPALE.RadioButton1.Checked = True Then
                        MsgBox("Usare il punto come separatore decimale di scala.")
                    Else
                        MsgBox("Enter point as scale decimal separator.")
                    End If

                    Exit Sub
                End If

            Next
        End If


        Dim acDoc As Document = ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database
        Dim acLyrTbl As LayerTable

        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()

            Dim acBlkTbl As BlockTable
            acBlkTbl = acTrans.GetObject(acCurDb.BlockTableId, _
                                         OpenMode.ForRead)

            Dim acBlkTblRec As BlockTableRecord
            acBlkTblRec = acTrans.GetObject(acBlkTbl(BlockTableRecord.ModelSpace), _
                                            OpenMode.ForRead)

            ' Every model space entity on "Nodi 3D" is erased, so a rerun replaces the earlier
            ' spheres rather than adding to them; if opening one entity fails, a message is shown
            ' and the loop moves on.
            For Each objID As ObjectId In acBlkTblRec


                Try
                    Dim acEnt As Entity = acTrans.GetObject(objID, OpenMode.ForWrite)
                    If acEnt.Layer = "Nodi 3D" Then
                        acEnt.Erase()
                    End If


                Catch

                    MsgBox("Problema con i layers!!")


                End Try

            Next


            'tratto di codice che mi permette di creare un layer e poi (in seguito) posso agire su di esso.
            Dim acLyrTblRec As LayerTableRecord

            ' Aggiunge un layer
            '   Open the Layer table for read
            acLyrTbl = acTrans.GetObject(acCurDb.LayerTableId, _
                                                OpenMode.ForRead)

            ' Check the layer name to see if it's already in use
            ' If not, then get the LayerTable ready for a new layer entry
            '
            If acLyrTbl.Has("Nodi 3D") = False Then

                ' The layer table was opened for read, so it must be upgraded before Add can be
                ' called.
                acLyrTbl.UpgradeOpen()

                ' Create the new layer table record nad create name.
                ' Open the new layer record (LayerTableRecord object) and 
                ' assign the name
                '
                Dim acLyrTblRecNew As LayerTableRecord
                acLyrTblRecNew = New LayerTableRecord

                ' Use the Add() function of the LayerTable object to
                ' add the new layer
                '
                acLyrTblRecNew.Name = "Nodi 3D"
                acLyrTbl.Add(acLyrTblRecNew)
                acTrans.AddNewlyCreatedDBObject(acLyrTblRecNew, True)


            End If

            ' Committing here makes the new layer visible to the second transaction.
            acTrans.Commit()

        End Using

        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()

            Dim acBlkTbl As BlockTable
            acBlkTbl = acTrans.GetObject(acCurDb.BlockTableId, _
                                         OpenMode.ForRead)

            Dim acBlkTblRec As BlockTableRecord
            acBlkTblRec = acTrans.GetObject(acBlkTbl(BlockTableRecord.ModelSpace), _
                                            OpenMode.ForWrite)

            acLyrTbl = acTrans.GetObject(acCurDb.LayerTableId, OpenMode.ForRead)

            Dim LayName As String = "Nodi 3D"

            If acLyrTbl.Has(LayName) Then
                ' The layer is made current first because SetDatabaseDefaults below gives the
                ' template, and so every clone, the current layer.
                acCurDb.Clayer = acLyrTbl(LayName)

            End If

            Dim dblRadius As Double = Val(PRINCIPALE.TextBoxScalaSfera.Text)

            ' A single template sphere centred on the origin is cloned for each node and erased at
            ' the end.
            Dim acSol3DObj As New Solid3d()

            Dim opts As New SweepOptions()  'nn toccare
            acSol3DObj.SetDatabaseDefaults()  'nn toccare
            acSol3DObj.CreateSphere(dblRadius)

            acBlkTblRec.AppendEntity(acSol3DObj)
            acTrans.AddNewlyCreatedDBObject(acSol3DObj, True)

            ' creo un loop per calcolare il numero di elementi Nodi()
            Dim conta As Integer
            ' With rows 1 to 3 filled and row 4 empty, conta stops at 4 and nodes 1 to 3 get
            ' spheres; if no row is empty, conta ends at UBound plus one, so every row is used.
            For conta = 1 To UBound(Nodi, 1)

                If Nodi(conta, 1) = Nothing Then Exit For

            Next conta


            ' creo il loop 

            For i As Integer = 1 To conta - 1

                ' Columns 3, 4 and 5 of Nodi hold the X, Y and Z coordinates of the node.
                Dim x As Double = Nodi(i, 3) ' creo le variabili con le coordinate
                Dim y As Double = Nodi(i, 4)
                Dim z As Double = Nodi(i, 5)

                Dim pt1 As New Point3d(x, y, z)

                Dim solConoClone As Solid3d = acSol3DObj.Clone()


                Dim pt2 As New Point3d(0, 0, 0)
                ' The vector from the origin to the node shifts the clone's centre onto the node,
                ' e.g. node (100, 0, 50) gives a displacement of (100, 0, 50).
                Dim vect As Vector3d = pt2.GetVectorTo(pt1)


                'primo passaggio alle moltiplicazioni
                solConoClone.TransformBy(Matrix3d.Displacement(vect))
                acBlkTblRec.AppendEntity(solConoClone)

                acTrans.AddNewlyCreatedDBObject(solConoClone, True)

            Next

            ' Removing the template leaves only the per-node spheres when the transaction commits.
            acSol3DObj.Erase()

            ' The current layer goes back to "0" so later drawing does not land on "Nodi 3D".
            acCurDb.Clayer = acLyrTbl("0")

            acTrans.Commit()


        End Using

        ' A regen redraws the view so the new solids appear.
        ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.Regen()

    End Sub
End Module
