' Reorients each descending element so that it runs upward. A row of MatriceTRePil whose end Z is
' below its start Z gets its endpoints, node numbers and the twelve values in columns 38 to 49
' reversed, and a new line is drawn for it. A first transaction looks for a model-space Line that
' matches such a row, using coordinates rounded to two decimals. When it finds one, it copies the
' exact coordinates into the row and erases the line. A second pass then rewrites each descending
' row, draws the line again from its lower point and sets SpiaElementoCapovolto. The first pass
' must run before the second so that the redrawn line uses unrounded coordinates.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.ApplicationServices
Partial Public Module CompilaStruttura

    Public Sub CapovolgiElemento()
        Dim PuntoIniX, PuntoIniY, PuntoIniZ, PuntoFinX, PuntoFinY, PuntoFinZ As Double
        Dim Con1Ang, Con2Ang, R, RoR, RoV, RRV, RV As Double
        Dim r1, v1, Sc, rv1 As Double
        Dim i, N, NodoI, NodoF, n1 As Integer
        Dim RR As String
        Dim Lin As Line
        Dim Ritto, Rovescio, RitRov As Double

        ' n1 ends on the first row of Nodi whose column 1 is empty.
        For n1 = 1 To UBound(Nodi)
            If Nodi(n1, 1) = Nothing Then Exit For
        Next

        ' i stops at the first row whose column 1 is empty, or one past the last row when none
        ' is. The loops below run over the filled rows, 1 to i - 1.
        For i = 1 To UBound(MatriceTRePil)
            If MatriceTRePil(i, 1) = Nothing Then Exit For
        Next


        Dim doc As Document = _
        Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
        Dim db As Database = doc.Database

        Using tr As Transaction = db.TransactionManager.StartTransaction()
            Dim bt As BlockTable = _
                    tr.GetObject(db.BlockTableId, OpenMode.ForRead)
            Dim btr As BlockTableRecord = tr.GetObject(bt(BlockTableRecord.ModelSpace), _
                                        OpenMode.ForRead)
            ' Each entity is opened for write so that a matching Line can be erased in place; an
            ' exception on any one entity shows a message and the loop moves on to the next.
            For Each btrId As ObjectId In btr
                Try
                    Dim ent As Entity = tr.GetObject(btrId, OpenMode.ForWrite)
                    If TypeOf (ent) Is Line Then
                        Lin = ent
                        ' Coordinates are rounded to two decimals so they can be compared for
                        ' exact equality with the rounded values held in columns 8 to 13; Con1Ang
                        ' and Con2Ang hold the start and end Z.
                        PuntoIniX = Math.Round(Lin.StartPoint.Coordinate(0), 2)
                        PuntoIniY = Math.Round(Lin.StartPoint.Coordinate(1), 2)
                        Con1Ang = Math.Round(Lin.StartPoint.Coordinate(2), 2)
                        PuntoFinX = Math.Round(Lin.EndPoint.Coordinate(0), 2)
                        PuntoFinY = Math.Round(Lin.EndPoint.Coordinate(1), 2)
                        Con2Ang = Math.Round(Lin.EndPoint.Coordinate(2), 2)
                        For N = 1 To i - 1
                            If MatriceTRePil(N, 8) = PuntoIniX And _
                               MatriceTRePil(N, 9) = PuntoIniY And _
                                MatriceTRePil(N, 10) = Con1Ang And _
                               MatriceTRePil(N, 11) = PuntoFinX And _
                               MatriceTRePil(N, 12) = PuntoFinY And _
                               MatriceTRePil(N, 13) = Con2Ang Then
                                ' Only a descending line is changed. The row takes the unrounded
                                ' coordinates so that the line drawn later keeps its exact
                                ' geometry, and the old line is erased. For example, a line from
                                ' (0,0,3) to (0,0,0) matches a row holding those values and is
                                ' removed.
                                If Con2Ang < Con1Ang Then
                                    MatriceTRePil(N, 8) = Lin.StartPoint.Coordinate(0)
                                    MatriceTRePil(N, 9) = Lin.StartPoint.Coordinate(1)
                                    MatriceTRePil(N, 10) = Lin.StartPoint.Coordinate(2)
                                    MatriceTRePil(N, 11) = Lin.EndPoint.Coordinate(0)
                                    MatriceTRePil(N, 12) = Lin.EndPoint.Coordinate(1)
                                    MatriceTRePil(N, 13) = Lin.EndPoint.Coordinate(2)
                                    ent.Erase()
                                End If
                            End If
                        Next

                    End If
                Catch
                    MsgBox("Problema con i layers!!")
                End Try
            Next
            tr.Commit()
        End Using

        ' Each row gets its own transaction, which is committed only when the row is flipped.
        For N = 1 To i - 1
            Using tr As Transaction = db.TransactionManager.StartTransaction()
                PuntoIniX = MatriceTRePil(N, 8)
                PuntoFinX = MatriceTRePil(N, 11)
                PuntoIniY = MatriceTRePil(N, 9)
                PuntoFinY = MatriceTRePil(N, 12)
                PuntoIniZ = MatriceTRePil(N, 10)
                PuntoFinZ = MatriceTRePil(N, 13)
                NodoI = MatriceTRePil(N, 4)
                NodoF = MatriceTRePil(N, 6)
                R = MatriceTRePil(N, 38)
                RV = MatriceTRePil(N, 39)
                RRV = MatriceTRePil(N, 40)
                r1 = MatriceTRePil(N, 41)
                RoR = MatriceTRePil(N, 42)
                rv1 = MatriceTRePil(N, 43)
                v1 = MatriceTRePil(N, 44)
                RoV = MatriceTRePil(N, 45)
                Sc = MatriceTRePil(N, 46)
                Ritto = MatriceTRePil(N, 47)
                Rovescio = MatriceTRePil(N, 48)
                RitRov = MatriceTRePil(N, 49)
                Dim PuntoI As New Point3d(PuntoIniX, PuntoIniY, PuntoIniZ)
                Dim PuntoF As New Point3d(PuntoFinX, PuntoFinY, PuntoFinZ)

                ' Flipping swaps the node numbers in columns 4 and 6 and the endpoints in columns
                ' 8–10 and 11–13, rounded back to two decimals. For example, NodoI 7 and NodoF 5
                ' with Z going from 3 down to 0 become column 4 = 5, column 6 = 7, start Z 0 and
                ' end Z 3.
                If PuntoFinZ < PuntoIniZ Then
                    SpiaElementoCapovolto = True
                    MatriceTRePil(N, 4) = NodoF
                    MatriceTRePil(N, 6) = NodoI
                    MatriceTRePil(N, 8) = Math.Round(PuntoFinX, 2)
                    MatriceTRePil(N, 9) = Math.Round(PuntoFinY, 2)
                    MatriceTRePil(N, 10) = Math.Round(PuntoFinZ, 2)
                    MatriceTRePil(N, 11) = Math.Round(PuntoIniX, 2)
                    MatriceTRePil(N, 12) = Math.Round(PuntoIniY, 2)
                    MatriceTRePil(N, 13) = Math.Round(PuntoIniZ, 2)

                    ' Columns 38–49 hold four groups of three, written back in reverse group
                    ' order: 47–49 go to 38–40, 44–46 to 41–43, 41–43 to 44–46 and 38–40 to 47–49,
                    ' with the order kept inside each group.
                    MatriceTRePil(N, 38) = Ritto
                    MatriceTRePil(N, 39) = Rovescio
                    MatriceTRePil(N, 40) = RitRov
                    MatriceTRePil(N, 41) = v1
                    MatriceTRePil(N, 42) = RoV
                    MatriceTRePil(N, 43) = Sc
                    MatriceTRePil(N, 44) = r1
                    MatriceTRePil(N, 45) = RoR
                    MatriceTRePil(N, 46) = rv1
                    MatriceTRePil(N, 47) = R
                    MatriceTRePil(N, 48) = RV
                    MatriceTRePil(N, 49) = RRV

                    ' The layer named in column 3 is made current so that SetDatabaseDefaults puts
                    ' the new line on it; layer "0" is made current again afterwards.
                    Dim lt As LayerTable = tr.GetObject(db.LayerTableId, OpenMode.ForRead)
                    RR = MatriceTRePil(N, 3)
                    db.Clayer = lt(RR)
                    Dim bt As BlockTable = tr.GetObject(db.BlockTableId, OpenMode.ForRead)
                    Dim btr As BlockTableRecord = tr.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForWrite)

                    ' The line runs from PuntoF to PuntoI, so it starts at the lower point and
                    ' agrees with the swapped row; its colour index comes from column 27.
                    Lin = New Line(PuntoF, PuntoI)
                    Lin.SetDatabaseDefaults()
                    Lin.ColorIndex = MatriceTRePil(N, 27)
                    btr.AppendEntity(Lin)
                    tr.AddNewlyCreatedDBObject(Lin, True)

                    RR = "0"
                    db.Clayer = lt(RR)
                    tr.Commit()
                End If
            End Using
        Next
        ' Regenerating shows the erased and newly drawn lines in the active document.
        Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.Regen()

    End Sub

End Module
