' Draws the deformed shape of one frame element as a red 3D polyline in the active AutoCAD
' drawing. DisegnaDeformata first makes sure the layer "Deformata Statica" exists. It then moves
' the element's two end nodes by their scaled global translations from AusilioDefGlob and builds a
' 3x3 rotation from the deformed chord and the element's stored angle. With that rotation it maps
' eleven local points from MatriceSpostElemento into global coordinates, anchored at the deformed
' start node. MatriceSpostElemento carries no element index, so it must already describe element i
' when the method runs.
Imports System.Runtime.InteropServices.Marshal
Imports System.Drawing.Color
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Runtime
Imports STRUCTURA.Nodo
Imports STRUCTURA.Object3D
Imports System.Math

Partial Friend Module Calcolo
    ''' <summary>
    ''' i is the element's row in MatriceElementiGlob; Nnodi is not read. Two transactions run in
    ''' sequence: the first only creates the layer and commits, so the second can find the layer and
    ''' make it current.
    ''' </summary>
    Public Sub DisegnaDeformata(ByVal i As Integer, ByVal Nnodi As Integer)
        'stampa deformata usando coordinate globali
        Dim Wsx As Integer
        Dim fi, ff As Integer
        Dim Dx, HX, Hz, Dxs, HY, Dys, bet, teta, St, Ct, St1, Ct1, St2, Ct2 As Double
        Dim Dx0, HX0, Hz0, Dxs0, HY0, Dys0 As Double
        Dim inte As Integer
        Dim i1 As Integer
        Dim NodoIni, Dimp As Double
        Dim scalaposxy, scalaposz As Double
        Dim dpX, dpY, dpZ As Double
        Dim arcx, arcy, teta2 As Double
        Dim co As Integer
        Dim pl1 As Autodesk.AutoCAD.DatabaseServices.Polyline3d
        '
        Dim acDoc As Autodesk.AutoCAD.ApplicationServices.Document = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Autodesk.AutoCAD.DatabaseServices.Database = acDoc.Database
        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()
            ' Get the layer table from the drawing 
            Dim acLyrTbl As Autodesk.AutoCAD.DatabaseServices.LayerTable
            acLyrTbl = acTrans.GetObject(acCurDb.LayerTableId, OpenMode.ForRead)
            ' Check the layer name exists  
            If acLyrTbl.Has("Deformata Statica") = False Then
                Dim acLyrTblRec As Autodesk.AutoCAD.DatabaseServices.LayerTableRecord
                ' Create a New layer table record And promote to write  
                acLyrTbl.UpgradeOpen()
                ' And set its properties  
                acLyrTblRec = New LayerTableRecord With {.Name = "Deformata Statica"}
                ' Add the New layer table record to the layer table 
                acLyrTbl.Add(acLyrTblRec)
                ' And to the transaction 
                acTrans.AddNewlyCreatedDBObject(acLyrTblRec, True)
            End If
            ' Save the New layer to the layer table   
            acTrans.Commit()
        End Using
        ' An empty box falls back to 100 and writes that value back. Val takes the point as the
        ' decimal separator, whatever the regional settings.
        If PRINCIPALE.TextBoxScalaDeformXY.Text = "" Then scalaposxy = 100 : PRINCIPALE.TextBoxScalaDeformXY.Text = 100 Else scalaposxy = Val(PRINCIPALE.TextBoxScalaDeformXY.Text)
        If PRINCIPALE.TextBoxScalaDeformZ.Text = "" Then scalaposz = 100 : PRINCIPALE.TextBoxScalaDeformZ.Text = 100 Else scalaposz = Val(PRINCIPALE.TextBoxScalaDeformZ.Text)
        ' Column 30 is a row count for the element. For a TRF element the start data stays on row
        ' i but the end data comes from its last row, i + Wsx - 1; for example i = 10 and Wsx = 3
        ' read the end from row 12.
        Wsx = MatriceElementiGlob(i, 30)
        '_________________________________________________________________________________________________________
        If MatriceElementiGlob(i, 2) = "TRF" Then
            ' These undeformed coordinates are used only to test whether the element is vertical
            ' in plan, where start and end share both X and Y.
            Dx0 = MatriceElementiGlob(i, 8)
            HX0 = MatriceElementiGlob(i, 9)
            Hz0 = MatriceElementiGlob(i, 10)
            Dxs0 = MatriceElementiGlob(i + Wsx - 1, 11)
            HY0 = MatriceElementiGlob(i + Wsx - 1, 12)
            Dys0 = MatriceElementiGlob(i + Wsx - 1, 13)

        Else
            Dx0 = MatriceElementiGlob(i, 8)
            HX0 = MatriceElementiGlob(i, 9)
            Hz0 = MatriceElementiGlob(i, 10)
            Dxs0 = MatriceElementiGlob(i, 11)
            HY0 = MatriceElementiGlob(i, 12)
            Dys0 = MatriceElementiGlob(i, 13)

        End If
        If MatriceElementiGlob(i, 2) = "TRF" Then
            ' Columns 4 and 6 hold the start and end node numbers, converted with CInt when they
            ' index AusilioDefGlob.
            NodoIni = MatriceElementiGlob(i, 4)
            Dimp = MatriceElementiGlob(i + Wsx - 1, 6)
        Else
            NodoIni = MatriceElementiGlob(i, 4)
            Dimp = MatriceElementiGlob(i, 6)
        End If

        '
        dpX = AusilioDefGlob(CInt(6 * NodoIni - 5 + 0), 2)
        dpY = AusilioDefGlob(CInt(6 * NodoIni - 5 + 1), 2)
        dpZ = AusilioDefGlob(CInt(6 * NodoIni - 5 + 2), 2)
        '
        arcx = AusilioDefGlob(CInt(6 * Dimp - 5 + 0), 2)
        ' Each node owns six consecutive rows of AusilioDefGlob starting at 6n - 5, and only the
        ' first three, in column 2, are read as X, Y, Z translations. Node 3, for instance, gives
        ' rows 13, 14 and 15.
        arcy = AusilioDefGlob(CInt(6 * Dimp - 5 + 1), 2)
        teta2 = AusilioDefGlob(CInt(6 * Dimp - 5 + 2), 2)


        If MatriceElementiGlob(i, 2) = "TRF" Then
            ' Each deformed coordinate is the original value plus the displacement rounded to six
            ' decimals times its scale; X and Y use the XY factor and Z its own. A dpX of
            ' 0.0012345678 rounds to 0.001235 and, at scale 100, moves the node 0.1235.
            Dx = MatriceElementiGlob(i, 8) + Math.Round(dpX, 6) * scalaposxy
            HX = MatriceElementiGlob(i, 9) + Math.Round(dpY, 6) * scalaposxy
            Hz = MatriceElementiGlob(i, 10) + Math.Round(dpZ, 6) * scalaposz
            Dxs = MatriceElementiGlob(i + Wsx - 1, 11) + Math.Round(arcx, 6) * scalaposxy
            HY = MatriceElementiGlob(i + Wsx - 1, 12) + Math.Round(arcy, 6) * scalaposxy
            Dys = MatriceElementiGlob(i + Wsx - 1, 13) + Math.Round(teta2, 6) * scalaposz
        Else
            Dx = MatriceElementiGlob(i, 8) + Math.Round(dpX, 6) * scalaposxy
            HX = MatriceElementiGlob(i, 9) + Math.Round(dpY, 6) * scalaposxy
            Hz = MatriceElementiGlob(i, 10) + Math.Round(dpZ, 6) * scalaposz
            ' Only non-TRF elements get the extra 0.000001 on the end coordinates, so an end that
            ' would otherwise match the start in X and Y no longer passes the exact equality tests
            ' below.
            Dxs = MatriceElementiGlob(i, 11) + Math.Round(arcx, 6) * scalaposxy + 0.000001
            HY = MatriceElementiGlob(i, 12) + Math.Round(arcy, 6) * scalaposxy + 0.000001
            Dys = MatriceElementiGlob(i, 13) + Math.Round(teta2, 6) * scalaposz + 0.000001
        End If

        '_________________________________________________________________________________________________
        Dim Pgreco As Double = 3.14159265358979
        ' Column 28 is an angle in degrees, converted here to radians with a truncated pi.
        Dim Theta1 As Double = MatriceElementiGlob(i, 28) : Dim gred As Double
        gred = Theta1 * Pgreco / 180
        ' _____________________________________________________________________________________
        'la tetax appena calcolata è riferita alla retta x locale, quindi a quella deformata. Per disegnare nell'ambiente globale devo fare la rotazione vettoriale
        If Dxs = Dx And HY = HX Then teta = 0 Else teta = Asin((HY - HX) / Sqrt((Dxs - Dx) ^ 2 + (HY - HX) ^ 2)) ' trovo teta calcolato con l'arcoseno
        If Dxs = Dx And HY = HX Then bet = 0 Else bet = Acos((Dxs - Dx) / Sqrt((Dxs - Dx) ^ 2 + (HY - HX) ^ 2))
        ''_________________________________________________________________________________
        Dim cod1 As Integer = 1 : Dim cos2 As Integer = 1
        ' cod1 and cos2 record the signs of the chord's X and Y runs, and the two single-axis
        ' cases are settled afterwards. For example, HY = HX with Dxs < Dx gives cod1 = -1 while
        ' cos2 stays 1.
        If HY > HX And Dxs > Dx Then cod1 = 1 : cos2 = 1
        If HY < HX And Dxs < Dx Then cod1 = -1 : cos2 = -1
        If HY > HX And Dxs < Dx Then cod1 = -1 : cos2 = 1
        If HY < HX And Dxs > Dx Then cod1 = 1 : cos2 = -1
        If HY = HX Then If Dxs > Dx Then cod1 = 1 Else cod1 = -1
        If Dxs = Dx Then If HY > HX Then cos2 = 1 Else cos2 = -1
        St1 = Sin(gred)
        ' Only when the undeformed element is vertical in plan are St1 and Ct2 taken from the
        ' deformed plan angle combined with the stored angle. Otherwise they are just the sine and
        ' cosine of the stored angle.
        If HY0 = HX0 And Dxs0 = Dx0 Then St1 = -Sin(teta - cod1 * gred)

        ' Ct1 is minus the Z rise over the full chord length, and Ct is the plan length over the
        ' full length. St2 is the Y run over the plan length and St the X run over the plan
        ' length, whatever the names suggest.
        Ct1 = -(Dys - Hz) / Sqrt((Dxs - Dx) ^ 2 + (HY - HX) ^ 2 + (Dys - Hz) ^ 2)

        St2 = (HY - HX) / Sqrt((Dxs - Dx) ^ 2 + (HY - HX) ^ 2)
        Ct2 = Cos(gred)
        If HY0 = HX0 And Dxs0 = Dx0 Then Ct2 = Cos(bet - cos2 * gred)

        Ct = Sqrt((Dxs - Dx) ^ 2 + (HY - HX) ^ 2) / Sqrt((Dxs - Dx) ^ 2 + (HY - HX) ^ 2 + (Dys - Hz) ^ 2)
        St = (Dxs - Dx) / Sqrt((Dxs - Dx) ^ 2 + (HY - HX) ^ 2)
        '********************************************************************************************************************
        Dim Int(3, 3), MspostFR(3, 3) As Double
        Dim Lsposts(3), Msposts(3), spost1s(3), spost2s(3), spost3s(3), spost4s(3), spost5s(3), spost6s(3), spost7s(3), Mspostfs(3), MspostF1s(3) As Double
        Dim Lspost(3), Mspost(3), spost1(3), spost2(3), spost3(3), spost4(3), spost5(3), spost6(3), spost7(3), Mspostf(3), MspostF1(3) As Double
        inte = 1
        While inte <= 3
            co = 1
            While co <= 3
                Int(inte, co) = 0
                co = co + 1
            End While
            inte = inte + 1
        End While
        ' Row 1 of Int is the unit chord direction, and rows 2 and 3 are the two cross-section
        ' axes turned by the stored angle. Chord (3,4,0) with angle 0 gives rows (0.6,0.8,0),
        ' (-0.8,0.6,0) and (0,0,1).
        Int(1, 1) = St * Ct

        Int(1, 2) = St2 * Ct

        Int(1, 3) = -Ct1

        Int(2, 1) = St * Ct1 * St1 - St2 * Ct2

        Int(2, 2) = St2 * Ct1 * St1 + St * Ct2

        Int(2, 3) = Ct * St1

        Int(3, 1) = (St * Ct1 * Ct2) + (St2 * St1)

        Int(3, 2) = (St2 * Ct1 * Ct2) - (St * St1)

        Int(3, 3) = Ct * Ct2
        '
        co = 1
        ' MspostFR is the transpose of Int, so multiplying it by a local vector yields the global
        ' vector. In the example, local (1,0,0) becomes (0.6,0.8,0).
        While co <= 3
            i1 = 1
            While i1 <= 3
                MspostFR(co, i1) = Int(i1, co)
                i1 = i1 + 1
            End While
            co = co + 1
        End While

        ' fi and ff are both 1 and change nothing. Lspost is the local origin, so the first drawn
        ' point is the deformed start node.
        fi = 1 : ff = 1 'nodi
        Lspost(1) = 0 : Lspost(2) = 0 : Lspost(3) = 0
        ' Only the even rows 0 to 16 of MatriceSpostElemento are read, giving nine points. Column
        ' 1 is left unscaled, while columns 2 and 3 are both scaled by scalaposxy, not scalaposz.
        Mspost(1) = ff * MatriceSpostElemento(0 + 0, 1)
        Mspost(2) = scalaposxy * ff * MatriceSpostElemento(0 + 0, 2)
        Mspost(3) = scalaposxy * fi * MatriceSpostElemento(0 + 0, 3)
        spost1(1) = ff * MatriceSpostElemento(2 + 0, 1)
        spost1(2) = scalaposxy * ff * MatriceSpostElemento(2 + 0, 2)
        spost1(3) = scalaposxy * fi * MatriceSpostElemento(2 + 0, 3)
        spost2(1) = ff * MatriceSpostElemento(4 + 0, 1)
        spost2(2) = scalaposxy * ff * MatriceSpostElemento(4 + 0, 2)
        spost2(3) = scalaposxy * fi * MatriceSpostElemento(4 + 0, 3)
        spost3(1) = ff * MatriceSpostElemento(6 + 0, 1)
        spost3(2) = scalaposxy * ff * MatriceSpostElemento(6 + 0, 2)
        spost3(3) = scalaposxy * fi * MatriceSpostElemento(6 + 0, 3)
        spost4(1) = ff * MatriceSpostElemento(8 + 0, 1)
        spost4(2) = scalaposxy * ff * MatriceSpostElemento(8 + 0, 2)
        spost4(3) = scalaposxy * fi * MatriceSpostElemento(8 + 0, 3)
        spost5(1) = ff * MatriceSpostElemento(10 + 0, 1)
        spost5(2) = scalaposxy * ff * MatriceSpostElemento(10 + 0, 2)
        spost5(3) = scalaposxy * fi * MatriceSpostElemento(10 + 0, 3)
        spost6(1) = ff * MatriceSpostElemento(12 + 0, 1)
        spost6(2) = scalaposxy * ff * MatriceSpostElemento(12 + 0, 2)
        spost6(3) = scalaposxy * fi * MatriceSpostElemento(12 + 0, 3)
        spost7(1) = ff * MatriceSpostElemento(14 + 0, 1)
        spost7(2) = scalaposxy * ff * MatriceSpostElemento(14 + 0, 2)
        spost7(3) = scalaposxy * fi * MatriceSpostElemento(14 + 0, 3)
        Mspostf(1) = ff * MatriceSpostElemento(16 + 0, 1)
        Mspostf(2) = scalaposxy * ff * MatriceSpostElemento(16 + 0, 2)
        Mspostf(3) = scalaposxy * fi * MatriceSpostElemento(16 + 0, 3)
        ' MspostF1 repeats the last point's column 1 with zero transverse values, so the polyline
        ' closes back onto the local axis at that position.
        MspostF1(1) = ff * MatriceSpostElemento(16 + 0, 1)
        MspostF1(2) = 0
        MspostF1(3) = 0
        '****************************************************************************
        co = 1
        ' The global accumulators start at zero because the loop below sums into them.
        While co <= 3
            Lsposts(co) = 0
            Msposts(co) = 0
            spost1s(co) = 0
            spost2s(co) = 0
            spost3s(co) = 0
            spost4s(co) = 0
            spost5s(co) = 0
            spost6s(co) = 0
            spost7s(co) = 0
            Mspostfs(co) = 0
            MspostF1s(co) = 0
            co = co + 1
        End While
        co = 1
        ' Each point gets a matrix-vector product: global(co) is the sum over inte of MspostFR(co,
        ' inte) times local(inte).
        While co <= 3
            inte = 1
            While inte <= 3
                Lsposts(co) = Lsposts(co) + MspostFR(co, inte) * Lspost(inte)
                Msposts(co) = Msposts(co) + MspostFR(co, inte) * Mspost(inte)
                spost1s(co) = spost1s(co) + MspostFR(co, inte) * spost1(inte)
                spost2s(co) = spost2s(co) + MspostFR(co, inte) * spost2(inte)
                spost3s(co) = spost3s(co) + MspostFR(co, inte) * spost3(inte)
                spost4s(co) = spost4s(co) + MspostFR(co, inte) * spost4(inte)
                spost5s(co) = spost5s(co) + MspostFR(co, inte) * spost5(inte)
                spost6s(co) = spost6s(co) + MspostFR(co, inte) * spost6(inte)
                spost7s(co) = spost7s(co) + MspostFR(co, inte) * spost7(inte)
                Mspostfs(co) = Mspostfs(co) + MspostFR(co, inte) * Mspostf(inte)
                MspostF1s(co) = MspostF1s(co) + MspostFR(co, inte) * MspostF1(inte)
                inte = inte + 1
            End While
            co = co + 1
        End While
        co = 1
        ' Adding the deformed start node (Dx, HX, Hz) moves every rotated point from the element's
        ' origin into the drawing.
        While co <= 3
            Dim opp(3) As Double
            opp(1) = Dx
            opp(2) = HX
            opp(3) = Hz
            Lsposts(co) = Lsposts(co) + opp(co)
            Msposts(co) = Msposts(co) + opp(co)
            spost1s(co) = spost1s(co) + opp(co)
            spost2s(co) = spost2s(co) + opp(co)
            spost3s(co) = spost3s(co) + opp(co)
            spost4s(co) = spost4s(co) + opp(co)
            spost5s(co) = spost5s(co) + opp(co)
            spost6s(co) = spost6s(co) + opp(co)
            spost7s(co) = spost7s(co) + opp(co)
            Mspostfs(co) = Mspostfs(co) + opp(co)
            MspostF1s(co) = MspostF1s(co) + opp(co)
            co = co + 1
        End While
        '
        'Disegno elemento finito con sequenza di punti su una polyline3d
        '
        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()
            Dim acBlkTbl As BlockTable
            acBlkTbl = acTrans.GetObject(acCurDb.BlockTableId, OpenMode.ForRead)
            Dim acBlkTblRec As BlockTableRecord
            ' Model space is opened for write because the polyline is appended to it.
            acBlkTblRec = acTrans.GetObject(acBlkTbl(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
            ' Get the layer table from the drawing
            Dim acLyrTbl As LayerTable
            ' The current layer is set here, before SetDatabaseDefaults, so the new polyline takes
            ' "Deformata Statica" as its layer.
            acLyrTbl = acTrans.GetObject(acCurDb.LayerTableId, OpenMode.ForRead)
            ' Name the New layer
            Dim sLayerName As String = "Deformata Statica"
            ' Check the layer name exists
            If acLyrTbl.Has(sLayerName) Then
                ' Layer name has been specified And exists, so set that as the current layer 
                acCurDb.Clayer = acLyrTbl(sLayerName)
            End If

            Dim PP0 As New Autodesk.AutoCAD.Geometry.Point3d(Lsposts(1), Lsposts(2), Lsposts(3))
            Dim PP1 As New Autodesk.AutoCAD.Geometry.Point3d(Msposts(1), Msposts(2), Msposts(3))
            Dim PP2 As New Autodesk.AutoCAD.Geometry.Point3d(spost1s(1), spost1s(2), spost1s(3))
            Dim PP3 As New Autodesk.AutoCAD.Geometry.Point3d(spost2s(1), spost2s(2), spost2s(3))
            Dim PP4 As New Autodesk.AutoCAD.Geometry.Point3d(spost3s(1), spost3s(2), spost3s(3))
            Dim PP5 As New Autodesk.AutoCAD.Geometry.Point3d(spost4s(1), spost4s(2), spost4s(3))
            Dim PP6 As New Autodesk.AutoCAD.Geometry.Point3d(spost5s(1), spost5s(2), spost5s(3))
            Dim PP7 As New Autodesk.AutoCAD.Geometry.Point3d(spost6s(1), spost6s(2), spost6s(3))
            Dim PP8 As New Autodesk.AutoCAD.Geometry.Point3d(spost7s(1), spost7s(2), spost7s(3))
            Dim PP9 As New Autodesk.AutoCAD.Geometry.Point3d(Mspostfs(1), Mspostfs(2), Mspostfs(3))
            Dim PP10 As New Autodesk.AutoCAD.Geometry.Point3d(MspostF1s(1), MspostF1s(2), MspostF1s(3))
            pl1 = New Autodesk.AutoCAD.DatabaseServices.Polyline3d
            ' SetDatabaseDefaults assigns the current layer and other defaults, and ColorIndex 1
            ' then overrides the colour to red.
            pl1.SetDatabaseDefaults()
            pl1.ColorIndex = 1
            ' The polyline goes into model space and the transaction before any vertex is
            ' appended. Each vertex is then also registered with the transaction.
            acBlkTblRec.AppendEntity(pl1)
            acTrans.AddNewlyCreatedDBObject(pl1, True)

            Dim points1 As Autodesk.AutoCAD.Geometry.Point3dCollection
            points1 = New Autodesk.AutoCAD.Geometry.Point3dCollection
            Dim pippo1 As Autodesk.AutoCAD.Geometry.Point3d
            points1.Add(PP0)
            points1.Add(PP1)
            points1.Add(PP2)
            points1.Add(PP3)
            points1.Add(PP4)
            points1.Add(PP5)
            points1.Add(PP6)
            points1.Add(PP7)
            points1.Add(PP8)
            points1.Add(PP9)
            points1.Add(PP10)
            ' Vertices follow the collection order, from the start node through the nine local
            ' points to the final point on the axis.
            For Each pippo1 In points1

                'assegno il valore di ciascuno dei punti al vertice della mia polyline 3d
                Dim acPlVert5 As New Autodesk.AutoCAD.DatabaseServices.PolylineVertex3d(pippo1)
                pl1.AppendVertex(acPlVert5)
                acTrans.AddNewlyCreatedDBObject(acPlVert5, True)

            Next ' nodi successivi

            ' Layer "0" is made current again so that later entities do not land on the
            ' deformation layer.
            sLayerName = "0"
            acCurDb.Clayer = acLyrTbl(sLayerName)
            ' Without this commit, disposing the transaction would discard the polyline and the
            ' layer change.
            acTrans.Commit()
        End Using

    End Sub

End Module
