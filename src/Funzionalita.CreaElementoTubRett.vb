' Builds a hollow rectangular tube solid in AutoCAD model space for one member that runs from
' point i to point k. The outer and inner section rectangles are laid out in local member
' coordinates, rotated into world axes with the supplied transposed matrix and moved to the start
' node. Each rectangle becomes a closed 3D polyline, and the two polylines become regions. The
' inner region is subtracted from the outer one, and the resulting ring is swept along a line from
' i to k. All helper entities are erased afterwards, so only the solid is kept when the single
' transaction commits.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Partial Module Funzionalità


    ''' <summary>
    ''' k selects the row of CompilaStruttura.Sezioni that holds the section sizes, and LAMBDATRASP
    ''' is read late-bound as a 3x3 matrix indexed from 1 to 3 in both dimensions.
    ''' </summary>
    Public Sub CreaElementoTubRett(ByVal Xi As Double, ByVal Yi As Double, ByVal Zi As Double, ByVal Xk As Double, ByVal Yk As Double, ByVal Zk As Double, ByVal LAMBDA As Object, ByVal LAMBDATRASP As Object, ByVal k As Integer, ByVal acCurDb As Database)


        Dim BTrec As BlockTableRecord

        ' Each array holds one corner as a 1-based vector (x, y, z), and slot 0 is never used. The
        ' absolute arrays start at zero, which the accumulating loop below relies on.
        Dim X1(3), Y1(3), X2(3), Y2(3), X3(3), X1R(3), Y1R(3), X2R(3), Y2R(3), X3R(3), X12(3), Y12(3), X22(3), Y22(3), X32(3), X12R(3), Y12R(3), X22R(3), Y22R(3), X32R(3) As Double

        Dim r As Integer
        Dim a, b, c, d, spess, spesss As Single

        ' Columns 3 and 4 give the outer sizes and columns 9 and 10 give the wall thicknesses.
        ' They must be read before the loop below reuses k as an index.
        c = CompilaStruttura.Sezioni(k, 3)
        a = CompilaStruttura.Sezioni(k, 4)
        spesss = CompilaStruttura.Sezioni(k, 9)
        spess = CompilaStruttura.Sezioni(k, 10)
        ' The inner sizes lose one wall on each side; for example, c=100, a=50, spess=5 and
        ' spesss=4 give d=90 and b=42.
        d = c - (2 * spess)
        b = a - (2 * spesss)
        'TUBOLARE ESTERNO QUADRO
        X1R(1) = 0
        ' The corners lie in the local y-z plane at x=0. With c=100 and a=50 they are (0,50,-25),
        ' (0,50,25), (0,-50,25) and (0,-50,-25).
        X1R(2) = c / 2
        X1R(3) = -a / 2

        Y1R(1) = 0
        Y1R(2) = c / 2
        Y1R(3) = a / 2

        X2R(1) = 0
        X2R(2) = -c / 2
        X2R(3) = a / 2

        Y2R(1) = 0
        Y2R(2) = -c / 2
        Y2R(3) = -a / 2

        ' The fifth point repeats the first, so the four-sided polyline closes on itself.
        X3R(1) = 0
        X3R(2) = c / 2
        X3R(3) = -a / 2


        'TUBOLARE INTERNO IN QUOTE RELATIVE

        X12R(1) = 0
        ' Uses the same corner order as the outer rectangle, with the reduced inner sizes.
        X12R(2) = d / 2
        X12R(3) = -b / 2

        Y12R(1) = 0
        Y12R(2) = d / 2
        Y12R(3) = b / 2

        X22R(1) = 0
        X22R(2) = -d / 2
        X22R(3) = b / 2

        Y22R(1) = 0
        Y22R(2) = -d / 2
        Y22R(3) = -b / 2

        X32R(1) = 0
        X32R(2) = d / 2
        X32R(3) = -b / 2


        'eseguo i calcoli delle coordinate assolute di ciascun campo
        For r = 1 To 3
            ' k is reused here as the column index, so its original value is lost after this loop.
            For k = 1 To 3
                ' Each absolute coordinate is row r of LAMBDATRASP multiplied by the local vector,
                ' which takes the corner from member axes to world axes.
                X1(r) = X1(r) + LAMBDATRASP(r, k) * X1R(k)
                Y1(r) = Y1(r) + LAMBDATRASP(r, k) * Y1R(k)
                X2(r) = X2(r) + LAMBDATRASP(r, k) * X2R(k)
                Y2(r) = Y2(r) + LAMBDATRASP(r, k) * Y2R(k)
                X3(r) = X3(r) + LAMBDATRASP(r, k) * X3R(k)
                X12(r) = X12(r) + LAMBDATRASP(r, k) * X12R(k)
                Y12(r) = Y12(r) + LAMBDATRASP(r, k) * Y12R(k)
                X22(r) = X22(r) + LAMBDATRASP(r, k) * X22R(k)
                Y22(r) = Y22(r) + LAMBDATRASP(r, k) * Y22R(k)
                X32(r) = X32(r) + LAMBDATRASP(r, k) * X32R(k)
            Next k
        Next r
        ' Adding the start node moves the rotated section onto Pi, where the sweep path begins.
        For r = 1 To 3
            Dim ORI(3) As Double

            ORI(1) = Xi
            ORI(2) = Yi
            ORI(3) = Zi
            X1(r) = X1(r) + ORI(r)
            Y1(r) = Y1(r) + ORI(r)
            X2(r) = X2(r) + ORI(r)
            Y2(r) = Y2(r) + ORI(r)
            X3(r) = X3(r) + ORI(r)
            X12(r) = X12(r) + ORI(r)
            Y12(r) = Y12(r) + ORI(r)
            X22(r) = X22(r) + ORI(r)
            Y22(r) = Y22(r) + ORI(r)
            X32(r) = X32(r) + ORI(r)
        Next r

        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()
            Dim acBlkTbl As BlockTable

            acBlkTbl = acTrans.GetObject(acCurDb.BlockTableId, OpenMode.ForRead)

            ' Model space is opened for write because every entity created below is appended to
            ' it.
            BTrec = acTrans.GetObject(acBlkTbl(BlockTableRecord.ModelSpace), OpenMode.ForWrite)

            ' RENDO CORRENTE IL LAYER "Struttura 3D" SE ESISTE NEL FILE CORRENTE

            Dim acLyrTbl As LayerTable
            Dim acChar As String
            acLyrTbl = acTrans.GetObject(acCurDb.LayerTableId, OpenMode.ForRead)
            acChar = "Struttura 3D"
            ' The layer is switched only when it exists; otherwise the entities go on whatever
            ' layer is current.
            If acLyrTbl.Has(acChar) = True Then
                acCurDb.Clayer = acLyrTbl(acChar)

            End If
            'usare le coordinate trasformate relative ai pilastri in base al profilo noto
            'calcola le coordinate dei vertici della nuova sezione
            Dim P1R, P2R, P3R, P4R, P5R, P12R, P22R, P32R, P42R, P52R As Point3d
            Dim pline3d1, pline3d2 As Polyline3d

            P1R = New Point3d(X1(1), X1(2), X1(3))
            P2R = New Point3d(Y1(1), Y1(2), Y1(3))
            P3R = New Point3d(X2(1), X2(2), X2(3))
            P4R = New Point3d(Y2(1), Y2(2), Y2(3))
            P5R = New Point3d(X3(1), X3(2), X3(3))
            P12R = New Point3d(X12(1), X12(2), X12(3))
            P22R = New Point3d(Y12(1), Y12(2), Y12(3))
            P32R = New Point3d(X22(1), X22(2), X22(3))
            P42R = New Point3d(Y22(1), Y22(2), Y22(3))
            P52R = New Point3d(X32(1), X32(2), X32(3))

            ' Both polylines are appended to model space and registered with the transaction
            ' before their vertices are added.
            pline3d1 = New Polyline3d()
            pline3d2 = New Polyline3d()

            pline3d1.SetDatabaseDefaults()
            pline3d2.SetDatabaseDefaults()

            pline3d1.ColorIndex = 5
            pline3d2.ColorIndex = 5
            BTrec.AppendEntity(pline3d1)
            BTrec.AppendEntity(pline3d2)
            acTrans.AddNewlyCreatedDBObject(pline3d1, True)
            acTrans.AddNewlyCreatedDBObject(pline3d2, True)

            Dim p3dCol, p3dCol2 As Point3dCollection
            p3dCol = New Point3dCollection
            p3dCol2 = New Point3dCollection
            p3dCol.Add(P1R)
            p3dCol.Add(P2R)
            p3dCol.Add(P3R)
            p3dCol.Add(P4R)
            p3dCol.Add(P5R)

            p3dCol2.Add(P12R)
            p3dCol2.Add(P22R)
            p3dCol2.Add(P32R)
            p3dCol2.Add(P42R)
            p3dCol2.Add(P52R)


            ' Each vertex is registered with the transaction right after AppendVertex, so it is
            ' committed together with its polyline.
            For Each pnt3d In p3dCol
                Dim pVert3d As PolylineVertex3d
                Dim curPnt As Point3d

                curPnt = pnt3d
                pVert3d = New PolylineVertex3d(curPnt)
                pline3d1.AppendVertex(pVert3d)
                acTrans.AddNewlyCreatedDBObject(pVert3d, True)
            Next

            For Each pnt3d1 In p3dCol2
                Dim pVert3d1 As PolylineVertex3d
                Dim curPnt1 As Point3d

                curPnt1 = pnt3d1
                pVert3d1 = New PolylineVertex3d(curPnt1)
                pline3d2.AppendVertex(pVert3d1)
                acTrans.AddNewlyCreatedDBObject(pVert3d1, True)
            Next

            ' CREO LE REGIONI DALLE DUE POLILINEE

            Dim dbObjCol As DBObjectCollection
            dbObjCol = New DBObjectCollection()

            dbObjCol.Add(pline3d1)
            dbObjCol.Add(pline3d2)


            Dim dbObjCol1 As DBObjectCollection

            dbObjCol1 = New DBObjectCollection()

            ' CreateFromCurves builds regions from the closed loops in the collection.
            dbObjCol1 = Region.CreateFromCurves(dbObjCol)

            ' Casting delle entità
            Dim curta As Region
            Dim currg As Region
            ' Element 0 is taken as the base region and element 1 as the region to subtract. This
            ' depends on the regions coming back in the same order as the curves were added, outer
            ' first.
            curta = dbObjCol1(1)
            currg = dbObjCol1(0)

            ' Aggiungiamo le regioni allo spazio di modello
            BTrec.AppendEntity(curta)
            acTrans.AddNewlyCreatedDBObject(curta, True)
            ' After the subtraction below, currg holds the ring-shaped profile, and it is the only
            ' region passed to the sweep.
            BTrec.AppendEntity(currg)
            acTrans.AddNewlyCreatedDBObject(currg, True)

            'EFFETTUO LA DIFFERENZA TRA LE SEZIONI PER OTTENERE IL PROFILO DEL TUBOLARE

            currg.BooleanOperation(BooleanOperationType.BoolSubtract, curta)

            'CREO UNA LINEA COME TRAIETTORIA DI SWEEP

            Dim linepath As Line
            Dim Pi As Point3d
            Pi = New Point3d(Xi, Yi, Zi)
            Dim Pk As Point3d
            Pk = New Point3d(Xk, Yk, Zk)


            ' The path runs from the start node, where the section was placed, to the end node, so
            ' the sweep covers the full member length.
            linepath = New Line(Pi, Pk)
            linepath.SetDatabaseDefaults()
            BTrec.AppendEntity(linepath)
            acTrans.AddNewlyCreatedDBObject(linepath, True)

            'PROCEDURA PER GENERARE UN SOLIDO TUBOLARE

            Dim solprof As Solid3d
            Dim Swept As SweepOptions
            solprof = New Solid3d()
            Swept = New SweepOptions()

            solprof.SetDatabaseDefaults()
            ' Sweeps currg along the line with default SweepOptions, because the profile already
            ' sits at the start of the path.
            solprof.CreateSweptSolid(currg, linepath, Swept)
            ' SET THE COLOR
            solprof.ColorIndex = 9

            ' ADD THE NEW OBJECT TO AUTOCAD
            BTrec.AppendEntity(solprof)
            acTrans.AddNewlyCreatedDBObject(solprof, True)

            ' ERASE THE PROFILE AND PATHCURVE - WE DON'T NEED THEM ANY MORE
            curta.Erase()
            ' The regions, the path and the polylines were needed only to build the solid, so only
            ' the solid remains after commit.
            currg.Erase()
            linepath.Erase()

            pline3d1.Erase()
            pline3d2.Erase()
            ' Layer "0" exists in every drawing, so this lookup always succeeds, whatever layer
            ' was current before the call.
            acChar = "0"
            acCurDb.Clayer = acLyrTbl(acChar)
            ' COMMIT OUR CHANGES, AND DISPOSE OF THE TRANSACTION
            acTrans.Commit()

        End Using

    End Sub


End Module
