Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports STRUCTURA.CmplDati
Imports STRUCTURA.CmplFinestre
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.Windows
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput

Imports System

Partial Module Funzionalità
    Public Sub CreaElemento3DCircolare(ByVal Xi As Double, ByVal Yi As Double, ByVal Zi As Double, ByVal Xk As Double, ByVal Yk As Double, ByVal Zk As Double, ByVal LAMBDA As Double(,), ByVal LAMBDATRASP As Double(,), ByVal k As Integer, ByVal acCurDb As Database)

        'Dichiara e dimensiona le variabili
        '--------------------------------------------------------------------
        Dim i As Integer

        Dim CooLoc() As Double

        Dim acBlkTbl As BlockTable, acBlkTblRec As BlockTableRecord
        '-------------------------------------------------------------------

        Dim x1(3), x2(3), x3(3), x4(3), x5(3), y1(3), y2(3), y3(3), y4(3), y5(3), Z1MIR(3), z2(3), z3(3) As Double

        ' Profile vertices in the member's local frame. Index 0 of every array is unused, so
        ' indices 1 to 3 are local x, y and z.
        Dim X1O(3), X2O(3), X3O(3), X4O(3), X5O(3), Y1O(3), Y2O(3), Y3O(3), Y4O(3), Y5O(3), Z1O(3), Z2O(3), Z3O(3) As Double

        Dim app, diam As Single

        'diametro sezione cilindrica modello 3D
        diam = CompilaStruttura.Sezioni(k, 3)

        ' Radius taken from column 3 of row k of CompilaStruttura.Sezioni. For example, diam = 0.3 gives
        ' app = 0.15.
        app = diam / 2 'raggio sezione cilindrica modello 3D

        ' Thirteen points at 30° steps on a circle in the local y-z plane, with local x always 0.
        ' The walk starts at (0, -1), and Z3O repeats that point so the twelve-sided loop closes.
        ' With app = 0.15, X2O is (0, 0.075, -0.1299).
        X1O(1) = 0
        X1O(2) = (0) * app
        X1O(3) = (-1) * app

        X2O(1) = 0
        X2O(2) = (0.5) * app
        X2O(3) = (-0.866) * app

        X3O(1) = 0
        X3O(2) = (0.866) * app
        X3O(3) = (-0.5) * app

        X4O(1) = 0
        X4O(2) = (1) * app
        X4O(3) = (0) * app

        X5O(1) = 0
        X5O(2) = (0.866) * app
        X5O(3) = (0.5) * app

        Y1O(1) = 0
        Y1O(2) = (0.5) * app
        Y1O(3) = (0.866) * app

        Y2O(1) = 0
        Y2O(2) = (0) * app
        Y2O(3) = (1) * app

        Y3O(1) = 0
        Y3O(2) = (-0.5) * app
        Y3O(3) = (0.866) * app

        Y4O(1) = 0
        Y4O(2) = (-0.866) * app
        Y4O(3) = (0.5) * app

        Y5O(1) = 0
        Y5O(2) = (-1) * app
        Y5O(3) = (0) * app

        Z1O(1) = 0
        Z1O(2) = (-0.866) * app
        Z1O(3) = (-0.5) * app

        Z2O(1) = 0
        Z2O(2) = (-0.5) * app
        Z2O(3) = (-0.866) * app

        Z3O(1) = 0
        Z3O(2) = (0) * app
        Z3O(3) = (-1) * app

        '-----------------------------------------------------------------------
        'ESECUZIONE DEL COMANDO:componile matrice delle coordinate dei punti del modello 3D ruotata

        For i = 1 To 3
            ' The parameter k is reused as this loop counter, so its section index is no longer
            ' available after this loop.
            For k = 1 To 3
                ' Global = LAMBDATRASP × local, using rows and columns 1 to 3. The sums rely on
                ' the arrays starting at 0.
                x1(i) = x1(i) + LAMBDATRASP(i, k) * X1O(k)
                x2(i) = x2(i) + LAMBDATRASP(i, k) * X2O(k)
                x3(i) = x3(i) + LAMBDATRASP(i, k) * X3O(k)
                x4(i) = x4(i) + LAMBDATRASP(i, k) * X4O(k)
                x5(i) = x5(i) + LAMBDATRASP(i, k) * X5O(k)
                y1(i) = y1(i) + LAMBDATRASP(i, k) * Y1O(k)
                y2(i) = y2(i) + LAMBDATRASP(i, k) * Y2O(k)
                y3(i) = y3(i) + LAMBDATRASP(i, k) * Y3O(k)
                y4(i) = y4(i) + LAMBDATRASP(i, k) * Y4O(k)
                y5(i) = y5(i) + LAMBDATRASP(i, k) * Y5O(k)
                Z1MIR(i) = Z1MIR(i) + LAMBDATRASP(i, k) * Z1O(k)
                z2(i) = z2(i) + LAMBDATRASP(i, k) * Z2O(k)
                z3(i) = z3(i) + LAMBDATRASP(i, k) * Z3O(k)
            Next k
        Next i

        'componile matrice delle coordinate dei punti del modello 3D traslata nella posizione iniziale
        '----------------------------------------------------------------------------------------------
        For i = 1 To 3
            ' The leading 0 pads index 0, so CooLoc(1..3) lines up with x, y and z.
            CooLoc = {0, Xi, Yi, Zi}
            x1(i) = x1(i) + CooLoc(i)
            x2(i) = x2(i) + CooLoc(i)
            x3(i) = x3(i) + CooLoc(i)
            x4(i) = x4(i) + CooLoc(i)
            x5(i) = x5(i) + CooLoc(i)
            y1(i) = y1(i) + CooLoc(i)
            y2(i) = y2(i) + CooLoc(i)
            y3(i) = y3(i) + CooLoc(i)
            y4(i) = y4(i) + CooLoc(i)
            y5(i) = y5(i) + CooLoc(i)
            Z1MIR(i) = Z1MIR(i) + CooLoc(i)
            z2(i) = z2(i) + CooLoc(i)
            z3(i) = z3(i) + CooLoc(i)
        Next
        '--------------------------------------------------------------------

        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction
            ' Open the Block table for read
            acBlkTbl = acTrans.GetObject(acCurDb.BlockTableId, OpenMode.ForRead)

            ' Open the Block table record Model space for write
            acBlkTblRec = acTrans.GetObject(acBlkTbl(BlockTableRecord.ModelSpace), OpenMode.ForWrite)

            ' assegna il layer del solido 3d
            Dim acLyrTbl As LayerTable
            acLyrTbl = acTrans.GetObject(acCurDb.LayerTableId, OpenMode.ForRead)

            Dim sLayerName As String = "Struttura 3D"

            ' SetDatabaseDefaults picks up the current layer, so Clayer must be set before the
            ' entities are created. If the layer is missing, the current layer is left as it is.
            If acLyrTbl.Has(sLayerName) = True Then
                acCurDb.Clayer = acLyrTbl(sLayerName)
            End If

            'posizioni dei vertici iniziali
            Dim Xstart1 As New Point3d(x1(1), x1(2), x1(3))
            Dim Xstart2 As New Point3d(x2(1), x2(2), x2(3))
            Dim Xstart3 As New Point3d(x3(1), x3(2), x3(3))
            Dim Xstart4 As New Point3d(x4(1), x4(2), x4(3))
            Dim Xstart5 As New Point3d(x5(1), x5(2), x5(3))
            Dim Ystart1 As New Point3d(y1(1), y1(2), y1(3))
            Dim Ystart2 As New Point3d(y2(1), y2(2), y2(3))
            Dim Ystart3 As New Point3d(y3(1), y3(2), y3(3))
            Dim Ystart4 As New Point3d(y4(1), y4(2), y4(3))
            Dim Ystart5 As New Point3d(y5(1), y5(2), y5(3))
            Dim Z1start As New Point3d(Z1MIR(1), Z1MIR(2), Z1MIR(3))
            Dim Z2start As New Point3d(z2(1), z2(2), z2(3))
            Dim Z3start As New Point3d(z3(1), z3(2), z3(3))

            '------------------------------------------------------------------------------------------
            ' CREA IL SOLIDO 3D
            '-----------------------------------------------------------------------------------------
            Dim acPoly As Polyline3d = New Autodesk.AutoCAD.DatabaseServices.Polyline3d

            ' Imposta le proprietà della polilinea chiusa frattura
            acPoly.SetDatabaseDefaults()
            acPoly.ColorIndex = 5
            ' The polyline is put in model space before its vertices are appended, so each vertex
            ' can then be registered with the transaction.
            acBlkTblRec.AppendEntity(acPoly)
            acTrans.AddNewlyCreatedDBObject(acPoly, True)

            ' Crea una collection di 3D Point
            Dim acPntClct As Point3dCollection = New Point3dCollection()
            ' Crea i Vertici della polilinea
            acPntClct.Add(Xstart1)
            acPntClct.Add(Xstart2)
            acPntClct.Add(Xstart3)
            acPntClct.Add(Xstart4)
            acPntClct.Add(Xstart5)
            acPntClct.Add(Ystart1)
            acPntClct.Add(Ystart2)
            acPntClct.Add(Ystart3)
            acPntClct.Add(Ystart4)
            acPntClct.Add(Ystart5)
            acPntClct.Add(Z1start)
            acPntClct.Add(Z2start)
            acPntClct.Add(Z3start)

            ' Aggiunge il vertici alla polilinea
            For Each acPnt As Point3d In acPntClct
                ' Aggiunge il vertice alla polilinea
                Dim PntPoli As Point3d = acPnt
                Dim acPoliVer As PolylineVertex3d = New PolylineVertex3d(PntPoli)
                acPoly.AppendVertex(acPoliVer)
                acTrans.AddNewlyCreatedDBObject(acPoliVer, True)
            Next

            ' The closed polyline is the only curve used to build the profile region.
            Dim objCl As DBObjectCollection = New DBObjectCollection
            objCl.Add(acPoly)

            Dim objcls As DBObjectCollection = New DBObjectCollection

            ' Genera la regione
            objcls = Autodesk.AutoCAD.DatabaseServices.Region.CreateFromCurves(objCl)
            ' Only the first region is used. The single closed loop is expected to give one
            ' region.
            Dim acRegion As Autodesk.AutoCAD.DatabaseServices.Region = objcls(0)

            ' Aggiunge la regione
            acBlkTblRec.AppendEntity(acRegion)
            acTrans.AddNewlyCreatedDBObject(acRegion, True)
            ' Create a line
            Dim p0Lined As New Point3d(Xi, Yi, Zi)
            ' The sweep path runs from the start node to the end node, so the solid's length
            ' equals the member length.
            Dim p1Lined As New Point3d(Xk, Yk, Zk)

            Dim acLine As Line
            acLine = New Line(p0Lined, p1Lined)
            'Settings the Linetype and default Layer.
            acLine.SetDatabaseDefaults()
            ' Add the new object to the block table record and the transaction
            acBlkTblRec.AppendEntity(acLine)
            acTrans.AddNewlyCreatedDBObject(acLine, True)

            ' Create a solid3d
            Dim acSol3D As Autodesk.AutoCAD.DatabaseServices.Solid3d = New Autodesk.AutoCAD.DatabaseServices.Solid3d

            ' Create a SweepOption
            Dim acSwOpt As Autodesk.AutoCAD.DatabaseServices.SweepOptions = _
            New Autodesk.AutoCAD.DatabaseServices.SweepOptions

            'Settings the Solid3d
            acSol3D.SetDatabaseDefaults()

            ' SweepProfile around the path
            acSol3D.CreateSweptSolid(acRegion, acLine, acSwOpt)

            ' Setting the color
            acSol3D.ColorIndex = 9
            ' Add the new object to the block table record and the transaction
            acBlkTblRec.AppendEntity(acSol3D)
            acTrans.AddNewlyCreatedDBObject(acSol3D, True)

            ' erase the curves used
            acRegion.Erase()
            ' The region, line and polyline only serve as sweep inputs. They are erased after
            ' CreateSweptSolid, and the solid stays in model space.
            acLine.Erase()
            acPoly.Erase()

            ' Layer "0" is made current again before the solid is committed.
            sLayerName = "0"
            acCurDb.Clayer = acLyrTbl(sLayerName)

            ' Save the new object to the database
            acTrans.Commit()
        End Using

    End Sub
End Module
