Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Colors
Imports acadApp = Autodesk.AutoCAD.ApplicationServices.Application

Imports System.Math

Partial Module Funzionalità
    ''' <summary>
    ''' LAMBDATRASP is indexed late-bound with indices 1 to 3 in both directions, and k selects the
    ''' section row. The node coordinates must be in the drawing's world units, because they are
    ''' used directly as the sweep path.
    ''' </summary>
    Public Sub CreaElemento3DIPEHE(Xi As Double, Yi As Double, Zi As Double, Xk As Double, Yk As Double, Zk As Double, LAMBDA As Object, LAMBDATRASP As Object, k As Integer, acCurDb As Database)

        Dim i As Integer
        Dim Phw As Single
        Dim Bfw As Single

        ' Each array has slots 0 to 3, but only 1 to 3 are filled; in the local frame slot 2 runs
        ' across the flange width and slot 3 along the depth.
        Dim ySez1(3), ySez2(3), ySez3(3), ySez4(3), ySez5(3), ySez6(3), ySez7(3), ySez8(3), ySez9(3), ySez10(3), ySez11(3), ySez12(3), ySez13(3) As Double
        ' The transformed points accumulate into these arrays, so the sums rely on the arrays
        ' starting at zero.
        Dim PSez1(3), PSez2(3), PSez3(3), PSez4(3), PSez5(3), PSez6(3), PSez7(3), PSez8(3), PSez9(3), PSez10(3), PSez11(3), PSez12(3), PSez13(3) As Double

        'DIMENSIONI DELLA SEZIONE
        Bfw = CSng(CompilaStruttura.Sezioni(k, 3))
        ' Columns 3 to 6 of the section row act as flange width, total depth, flange thickness and
        ' web thickness.
        Phw = CSng(CompilaStruttura.Sezioni(k, 4))
        Dim tfFil As Single = CSng(CompilaStruttura.Sezioni(k, 5))
        Dim twFil As Single = CSng(CompilaStruttura.Sezioni(k, 6))

        'PUNTI DEL PROFILO NEL RIFERIMENTO LOCALE
        ySez1(1) = 0
        ' With width 200, depth 300, flange 15 and web 10, the points run (0,100,-150),
        ' (0,100,-135), (0,5,-135), (0,5,135) and so on around the profile.
        ySez1(2) = Bfw / 2
        ySez1(3) = -Phw / 2

        ySez2(1) = 0
        ySez2(2) = Bfw / 2
        ySez2(3) = -Phw / 2 + tfFil

        ySez3(1) = 0
        ySez3(2) = twFil / 2
        ySez3(3) = -Phw / 2 + tfFil

        ySez4(1) = 0
        ySez4(2) = twFil / 2
        ySez4(3) = Phw / 2 - tfFil

        ySez5(1) = 0
        ySez5(2) = Bfw / 2
        ySez5(3) = Phw / 2 - tfFil

        ySez6(1) = 0
        ySez6(2) = Bfw / 2
        ySez6(3) = Phw / 2

        ySez7(1) = 0
        ySez7(2) = -Bfw / 2
        ySez7(3) = Phw / 2

        ySez8(1) = 0
        ySez8(2) = -Bfw / 2
        ySez8(3) = Phw / 2 - tfFil

        ySez9(1) = 0
        ySez9(2) = -twFil / 2
        ySez9(3) = Phw / 2 - tfFil

        ySez10(1) = 0
        ySez10(2) = -twFil / 2
        ySez10(3) = -Phw / 2 + tfFil

        ySez11(1) = 0
        ySez11(2) = -Bfw / 2
        ySez11(3) = -Phw / 2 + tfFil

        ySez12(1) = 0
        ySez12(2) = -Bfw / 2
        ySez12(3) = -Phw / 2

        ' This repeats point 1, so the polyline forms a closed loop and Region.CreateFromCurves
        ' can accept it.
        ySez13(1) = 0
        ySez13(2) = Bfw / 2
        ySez13(3) = -Phw / 2

        'TRASFORMAZIONE NEL RIFERIMENTO GLOBALE
        For i = 1 To 3
            For k = 1 To 3
                ' Each pass adds one term of the product LAMBDATRASP times the local vector, so
                ' the result is the point in global axes; all points have local x = 0, so they lie
                ' in the plane of columns 2 and 3 of LAMBDATRASP.
                PSez1(i) = PSez1(i) + LAMBDATRASP(i, k) * ySez1(k)
                PSez2(i) = PSez2(i) + LAMBDATRASP(i, k) * ySez2(k)
                PSez3(i) = PSez3(i) + LAMBDATRASP(i, k) * ySez3(k)
                PSez4(i) = PSez4(i) + LAMBDATRASP(i, k) * ySez4(k)
                PSez5(i) = PSez5(i) + LAMBDATRASP(i, k) * ySez5(k)
                PSez6(i) = PSez6(i) + LAMBDATRASP(i, k) * ySez6(k)
                PSez7(i) = PSez7(i) + LAMBDATRASP(i, k) * ySez7(k)
                PSez8(i) = PSez8(i) + LAMBDATRASP(i, k) * ySez8(k)
                PSez9(i) = PSez9(i) + LAMBDATRASP(i, k) * ySez9(k)
                PSez10(i) = PSez10(i) + LAMBDATRASP(i, k) * ySez10(k)
                PSez11(i) = PSez11(i) + LAMBDATRASP(i, k) * ySez11(k)
                PSez12(i) = PSez12(i) + LAMBDATRASP(i, k) * ySez12(k)
                PSez13(i) = PSez13(i) + LAMBDATRASP(i, k) * ySez13(k)
            Next
        Next

        'PRENDE LE COORDINATE DEL NODO I
        For i = 1 To 3
            ' Slot 0 only pads the array, so that slots 1 to 3 line up with X, Y and Z.
            Dim NodoI() As Double = {0, Xi, Yi, Zi}
            ' The translation comes after the rotation, which places the section plane through
            ' node I, where the sweep path starts.
            PSez1(i) = PSez1(i) + NodoI(i)
            PSez2(i) = PSez2(i) + NodoI(i)
            PSez3(i) = PSez3(i) + NodoI(i)
            PSez4(i) = PSez4(i) + NodoI(i)
            PSez5(i) = PSez5(i) + NodoI(i)
            PSez6(i) = PSez6(i) + NodoI(i)
            PSez7(i) = PSez7(i) + NodoI(i)
            PSez8(i) = PSez8(i) + NodoI(i)
            PSez9(i) = PSez9(i) + NodoI(i)
            PSez10(i) = PSez10(i) + NodoI(i)
            PSez11(i) = PSez11(i) + NodoI(i)
            PSez12(i) = PSez12(i) + NodoI(i)
            PSez13(i) = PSez13(i) + NodoI(i)
        Next

        'DISEGNO DELL'INTERO ELEMENTO IN 3D
        Dim acBlkTbl As BlockTable
        Dim acBlkTblRec As BlockTableRecord
        Dim acLayTbl As LayerTable

        ' If an exception occurs before Commit, disposing the transaction rolls back every entity
        ' and the layer change.
        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()

            acBlkTbl = DirectCast(acTrans.GetObject(acCurDb.BlockTableId, _
                                                    OpenMode.ForRead), BlockTable)
            ' Model space is opened for write because the polyline, region, line and solid are all
            ' appended to it.
            acBlkTblRec = DirectCast(acTrans.GetObject(acBlkTbl(BlockTableRecord.ModelSpace), _
                                                       OpenMode.ForWrite), BlockTableRecord)

            ' Open the Layer table for read
            acLayTbl = DirectCast(acTrans.GetObject(acCurDb.LayerTableId, _
                                                    OpenMode.ForRead), LayerTable)

            Dim sLayerName As String = "Struttura 3D"

            ' When the layer is missing, the new entities take whatever layer is current.
            If acLayTbl.Has(sLayerName) = True Then
                '  Set the layer Struttura 3D as the current layer
                acCurDb.Clayer = acLayTbl(sLayerName)

            End If

            'disegno il profilo della sezione

            Dim pline As Polyline3d
            Dim puntocoll As Point3dCollection

            Dim PuntoSez1 As New Point3d(PSez1(1), PSez1(2), PSez1(3))
            Dim PuntoSez2 As New Point3d(PSez2(1), PSez2(2), PSez2(3))
            Dim PuntoSez3 As New Point3d(PSez3(1), PSez3(2), PSez3(3))
            Dim PuntoSez4 As New Point3d(PSez4(1), PSez4(2), PSez4(3))
            Dim PuntoSez5 As New Point3d(PSez5(1), PSez5(2), PSez5(3))
            Dim PuntoSez6 As New Point3d(PSez6(1), PSez6(2), PSez6(3))
            Dim PuntoSez7 As New Point3d(PSez7(1), PSez7(2), PSez7(3))
            Dim PuntoSez8 As New Point3d(PSez8(1), PSez8(2), PSez8(3))
            Dim PuntoSez9 As New Point3d(PSez9(1), PSez9(2), PSez9(3))
            Dim PuntoSez10 As New Point3d(PSez10(1), PSez10(2), PSez10(3))
            Dim PuntoSez11 As New Point3d(PSez11(1), PSez11(2), PSez11(3))
            Dim PuntoSez12 As New Point3d(PSez12(1), PSez12(2), PSez12(3))
            Dim PuntoSez13 As New Point3d(PSez13(1), PSez13(2), PSez13(3))

            pline = New Polyline3d()
            pline.SetDatabaseDefaults()

            'imposto il colore della polilinea
            pline.ColorIndex = 5

            ' The polyline goes into model space and the transaction before any vertex is
            ' appended, and each vertex is later registered with the transaction the same way.
            acBlkTblRec.AppendEntity(pline)
            acTrans.AddNewlyCreatedDBObject(pline, True)

            puntocoll = New Point3dCollection()

            puntocoll.Add(PuntoSez1)
            puntocoll.Add(PuntoSez2)
            puntocoll.Add(PuntoSez3)
            puntocoll.Add(PuntoSez4)
            puntocoll.Add(PuntoSez5)
            puntocoll.Add(PuntoSez6)
            puntocoll.Add(PuntoSez7)
            puntocoll.Add(PuntoSez8)
            puntocoll.Add(PuntoSez9)
            puntocoll.Add(PuntoSez10)
            puntocoll.Add(PuntoSez11)
            puntocoll.Add(PuntoSez12)
            puntocoll.Add(PuntoSez13)

            ' The loop variable is late-bound, so it is assigned to a typed Point3d before the
            ' vertex is built.
            For Each pto3d In puntocoll
                Dim punto3dn As Point3d
                punto3dn = pto3d
                Dim pverticepl3d As PolylineVertex3d
                pverticepl3d = New PolylineVertex3d(punto3dn)
                pline.AppendVertex(pverticepl3d)
                acTrans.AddNewlyCreatedDBObject(pverticepl3d, True)
            Next

            Dim Sezione As DBObjectCollection
            Sezione = New DBObjectCollection
            Sezione.Add(pline)

            Dim RegionSezione As DBObjectCollection

            'creo la regione riferita al profilo della sezione
            RegionSezione = New DBObjectCollection
            ' Only the first region is used, since the single closed outline is expected to give
            ' one region; an empty result would make the indexing below throw and abort the
            ' transaction.
            RegionSezione = Region.CreateFromCurves(Sezione)

            Dim Perimetro As Region = RegionSezione(0)
            'disegno il contorno della regione
            acBlkTblRec.AppendEntity(Perimetro)
            acTrans.AddNewlyCreatedDBObject(Perimetro, True)

            'creo la linea per estrudere
            Dim LineaEstrusione As Line

            ' The path starts at node I, exactly where the section was placed, so the sweep runs
            ' the full member length to node K.
            Dim Lpath As Point3d = New Point3d(Xi, Yi, Zi)
            Dim Apath As Point3d = New Point3d(Xk, Yk, Zk)
            LineaEstrusione = New Autodesk.AutoCAD.DatabaseServices.Line(Lpath, Apath)
            LineaEstrusione.SetDatabaseDefaults()

            acBlkTblRec.AppendEntity(LineaEstrusione)
            acTrans.AddNewlyCreatedDBObject(LineaEstrusione, True)

            Dim sol3D As Solid3d = New Solid3d()
            ' Default sweep options are used with no extra settings.
            Dim so As SweepOptions = New SweepOptions

            sol3D.SetDatabaseDefaults()
            ' The region serves as the profile and the line as the path; the solid is appended
            ' only after the sweep succeeds.
            sol3D.CreateSweptSolid(Perimetro, LineaEstrusione, so)
            sol3D.ColorIndex = 9

            acBlkTblRec.AppendEntity(sol3D)
            acTrans.AddNewlyCreatedDBObject(sol3D, True)

            ' The region, the path line and the outline polyline only serve to build the solid, so
            ' they are erased before commit, and the sweep result does not depend on them.
            Perimetro.Erase()
            LineaEstrusione.Erase()

            pline.Erase()

            ' Layer "0" exists in every drawing, so this lookup always finds it and restores a
            ' default current layer.
            sLayerName = "0"
            acCurDb.Clayer = acLayTbl(sLayerName)
            ' Nothing reaches the drawing until this commit.
            acTrans.Commit()

        End Using

    End Sub
End Module
