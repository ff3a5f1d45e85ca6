' Builds a hollow circular tube solid in the model space of an AutoCAD drawing for one straight
' member running from (Xi,Yi,Zi) to (Xk,Yk,Zk). The outer diameter and wall thickness come from
' the shared CompilaStruttura.Sezioni table for section k. Two 13-point closed rings are laid out
' in a local plane, rotated by the 3x3 matrix LAMBDATRASP and shifted to the start point. Inside
' one transaction the rings become 3D polylines and then regions, the inner region is subtracted
' from the outer one, and the resulting ring is swept along the member line. The intermediate
' geometry is then erased, leaving only the solid, and the current layer is set back to "0".
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Partial Module Funzionalità


    ''' <summary>
    ''' LAMBDATRASP and acCurDb are declared As Object, so their indexing and member calls are
    ''' resolved at run time. LAMBDATRASP must accept 1-based (row, column) indices from 1 to 3, and
    ''' acCurDb must expose TransactionManager, BlockTableId, LayerTableId and Clayer as a Database
    ''' does. LAMBDA is not read here.
    ''' </summary>
    Public Sub CreaElementoTubCirc2(ByVal Xi As Double, ByVal Yi As Double, ByVal Zi As Double, ByVal Xk As Double, ByVal Yk As Double, ByVal Zk As Double, ByVal LAMBDA As Object, ByVal LAMBDATRASP As Object, ByVal k As Integer, ByVal acCurDb As Object)

        ' Each array is sized (3) but used only at indices 1 to 3, and element 0 is ignored. Index
        ' 1 is the local first axis, and indices 2 and 3 are the two axes of the cross-section
        ' plane.
        Dim CoordEst1(3) As Double, CoordEst2(3) As Double, CoordEst3(3) As Double, CoordEst4(3) As Double, CoordEst5(3) As Double, CoordEst6(3) As Double, CoordEst7(3) As Double
        Dim CoordEst8(3) As Double, CoordEst9(3) As Double, CoordEst10(3) As Double, CoordEst11(3) As Double, CoordEst12(3) As Double, CoordEst13(3) As Double
        Dim CoordInt1(3) As Double, CoordInt2(3) As Double, CoordInt3(3) As Double, CoordInt4(3) As Double, CoordInt5(3) As Double, CoordInt6(3) As Double, CoordInt7(3) As Double
        Dim CoordInt8(3) As Double, CoordInt9(3) As Double, CoordInt10(3) As Double, CoordInt11(3) As Double, CoordInt12(3) As Double, CoordInt13(3) As Double
        ' The p arrays receive the global coordinates. They start at zero, which the accumulating
        ' sum in the rotation loop relies on.
        Dim pEst1(3) As Double, pEst2(3) As Double, pEst3(3) As Double, pEst4(3) As Double, pEst5(3) As Double, pEst6(3) As Double, pEst7(3) As Double
        Dim pEst8(3) As Double, pEst9(3) As Double, pEst10(3) As Double, pEst11(3) As Double, pEst12(3) As Double, pEst13(3) As Double
        Dim pInt1(3) As Double, pInt2(3) As Double, pInt3(3) As Double, pInt4(3) As Double, pInt5(3) As Double, pInt6(3) As Double, pInt7(3) As Double
        Dim pInt8(3) As Double, pInt9(3) As Double, pInt10(3) As Double, pInt11(3) As Double, pInt12(3) As Double, pInt13(3) As Double

        ' raggio is Single, so the outer radius is rounded to single precision, while raggio_ant
        ' is computed in Double.
        Dim raggio As Single, raggio_ant As Double, Spessore As Single, SpessoreParete As Single

        Dim i As Integer

        ' Column 3 of the section row is used as the outer diameter and column 9 as the wall
        ' thickness. Both values are narrowed to Single on assignment.
        Spessore = CompilaStruttura.Sezioni(k, 3)
        SpessoreParete = CompilaStruttura.Sezioni(k, 9)
        raggio = Spessore / 2
        ' The inner radius is the outer radius minus the wall. For example, a diameter of 100 with
        ' a wall of 5 gives raggio 50 and raggio_ant 45. A wall equal to half the diameter gives 0
        ' and puts every inner point at the centre.
        raggio_ant = (Spessore / 2) - SpessoreParete

        '   coordinate profilo esterno
        CoordEst1(1) = 0
        ' The outer ring starts at the bottom (-90 degrees) and advances 30 degrees per point,
        ' using 0.866 and 0.5 as rounded cosines and sines of 30 and 60 degrees. With raggio 50,
        ' point 2 is (0, 25, -43.3). The first coordinate is always 0, so the profile lies in the
        ' local plane of axes 2 and 3.
        CoordEst1(2) = 0 * raggio
        CoordEst1(3) = -1 * raggio
        CoordEst2(1) = 0
        CoordEst2(2) = 1 / 2 * raggio
        CoordEst2(3) = -0.866 * raggio
        CoordEst3(1) = 0
        CoordEst3(2) = 0.866 * raggio
        CoordEst3(3) = -(1 / 2) * raggio
        CoordEst4(1) = 0
        CoordEst4(2) = 1 * raggio
        CoordEst4(3) = 0 * raggio
        CoordEst5(1) = 0
        CoordEst5(2) = 0.866 * raggio
        CoordEst5(3) = 1 / 2 * raggio
        CoordEst6(1) = 0
        CoordEst6(2) = 1 / 2 * raggio
        CoordEst6(3) = 0.866 * raggio
        CoordEst7(1) = 0
        CoordEst7(2) = 0 * raggio
        CoordEst7(3) = 1 * raggio
        CoordEst8(1) = 0
        CoordEst8(2) = -1 / 2 * raggio
        CoordEst8(3) = 0.866 * raggio
        CoordEst9(1) = 0
        CoordEst9(2) = -0.866 * raggio
        CoordEst9(3) = 1 / 2 * raggio
        CoordEst10(1) = 0
        CoordEst10(2) = -1 * raggio
        CoordEst10(3) = 0 * raggio
        CoordEst11(1) = 0
        CoordEst11(2) = -0.866 * raggio
        CoordEst11(3) = -(1 / 2) * raggio
        CoordEst12(1) = 0
        CoordEst12(2) = -1 / 2 * raggio
        CoordEst12(3) = -0.866 * raggio
        ' This closing point is identical to point 1. Without it, the vertex list would stop at
        ' point 12 and the loop would not return to its start.
        CoordEst13(1) = 0
        CoordEst13(2) = 0 * raggio
        CoordEst13(3) = -1 * raggio

        '   coordinate profilo interno
        CoordInt1(1) = 0
        ' The inner ring uses the same 13 angles as the outer one, scaled by raggio_ant, so
        ' matching points lie on the same radial lines.
        CoordInt1(2) = 0 * raggio_ant
        CoordInt1(3) = -1 * raggio_ant
        CoordInt2(1) = 0
        CoordInt2(2) = 1 / 2 * raggio_ant
        CoordInt2(3) = -0.866 * raggio_ant
        CoordInt3(1) = 0
        CoordInt3(2) = 0.866 * raggio_ant
        CoordInt3(3) = -(1 / 2) * raggio_ant
        CoordInt4(1) = 0
        CoordInt4(2) = 1 * raggio_ant
        CoordInt4(3) = 0 * raggio_ant
        CoordInt5(1) = 0
        CoordInt5(2) = 0.866 * raggio_ant
        CoordInt5(3) = 1 / 2 * raggio_ant
        CoordInt6(1) = 0
        CoordInt6(2) = 1 / 2 * raggio_ant
        CoordInt6(3) = 0.866 * raggio_ant
        CoordInt7(1) = 0
        CoordInt7(2) = 0 * raggio_ant
        CoordInt7(3) = 1 * raggio_ant
        CoordInt8(1) = 0
        CoordInt8(2) = -1 / 2 * raggio_ant
        CoordInt8(3) = 0.866 * raggio_ant
        CoordInt9(1) = 0
        CoordInt9(2) = -0.866 * raggio_ant
        CoordInt9(3) = 1 / 2 * raggio_ant
        CoordInt10(1) = 0
        CoordInt10(2) = -1 * raggio_ant
        CoordInt10(3) = 0 * raggio_ant
        CoordInt11(1) = 0
        CoordInt11(2) = -0.866 * raggio_ant
        CoordInt11(3) = -(1 / 2) * raggio_ant
        CoordInt12(1) = 0
        CoordInt12(2) = -1 / 2 * raggio_ant
        CoordInt12(3) = -0.866 * raggio_ant
        CoordInt13(1) = 0
        CoordInt13(2) = 0 * raggio_ant
        CoordInt13(3) = -1 * raggio_ant

        ' This is the matrix-vector product p = LAMBDATRASP · Coord for all 26 points, with each
        ' p(i) accumulating LAMBDATRASP(i,k)·Coord(k) over k. Because Coord(1) is always 0, only
        ' columns 2 and 3 of the matrix affect the result. With an identity matrix, every point
        ' keeps its local coordinates.
        For i = 1 To 3
            ' The parameter k is reused here as the column counter. The section index was already
            ' read above, and because k is ByVal, the caller's value is unchanged.
            For k = 1 To 3
                pEst1(i) = pEst1(i) + LAMBDATRASP(i, k) * CoordEst1(k)
                pEst2(i) = pEst2(i) + LAMBDATRASP(i, k) * CoordEst2(k)
                pEst3(i) = pEst3(i) + LAMBDATRASP(i, k) * CoordEst3(k)
                pEst4(i) = pEst4(i) + LAMBDATRASP(i, k) * CoordEst4(k)
                pEst5(i) = pEst5(i) + LAMBDATRASP(i, k) * CoordEst5(k)
                pEst6(i) = pEst6(i) + LAMBDATRASP(i, k) * CoordEst6(k)
                pEst7(i) = pEst7(i) + LAMBDATRASP(i, k) * CoordEst7(k)
                pEst8(i) = pEst8(i) + LAMBDATRASP(i, k) * CoordEst8(k)
                pEst9(i) = pEst9(i) + LAMBDATRASP(i, k) * CoordEst9(k)
                pEst10(i) = pEst10(i) + LAMBDATRASP(i, k) * CoordEst10(k)
                pEst11(i) = pEst11(i) + LAMBDATRASP(i, k) * CoordEst11(k)
                pEst12(i) = pEst12(i) + LAMBDATRASP(i, k) * CoordEst12(k)
                pEst13(i) = pEst13(i) + LAMBDATRASP(i, k) * CoordEst13(k)
                pInt1(i) = pInt1(i) + LAMBDATRASP(i, k) * CoordInt1(k)
                pInt2(i) = pInt2(i) + LAMBDATRASP(i, k) * CoordInt2(k)
                pInt3(i) = pInt3(i) + LAMBDATRASP(i, k) * CoordInt3(k)
                pInt4(i) = pInt4(i) + LAMBDATRASP(i, k) * CoordInt4(k)
                pInt5(i) = pInt5(i) + LAMBDATRASP(i, k) * CoordInt5(k)
                pInt6(i) = pInt6(i) + LAMBDATRASP(i, k) * CoordInt6(k)
                pInt7(i) = pInt7(i) + LAMBDATRASP(i, k) * CoordInt7(k)
                pInt8(i) = pInt8(i) + LAMBDATRASP(i, k) * CoordInt8(k)
                pInt9(i) = pInt9(i) + LAMBDATRASP(i, k) * CoordInt9(k)
                pInt10(i) = pInt10(i) + LAMBDATRASP(i, k) * CoordInt10(k)
                pInt11(i) = pInt11(i) + LAMBDATRASP(i, k) * CoordInt11(k)
                pInt12(i) = pInt12(i) + LAMBDATRASP(i, k) * CoordInt12(k)
                pInt13(i) = pInt13(i) + LAMBDATRASP(i, k) * CoordInt13(k)
            Next k
        Next i

        ' The translation moves the ring centre, which is the local origin, onto the start point.
        ' For example, point 2 above with start (10,0,0) and an identity matrix ends at (10, 25,
        ' -43.3).
        For i = 1 To 3
            ' TraslazioneGlobale is declared inside the loop and refilled on each pass with the
            ' same three values.
            Dim TraslazioneGlobale(3) As Double
            TraslazioneGlobale(1) = Xi
            TraslazioneGlobale(2) = Yi
            TraslazioneGlobale(3) = Zi
            pEst1(i) += TraslazioneGlobale(i)
            pEst2(i) += TraslazioneGlobale(i)
            pEst3(i) += TraslazioneGlobale(i)
            pEst4(i) += TraslazioneGlobale(i)
            pEst5(i) += TraslazioneGlobale(i)
            pEst6(i) += TraslazioneGlobale(i)
            pEst7(i) += TraslazioneGlobale(i)
            pEst8(i) += TraslazioneGlobale(i)
            pEst9(i) += TraslazioneGlobale(i)
            pEst10(i) += TraslazioneGlobale(i)
            pEst11(i) += TraslazioneGlobale(i)
            pEst12(i) += TraslazioneGlobale(i)
            pEst13(i) += TraslazioneGlobale(i)
            pInt1(i) += TraslazioneGlobale(i)
            pInt2(i) += TraslazioneGlobale(i)
            pInt3(i) += TraslazioneGlobale(i)
            pInt4(i) += TraslazioneGlobale(i)
            pInt5(i) += TraslazioneGlobale(i)
            pInt6(i) += TraslazioneGlobale(i)
            pInt7(i) += TraslazioneGlobale(i)
            pInt8(i) += TraslazioneGlobale(i)
            pInt9(i) += TraslazioneGlobale(i)
            pInt10(i) += TraslazioneGlobale(i)
            pInt11(i) += TraslazioneGlobale(i)
            pInt12(i) += TraslazioneGlobale(i)
            pInt13(i) += TraslazioneGlobale(i)
        Next i

        Dim acTrans As Autodesk.AutoCAD.DatabaseServices.Transaction

        ' All drawing changes happen inside this one transaction. If an exception escapes before
        ' Commit, the Finally block disposes the transaction uncommitted, which aborts it and
        ' leaves the drawing without the new entities.
        acTrans = acCurDb.TransactionManager.StartTransaction()
        Try
            Dim acBlkTbl As BlockTable
            acBlkTbl = acTrans.GetObject(acCurDb.BlockTableId, _
                                                            OpenMode.ForRead)

            Dim acBlkTblRec As BlockTableRecord
            ' Model space is opened for write because the polylines, regions, line and solid are
            ' all appended to it.
            acBlkTblRec = acTrans.GetObject(acBlkTbl(BlockTableRecord.ModelSpace), _
                                OpenMode.ForWrite)


            ' Apre la tabella dei Layer per attivare il layer della struttura 3D
            Dim acL As Autodesk.AutoCAD.DatabaseServices.LayerTable
            ' The layer table is opened only for reading, since it is just queried for layer
            ' ObjectIds.
            acL = acTrans.GetObject(acCurDb.LayerTableId, _
                                                      OpenMode.ForRead)

            Dim Blocco As String
            Blocco = "Struttura 3D"
            ' The current layer is switched only when "Struttura 3D" exists. Otherwise the new
            ' entities take whatever layer is already current.
            If acL.Has(Blocco) = True Then
                acCurDb.Clayer = acL.Item(Blocco)
            End If

            'definizione dei punti collezioni delle coordinate
            Dim VertEst1 As New Point3d(pEst1(1), pEst1(2), pEst1(3))
            ' Each Point3d takes elements 1 to 3 of its array as X, Y and Z.
            Dim VertEst2 As New Point3d(pEst2(1), pEst2(2), pEst2(3))
            Dim VertEst3 As New Point3d(pEst3(1), pEst3(2), pEst3(3))
            Dim VertEst4 As New Point3d(pEst4(1), pEst4(2), pEst4(3))
            Dim VertEst5 As New Point3d(pEst5(1), pEst5(2), pEst5(3))
            Dim VertEst6 As New Point3d(pEst6(1), pEst6(2), pEst6(3))
            Dim VertEst7 As New Point3d(pEst7(1), pEst7(2), pEst7(3))
            Dim VertEst8 As New Point3d(pEst8(1), pEst8(2), pEst8(3))
            Dim VertEst9 As New Point3d(pEst9(1), pEst9(2), pEst9(3))
            Dim VertEst10 As New Point3d(pEst10(1), pEst10(2), pEst10(3))
            Dim VertEst11 As New Point3d(pEst11(1), pEst11(2), pEst11(3))
            Dim VertEst12 As New Point3d(pEst12(1), pEst12(2), pEst12(3))
            Dim VertEst13 As New Point3d(pEst13(1), pEst13(2), pEst13(3))

            Dim VertInt1 As New Point3d(pInt1(1), pInt1(2), pInt1(3))
            Dim VertInt2 As New Point3d(pInt2(1), pInt2(2), pInt2(3))
            Dim VertInt3 As New Point3d(pInt3(1), pInt3(2), pInt3(3))
            Dim VertInt4 As New Point3d(pInt4(1), pInt4(2), pInt4(3))
            Dim VertInt5 As New Point3d(pInt5(1), pInt5(2), pInt5(3))
            Dim VertInt6 As New Point3d(pInt6(1), pInt6(2), pInt6(3))
            Dim VertInt7 As New Point3d(pInt7(1), pInt7(2), pInt7(3))
            Dim VertInt8 As New Point3d(pInt8(1), pInt8(2), pInt8(3))
            Dim VertInt9 As New Point3d(pInt9(1), pInt9(2), pInt9(3))
            Dim VertInt10 As New Point3d(pInt10(1), pInt10(2), pInt10(3))
            Dim VertInt11 As New Point3d(pInt11(1), pInt11(2), pInt11(3))
            Dim VertInt12 As New Point3d(pInt12(1), pInt12(2), pInt12(3))
            Dim VertInt13 As New Point3d(pInt13(1), pInt13(2), pInt13(3))

            ' myPolyline receives the outer ring and myPolylinesega the inner ring.
            Dim myPolyline As New Autodesk.AutoCAD.DatabaseServices.Polyline3d

            Dim myPolylinesega As New Autodesk.AutoCAD.DatabaseServices.Polyline3d

            ' Set the required database properties.

            myPolyline.SetDatabaseDefaults()
            ' SetDatabaseDefaults runs after Clayer has been set, so the polylines pick up the
            ' structure layer when it exists.
            myPolylinesega.SetDatabaseDefaults()

            ' Assign the color Blue to the polylines.
            myPolyline.ColorIndex = 5
            myPolylinesega.ColorIndex = 5
            ' Add the polyline to the model space and
            ' add the transaction.

            acBlkTblRec.AppendEntity(myPolyline)
            ' Both polylines are appended to model space and registered with the transaction
            ' before any vertex is appended to them.
            acBlkTblRec.AppendEntity(myPolylinesega)
            acTrans.AddNewlyCreatedDBObject(myPolyline, True)
            acTrans.AddNewlyCreatedDBObject(myPolylinesega, True)

            Dim points As New Point3dCollection

            Dim pointssega As New Point3dCollection

            ' Add the vertices of the 3D polyline to the
            ' points collection.

            points.Add(VertEst1)
            points.Add(VertEst2)
            points.Add(VertEst3)
            points.Add(VertEst4)
            points.Add(VertEst5)
            points.Add(VertEst6)
            points.Add(VertEst7)
            points.Add(VertEst8)
            points.Add(VertEst9)
            points.Add(VertEst10)
            points.Add(VertEst11)
            points.Add(VertEst12)
            points.Add(VertEst13)

            'vertici del profilo interno

            pointssega.Add(VertInt1)
            pointssega.Add(VertInt2)
            pointssega.Add(VertInt3)
            pointssega.Add(VertInt4)
            pointssega.Add(VertInt5)
            pointssega.Add(VertInt6)
            pointssega.Add(VertInt7)
            pointssega.Add(VertInt8)
            pointssega.Add(VertInt9)
            pointssega.Add(VertInt10)
            pointssega.Add(VertInt11)
            pointssega.Add(VertInt12)
            pointssega.Add(VertInt13)

            Dim point As Point3d
            Dim vtx As Autodesk.AutoCAD.DatabaseServices.PolylineVertex3d

            ' Each point becomes a PolylineVertex3d appended in collection order, so the vertices
            ' follow the 30-degree steps and end back at the start. Each vertex is also registered
            ' with the transaction.
            For Each point In points
                ' Create a polyline vertex object.
                vtx = New Autodesk.AutoCAD.DatabaseServices.PolylineVertex3d(point)
                ' Append each vertex to the polyline.
                myPolyline.AppendVertex(vtx)
                ' Add the new object to the transaction.
                acTrans.AddNewlyCreatedDBObject(vtx, True)
            Next point

            Dim pointsega As Point3d
            Dim vtxsega As Autodesk.AutoCAD.DatabaseServices.PolylineVertex3d
            ' This loop mirrors the outer one for the inner ring, filling myPolylinesega.
            For Each pointsega In pointssega
                ' Create a polyline vertex object.
                vtxsega = New Autodesk.AutoCAD.DatabaseServices.PolylineVertex3d(pointsega)
                ' Append each vertex to the polyline.
                myPolylinesega.AppendVertex(vtxsega)
                ' Add the new object to the transaction.
                acTrans.AddNewlyCreatedDBObject(vtxsega, True)
            Next pointsega

            ' Both closed polylines are passed to CreateFromCurves together, and one region is
            ' expected per loop.
            Dim looparray As New DBObjectCollection
            looparray.Add(myPolyline)
            looparray.Add(myPolylinesega)
            Dim RegionCollection As New DBObjectCollection
            RegionCollection = Autodesk.AutoCAD.DatabaseServices.Region.CreateFromCurves(looparray)

            ' Regioni create dai due profili
            Dim Region1 As Autodesk.AutoCAD.DatabaseServices.Region = RegionCollection(1)
            ' The subtraction below treats index 0 as the outer disc and index 1 as the inner one,
            ' so the order of the returned collection decides which disc is hollowed out.
            Dim Region2 As Autodesk.AutoCAD.DatabaseServices.Region = RegionCollection(0)

            acBlkTblRec.AppendEntity(Region1)
            acTrans.AddNewlyCreatedDBObject(Region1, True)
            acBlkTblRec.AppendEntity(Region2)
            acTrans.AddNewlyCreatedDBObject(Region2, True)

            ' Subtracting Region1 from Region2 changes Region2 in place into an annulus between
            ' raggio and raggio_ant. For a diameter of 100 and a wall of 5, the ring is 5 units
            ' wide.
            Region2.BooleanOperation(BooleanOperationType.BoolSubtract, Region1)

            ' disegna l'asse (linea sezione trasformazione)
            ' Create another database line, set its defaults,
            ' then add the line to the model space and add that to the transaction.
            Dim myLine As Line
            ' The sweep path runs from the start node, where the profile was placed, to the end
            ' node, so the tube length equals the distance between the two points.
            Dim pointStart As Point3d = New Point3d(Xi, Yi, Zi)
            Dim pointEnd As Point3d = New Point3d(Xk, Yk, Zk)
            myLine = New Line(pointStart, pointEnd)

            myLine.SetDatabaseDefaults()

            ' Add the new object to the transaction.
            acBlkTblRec.AppendEntity(myLine)
            acTrans.AddNewlyCreatedDBObject(myLine, True)

            Dim solid2 As New Autodesk.AutoCAD.DatabaseServices.Solid3d
            Dim solby As Autodesk.AutoCAD.DatabaseServices.SweepOptions
            ' Set the required database properties.
            solby = New Autodesk.AutoCAD.DatabaseServices.SweepOptions

            solid2.SetDatabaseDefaults()
            ' CreateSweptSolid sweeps the ring Region2 along myLine with default SweepOptions,
            ' producing the hollow tube. The solid gets colour 9, while the temporary polylines
            ' used colour 5.
            solid2.CreateSweptSolid(Region2, myLine, solby)
            solid2.ColorIndex = 9

            ' Add the solid to the model space and
            ' add the transaction.

            acBlkTblRec.AppendEntity(solid2)
            acTrans.AddNewlyCreatedDBObject(solid2, True)

            'Rimozione profili e linee transitorie
            Region1.Erase()
            Region2.Erase()
            ' The regions, line and polylines were only construction geometry and are erased here,
            ' so after Commit only the swept solid remains. The current layer is then reset to
            ' "0", which every drawing contains.
            myLine.Erase()
            myPolyline.Erase()
            myPolylinesega.Erase()


            ' Ripristina il layer 0 come layer corrente
            acCurDb.Clayer = acL.Item("0")
            'Conclusione della transazione
            acTrans.Commit()
        Finally
            ' Dispose runs whether or not Commit was reached. After a Commit it only releases the
            ' transaction.
            If (Not acTrans Is Nothing) Then
                acTrans.Dispose()
            End If
        End Try

    End Sub

End Module
