' Builds a 3D solid model of the frame in the active AutoCAD drawing from the global element
' matrix and the section table, and can remove it again. Struttura3D first erases everything on
' layer "Struttura 3D" and creates that layer if it is missing. It then goes through each element
' row: it reads the end nodes and roll angle, builds a rotation matrix from member axes to world
' axes, and looks up the section. The element is then passed to a section-specific builder, or a
' rectangle is swept along the member line here. Each rectangular element gets its own
' transaction, with the current layer switched to "Struttura 3D" and back to "0".
' EliminaStruttura3D only erases, clearing both the 3D members and "Nodi 3D".
Imports Autodesk.AutoCAD.ApplicationServices.Core.Application
Imports Autodesk.AutoCAD.ApplicationServices

Imports STRUCTURA.CompilaStruttura
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.DatabaseServices

Imports System.Runtime.InteropServices
Imports Autodesk.AutoCAD.Geometry

Partial Module Funzionalità


    Public Sub Struttura3D()

        ' Or does not short-circuit, so both tests always run; an empty first element row counts
        ' as nothing to draw, and the method only shows the message.
        If SpiaAggiorna = False Or CompilaStruttura.MatriceElementiGlob(1, 1) = Nothing Then
            MsgBox("Bisogna aggiornare la struttura")
        Else


            ' Only the active document is read and changed, both here and in every later
            ' transaction.
            Dim acDoc As Autodesk.AutoCAD.ApplicationServices.Document = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
            Dim acCurDb As Database = acDoc.Database

            ' Start a transaction 
            Using currentTrans As Transaction = acCurDb.TransactionManager.StartTransaction()

                ' Open the Block table for read 
                Dim acBlkTbl As BlockTable
                acBlkTbl = currentTrans.GetObject(acCurDb.BlockTableId, _
                                                 OpenMode.ForRead)

                ' Open the Block table record Model space for read 
                Dim acBlkTblRec As BlockTableRecord
                ' Model space is opened for read only, because each entity is opened for write on
                ' its own below.
                acBlkTblRec = currentTrans.GetObject(acBlkTbl(BlockTableRecord.ModelSpace), _
                                                      OpenMode.ForRead)

                'CANCELLA DISEGNO PRECEDENTE
                For Each ObjId As ObjectId In acBlkTblRec
                    ' Any exception on one object shows a message and the loop goes on with the
                    ' next, so one bad object does not stop the cleanup of the rest.
                    Try
                        ' Open the object in write mode 
                        Dim obj As Entity = currentTrans. _
                          GetObject(ObjId, OpenMode.ForWrite)

                        'CONFRONTA IL LAYER CON QUELLO CERCATO
                        If obj.Layer = "Struttura 3D" Then

                            ' Erasing only this layer means a rerun replaces the previous model
                            ' instead of stacking a second copy; entities on other layers stay.
                            obj.Erase()

                        End If
                    Catch
                        MsgBox("Problema con i layers!!")
                    End Try
                Next

                ' Open the Layer table for read 
                Dim acBlkTblCP As LayerTable
                acBlkTblCP = currentTrans.GetObject(acCurDb.LayerTableId, OpenMode.ForRead)


                ' The layer is created and committed here so the per-element transactions below
                ' can make it current; an existing layer is left as it is.
                If acBlkTblCP.Has("Struttura 3D") = False Then


                    ' The table is upgraded to write only when a record actually has to be added.
                    acBlkTblCP.UpgradeOpen()

                    Dim acLyrTblRec As New LayerTableRecord()

                    ' Assign the layer a name 
                    acLyrTblRec.Name = "Struttura 3D"

                    ' Add the new layer to the layer table 
                    acBlkTblCP.Add(acLyrTblRec)
                    currentTrans.AddNewlyCreatedDBObject(acLyrTblRec, True)

                End If

                ' Save the new object to the database 
                currentTrans.Commit()
            End Using

            '----------------------
            ' Creazione Elementi
            '----------------------

            Dim iT As Integer
            ' Start (I) and end (F) node coordinates, overwritten for every element.
            Dim NXI, NYI, NZI, NXF, NYF, NZF As Double

            Dim EL As Single, AL As Single

            ' After this loop iT is the first row whose column 1 is empty, or UBound+1 if none is.
            ' Example: rows 1-3 filled and row 4 empty gives iT = 4, so elements 1 to 3 are drawn.
            For iT = 1 To UBound(MatriceElementiGlob)

                If MatriceElementiGlob(iT, 1) = Nothing Then Exit For


            Next iT

            For i = 1 To iT - 1

                ' Columns 8-10 give the start node and 11-13 the end node; they are also the ends
                ' of the sweep path below.
                NXI = MatriceElementiGlob(i, 8)
                NYI = MatriceElementiGlob(i, 9)
                NZI = MatriceElementiGlob(i, 10)
                NXF = MatriceElementiGlob(i, 11)
                NYF = MatriceElementiGlob(i, 12)
                NZF = MatriceElementiGlob(i, 13)

                '-------------
                '-----------------------------
                'Calcolo matrice rotazione
                '-----------------------------
                '-------------
                Dim pi, grad, rad As Double
                Dim Seno, Coseno, X1, X2, Y1, Y2 As Double
                pi = 3.14159265358979

                ' Column 28 holds the roll angle about the member axis in degrees.
                grad = MatriceElementiGlob(i, 28)
                rad = (grad * pi) / 180

                Seno = Math.Sin(rad)

                ' With L the full length and Lxy the horizontal projection, X1 = -dz/L and Y1 =
                ' Lxy/L, i.e. minus the sine and the cosine of the member's elevation.
                X1 = -(NZF - NZI) / Math.Sqrt((NXF - NXI) ^ 2 + (NYF - NYI) ^ 2 + (NZF - NZI) ^ 2)

                ' A vertical member has Lxy = 0, so the plan angle is fixed (X2 = 0, Y2 = 1)
                ' instead of dividing by zero; at zero roll its local y is then world Y.
                If NYF = NYI And NXF = NXI = True Then
                    X2 = 0
                Else
                    X2 = ((NYF - NYI) / Math.Sqrt((NXF - NXI) ^ 2 + (NYF - NYI) ^ 2))
                End If

                Coseno = Math.Cos(rad)

                Y1 = (Math.Sqrt((NXF - NXI) ^ 2 + (NYF - NYI) ^ 2) / Math.Sqrt((NXF - NXI) ^ 2 + (NYF - NYI) ^ 2 + (NZF - NZI) ^ 2))

                If NYF = NYI And NXF = NXI = True Then
                    Y2 = 1
                Else
                    Y2 = ((NXF - NXI) / Math.Sqrt((NXF - NXI) ^ 2 + (NYF - NYI) ^ 2))
                End If

                Dim MatriceRotazioneInv(3, 3) As Double
                Dim MatriceRotazione(3, 3) As Double
                Dim ME1(3), ME2(3), ME3(3), ME4(3), ME5(3) As Double
                Dim M1(3), M2(3), M3(3), M4(3), M5(3) As Double

                For r = 1 To 3
                    For c = 1 To 3
                        MatriceRotazioneInv(r, c) = 0
                    Next c
                Next r

                ' Row 1 works out to (dx/L, dy/L, dz/L), the member axis; rows 2 and 3 are local y
                ' and z turned about it by the roll angle. Example: a member along world X with
                ' zero roll gives the identity; along world Y it gives rows (0,1,0), (-1,0,0),
                ' (0,0,1).
                MatriceRotazioneInv(1, 1) = Y2 * Y1
                MatriceRotazioneInv(1, 2) = X2 * Y1
                MatriceRotazioneInv(1, 3) = -X1
                MatriceRotazioneInv(2, 1) = Y2 * X1 * Seno - X2 * Coseno
                MatriceRotazioneInv(2, 2) = X2 * X1 * Seno + Y2 * Coseno
                MatriceRotazioneInv(2, 3) = Y1 * Seno
                MatriceRotazioneInv(3, 1) = Y2 * X1 * Coseno + X2 * Seno
                MatriceRotazioneInv(3, 2) = X2 * X1 * Coseno - Y2 * Seno
                MatriceRotazioneInv(3, 3) = Y1 * Coseno

                ' The transpose has the local axes as columns, so multiplying it by local section
                ' coordinates gives world offsets.
                For c = 1 To 3
                    For r = 1 To 3
                        MatriceRotazione(c, r) = MatriceRotazioneInv(r, c)
                    Next r
                Next c

                '------------------
                'Calcolo vertici 3d da sezione
                '-----------------------

                Dim cS As Integer

                ' Linear search matching element column 15 against section column 2; the first
                ' match wins, and with no match the loop leaves cS at UBound+1.
                For cS = 1 To UBound(Sezioni)

                    If MatriceElementiGlob(i, 15) = Sezioni(cS, 2) Then

                        Exit For

                    End If


                Next cS

                ' An element whose section is not in the table gets no solid and no message.
                If cS > UBound(Sezioni) Then GoTo 4545

                ' "PERSONALIZZATA" sections are recognised but nothing is drawn for them.
                If Sezioni(cS, 1) = "PERSONALIZZATA" Then

                ElseIf Left(Sezioni(cS, 1), 2) = "HE" Or Left(Sezioni(cS, 1), 2) = "IP" Then

                    ' Each recognised prefix hands the element to its builder with the same
                    ' coordinates, both matrices, the section index and the database; any other
                    ' prefix falls through to the rectangular sweep below.
                    CreaElemento3DIPEHE(NXI, NYI, NZI, NXF, NYF, NZF, MatriceRotazioneInv, MatriceRotazione, cS, acCurDb)

                ElseIf Left(Sezioni(cS, 1), 2) = "UP" Then

                    CreaElemento3DUPN(NXI, NYI, NZI, NXF, NYF, NZF, MatriceRotazioneInv, MatriceRotazione, cS, acCurDb)

                ElseIf Left(Sezioni(cS, 1), 5) = "TUBOR" Then

                    CreaElementoTubRett(NXI, NYI, NZI, NXF, NYF, NZF, MatriceRotazioneInv, MatriceRotazione, cS, acCurDb)

                ElseIf Left(Sezioni(cS, 1), 2) = "CI" Then

                    CreaElemento3DCircolare(NXI, NYI, NZI, NXF, NYF, NZF, MatriceRotazioneInv, MatriceRotazione, cS, acCurDb)

                ElseIf Left(Sezioni(cS, 1), 5) = "TUBOC" Then

                    CreaElementoTubCirc2(NXI, NYI, NZI, NXF, NYF, NZF, MatriceRotazioneInv, MatriceRotazione, cS, acCurDb)

                ElseIf Left(Sezioni(cS, 1), 2) = "TI" Then

                    CreaElementoT(NXI, NYI, NZI, NXF, NYF, NZF, MatriceRotazioneInv, MatriceRotazione, cS, acCurDb)

                Else

                    If Left(Sezioni(cS, 1), 2) = "EL" Then

                        CreaElementoL(NXI, NYI, NZI, NXF, NYF, NZF, MatriceRotazioneInv, MatriceRotazione, cS, acCurDb)

                    Else

                        ' Column 3 is the width along local y and column 4 the height along local
                        ' z, held as Single.
                        EL = Sezioni(cS, 3)
                        AL = Sezioni(cS, 4)

                        ' Closed rectangle in the local y-z plane at x = 0, with M5 repeating M1
                        ' to close it. Example: EL = 0.2, AL = 0.4 gives (0,0.1,-0.2),
                        ' (0,0.1,0.2), (0,-0.1,0.2), (0,-0.1,-0.2) and back to the first.
                        M1(1) = 0 : M1(2) = EL / 2 : M1(3) = -AL / 2
                        M2(1) = 0 : M2(2) = EL / 2 : M2(3) = AL / 2
                        M3(1) = 0 : M3(2) = -EL / 2 : M3(3) = AL / 2
                        M4(1) = 0 : M4(2) = -EL / 2 : M4(3) = -AL / 2
                        M5(1) = 0 : M5(2) = EL / 2 : M5(3) = -AL / 2

                        '-------------
                        '-----------------------------
                        'TRASFORMAZIONE COORDINATE VERTICI
                        '-----------------------------
                        '-------------

                        Dim r As Integer

                        ' The ME arrays are declared inside the element loop, so these sums start
                        ' from zero for every element. For a member along world Y, M1 maps to
                        ' (-EL/2, 0, -AL/2).
                        For r = 1 To 3
                            For c = 1 To 3
                                ME1(r) = ME1(r) + MatriceRotazione(r, c) * M1(c)
                                ME2(r) = ME2(r) + MatriceRotazione(r, c) * M2(c)
                                ME3(r) = ME3(r) + MatriceRotazione(r, c) * M3(c)
                                ME4(r) = ME4(r) + MatriceRotazione(r, c) * M4(c)
                                ME5(r) = ME5(r) + MatriceRotazione(r, c) * M5(c)

                            Next c
                        Next r


                        ' Moving the profile onto the start node puts it where the sweep path
                        ' begins.
                        For r = 1 To 3
                            Dim Trasl(3) As Double
                            Trasl(1) = NXI
                            Trasl(2) = NYI
                            Trasl(3) = NZI
                            ME1(r) = ME1(r) + Trasl(r)
                            ME2(r) = ME2(r) + Trasl(r)
                            ME3(r) = ME3(r) + Trasl(r)
                            ME4(r) = ME4(r) + Trasl(r)
                            ME5(r) = ME5(r) + Trasl(r)
                        Next r

                        '--------------
                        ' Creazione Elemento
                        '---------------

                        Using currentTrans As Transaction = acCurDb.TransactionManager.StartTransaction()

                            ' Open the Block table for read 
                            Dim acBlkTbl As BlockTable
                            acBlkTbl = currentTrans.GetObject(acCurDb.BlockTableId, _
                                                             OpenMode.ForRead)

                            ' Open the Block table record Model space for write 
                            Dim acBlkTblRec As BlockTableRecord
                            acBlkTblRec = currentTrans.GetObject(acBlkTbl(BlockTableRecord.ModelSpace), _
                                                                  OpenMode.ForWrite)

                            ' Open the Layer table for read 
                            Dim acBlkTblCP As LayerTable
                            acBlkTblCP = currentTrans.GetObject(acCurDb.LayerTableId, _
                                                             OpenMode.ForRead)


                            Dim strLayerName As String = "Struttura 3D"

                            ' Imposta il layer corrente come "Struttura 3D" se già esistente 
                            If acBlkTblCP.Has(strLayerName) = True Then
                                ' Setting Clayer before SetDatabaseDefaults puts the solid on
                                ' "Struttura 3D", which is the layer the cleanup at the top looks
                                ' for on the next run.
                                acCurDb.Clayer = acBlkTblCP(strLayerName)
                            End If

                            Dim Punto3DI As New Point3d(ME1(1), ME1(2), ME1(3))
                            Dim Punto3DII As New Point3d(ME2(1), ME2(2), ME2(3))
                            Dim Punto3DIII As New Point3d(ME3(1), ME3(2), ME3(3))
                            Dim Punto3DIV As New Point3d(ME4(1), ME4(2), ME4(3))
                            Dim Punto3DV As New Point3d(ME5(1), ME5(2), ME5(3))

                            ' Create a Polyline3d and add it to the current space 

                            Dim acPline3d As New Polyline3d()

                            acPline3d.SetDatabaseDefaults()
                            acPline3d.ColorIndex = 5
                            acBlkTblRec.AppendEntity(acPline3d)
                            currentTrans.AddNewlyCreatedDBObject(acPline3d, True)

                            '--------------
                            '---------------
                            Dim Point3DCol As New Point3dCollection

                            Point3DCol.Add(Punto3DI)
                            Point3DCol.Add(Punto3DII)
                            Point3DCol.Add(Punto3DIII)
                            Point3DCol.Add(Punto3DIV)
                            Point3DCol.Add(Punto3DV)

                            Dim PointVert As PolylineVertex3d


                            ' Vertices are appended in order, so the duplicated last point closes
                            ' the outline that Region.CreateFromCurves needs.
                            For Each Punto3DVert As Point3d In Point3DCol

                                PointVert = New PolylineVertex3d(Punto3DVert)
                                acPline3d.AppendVertex(PointVert)
                                currentTrans.AddNewlyCreatedDBObject(PointVert, True)

                            Next Punto3DVert

                            'creare ed usare sweep

                            Dim acDBObjColl As DBObjectCollection
                            acDBObjColl = New DBObjectCollection

                            acDBObjColl.Add(acPline3d)

                            Dim acDBReg As DBObjectCollection
                            acDBReg = New DBObjectCollection

                            ' The closed polyline becomes a region, and the first region returned
                            ' is used as the sweep profile.
                            acDBReg = Region.CreateFromCurves(acDBObjColl)

                            Dim acRegion As Region
                            acRegion = acDBReg(0)

                            acBlkTblRec.AppendEntity(acRegion)
                            currentTrans.AddNewlyCreatedDBObject(acRegion, True)

                            'creo linea
                            Dim pt01 As New Point3d(NXI, NYI, NZI)
                            Dim pt02 As New Point3d(NXF, NYF, NZF)
                            ' Straight path from start node to end node, so the solid spans the
                            ' member's full length.
                            Dim ln As New Line(pt01, pt02)

                            ' Set the default properties according to what's set 
                            ' in the database 
                            ln.SetDatabaseDefaults()

                            ' Add the line to the AutoCAD drawing 
                            acBlkTblRec.AppendEntity(ln)
                            currentTrans.AddNewlyCreatedDBObject(ln, True)

                            'crea solido
                            Dim asmSolid As New Solid3d()

                            Dim acSwOp As New SweepOptions()

                            asmSolid.SetDatabaseDefaults()

                            ' Sweep with default SweepOptions; the region is already perpendicular
                            ' to the path at its start.
                            asmSolid.CreateSweptSolid(acRegion, ln, acSwOp)

                            acBlkTblRec.AppendEntity(asmSolid)
                            currentTrans.AddNewlyCreatedDBObject(asmSolid, True)

                            ' Only the solid is kept; the profile, path and outline are erased in
                            ' the same transaction that created them.
                            acRegion.Erase()
                            ln.Erase()
                            acPline3d.Erase()

                            strLayerName = "0"
                            ' The current layer goes back to "0", which every drawing has, before
                            ' the commit.
                            acCurDb.Clayer = acBlkTblCP(strLayerName)

                            ' Save the new object to the database 
                            currentTrans.Commit()

                        End Using
                    End If
                End If
                '------------
4545:
            Next i

            ' A single regen after all elements refreshes the display, and then PRINCIPALE is
            ' hidden.
            Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.Regen()
            PRINCIPALE.Hide()

        End If


    End Sub


    ''' <summary>
    ''' Unlike Struttura3D, there is no SpiaAggiorna check, nothing is redrawn, and both layers are
    ''' kept even when emptied.
    ''' </summary>
    Public Sub EliminaStruttura3D()

        Dim acDoc As Autodesk.AutoCAD.ApplicationServices.Document = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database

        Using currentTrans As Transaction = acCurDb.TransactionManager.StartTransaction()

            Dim acBlkTbl As BlockTable
            acBlkTbl = currentTrans.GetObject(acCurDb.BlockTableId, OpenMode.ForRead)


            Dim acBlkTblRec As BlockTableRecord
            acBlkTblRec = currentTrans.GetObject(acBlkTbl(BlockTableRecord.ModelSpace), OpenMode.ForRead)

            'CANCELLA DISEGNO PRECEDENTE
            For Each ObjId As ObjectId In acBlkTblRec
                Try

                    Dim obj As Entity = currentTrans. _
                      GetObject(ObjId, OpenMode.ForWrite)

                    ' Entities on "Nodi 3D" are removed too; anything on other layers is left.
                    If obj.Layer = "Struttura 3D" Or obj.Layer = "Nodi 3D" Then

                        obj.Erase()

                    End If

                Catch

                    MsgBox("Problema con i layers!!")

                End Try
            Next

            ' One commit covers every erase; objects that threw were skipped after their message.
            currentTrans.Commit()

        End Using
        Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.Regen()

    End Sub

End Module
