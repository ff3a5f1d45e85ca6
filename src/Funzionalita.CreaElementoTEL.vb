' Builds 3D solids for frame members with a T or an L cross-section in the drawing's model space.
' Each routine reads the section's dimensions from row k of CompilaStruttura.Sezioni, places the
' outline corners around the centroid in the member's local axes, rotates them into global axes
' with LAMBDATRASP, and shifts them to the start node. The closed outline becomes a 3D polyline,
' then a region, which is swept along a line from the start node to the end node. The helper
' entities are then erased. Each call runs in its own transaction and sets the current layer to
' "Struttura 3D" when that layer exists, then to "0" before commit.
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Imports System.Windows.Forms.DataVisualization.Charting
Imports STRUCTURA.Funzioni
Imports STRUCTURA.Comandi
Imports Microsoft.Office.Interop


Partial Module Funzionalità

    '*********'
    'SOLAIDI'
    '********'

    Public Sub CreaElementoT(ByVal Xi As Double, ByVal Yi As Double, ByVal Zi As Double, ByVal Xk As Double, _
                             ByVal Yk As Double, ByVal Zk As Double, ByVal LAMBDA As Object, ByVal LAMBDATRASP As Object, _
                             ByVal k As Integer, ByVal acCurDb As Database)
        'matrici appoggio
        Dim aaXIa(3), aaXIb(3), aaXIc(3), aaXId(3), aaXIe(3), aaXIf(3), aaXIg(3), aaXIh(3), aaXIk(3) As Double
        ' aa1 to aa9 hold outline corners in local axes, and aaXIa to aaXIk receive their global
        ' images. The aaXI arrays start at zero, which the += accumulation below relies on. Index
        ' 0 of every array is never used.
        Dim aa1(3), aa2(3), aa3(3), aa4(3), aa5(3), aa6(3), aa7(3), aa8(3), aa9(3) As Double

        '*************************libreria funzioni**********************
        Dim cmplL As Single = CompilaStruttura.Sezioni(k, 3)
        ' Row k of Sezioni is read as: column 3 the flange width, 4 the total height, 9 the flange
        ' thickness and 10 the web width, which is how the area and centroid formulas use them.
        Dim cmplH As Single = CompilaStruttura.Sezioni(k, 4)
        Dim cmplSf As Single = CompilaStruttura.Sezioni(k, 9)
        Dim cmplBf As Single = CompilaStruttura.Sezioni(k, 10)
        ' The area is the bounding rectangle minus the two empty corners beside the web. yG is the
        ' centroid's depth below the flange top: with L=30, H=50, Sf=10 and Bf=10, area = 1500 -
        ' 800 = 700 and yG = (1500 + 12000)/700 ≈ 19.29.
        Dim area As Double = cmplL * cmplH - (cmplH - cmplSf) * (cmplL - cmplBf)
        Dim yG As Single = (cmplL * cmplSf ^ 2 / 2 + (cmplH - cmplSf) * cmplBf * (cmplH + cmplSf) / 2) / area

        ' Local x is 0, so the outline lies in the cross-section plane, and z is zero at the
        ' centroid. The corners run from the bottom right of the web, up to the flange underside,
        ' out to the flange tip, over the top and down the left side. aa9 repeats aa1 so the loop
        ' closes.
        aa1(1) = 0
        aa1(2) = cmplBf / 2
        aa1(3) = -(cmplH - yG)

        aa2(1) = 0
        aa2(2) = cmplBf / 2
        aa2(3) = yG - cmplSf

        aa3(1) = 0
        aa3(2) = cmplL / 2
        aa3(3) = yG - cmplSf

        aa4(1) = 0
        aa4(2) = cmplL / 2
        aa4(3) = yG

        aa5(1) = 0
        aa5(2) = -cmplL / 2
        aa5(3) = yG

        aa6(1) = 0
        aa6(2) = -cmplL / 2
        aa6(3) = yG - cmplSf

        aa7(1) = 0
        aa7(2) = -cmplBf / 2
        aa7(3) = yG - cmplSf

        aa8(1) = 0
        aa8(2) = -cmplBf / 2
        aa8(3) = -(cmplH - yG)

        aa9(1) = 0
        aa9(2) = cmplBf / 2
        aa9(3) = -(cmplH - yG)
        ' Each corner is rotated into global axes as aaXI = LAMBDATRASP · aa, with LAMBDATRASP
        ' indexed as a 1-based 3x3 array.
        For j As Integer = 1 To 3
            For i As Integer = 1 To 3
                aaXIa(j) += LAMBDATRASP(j, i) * aa1(i)
                aaXIb(j) += LAMBDATRASP(j, i) * aa2(i)
                aaXIc(j) += LAMBDATRASP(j, i) * aa3(i)
                aaXId(j) += LAMBDATRASP(j, i) * aa4(i)
                aaXIe(j) += LAMBDATRASP(j, i) * aa5(i)
                aaXIf(j) += LAMBDATRASP(j, i) * aa6(i)
                aaXIg(j) += LAMBDATRASP(j, i) * aa7(i)
                aaXIh(j) += LAMBDATRASP(j, i) * aa8(i)
                aaXIk(j) += LAMBDATRASP(j, i) * aa9(i)
            Next i
        Next j

        ' Adding the start node moves the section to the member's first end, where the sweep path
        ' begins.
        For n As Integer = 1 To 3
            Dim aaX0(3) As Double
            aaX0(1) = Xi
            aaX0(2) = Yi
            aaX0(3) = Zi
            aaXIa(n) = aaXIa(n) + aaX0(n)
            aaXIb(n) = aaXIb(n) + aaX0(n)
            aaXIc(n) = aaXIc(n) + aaX0(n)
            aaXId(n) = aaXId(n) + aaX0(n)
            aaXIe(n) = aaXIe(n) + aaX0(n)
            aaXIf(n) = aaXIf(n) + aaX0(n)
            aaXIg(n) = aaXIg(n) + aaX0(n)
            aaXIh(n) = aaXIh(n) + aaX0(n)
            aaXIk(n) = aaXIk(n) + aaX0(n)
        Next n
        '*****************************QUI**********************
        Using AcTrans As Transaction = acCurDb.TransactionManager.StartTransaction()
            Dim AcBloTab As BlockTable
            AcBloTab = AcTrans.GetObject(acCurDb.BlockTableId, OpenMode.ForRead)
            Dim AcBloTabRec As BlockTableRecord
            ' Model space is opened for write because every new entity, including the temporary
            ' ones, is appended there.
            AcBloTabRec = AcTrans.GetObject(AcBloTab(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
            Dim acLayTab As LayerTable
            acLayTab = AcTrans.GetObject(acCurDb.LayerTableId, OpenMode.ForRead)
            Dim LayerName As String
            LayerName = "Struttura 3D"
            ' Changing the current layer here makes SetDatabaseDefaults put the new entities on
            ' "Struttura 3D". If that layer is absent, they go on whatever layer is already
            ' current.
            If acLayTab.Has(LayerName) = True Then
                acCurDb.Clayer = acLayTab.Item(LayerName)
            End If
            Dim a As New Point3d(aaXIa(1), aaXIa(2), aaXIa(3))
            Dim b As New Point3d(aaXIb(1), aaXIb(2), aaXIb(3))
            Dim c1 As New Point3d(aaXIc(1), aaXIc(2), aaXIc(3))
            Dim d As New Point3d(aaXId(1), aaXId(2), aaXId(3))
            Dim e As New Point3d(aaXIe(1), aaXIe(2), aaXIe(3))
            Dim f As New Point3d(aaXIf(1), aaXIf(2), aaXIf(3))
            Dim g As New Point3d(aaXIg(1), aaXIg(2), aaXIg(3))
            Dim h As New Point3d(aaXIh(1), aaXIh(2), aaXIh(3))
            Dim k1 As New Point3d(aaXIk(1), aaXIk(2), aaXIk(3))
            Dim plWidPl As New Polyline3d
            plWidPl.SetDatabaseDefaults()
            plWidPl.ColorIndex = 5
            ' The polyline joins model space before its vertices are appended, and each vertex is
            ' then registered with the same transaction.
            AcBloTabRec.AppendEntity(plWidPl)
            AcTrans.AddNewlyCreatedDBObject(plWidPl, True)
            Dim ptCol As New Point3dCollection
            ptCol.Add(a)
            ptCol.Add(b)
            ptCol.Add(c1)
            ptCol.Add(d)
            ptCol.Add(e)
            ptCol.Add(f)
            ptCol.Add(g)
            ptCol.Add(h)
            ptCol.Add(k1)
            For Each Pto As Point3d In ptCol
                Dim ptPl As New PolylineVertex3d(Pto)
                plWidPl.AppendVertex(ptPl)
                AcTrans.AddNewlyCreatedDBObject(ptPl, True)
            Next
            Dim curves As New DBObjectCollection
            curves.Add(plWidPl)
            Dim reg As New DBObjectCollection
            ' CreateFromCurves turns the closed outline into a region, and only the first region
            ' returned is used. If the dimensions give no enclosed area, no region comes back,
            ' reg(0) throws, and the transaction is disposed without committing.
            reg = Autodesk.AutoCAD.DatabaseServices.Region.CreateFromCurves(curves)
            Dim reg0 As Autodesk.AutoCAD.DatabaseServices.Region = reg(0)
            AcBloTabRec.AppendEntity(reg0)
            AcTrans.AddNewlyCreatedDBObject(reg0, True)

            Dim st As Point3d = New Point3d(Xi, Yi, Zi)
            Dim pt0 As Point3d = st
            ' The line from the start node to the end node is the sweep path, so it sets the
            ' member's length and direction.
            Dim pt1 As Point3d = New Point3d(Xk, Yk, Zk)
            Dim ptLine As New Line(pt0, pt1)
            ptLine.SetDatabaseDefaults()
            AcBloTabRec.AppendEntity(ptLine)
            AcTrans.AddNewlyCreatedDBObject(ptLine, True)

            Dim estrusione As New Solid3d
            Dim so As New SweepOptions()
            estrusione.SetDatabaseDefaults()
            ' Sweeping the region along the path gives the prism of the member, coloured 9 to set
            ' it apart from the blue outline.
            estrusione.CreateSweptSolid(reg0, ptLine, so)
            estrusione.ColorIndex = 9
            AcBloTabRec.AppendEntity(estrusione)
            AcTrans.AddNewlyCreatedDBObject(estrusione, True)

            ' The region, path and outline served only to build the solid, so erasing them leaves
            ' the solid alone in the drawing.
            reg0.Erase()
            ptLine.Erase()
            plWidPl.Erase()


            ' Before commit, the current layer goes back to "0" so later drawing does not land on
            ' the structure layer.
            LayerName = "0"
            ' Layer "0" exists in every drawing, so this lookup needs no Has check.
            acCurDb.Clayer = acLayTab(LayerName)
            AcTrans.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Sweeps an L section along the element, as CreaElementoT does for a T. Column 3 is the
    ''' horizontal leg, column 4 the height, column 9 the thickness of the horizontal leg and
    ''' column 10 that of the vertical leg, as NuovaSezioneL stores them.
    ''' </summary>
    Public Sub CreaElementoL(ByVal Xi As Double, ByVal Yi As Double, ByVal Zi As Double, ByVal Xk As Double, _
                             ByVal Yk As Double, ByVal Zk As Double, ByVal LAMBDA As Object, ByVal LAMBDATRASP As Object, _
                             ByVal k As Integer, ByVal acCurDb As Database)

        Dim cmplB As Double = CompilaStruttura.Sezioni(k, 3)
        Dim cmplH As Double = CompilaStruttura.Sezioni(k, 4)
        Dim cmplSb As Double = CompilaStruttura.Sezioni(k, 9)
        Dim cmplSh As Double = CompilaStruttura.Sezioni(k, 10)
        ' Centroid from the outer faces of the vertical leg (yG) and of the horizontal leg (zG),
        ' as in NuovaSezioneL.
        Dim area As Double = cmplB * cmplH - (cmplH - cmplSb) * (cmplB - cmplSh)
        ' For example, with B=40, H=60, Sb=6 and Sh=6: area = 2400 - 1836 = 564, yG = 5772/564 ≈
        ' 10.23 and zG = 11412/564 ≈ 20.23.
        Dim yG As Double = (cmplSb * cmplB ^ 2 / 2 + (cmplH - cmplSb) * cmplSh ^ 2 / 2) / area
        Dim zG As Double = (cmplSh * cmplH ^ 2 / 2 + (cmplB - cmplSh) * cmplSb ^ 2 / 2) / area

        ' Outline in local axes (x along the element), from the outer corner round and back to it,
        ' so the polyline closes.
        Dim yL() As Double = {0, cmplB, cmplB, cmplSh, cmplSh, 0, 0}
        ' Each pair is measured from the outer corner. Subtracting yG and zG below puts the
        ' centroid at the local origin, so the sweep path runs through it.
        Dim zL() As Double = {0, 0, cmplSb, cmplSb, cmplH, cmplH, 0}
        Dim aa(3), aaXI(3) As Double
        Dim ptCol As New Point3dCollection

        For p As Integer = 0 To 6
            aa(1) = 0
            aa(2) = yL(p) - yG
            aa(3) = zL(p) - zG
            ' aaXI restarts from the start node for every point, so each vertex is computed in one
            ' pass as start + LAMBDATRASP · aa. In the example, the outer corner is at local (0,
            ' -10.23, -20.23).
            aaXI(1) = Xi
            aaXI(2) = Yi
            aaXI(3) = Zi
            For j As Integer = 1 To 3
                For i As Integer = 1 To 3
                    aaXI(j) += LAMBDATRASP(j, i) * aa(i)
                Next i
            Next j
            ptCol.Add(New Point3d(aaXI(1), aaXI(2), aaXI(3)))
        Next p

        Using AcTrans As Transaction = acCurDb.TransactionManager.StartTransaction()
            Dim AcBloTab As BlockTable
            AcBloTab = AcTrans.GetObject(acCurDb.BlockTableId, OpenMode.ForRead)
            Dim AcBloTabRec As BlockTableRecord
            AcBloTabRec = AcTrans.GetObject(AcBloTab(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
            Dim acLayTab As LayerTable
            acLayTab = AcTrans.GetObject(acCurDb.LayerTableId, OpenMode.ForRead)
            Dim LayerName As String
            LayerName = "Struttura 3D"
            ' As for the T section, the new entities take "Struttura 3D" only when that layer
            ' exists.
            If acLayTab.Has(LayerName) = True Then
                acCurDb.Clayer = acLayTab.Item(LayerName)
            End If
            Dim plWidPl As New Polyline3d
            plWidPl.SetDatabaseDefaults()
            plWidPl.ColorIndex = 5
            AcBloTabRec.AppendEntity(plWidPl)
            AcTrans.AddNewlyCreatedDBObject(plWidPl, True)
            For Each Pto As Point3d In ptCol
                Dim ptPl As New PolylineVertex3d(Pto)
                plWidPl.AppendVertex(ptPl)
                AcTrans.AddNewlyCreatedDBObject(ptPl, True)
            Next
            Dim curves As New DBObjectCollection
            curves.Add(plWidPl)
            Dim reg As New DBObjectCollection
            ' Only the first region is used, and an outline without area makes reg(0) throw before
            ' anything is committed.
            reg = Autodesk.AutoCAD.DatabaseServices.Region.CreateFromCurves(curves)
            Dim reg0 As Autodesk.AutoCAD.DatabaseServices.Region = reg(0)
            AcBloTabRec.AppendEntity(reg0)
            AcTrans.AddNewlyCreatedDBObject(reg0, True)

            Dim ptLine As New Line(New Point3d(Xi, Yi, Zi), New Point3d(Xk, Yk, Zk))
            ptLine.SetDatabaseDefaults()
            AcBloTabRec.AppendEntity(ptLine)
            AcTrans.AddNewlyCreatedDBObject(ptLine, True)

            Dim estrusione As New Solid3d
            Dim so As New SweepOptions()
            estrusione.SetDatabaseDefaults()
            estrusione.CreateSweptSolid(reg0, ptLine, so)
            estrusione.ColorIndex = 9
            AcBloTabRec.AppendEntity(estrusione)
            AcTrans.AddNewlyCreatedDBObject(estrusione, True)

            ' Only the swept solid remains once the outline, region and path are erased.
            reg0.Erase()
            ptLine.Erase()
            plWidPl.Erase()

            ' The current layer goes back to "0" before commit, so later drawing does not land on
            ' the structure layer.
            LayerName = "0"
            acCurDb.Clayer = acLayTab(LayerName)
            AcTrans.Commit()
        End Using
    End Sub
End Module
