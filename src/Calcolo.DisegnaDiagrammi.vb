' Draws the internal-force diagrams of one element, row i of MatriceElementiGlob, as 3D polylines
' in the model space of the active AutoCAD drawing. DisegnaDiagrammi first makes sure six "Diagr"
' layers exist. It then builds a rotation matrix from the element's end coordinates and roll
' angle. For each of six result columns of MatriceSollElemento, it scales nine station values,
' rotates them from element axes to global axes and offsets them to the start node.
' MatriceElementiGlob, MatriceSollElemento and the scale text boxes on PRINCIPALE are only read,
' so MatriceSollElemento must already hold the results of element i when the method is called.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.Runtime
Imports System.Math
Imports Microsoft.Office.Interop

Partial Module Calcolo

#Region "ENERGIEMENU"

#End Region

#Region "Disegna_diagrammi"

    ''' <summary>
    ''' Takes i, the row index of the element in MatriceElementiGlob. Produces six open polylines,
    ''' one for each yyOrd value from 2 to 7, each running from the start node through the nine
    ''' scaled ordinates to the end node, so every diagram outline begins and ends on the element's
    ''' nodes. Each polyline is committed in its own transaction, and the current layer is reset to
    ''' "0" after each one.
    ''' </summary>
    Public Sub DisegnaDiagrammi(ByVal i As Integer)

        'BORDO
        Dim acDocCorref As Document = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
        '*** Get the current document and database
        Dim acCurDb As Database = acDocCorref.Database

        ' Layer creation runs in its own transaction before any drawing, so the per-diagram
        ' transactions below can find the layers with Lt.Has and make them current. A missing
        ' layer is added with default properties. A layer that already exists is left as it is, so
        ' repeated calls for further elements create nothing new.
        Using trbordo As Transaction = acCurDb.TransactionManager.StartTransaction()
            Dim Lt As LayerTable = DirectCast(trbordo.GetObject(acCurDb.LayerTableId, OpenMode.ForRead), LayerTable)
            If Not Lt.Has("Diagr N") Then
                Lt.UpgradeOpen()
                Dim ltr As New LayerTableRecord
                ltr.Name = "Diagr N"
                Lt.Add(ltr)
                trbordo.AddNewlyCreatedDBObject(ltr, True)
            End If
            If Not Lt.Has("Diagr Ty") Then
                Lt.UpgradeOpen()
                Dim ltr As New LayerTableRecord
                ltr.Name = "Diagr Ty"
                Lt.Add(ltr)
                trbordo.AddNewlyCreatedDBObject(ltr, True)
            End If
            If Not Lt.Has("Diagr Tz") Then
                Lt.UpgradeOpen()
                Dim ltr As New LayerTableRecord
                ltr.Name = "Diagr Tz"
                Lt.Add(ltr)
                trbordo.AddNewlyCreatedDBObject(ltr, True)
            End If
            If Not Lt.Has("Diagr Mx") Then
                Lt.UpgradeOpen()
                Dim ltr As New LayerTableRecord
                ltr.Name = "Diagr Mx"
                Lt.Add(ltr)
                trbordo.AddNewlyCreatedDBObject(ltr, True)
            End If
            If Not Lt.Has("Diagr My") Then
                Lt.UpgradeOpen()
                Dim ltr As New LayerTableRecord
                ltr.Name = "Diagr My"
                Lt.Add(ltr)
                trbordo.AddNewlyCreatedDBObject(ltr, True)
            End If
            If Not Lt.Has("Diagr Mz") Then
                Lt.UpgradeOpen()
                Dim ltr As New LayerTableRecord
                ltr.Name = "Diagr Mz"
                Lt.Add(ltr)
                trbordo.AddNewlyCreatedDBObject(ltr, True)
            End If
            ' The commit makes the new layers part of the database; the drawing transactions that
            ' follow rely on them being there.
            trbordo.Commit()
        End Using

        'trasformo p dist in un carico
        Dim elementoTRF As Integer
        Dim p As Double
        ' For an element typed "TRF", column 30 is read as a whole count and multiplies the column
        ' 14 value. For any other type, p is the column 14 value as it is.
        If MatriceElementiGlob(i, 2) = "TRF" Then
            elementoTRF = MatriceElementiGlob(i, 30)
            p = MatriceElementiGlob(i, 14) * elementoTRF
        Else
            p = MatriceElementiGlob(i, 14)
        End If

        'mi servono le coordinate degli estremi dell'elemento e le sue
        'proiezioni per ricavare i coseni direttori
        Dim nx1, ny1, nz1, nx2, ny2, nz2 As Double
        ' Columns 8 to 10 and 11 to 13 of the element row hold the start and end node coordinates.
        ' The start node is the origin added to every drawn point, and the end node is the last
        ' vertex of each polyline.
        nx1 = MatriceElementiGlob(i, 8)
        ny1 = MatriceElementiGlob(i, 9)
        nz1 = MatriceElementiGlob(i, 10)
        nx2 = MatriceElementiGlob(i, 11)
        ny2 = MatriceElementiGlob(i, 12)
        nz2 = MatriceElementiGlob(i, 13)
        Dim grad, rad, pigreco As Double
        pigreco = 3.14159265358979
        ' Column 28 is an angle in degrees, converted to radians. It is used only through seng and
        ' cosg, which turn the second and third local axes about the element axis.
        grad = MatriceElementiGlob(i, 28)
        rad = grad * pigreco / 180
        Dim sena, senb, seng, cosa, cosb, cosg As Double
        seng = Sin(rad)
        ' With L the full length and Lxy its plan projection, senb = -dz/L and cosb = Lxy/L, while
        ' sena = dy/Lxy and cosa = dx/Lxy. A vertical element has Lxy = 0, so the checks below set
        ' sena = 0 and cosa = 1 instead of dividing by zero. Coincident end nodes give L = 0,
        ' which makes senb and cosb NaN.
        senb = -(nz2 - nz1) / Sqrt((nx2 - nx1) ^ 2 + (ny2 - ny1) ^ 2 + (nz2 - nz1) ^ 2)
        If ny2 = ny1 And nx2 = nx1 Then
            sena = 0
        Else
            sena = (ny2 - ny1) / Sqrt((nx2 - nx1) ^ 2 + (ny2 - ny1) ^ 2)
        End If
        cosg = Cos(rad)
        cosb = Sqrt((nx2 - nx1) ^ 2 + (ny2 - ny1) ^ 2) / Sqrt((nx2 - nx1) ^ 2 + (ny2 - ny1) ^ 2 + (nz2 - nz1) ^ 2)
        If ny2 = ny1 And nx2 = nx1 Then
            cosa = 1
        Else
            cosa = (nx2 - nx1) / Sqrt((nx2 - nx1) ^ 2 + (ny2 - ny1) ^ 2)
        End If

        ' Only indices 1 to 3 are used in these arrays; index 0 stays at zero and is never read.
        Dim MatriceRot(3, 3) As Double
        Dim MatriceinvRot(3, 3) As Double

        Dim CoeffAls(3) As Double
        Dim CoeffTx(3) As Double
        Dim CoeffTy(3) As Double
        Dim CoeffTz(3) As Double
        Dim CoeffMxli(3) As Double
        Dim CoeffMyli(3) As Double
        Dim CoeffMzli(3) As Double
        Dim CoeffMxls(3) As Double
        Dim CoeffRx(3) As Double
        Dim CoeffTr(3) As Double
        Dim MatSollM(3) As Double
        Dim MatSollAls(3) As Double
        Dim MatSollTx(3) As Double
        Dim MatSollTy(3) As Double
        Dim MatSollTz(3) As Double
        Dim MatSollMxli(3) As Double
        Dim MatSollMyli(3) As Double
        Dim MatSollMzli(3) As Double
        Dim MatSollMxls(3) As Double
        Dim MatSollRx(3) As Double
        Dim MatSollTr(3) As Double
        Dim MatSollQl(3) As Double

        'Calcolo dei coeff Als e tutti gli altri.

        Dim xOrd, yyOrd, zOrd As Integer

        'Carico MatriceRot = (R) e MatriceinvRot = (R)trasposta  
        'https://stackoverflow.com/questions/1506320/invert-rotation-matrix-3x3

        For zOrd = 1 To 3
            For xOrd = 1 To 3
                MatriceRot(zOrd, xOrd) = 0
            Next
        Next

        ' Row 1 works out to (dx, dy, dz)/L, the unit vector along the element; rows 2 and 3 are
        ' the transverse axes turned by the angle from column 28. Example: element (0,0,0) to
        ' (0,0,3) with angle 0 gives sena 0, cosa 1, senb -1 and cosb 0, so the rows are (0,0,1),
        ' (0,1,0) and (-1,0,0).
        MatriceRot(1, 1) = cosa * cosb
        MatriceRot(1, 2) = sena * cosb
        MatriceRot(1, 3) = -senb
        MatriceRot(2, 1) = cosa * senb * seng - sena * cosg
        MatriceRot(2, 2) = sena * senb * seng + cosa * cosg
        MatriceRot(2, 3) = cosb * seng
        MatriceRot(3, 1) = cosa * senb * cosg + sena * seng
        MatriceRot(3, 2) = sena * senb * cosg - cosa * seng
        MatriceRot(3, 3) = cosb * cosg

        ' The rows of MatriceRot are orthonormal, so its transpose is its inverse. MatriceinvRot
        ' therefore maps a vector given in element axes back to global axes.
        For xOrd = 1 To 3
            For yyOrd = 1 To 3
                MatriceinvRot(xOrd, yyOrd) = MatriceRot(yyOrd, xOrd)
            Next
        Next

        'TRASFORMAZIONE

        Dim ScalaN, ScalaTy, ScalaTz, ScalaMxg, ScalaMyg, ScalaMzg As Double
        ' An empty box falls back to 100. Any other text is read with Val, which takes the point
        ' as the decimal separator, and "0" gives infinite or NaN ordinates instead of an error.
        If PRINCIPALE.TextBoxScalaDiagrN.Text = "" Then ScalaN = 100 Else ScalaN = Val(PRINCIPALE.TextBoxScalaDiagrN.Text)
        If PRINCIPALE.TextBoxScalaDiagrTy.Text = "" Then ScalaTy = 100 Else ScalaTy = Val(PRINCIPALE.TextBoxScalaDiagrTy.Text)
        If PRINCIPALE.TextBoxScalaDiagrTz.Text = "" Then ScalaTz = 100 Else ScalaTz = Val(PRINCIPALE.TextBoxScalaDiagrTz.Text)
        If PRINCIPALE.TextBoxScalaDiagrMx.Text = "" Then ScalaMxg = 100 Else ScalaMxg = Val(PRINCIPALE.TextBoxScalaDiagrMx.Text)
        If PRINCIPALE.TextBoxScalaDiagrMy.Text = "" Then ScalaMyg = 100 Else ScalaMyg = Val(PRINCIPALE.TextBoxScalaDiagrMy.Text)
        If PRINCIPALE.TextBoxScalaDiagrMz.Text = "" Then ScalaMzg = 100 Else ScalaMzg = Val(PRINCIPALE.TextBoxScalaDiagrMz.Text)

        ' Indexed by yyOrd, so each result column of MatriceSollElemento is divided by its own
        ' scale; indices 0 and 1 stay unused.
        Dim MatriceSollScala(7) As Double
        MatriceSollScala(2) = ScalaN
        MatriceSollScala(3) = ScalaTy
        MatriceSollScala(4) = ScalaTz
        MatriceSollScala(5) = ScalaMxg
        MatriceSollScala(6) = ScalaMyg
        MatriceSollScala(7) = ScalaMzg

        ' yyOrd picks the column of MatriceSollElemento to plot and, further down, the layer and
        ' colour. The values 2 to 7 go, in order, to "Diagr N", "Diagr Ty", "Diagr Tz", "Diagr
        ' Mx", "Diagr My" and "Diagr Mz".
        For yyOrd = 2 To 7

            ' Columns 2, 4, 5 and 6 are plotted along the third local axis and columns 3 and 7
            ' along the second. The two branches differ only in which local component receives the
            ' scaled ordinate.
            If yyOrd = 2 Or yyOrd = 4 Or yyOrd = 5 Or yyOrd = 6 Then

                ' A zero local vector, so CoeffAls lands exactly on the start node and opens the
                ' polyline there.
                MatSollAls(1) = 0
                MatSollAls(2) = 0
                MatSollAls(3) = 0
                ' Rows 0, 2, ..., 16 give nine stations. Column 1 becomes the first local
                ' component, the distance along the element axis, and the yyOrd column divided by
                ' its scale becomes the offset. Example for an element along global x with angle
                ' 0, so MatriceinvRot is the identity: a station at 2 with value 50 and scale 100
                ' gives the local vector (2, 0, 0.5).
                MatSollTx(1) = MatriceSollElemento(0, 1)
                MatSollTx(2) = 0
                MatSollTx(3) = MatriceSollElemento(0, yyOrd) / MatriceSollScala(yyOrd)
                MatSollTy(1) = MatriceSollElemento(2, 1)
                MatSollTy(2) = 0
                MatSollTy(3) = MatriceSollElemento(2, yyOrd) / MatriceSollScala(yyOrd)
                MatSollTz(1) = MatriceSollElemento(4, 1)
                MatSollTz(2) = 0
                MatSollTz(3) = MatriceSollElemento(4, yyOrd) / MatriceSollScala(yyOrd)
                MatSollMxli(1) = MatriceSollElemento(6, 1)
                MatSollMxli(2) = 0
                MatSollMxli(3) = MatriceSollElemento(6, yyOrd) / MatriceSollScala(yyOrd)
                MatSollMyli(1) = MatriceSollElemento(8, 1)
                MatSollMyli(2) = 0
                MatSollMyli(3) = MatriceSollElemento(8, yyOrd) / MatriceSollScala(yyOrd)
                MatSollMzli(1) = MatriceSollElemento(10, 1)
                MatSollMzli(2) = 0
                MatSollMzli(3) = MatriceSollElemento(10, yyOrd) / MatriceSollScala(yyOrd)
                MatSollMxls(1) = MatriceSollElemento(12, 1)
                MatSollMxls(2) = 0
                MatSollMxls(3) = MatriceSollElemento(12, yyOrd) / MatriceSollScala(yyOrd)
                MatSollRx(1) = MatriceSollElemento(14, 1)
                MatSollRx(2) = 0
                MatSollRx(3) = MatriceSollElemento(14, yyOrd) / MatriceSollScala(yyOrd)
                MatSollTr(1) = MatriceSollElemento(16, 1)
                MatSollTr(2) = 0
                MatSollTr(3) = MatriceSollElemento(16, yyOrd) / MatriceSollScala(yyOrd)
                MatSollQl(1) = p
                MatSollQl(2) = 0
                MatSollQl(3) = 0

                ' The Coeff arrays are accumulated with additions in the product below, so they
                ' are cleared on every pass. Otherwise the ordinates of the previous diagram would
                ' be added into the current one.
                For xOrd = 1 To 3
                    CoeffAls(xOrd) = 0
                    CoeffTx(xOrd) = 0
                    CoeffTy(xOrd) = 0
                    CoeffTz(xOrd) = 0
                    CoeffMxli(xOrd) = 0
                    CoeffMyli(xOrd) = 0
                    CoeffMzli(xOrd) = 0
                    CoeffMxls(xOrd) = 0
                    CoeffRx(xOrd) = 0
                    CoeffTr(xOrd) = 0
                    MatSollM(xOrd) = 0
                Next

                ' Each Coeff vector becomes MatriceinvRot times the matching MatSoll vector, that
                ' is, the local offset expressed in global axes.
                For xOrd = 1 To 3
                    For zOrd = 1 To 3
                        CoeffAls(xOrd) = CoeffAls(xOrd) + MatriceinvRot(xOrd, zOrd) * MatSollAls(zOrd)
                        CoeffTx(xOrd) = CoeffTx(xOrd) + MatriceinvRot(xOrd, zOrd) * MatSollTx(zOrd)
                        CoeffTy(xOrd) = CoeffTy(xOrd) + MatriceinvRot(xOrd, zOrd) * MatSollTy(zOrd)
                        CoeffTz(xOrd) = CoeffTz(xOrd) + MatriceinvRot(xOrd, zOrd) * MatSollTz(zOrd)
                        CoeffMxli(xOrd) = CoeffMxli(xOrd) + MatriceinvRot(xOrd, zOrd) * MatSollMxli(zOrd)
                        CoeffMyli(xOrd) = CoeffMyli(xOrd) + MatriceinvRot(xOrd, zOrd) * MatSollMyli(zOrd)
                        CoeffMzli(xOrd) = CoeffMzli(xOrd) + MatriceinvRot(xOrd, zOrd) * MatSollMzli(zOrd)
                        CoeffMxls(xOrd) = CoeffMxls(xOrd) + MatriceinvRot(xOrd, zOrd) * MatSollMxls(zOrd)
                        CoeffRx(xOrd) = CoeffRx(xOrd) + MatriceinvRot(xOrd, zOrd) * MatSollRx(zOrd)
                        CoeffTr(xOrd) = CoeffTr(xOrd) + MatriceinvRot(xOrd, zOrd) * MatSollTr(zOrd)
                    Next
                Next

                ' For "TRF", the closing point is the end node of the row elementoTRF - 1 places
                ' after i, while the rotation above still uses row i's own end node. Overwriting
                ' nx2, ny2 and nz2 here does not change the matrix that has already been built.
                If MatriceElementiGlob(i, 2) = "TRF" Then

                    nx2 = MatriceElementiGlob(i + elementoTRF - 1, 11)
                    ny2 = MatriceElementiGlob(i + elementoTRF - 1, 12)
                    nz2 = MatriceElementiGlob(i + elementoTRF - 1, 13)

                    MatSollM(1) = nx2
                    MatSollM(2) = ny2
                    MatSollM(3) = nz2

                Else

                    MatSollM(1) = nx2
                    MatSollM(2) = ny2
                    MatSollM(3) = nz2

                End If

                ' Adding the start node turns each rotated offset into an absolute point.
                ' Continuing the example, a start node at (1, 1, 0) moves (2, 0, 0.5) to (3, 1,
                ' 0.5).
                For xOrd = 1 To 3

                    Dim poss(3) As Double
                    poss(1) = nx1
                    poss(2) = ny1
                    poss(3) = nz1

                    CoeffAls(xOrd) = CoeffAls(xOrd) + poss(xOrd)
                    CoeffTx(xOrd) = CoeffTx(xOrd) + poss(xOrd)
                    CoeffTy(xOrd) = CoeffTy(xOrd) + poss(xOrd)
                    CoeffTz(xOrd) = CoeffTz(xOrd) + poss(xOrd)
                    CoeffMxli(xOrd) = CoeffMxli(xOrd) + poss(xOrd)
                    CoeffMyli(xOrd) = CoeffMyli(xOrd) + poss(xOrd)
                    CoeffMzli(xOrd) = CoeffMzli(xOrd) + poss(xOrd)
                    CoeffMxls(xOrd) = CoeffMxls(xOrd) + poss(xOrd)
                    CoeffRx(xOrd) = CoeffRx(xOrd) + poss(xOrd)
                    CoeffTr(xOrd) = CoeffTr(xOrd) + poss(xOrd)

                Next

            Else

                ' The same steps as the branch above, but the scaled value goes into the second
                ' local component. With an identity MatriceinvRot, a station at 2 with value 50
                ' and scale 100 gives (2, 0.5, 0).
                MatSollAls(1) = 0
                MatSollAls(2) = 0
                MatSollAls(3) = 0
                MatSollTx(1) = MatriceSollElemento(0, 1)
                MatSollTx(2) = MatriceSollElemento(0, yyOrd) / MatriceSollScala(yyOrd)
                MatSollTx(3) = 0
                MatSollTy(1) = MatriceSollElemento(2, 1)
                MatSollTy(2) = MatriceSollElemento(2, yyOrd) / MatriceSollScala(yyOrd)
                MatSollTy(3) = 0
                MatSollTz(1) = MatriceSollElemento(4, 1)
                MatSollTz(2) = MatriceSollElemento(4, yyOrd) / MatriceSollScala(yyOrd)
                MatSollTz(3) = 0
                MatSollMxli(1) = MatriceSollElemento(6, 1)
                MatSollMxli(2) = MatriceSollElemento(6, yyOrd) / MatriceSollScala(yyOrd)
                MatSollMxli(3) = 0
                MatSollMyli(1) = MatriceSollElemento(8, 1)
                MatSollMyli(2) = MatriceSollElemento(8, yyOrd) / MatriceSollScala(yyOrd)
                MatSollMyli(3) = 0
                MatSollMzli(1) = MatriceSollElemento(10, 1)
                MatSollMzli(2) = MatriceSollElemento(10, yyOrd) / MatriceSollScala(yyOrd)
                MatSollMzli(3) = 0
                MatSollMxls(1) = MatriceSollElemento(12, 1)
                MatSollMxls(2) = MatriceSollElemento(12, yyOrd) / MatriceSollScala(yyOrd)
                MatSollMxls(3) = 0
                MatSollRx(1) = MatriceSollElemento(14, 1)
                MatSollRx(2) = MatriceSollElemento(14, yyOrd) / MatriceSollScala(yyOrd)
                MatSollRx(3) = 0
                MatSollTr(1) = MatriceSollElemento(16, 1)
                MatSollTr(2) = MatriceSollElemento(16, yyOrd) / MatriceSollScala(yyOrd)
                MatSollTr(3) = 0
                MatSollQl(1) = p
                MatSollQl(2) = 0
                MatSollQl(3) = 0

                For xOrd = 1 To 3
                    CoeffAls(xOrd) = 0
                    CoeffTx(xOrd) = 0
                    CoeffTy(xOrd) = 0
                    CoeffTz(xOrd) = 0
                    CoeffMxli(xOrd) = 0
                    CoeffMyli(xOrd) = 0
                    CoeffMzli(xOrd) = 0
                    CoeffMxls(xOrd) = 0
                    CoeffRx(xOrd) = 0
                    CoeffTr(xOrd) = 0
                    MatSollM(xOrd) = 0
                Next

                For xOrd = 1 To 3
                    For zOrd = 1 To 3
                        CoeffAls(xOrd) = CoeffAls(xOrd) + MatriceinvRot(xOrd, zOrd) * MatSollAls(zOrd)
                        CoeffTx(xOrd) = CoeffTx(xOrd) + MatriceinvRot(xOrd, zOrd) * MatSollTx(zOrd)
                        CoeffTy(xOrd) = CoeffTy(xOrd) + MatriceinvRot(xOrd, zOrd) * MatSollTy(zOrd)
                        CoeffTz(xOrd) = CoeffTz(xOrd) + MatriceinvRot(xOrd, zOrd) * MatSollTz(zOrd)
                        CoeffMxli(xOrd) = CoeffMxli(xOrd) + MatriceinvRot(xOrd, zOrd) * MatSollMxli(zOrd)
                        CoeffMyli(xOrd) = CoeffMyli(xOrd) + MatriceinvRot(xOrd, zOrd) * MatSollMyli(zOrd)
                        CoeffMzli(xOrd) = CoeffMzli(xOrd) + MatriceinvRot(xOrd, zOrd) * MatSollMzli(zOrd)
                        CoeffMxls(xOrd) = CoeffMxls(xOrd) + MatriceinvRot(xOrd, zOrd) * MatSollMxls(zOrd)
                        CoeffRx(xOrd) = CoeffRx(xOrd) + MatriceinvRot(xOrd, zOrd) * MatSollRx(zOrd)
                        CoeffTr(xOrd) = CoeffTr(xOrd) + MatriceinvRot(xOrd, zOrd) * MatSollTr(zOrd)
                    Next
                Next

                If MatriceElementiGlob(i, 2) = "TRF" Then

                    nx2 = MatriceElementiGlob(i + elementoTRF - 1, 11)
                    ny2 = MatriceElementiGlob(i + elementoTRF - 1, 12)
                    nz2 = MatriceElementiGlob(i + elementoTRF - 1, 13)

                    MatSollM(1) = nx2
                    MatSollM(2) = ny2
                    MatSollM(3) = nz2

                Else

                    MatSollM(1) = nx2
                    MatSollM(2) = ny2
                    MatSollM(3) = nz2

                End If

                For xOrd = 1 To 3

                    Dim poss(3) As Double
                    poss(1) = nx1
                    poss(2) = ny1
                    poss(3) = nz1

                    CoeffAls(xOrd) = CoeffAls(xOrd) + poss(xOrd)
                    CoeffTx(xOrd) = CoeffTx(xOrd) + poss(xOrd)
                    CoeffTy(xOrd) = CoeffTy(xOrd) + poss(xOrd)
                    CoeffTz(xOrd) = CoeffTz(xOrd) + poss(xOrd)
                    CoeffMxli(xOrd) = CoeffMxli(xOrd) + poss(xOrd)
                    CoeffMyli(xOrd) = CoeffMyli(xOrd) + poss(xOrd)
                    CoeffMzli(xOrd) = CoeffMzli(xOrd) + poss(xOrd)
                    CoeffMxls(xOrd) = CoeffMxls(xOrd) + poss(xOrd)
                    CoeffRx(xOrd) = CoeffRx(xOrd) + poss(xOrd)
                    CoeffTr(xOrd) = CoeffTr(xOrd) + poss(xOrd)

                Next

            End If

            ' One transaction per diagram, so each polyline and its vertices are committed
            ' independently of the other five.
            Using transT As Transaction = acCurDb.TransactionManager.StartTransaction()

                Dim acBlkTbl As BlockTable
                acBlkTbl = transT.GetObject(acCurDb.BlockTableId, OpenMode.ForRead)
                Dim acBlkTblRec As BlockTableRecord
                acBlkTblRec = transT.GetObject(acBlkTbl(BlockTableRecord.ModelSpace),
                                                                OpenMode.ForWrite)

                ' The layer is made current before SetDatabaseDefaults, and that is what places
                ' the polyline on it. If a layer were missing, the current layer would simply stay
                ' as it was.
                Dim Lt As LayerTable = DirectCast(transT.GetObject(acCurDb.LayerTableId, OpenMode.ForRead), LayerTable)

                Dim nomeLayer As String

                ' Only one of these six checks matches a given yyOrd. Clayer takes the layer's
                ' ObjectId, which the indexer on the layer table returns.
                If yyOrd = 2 Then
                    nomeLayer = "Diagr N"
                    If Lt.Has(nomeLayer) Then
                        acCurDb.Clayer = Lt(nomeLayer)
                    End If
                End If
                If yyOrd = 3 Then
                    nomeLayer = "Diagr Ty"
                    If Lt.Has(nomeLayer) Then
                        acCurDb.Clayer = Lt(nomeLayer)
                    End If
                End If
                If yyOrd = 4 Then
                    nomeLayer = "Diagr Tz"
                    If Lt.Has(nomeLayer) Then
                        acCurDb.Clayer = Lt(nomeLayer)
                    End If
                End If
                If yyOrd = 5 Then
                    nomeLayer = "Diagr Mx"
                    If Lt.Has(nomeLayer) Then
                        acCurDb.Clayer = Lt(nomeLayer)
                    End If
                End If
                If yyOrd = 6 Then
                    nomeLayer = "Diagr My"
                    If Lt.Has(nomeLayer) Then
                        acCurDb.Clayer = Lt(nomeLayer)
                    End If
                End If
                If yyOrd = 7 Then
                    nomeLayer = "Diagr Mz"
                    If Lt.Has(nomeLayer) Then
                        acCurDb.Clayer = Lt(nomeLayer)
                    End If
                End If

                '3D
                Dim puntoAA1 As Autodesk.AutoCAD.Geometry.Point3d = New Autodesk.AutoCAD.Geometry.Point3d(CoeffAls(1),
                                                           CoeffAls(2),
                                                           CoeffAls(3))

                Dim puntoTx As Autodesk.AutoCAD.Geometry.Point3d = New Autodesk.AutoCAD.Geometry.Point3d(CoeffTx(1),
                                                           CoeffTx(2),
                                                           CoeffTx(3))

                Dim puntoTy As Autodesk.AutoCAD.Geometry.Point3d = New Autodesk.AutoCAD.Geometry.Point3d(CoeffTy(1),
                                                           CoeffTy(2),
                                                           CoeffTy(3))

                Dim puntoTz As Autodesk.AutoCAD.Geometry.Point3d = New Autodesk.AutoCAD.Geometry.Point3d(CoeffTz(1),
                                                           CoeffTz(2),
                                                           CoeffTz(3))

                Dim puntoMxli As Autodesk.AutoCAD.Geometry.Point3d = New Autodesk.AutoCAD.Geometry.Point3d(CoeffMxli(1),
                                                           CoeffMxli(2),
                                                           CoeffMxli(3))

                Dim puntoMyli As Autodesk.AutoCAD.Geometry.Point3d = New Autodesk.AutoCAD.Geometry.Point3d(CoeffMyli(1),
                                                           CoeffMyli(2),
                                                           CoeffMyli(3))

                Dim puntoMzli As Autodesk.AutoCAD.Geometry.Point3d = New Autodesk.AutoCAD.Geometry.Point3d(CoeffMzli(1),
                                                           CoeffMzli(2),
                                                           CoeffMzli(3))

                Dim puntoMxls As Autodesk.AutoCAD.Geometry.Point3d = New Autodesk.AutoCAD.Geometry.Point3d(CoeffMxls(1),
                                                           CoeffMxls(2),
                                                           CoeffMxls(3))

                Dim puntoRx As Autodesk.AutoCAD.Geometry.Point3d = New Autodesk.AutoCAD.Geometry.Point3d(CoeffRx(1),
                                                           CoeffRx(2),
                                                           CoeffRx(3))

                Dim puntoTr As Autodesk.AutoCAD.Geometry.Point3d = New Autodesk.AutoCAD.Geometry.Point3d(CoeffTr(1),
                                                           CoeffTr(2),
                                                           CoeffTr(3))

                ' puntoM holds the end node chosen above, which becomes the last vertex of every
                ' polyline.
                Dim puntoM As Autodesk.AutoCAD.Geometry.Point3d = New Autodesk.AutoCAD.Geometry.Point3d(MatSollM(1),
                                                           MatSollM(2),
                                                           MatSollM(3))

                '------ defining the polyline's segments
                Dim pl As New Polyline3d
                ' SetDatabaseDefaults gives the entity the database's current layer and default
                ' properties, which is why Clayer is switched before this call.
                pl.SetDatabaseDefaults()

                ' Columns 2 to 4 are drawn with colour index 1 and columns 5 to 7 with colour
                ' index 5, replacing the default colour set just above.
                If yyOrd = 2 Or yyOrd = 3 Or yyOrd = 4 Then
                    pl.ColorIndex = 1
                Else
                    pl.ColorIndex = 5
                End If

                ' The polyline is appended to model space and registered with the transaction
                ' before any vertex is added. Each vertex is then registered as a new object in
                ' turn.
                acBlkTblRec.AppendEntity(pl)
                transT.AddNewlyCreatedDBObject(pl, True)

                ' The vertex order is the start node, then the nine stations in row order 0, 2,
                ' ..., 16, then the end node, giving eleven vertices on an open polyline.
                Dim points As New Point3dCollection()
                points.Add(puntoAA1)
                points.Add(puntoTx)
                points.Add(puntoTy)
                points.Add(puntoTz)
                points.Add(puntoMxli)
                points.Add(puntoMyli)
                points.Add(puntoMzli)
                points.Add(puntoMxls)
                points.Add(puntoRx)
                points.Add(puntoTr)
                points.Add(puntoM)

                Dim vtx3d As PolylineVertex3d
                ' AppendVertex keeps the order of the collection, so the diagram is traced station
                ' by station along the element.
                For Each neckp As Point3d In points
                    vtx3d = New PolylineVertex3d(neckp)
                    pl.AppendVertex(vtx3d)
                    transT.AddNewlyCreatedDBObject(vtx3d, True)
                Next

                ' Restores layer "0" as current so later drawing does not land on a diagram layer.
                ' Layer "0" is present in every AutoCAD drawing, so the lookup does not fail.
                acCurDb.Clayer = Lt("0")

                ' Without Commit, the transaction would be aborted when the Using block ends, and
                ' the polyline and its vertices would be discarded.
                transT.Commit()

            End Using

        Next

    End Sub

#End Region

End Module
