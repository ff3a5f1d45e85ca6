' Draws the deformed shape of a calculated structure into the active AutoCAD drawing and removes
' such drawings again. Spostata first checks that the calculation has run and clears earlier lines
' on the "Spostata" layer. For each element it then adds scaled nodal displacements from
' AusilioDefGlob to the element's end coordinates in MatriceElementiGlob, and draws a green line
' between the moved ends. EliminaSpostata and EliminaDeformata erase the model-space entities on
' "Spostata" or "Deformata Statica" and regenerate the view. All three work through transactions
' on the active document's database.
Partial Module Calcolo
    Public Sub Spostata()
        Dim DefInizX As Double
        Dim DefInizY As Double
        Dim DefFinX As Double
        Dim DefFinY As Double
        Dim NodoInizX As Double
        Dim NodoInizY As Double
        Dim NodoFinX As Double
        Dim NodoFinY As Double
        Dim FattoreConversione As Double
        Dim NodoInizNum As Integer
        Dim NodoFinNum As Integer
        Dim CntrNdi As Integer
        Dim CntrEl As Integer
        Dim Cntr As Integer
        Dim Cntr1 As Integer
        Dim NuovoNodoFinX As Double
        Dim NuovoNodoFinY As Double
        Dim NuovoNodoInizX As Double
        Dim NuovoNodoInizY As Double
        Dim DefInizZ As Double
        Dim DefFinZ As Double
        Dim NuovoNodoFinZ As Double
        Dim NodoInizZ As Double
        Dim NodoFinZ As Double
        Dim NuovoNodoInizZ As Double
        ' Drawing only proceeds once CompilaStruttura.SpiaCalcolo is True. Otherwise a message is
        ' shown, in Italian when RadioButton1 is checked and in English when it is not, and
        ' nothing in the drawing changes.
        If CompilaStruttura.SpiaCalcolo = True Then
        Else
            If START.PRINCIPALE.RadioButton1.Checked Then
                MsgBox(" La Struttura deve essere prima aggiornata e calcolata")
            Else
                MsgBox(" The structure must first be updated and calculated")
            End If
            Exit Sub
        End If
        ' An empty scale box is filled with 100, so the IsNumeric check below only rejects text
        ' that is present but not numeric.
        If START.PRINCIPALE.TextBoxScalaDeformXY.Text = "" Then START.PRINCIPALE.TextBoxScalaDeformXY.Text = CInt(100)
        If Not IsNumeric(START.PRINCIPALE.TextBoxScalaDeformXY.Text) Then
            If START.PRINCIPALE.RadioButton1.Checked Then
                MsgBox("Inserire Valori di scala come valore numerici")
            Else
                MsgBox("Enter scale factors as numeric value")
            End If
            Exit Sub
        End If
        Dim doc As Autodesk.AutoCAD.ApplicationServices.Document = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
        Dim db As Autodesk.AutoCAD.DatabaseServices.Database = doc.Database
        ' Earlier "Spostata" entities are erased first, the same way EliminaSpostata does it, so
        ' repeated runs replace the old deformed shape instead of stacking copies. Model space is
        ' opened for read, but each entity is opened for write so it can be erased. A failure on
        ' one entity shows a message, and the loop continues with the next.
        Using tr As Autodesk.AutoCAD.DatabaseServices.Transaction = db.TransactionManager.StartTransaction()
            Dim bt As Autodesk.AutoCAD.DatabaseServices.BlockTable
            bt = tr.GetObject(db.BlockTableId, Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)
            Dim btr As Autodesk.AutoCAD.DatabaseServices.BlockTableRecord
            btr = tr.GetObject(bt(Autodesk.AutoCAD.DatabaseServices.BlockTableRecord.ModelSpace),
                                         Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)
            For Each br As Autodesk.AutoCAD.DatabaseServices.ObjectId In btr
                Dim ent As Autodesk.AutoCAD.DatabaseServices.Entity
                Try
                    ent = tr.GetObject(br, Autodesk.AutoCAD.DatabaseServices.OpenMode.ForWrite)
                    If ent.Layer = "Spostata" Then
                        ent.Erase()
                    End If
                Catch
                    MsgBox("Problema con i layers!!")
                End Try
            Next
            tr.Commit()
        End Using
        ' Each scan stops at the first row whose column 1 is Nothing, so the filled rows must be
        ' contiguous from row 1. With rows 1 to 3 filled and row 4 empty, Cntr ends at 4 and the
        ' count is 3. If no row is empty, For leaves the counter at UBound + 1, so the count
        ' equals UBound.
        For Cntr = 1 To UBound(CompilaStruttura.NodiGlob, 1)
            If CompilaStruttura.NodiGlob(Cntr, 1) = Nothing Then Exit For
        Next
        For Cntr1 = 1 To UBound(CompilaStruttura.MatriceElementiGlob, 1)
            If CompilaStruttura.MatriceElementiGlob(Cntr1, 1) = Nothing Then Exit For
        Next
        CntrNdi = Cntr - 1
        CntrEl = Cntr1 - 1
        For Cntr = 1 To CntrEl
            ' Columns 4 and 6 give the start and end node numbers. Columns 8 to 10 and 11 to 13
            ' give the start and end X, Y, Z coordinates.
            NodoInizNum = CompilaStruttura.MatriceElementiGlob(Cntr, 4)
            NodoFinNum = CompilaStruttura.MatriceElementiGlob(Cntr, 6)
            NodoInizX = CompilaStruttura.MatriceElementiGlob(Cntr, 8)
            NodoInizY = CompilaStruttura.MatriceElementiGlob(Cntr, 9)
            NodoInizZ = CompilaStruttura.MatriceElementiGlob(Cntr, 10)
            NodoFinX = CompilaStruttura.MatriceElementiGlob(Cntr, 11)
            NodoFinY = CompilaStruttura.MatriceElementiGlob(Cntr, 12)
            NodoFinZ = CompilaStruttura.MatriceElementiGlob(Cntr, 13)
            FattoreConversione = Val(START.PRINCIPALE.TextBoxScalaDeformXY.Text)
            ' AusilioDefGlob is read in blocks of six rows per node, and column 2 holds the value.
            ' The first three rows of node n's block are taken as its X, Y, Z displacement. For
            ' node 3 these are rows 13, 14 and 15.
            DefInizX = AusilioDefGlob((6 * NodoInizNum) - 5, 2) * FattoreConversione
            DefInizY = AusilioDefGlob((6 * NodoInizNum) - 5 + 1, 2) * FattoreConversione
            DefInizZ = AusilioDefGlob((6 * NodoInizNum) - 5 + 2, 2) * FattoreConversione
            DefFinX = AusilioDefGlob((6 * NodoFinNum) - 5, 2) * FattoreConversione
            DefFinY = AusilioDefGlob((6 * NodoFinNum) - 5 + 1, 2) * FattoreConversione
            DefFinZ = AusilioDefGlob((6 * NodoFinNum) - 5 + 2, 2) * FattoreConversione
            ' The drawn point is the original coordinate plus the scaled displacement. For
            ' example, X = 2.0 with a displacement of 0.01 and scale 100 gives 3.0.
            NuovoNodoInizX = NodoInizX + DefInizX
            NuovoNodoInizY = NodoInizY + DefInizY
            NuovoNodoInizZ = NodoInizZ + DefInizZ
            NuovoNodoFinX = NodoFinX + DefFinX
            NuovoNodoFinY = NodoFinY + DefFinY
            NuovoNodoFinZ = NodoFinZ + DefFinZ

            ' This makes sure the "Spostata" layer exists before it is looked up by name below.
            ' The layer is created on the first element, and later iterations find it and skip the
            ' Add.
            Using tr1 As Autodesk.AutoCAD.DatabaseServices.Transaction = db.TransactionManager.StartTransaction()
                Dim lt As Autodesk.AutoCAD.DatabaseServices.LayerTable
                lt = tr1.GetObject(db.LayerTableId, Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)
                If Not lt.Has("Spostata") Then
                    lt.UpgradeOpen()
                    Dim ltr As New Autodesk.AutoCAD.DatabaseServices.LayerTableRecord
                    ltr.Name = "Spostata"
                    lt.Add(ltr)
                    tr1.AddNewlyCreatedDBObject(ltr, True)
                End If
                tr1.Commit()
            End Using

            Dim pt1 As New Autodesk.AutoCAD.Geometry.Point3d(NuovoNodoInizX, NuovoNodoInizY, NuovoNodoInizZ)
            Dim pt2 As New Autodesk.AutoCAD.Geometry.Point3d(NuovoNodoFinX, NuovoNodoFinY, NuovoNodoFinZ)

            Using tr2 As Autodesk.AutoCAD.DatabaseServices.Transaction = db.TransactionManager.StartTransaction()
                Dim lt As Autodesk.AutoCAD.DatabaseServices.LayerTable
                lt = tr2.GetObject(db.LayerTableId,
                                             Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)
                ' The current layer must be set before SetDatabaseDefaults, because that call
                ' gives the new line the current layer. Afterwards the current layer goes back to
                ' "0".
                Dim lyr As String = "Spostata"
                db.Clayer = lt(lyr)
                Dim bt1 As Autodesk.AutoCAD.DatabaseServices.BlockTable
                bt1 = tr2.GetObject(db.BlockTableId,
                                               Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)
                Dim btr1 As Autodesk.AutoCAD.DatabaseServices.BlockTableRecord
                btr1 = tr2.GetObject(bt1(Autodesk.AutoCAD.DatabaseServices.BlockTableRecord.ModelSpace),
                                             Autodesk.AutoCAD.DatabaseServices.OpenMode.ForWrite)
                Dim ln As New Autodesk.AutoCAD.DatabaseServices.Line(pt1, pt2)
                ln.SetDatabaseDefaults()
                ' Colour index 3 is set on each line directly, so it does not depend on the
                ' layer's colour.
                ln.ColorIndex = 3
                ' The line must be both appended to model space and registered with the
                ' transaction, or it will not be committed with tr2.
                btr1.AppendEntity(ln)
                tr2.AddNewlyCreatedDBObject(ln, True)
                lyr = "0"
                db.Clayer = lt(lyr)
                tr2.Commit()
            End Using
        Next
        ' Regen refreshes the screen so the erased and newly drawn lines show up.
        Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.Regen()
    End Sub
    ''' <summary>
    ''' The erase loop is the same as the one at the start of Spostata. It does not check
    ''' SpiaCalcolo, so it can run at any time, and it does nothing if no "Spostata" entities exist.
    ''' </summary>
    Public Sub EliminaSpostata()
        Dim doc As Autodesk.AutoCAD.ApplicationServices.Document = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
        Dim db As Autodesk.AutoCAD.DatabaseServices.Database = doc.Database
        Using tr As Autodesk.AutoCAD.DatabaseServices.Transaction = db.TransactionManager.StartTransaction()
            Dim bt As Autodesk.AutoCAD.DatabaseServices.BlockTable
            bt = tr.GetObject(db.BlockTableId, Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)
            Dim btr As Autodesk.AutoCAD.DatabaseServices.BlockTableRecord
            btr = tr.GetObject(bt(Autodesk.AutoCAD.DatabaseServices.BlockTableRecord.ModelSpace),
                                         Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)

            For Each br As Autodesk.AutoCAD.DatabaseServices.ObjectId In btr
                Dim ent As Autodesk.AutoCAD.DatabaseServices.Entity
                Try
                    ent = tr.GetObject(br, Autodesk.AutoCAD.DatabaseServices.OpenMode.ForWrite)
                    ' Only the layer name decides what is erased, so anything a user places on
                    ' "Spostata" is removed too.
                    If ent.Layer = "Spostata" Then
                        ent.Erase()
                    End If
                Catch
                    MsgBox("Problema con i layers!!")
                End Try
            Next
            tr.Commit()
        End Using
        Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.Regen()
    End Sub
    ''' <summary>
    ''' Same as EliminaSpostata, but for the layer "Deformata Statica".
    ''' </summary>
    Public Sub EliminaDeformata()
        Dim doc As Autodesk.AutoCAD.ApplicationServices.Document = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
        Dim db As Autodesk.AutoCAD.DatabaseServices.Database = doc.Database
        Using tr As Autodesk.AutoCAD.DatabaseServices.Transaction = db.TransactionManager.StartTransaction()
            Dim bt As Autodesk.AutoCAD.DatabaseServices.BlockTable
            bt = tr.GetObject(db.BlockTableId, Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)
            Dim btr As Autodesk.AutoCAD.DatabaseServices.BlockTableRecord
            btr = tr.GetObject(bt(Autodesk.AutoCAD.DatabaseServices.BlockTableRecord.ModelSpace),
                                         Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)
            For Each br As Autodesk.AutoCAD.DatabaseServices.ObjectId In btr
                Dim ent As Autodesk.AutoCAD.DatabaseServices.Entity
                Try
                    ent = tr.GetObject(br, Autodesk.AutoCAD.DatabaseServices.OpenMode.ForWrite)
                    ' The layer name is matched exactly as written here, including the space, so
                    ' entities on a differently spelled layer are kept.
                    If ent.Layer = "Deformata Statica" Then
                        ent.Erase()
                    End If
                Catch
                    MsgBox("Problema con i layers!!")
                End Try
            Next
            tr.Commit()
        End Using
        ' The regenerate step makes the erased static deformed shape disappear from the view.
        Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.Regen()
    End Sub
End Module
