' Draws one U-shaped member as a 3D solid in the current AutoCAD drawing. It reads the section
' sizes from row k of CompilaStruttura.Sezioni. It builds the nine-point outline in a local plane,
' turns it with the LAMBDATRASP matrix and moves it to the start node. It then sweeps that outline
' along a line from node i to node k. The polyline, region and line are only temporary helpers:
' they are erased once the solid exists, inside the same transaction.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports System.Math
Imports Microsoft.Office.Interop

Partial Module Funzionalità


   ''' <summary>
   ''' Xi..Zk are the two end nodes, k selects the section row, and acCurDb must be an open
   ''' Database. LAMBDATRASP is indexed 1 to 3 on both axes, and LAMBDA is not read.
   ''' </summary>
   Public Sub CreaElemento3DUPN(ByVal Xi As Double, ByVal Yi As Double, ByVal Zi As Double, ByVal Xk As Double, ByVal Yk As Double, ByVal Zk As Double, ByVal LAMBDA As Object, ByVal LAMBDATRASP As Object, ByVal k As Integer, ByVal acCurDb As Object)
      Dim B As Single
      Dim H As Single
      ' The section columns used are 3 (H), 4 (B), 5 (bf), 6 (bw) and 15 (tw); Single is enough
      ' precision for them.
      H = CompilaStruttura.Sezioni(k, 3)
      B = CompilaStruttura.Sezioni(k, 4)
      Dim bf As Single = CompilaStruttura.Sezioni(k, 5)
      Dim bw As Single = CompilaStruttura.Sezioni(k, 6)
      Dim tw As Single = CompilaStruttura.Sezioni(k, 15)
      Dim Vloc2(3) As Double
      Dim Vloc3(3) As Double
      Dim Vloc4(3) As Double
      Dim Vloc5(3) As Double
      Dim Vloc6(3) As Double
      Dim Vloc7(3) As Double
      Dim Vloc8(3) As Double
      Dim Vloc9(3) As Double
      Dim Vloc10(3) As Double
      Dim Vco2(3) As Double
      Dim Vco3(3) As Double
      Dim Vco4(3) As Double
      Dim Vco5(3) As Double
      Dim VcoP1(3) As Double
      Dim VcoP2(3) As Double
      Dim VcoP3(3) As Double
      Dim VcoP4(3) As Double
      Dim VcoP5(3) As Double

      ' Outline points use local x = 0, so the section lies in the local y-z plane, with y up and
      ' z across the width. For example, with B=100, bf=10, H=50, tw=5 and bw=8 the points are
      ' (-5,-50), (-5,50), (45,50), (45,40), then (3,40), (3,-40), (45,-40), (45,-50), (-5,-50).
      ' The outer base is at y=-tw, the inner floor at bw-tw, and the two uprights are bf wide.
      Vco2(1) = 0
      Vco2(2) = -tw
      Vco2(3) = -B / 2
      Vco3(1) = 0
      Vco3(2) = -tw
      Vco3(3) = B / 2
      Vco4(1) = 0
      Vco4(2) = H - tw
      Vco4(3) = B / 2
      Vco5(1) = 0
      Vco5(2) = H - tw
      Vco5(3) = B / 2 - bf
      VcoP1(1) = 0
      VcoP1(2) = -(tw - bw)
      VcoP1(3) = B / 2 - bf
      VcoP2(1) = 0
      VcoP2(2) = -(tw - bw)
      VcoP2(3) = -(B / 2 - bf)
      VcoP3(1) = 0
      VcoP3(2) = H - tw
      VcoP3(3) = -(B / 2 - bf)
      VcoP4(1) = 0
      VcoP4(2) = H - tw
      VcoP4(3) = -B / 2
      ' VcoP5 repeats Vco2, so the outline ends where it starts and forms a closed loop for the
      ' region.
      VcoP5(1) = 0
      VcoP5(2) = -tw
      VcoP5(3) = -B / 2
   
      ' Vloc(ii) = sum over jj of LAMBDATRASP(ii,jj)*Vco(jj). This maps local coordinates to
      ' global ones. It works because the Vloc arrays start at zero; index 0 of every array is
      ' unused.
      For ii = 1 To 3
         For jj = 1 To 3
            Vloc2(ii) = Vloc2(ii) + LAMBDATRASP(ii, jj) * Vco2(jj)
            Vloc3(ii) = Vloc3(ii) + LAMBDATRASP(ii, jj) * Vco3(jj)
            Vloc4(ii) = Vloc4(ii) + LAMBDATRASP(ii, jj) * Vco4(jj)
            Vloc5(ii) = Vloc5(ii) + LAMBDATRASP(ii, jj) * Vco5(jj)
            Vloc6(ii) = Vloc6(ii) + LAMBDATRASP(ii, jj) * VcoP1(jj)
            Vloc7(ii) = Vloc7(ii) + LAMBDATRASP(ii, jj) * VcoP2(jj)
            Vloc8(ii) = Vloc8(ii) + LAMBDATRASP(ii, jj) * VcoP3(jj)
            Vloc9(ii) = Vloc9(ii) + LAMBDATRASP(ii, jj) * VcoP4(jj)
            Vloc10(ii) = Vloc10(ii) + LAMBDATRASP(ii, jj) * VcoP5(jj)
         Next
      Next

      ' Each rotated point is shifted by the start node, so the section sits at (Xi,Yi,Zi), where
      ' the sweep path begins.
      For ii = 1 To 3
         Dim Vtrasl(3) As Double
         Vtrasl(1) = Xi
         Vtrasl(2) = Yi
         Vtrasl(3) = Zi
         Vloc2(ii) = Vloc2(ii) + Vtrasl(ii)
         Vloc3(ii) = Vloc3(ii) + Vtrasl(ii)
         Vloc4(ii) = Vloc4(ii) + Vtrasl(ii)
         Vloc5(ii) = Vloc5(ii) + Vtrasl(ii)
         Vloc6(ii) = Vloc6(ii) + Vtrasl(ii)
         Vloc7(ii) = Vloc7(ii) + Vtrasl(ii)
         Vloc8(ii) = Vloc8(ii) + Vtrasl(ii)
         Vloc9(ii) = Vloc9(ii) + Vtrasl(ii)
         Vloc10(ii) = Vloc10(ii) + Vtrasl(ii)
      Next

      '**********************DISEGNO ELEMENTO**********************
      ' Start a transaction
      Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()

         ' Open the Block table for read
         Dim acBlkTbl As BlockTable
         acBlkTbl = acTrans.GetObject(acCurDb.BlockTableId, OpenMode.ForRead)

         ' Open the Block table record Model space for write
         Dim acBlkTblRec As BlockTableRecord
         acBlkTblRec = acTrans.GetObject(acBlkTbl(BlockTableRecord.ModelSpace), OpenMode.ForWrite)

         ' creating the section polyline
         ' open the Layer table for read
         Dim acLyrTbl As LayerTable
         acLyrTbl = acTrans.GetObject(acCurDb.LayerTableId, _
                                             OpenMode.ForRead)
         ' If the layer exists, make it the current layer
         Dim LayerName As String
         ' Switching the current layer before creating entities lets SetDatabaseDefaults put them
         ' on this layer. If the layer is absent, the current layer stays as it was.
         LayerName = "Struttura 3D"
         If acLyrTbl.Has(LayerName) = True Then
            acCurDb.Clayer = acLyrTbl(LayerName)
         End If

         'aggiunta punti al poliline
         'Definizione Coordinate i-esimo
         Dim VV2 As New Point3d(Vloc2(1), Vloc2(2), Vloc2(3))
         'Definizione Coordinate x-esimo
         Dim VV3 As New Point3d(Vloc3(1), Vloc3(2), Vloc3(3))
         Dim VV4 As New Point3d(Vloc4(1), Vloc4(2), Vloc4(3))
         Dim VV5 As New Point3d(Vloc5(1), Vloc5(2), Vloc5(3))
         Dim VVP1 As New Point3d(Vloc6(1), Vloc6(2), Vloc6(3))
         Dim VVP2 As New Point3d(Vloc7(1), Vloc7(2), Vloc7(3))
         Dim VVP3 As New Point3d(Vloc8(1), Vloc8(2), Vloc8(3))
         Dim VVP4 As New Point3d(Vloc9(1), Vloc9(2), Vloc9(3))
         Dim VVP5 As New Point3d(Vloc10(1), Vloc10(2), Vloc10(3))

         ' Create the 3D polyline with the points
         Dim acPoly3d As New Polyline3d
         acPoly3d.SetDatabaseDefaults()
         acPoly3d.ColorIndex = 5
         ' The polyline is added to model space and to the transaction before any vertex is
         ' appended. Each vertex is then registered with the transaction as well.
         acBlkTblRec.AppendEntity(acPoly3d)
         acTrans.AddNewlyCreatedDBObject(acPoly3d, True)

         Dim acPts3dCollection As New Point3dCollection
         acPts3dCollection.Add(VV2)
         acPts3dCollection.Add(VV3)
         acPts3dCollection.Add(VV4)
         acPts3dCollection.Add(VV5)
         acPts3dCollection.Add(VVP1)
         acPts3dCollection.Add(VVP2)
         acPts3dCollection.Add(VVP3)
         acPts3dCollection.Add(VVP4)
         acPts3dCollection.Add(VVP5)

         'Edit carattere ->PolylineVertex3d (dimension=3D Bspline Vertex) Note: the default values of position vertices are (0.0, 0.0,0.0) and type is set to 0,ensure to assign values to all the vertices of the Polyline3d Object
         For Each Pt As Point3d In acPts3dCollection
            Dim vert As New PolylineVertex3d(Pt)
            acPoly3d.AppendVertex(vert)
            acTrans.AddNewlyCreatedDBObject(vert, True)
         Next

         Dim polyChiusa As New DBObjectCollection
         polyChiusa.Add(acPoly3d)

         Dim ColRegion As New DBObjectCollection
         ' Only the first region returned is used, and the outline is expected to yield exactly
         ' one closed loop.
         ColRegion = Region.CreateFromCurves(polyChiusa)

         Dim acRegion As Region = _
             DirectCast(ColRegion(0), Region)
         acBlkTblRec.AppendEntity(acRegion)
         acTrans.AddNewlyCreatedDBObject(acRegion, True)

         ' adding a line
         '************************************************************
         Dim acPtStart As Point3d = New Point3d(Xi, Yi, Zi)
         ' The member axis from node i to node k is the sweep path, so its length is the solid's
         ' length.
         Dim acPtEnd As Point3d = New Point3d(Xk, Yk, Zk)
         Dim acLine As Line = New Line(acPtStart, acPtEnd)

         acLine.SetDatabaseDefaults()
         acBlkTblRec.AppendEntity(acLine)
         acTrans.AddNewlyCreatedDBObject(acLine, True)

         Dim solid3dObj As New Solid3d
         Dim Sopzioni As New SweepOptions
         solid3dObj.SetDatabaseDefaults()
         ' The region is swept along the line with default SweepOptions. Colour index 9 marks the
         ' solid, and index 5 marks the helper polyline.
         solid3dObj.CreateSweptSolid(acRegion, acLine, Sopzioni)
         solid3dObj.ColorIndex = 9
         acBlkTblRec.AppendEntity(solid3dObj)
         acTrans.AddNewlyCreatedDBObject(solid3dObj, True)

         ' The solid holds its own geometry, so erasing the region, line and polyline leaves only
         ' the solid after commit.
         acRegion.Erase()
         acLine.Erase()
         acPoly3d.Erase()

         'reimposto il layer 0 e uso la variabile LayerName per conservare il riferimento al layer prima dell'inserimento dell'elemento nel layer 
         LayerName = "0"
         ' Layer 0 always exists in a drawing, so this lookup cannot miss; the layer current
         ' before the call is not restored.
         acCurDb.Clayer = acLyrTbl(LayerName)

         ' Commit changes in the database
         acTrans.Commit()
   
      End Using
   End Sub

End Module
