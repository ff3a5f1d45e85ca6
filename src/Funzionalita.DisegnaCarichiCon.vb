' Draws the concentrated forces and moments applied to structure nodes as red 3D polylines in
' AutoCAD model space, and erases them again. DisegnaCarichiCon checks the scale typed in the load
' panel and refreshes the CompilaStruttura arrays when SpiaAggiorna is false. It then makes sure
' the "Carichi Concentrati" layer exists and erases everything already on it. For each node it
' reads the load names held in six node columns, filters them by the chosen combination or single
' load name, and appends one four-vertex polyline per force or moment.
' EliminaVisualizzazioneCarichiCon performs only the erasing step, and both routines end with an
' editor regeneration so the screen shows the change.
Imports System

Imports System.Math

Imports Autodesk.AutoCAD.Runtime

Imports Autodesk.AutoCAD.Geometry

Imports Autodesk.AutoCAD.DatabaseServices

Imports Autodesk.AutoCAD.ApplicationServices

Imports Autodesk.AutoCAD.Colors

Imports System.Reflection

Imports Microsoft.Office.Interop
Imports Autodesk.AutoCAD.EditorInput

Partial Module Funzionalità

#Region "Funzioni da  inserire"


    Public Sub DisegnaCarichiCon()

        Dim i, j, IC As Integer

        ' In combination view the single-load name is not required, so the jump skips straight to
        ' the scale checks.
        If VediCarichiCombinazione Then
            GoTo 987
        Else
            ' When only one concentrated load is to be shown, its name must be typed, because the
            ' drawing loop later compares each load name against this text box.
            If START.PRINCIPALE.OptionButtonViewCarSoloConcen.Checked Then 'Carichi Concentrati
                If START.PRINCIPALE.TextBoxNomeCarCon.Text = "" Then
                    MsgBox("Inserire Un nome per il carico da visualizzare.")
                    Exit Sub
                End If
            End If
        End If

987:

        ' An empty scale defaults to 10.
        If START.PRINCIPALE.TextBoxScalaCarCon.Text = "" Then START.PRINCIPALE.TextBoxScalaCarCon.Text = 10
        If Not IsNumeric(START.PRINCIPALE.TextBoxScalaCarCon.Text) Then
            ' RadioButton1 selects the Italian messages; otherwise the English ones are shown.
            If START.PRINCIPALE.RadioButton1.Checked Then
                MsgBox("Inserire Valori di scala come valore numerici per i carichi concentrati nel relativo pannello. ")
                Exit Sub
            Else
                MsgBox(" Enter a scale factor  as numeric value for Force load in Load panel.")
                Exit Sub
            End If
        Else
            ' A comma is rejected even when IsNumeric accepts it, because the scale is later read
            ' with Val, which only understands a period; Val("1,5") would give 1.
            For i = 1 To Len(START.PRINCIPALE.TextBoxScalaCarCon.Text)
                If Mid(START.PRINCIPALE.TextBoxScalaCarCon.Text, i, 1) = "," Then
                    If START.PRINCIPALE.RadioButton1.Checked Then
                        MsgBox("Usare il punto come separatore decimale di scala per i carichi concentrati nel relativo pannello.")
                    Else
                        MsgBox("Enter point as scale decimal separator for Force loads in Load panel..")
                    End If
                    Exit Sub
                End If
            Next i
        End If
        ' The node and load arrays must be current before they are read below.
        If Not CompilaStruttura.SpiaAggiorna Then CompilaStruttura.AggiornaStrutturaGlobale()

        ' Get the current document and database
        Dim acDoc As Document = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database

        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()

            ' Open the Layer table for read
            Dim acLyrTbl As LayerTable
            acLyrTbl = acTrans.GetObject(acCurDb.LayerTableId, _
                                                        OpenMode.ForRead)

            ' The layer table is upgraded to write only when the layer is missing, and this
            ' transaction is committed on its own so the layer exists for the transactions that
            ' follow.
            If Not acLyrTbl.Has("Carichi Concentrati") Then

                acLyrTbl.UpgradeOpen()

                ' Create the layer
                Dim acLyrTblRec As New LayerTableRecord()

                acLyrTblRec.Name = "Carichi Concentrati"

                acLyrTbl.Add(acLyrTblRec)
                acTrans.AddNewlyCreatedDBObject(acLyrTblRec, True)

            End If

            acTrans.Commit()

        End Using

        '*******************************************************************************************
        Using trans2 As Transaction = acCurDb.TransactionManager.StartTransaction

            Dim acBlkTbl2 As BlockTable
            acBlkTbl2 = trans2.GetObject(acCurDb.BlockTableId, _
                                        OpenMode.ForRead)

            Dim acBlkTblRec2 As BlockTableRecord
            acBlkTblRec2 = trans2.GetObject(acBlkTbl2(BlockTableRecord.ModelSpace), _
                                               OpenMode.ForRead)

            ' Everything on the layer from an earlier call is erased first, so repeated calls
            ' replace the drawing instead of stacking copies. An entity that cannot be opened for
            ' write shows a message, and the loop moves on to the next one.
            For Each acObjId As ObjectId In acBlkTblRec2
                Dim acEnt As Entity
                Try
                    acEnt = trans2.GetObject(acObjId, OpenMode.ForWrite)
                    If acEnt.Layer = "Carichi Concentrati" Then acEnt.Erase()
                Catch
                    MsgBox("Problema con i layers!!")
                End Try

            Next

            trans2.Commit()
        End Using
        '**************************************************************************************************

        For i = 1 To UBound(CompilaStruttura.Nodi)
            ' After this loop i is the first row with an empty column 1, or UBound+1 when every
            ' row is filled; kl = i-1 is therefore the number of filled node rows.
            If CompilaStruttura.Nodi(i, 1) = Nothing Then Exit For
        Next i
        For j = 1 To UBound(CompilaStruttura.MatriceTRePIL)
            If CompilaStruttura.MatriceTRePIL(j, 1) = Nothing Then Exit For
        Next j

        ' IC ends as the first load row with an empty name, or UBound+1 if there is none, and
        ' bounds the load search below.
        For IC = 1 To UBound(CompilaStruttura.Carichi)
            If CompilaStruttura.Carichi(IC, 1) = "" Then Exit For
        Next IC


        Dim kl As Integer = i - 1
        Dim CAR2 As Integer

        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()

            ' Open the Block table record Model space for write
            Dim acBlkTbl As BlockTable
            acBlkTbl = acTrans.GetObject(acCurDb.BlockTableId, _
                                         OpenMode.ForRead)

            Dim acBlkTblRec As BlockTableRecord
            acBlkTblRec = acTrans.GetObject(acBlkTbl(BlockTableRecord.ModelSpace), _
                                          OpenMode.ForWrite)

            Dim acLyrTbl As LayerTable
            acLyrTbl = acTrans.GetObject(acCurDb.LayerTableId, _
                                         OpenMode.ForRead)

            Dim sLayerName As String = "Carichi Concentrati"

            If acLyrTbl.Has(sLayerName) Then

                ' New entities take the current layer through SetDatabaseDefaults, so the layer is
                ' made current here to place every polyline on it; the layer is reset to "0" at
                ' the end.
                acCurDb.Clayer = acLyrTbl(sLayerName)

            End If

            For NODO = 1 To kl

                Dim X As Double = CompilaStruttura.Nodi(NODO, 3)
                Dim Y As Double = CompilaStruttura.Nodi(NODO, 4)
                Dim Z As Double = CompilaStruttura.Nodi(NODO, 5)
                Dim Xi(3), Xfi(3), Yi(3), Yfi(3), SX(3), SfX(3), SY(3), SfY(3) As Double
                ' Each drawn length is the load value divided by this scale, so a larger scale
                ' gives shorter symbols.
                Dim qesY As Double = Val(START.PRINCIPALE.TextBoxScalaCarCon.Text)


                ' Node columns 6 to 11 each may hold the name of a load applied to that node; each
                ' column is handled independently.
                For CAR = 0 To 5


                    ' The load is found by matching the name stored in the node column against
                    ' column 2 of Carichi; i then indexes that load for the rest of the pass.
                    For i = 1 To IC
                        If CompilaStruttura.Nodi(NODO, 6 + CAR) = CompilaStruttura.Carichi(i, 2) Then Exit For
                    Next i

                    If VediCarichiCombinazione Then
                        ' Only the combination whose name (column 2) equals the text box is
                        ' examined; if no combination has that name, the load falls through to the
                        ' single-load filter.
                        For NomeCa = 1 To UBound(Calcolo.Combinazioni)
                            If START.PRINCIPALE.TextBoxNomeCombCar.Text = Calcolo.Combinazioni(NomeCa, 2) Then
                                For CAR2 = 5 To 21
                                    ' Only the odd columns 5 to 21, nine in all, are compared with
                                    ' the load name; even columns are ignored.
                                    If ((CAR2 = 5) Or (CAR2 = 7) Or (CAR2 = 9) Or (CAR2 = 11) Or (CAR2 = 13) Or (CAR2 = 15) Or (CAR2 = 17) Or (CAR2 = 19) Or (CAR2 = 21)) Then
                                        If CompilaStruttura.Carichi(i, 2) = Calcolo.Combinazioni(NomeCa, CAR2) Then GoTo 900
                                    End If
                                Next
                                ' CAR2 reaches 22 only when the loop ran to the end without a
                                ' match, meaning the load is not in the selected combination and
                                ' is skipped.
                                If CAR2 = 22 Then GoTo 50
                            End If
                        Next
                    End If
                    If START.PRINCIPALE.OptionButtonViewCarSoloConcen.Checked Then
                        ' With the single-load option, any load whose name differs from the text
                        ' box is skipped.
                        If START.PRINCIPALE.TextBoxNomeCarCon.Text <> CompilaStruttura.Carichi(i, 2) Then GoTo 50
                    End If
900:

                    'Carichi Concentrati 
                    If Left(CompilaStruttura.Carichi(i, 1), 7) = "CarConX" Then
                        ' The first seven characters of the load code (column 1) choose the
                        ' symbol, and column 3 holds its value. For a force along X the points are
                        ' tail, node, then two barb points a tenth of the length back. With value
                        ' 100 and scale 10 the path runs (X-10,Y,Z), (X,Y,Z), (X-1,Y-1,Z),
                        ' (X-1,Y,Z); a negative value puts the tail on the other side.
                        Dim NmN As Double = CompilaStruttura.Carichi(i, 3)

                        SX(1) = -NmN / qesY
                        SX(2) = 0
                        SX(3) = 0

                        SfX(1) = 0
                        SfX(2) = 0
                        SfX(3) = 0

                        SY(1) = -NmN / qesY / 10
                        SY(2) = -NmN / qesY / 10
                        SY(3) = 0

                        SfY(1) = -NmN / qesY / 10
                        SfY(2) = 0
                        SfY(3) = 0

                        For j = 1 To 3
                            Xi(j) = 0
                            Xfi(j) = 0
                            Yi(j) = 0
                            Yfi(j) = 0
                        Next j
                        ' Each point is the node position BB plus its offset, component by
                        ' component; indexes 1 to 3 are X, Y and Z.
                        For j = 1 To 3
                            Dim BB(3) As Double
                            BB(1) = X
                            BB(2) = Y
                            BB(3) = Z
                            Xi(j) = SX(j) + BB(j)
                            Xfi(j) = SfX(j) + BB(j)
                            Yi(j) = SY(j) + BB(j)
                            Yfi(j) = SfY(j) + BB(j)
                        Next j


                    ElseIf Left(CompilaStruttura.Carichi(i, 1), 7) = "CarConY" Then
                        ' A force along Y uses the same layout turned onto Y: tail at (X, Y-N/s,
                        ' Z), node, barb at (X-N/s/10, Y-N/s/10, Z), then (X, Y-N/s/10, Z).
                        Dim NmN As Double = CompilaStruttura.Carichi(i, 3)

                        SX(1) = 0
                        SX(2) = -NmN / qesY
                        SX(3) = 0

                        SfX(1) = 0
                        SfX(2) = 0
                        SfX(3) = 0

                        SY(1) = -NmN / qesY / 10
                        SY(2) = -NmN / qesY / 10
                        SY(3) = 0

                        SfY(1) = 0
                        SfY(2) = -NmN / qesY / 10
                        SfY(3) = 0

                        For j = 1 To 3
                            Xi(j) = 0
                            Xfi(j) = 0
                            Yi(j) = 0
                            Yfi(j) = 0
                        Next j
                        For j = 1 To 3
                            Dim BB(3) As Double
                            BB(1) = X
                            BB(2) = Y
                            BB(3) = Z
                            Xi(j) = SX(j) + BB(j)
                            Xfi(j) = SfX(j) + BB(j)
                            Yi(j) = SY(j) + BB(j)
                            Yfi(j) = SfY(j) + BB(j)
                        Next j


                    ElseIf Left(CompilaStruttura.Carichi(i, 1), 7) = "CarConZ" Then
                        ' A force along Z has its tail at (X, Y, Z-N/s), then the node, a barb at
                        ' (X-N/s/10, Y, Z-N/s/10) and the point (X, Y, Z-N/s/10).
                        Dim NmN As Double = CompilaStruttura.Carichi(i, 3)

                        SX(1) = 0
                        SX(2) = 0
                        SX(3) = -NmN / qesY

                        SfX(1) = 0
                        SfX(2) = 0
                        SfX(3) = 0

                        SY(1) = -NmN / qesY / 10
                        SY(2) = 0
                        SY(3) = -NmN / qesY / 10

                        SfY(1) = 0
                        SfY(2) = 0
                        SfY(3) = -NmN / qesY / 10

                        For j = 1 To 3
                            Xi(j) = 0
                            Xfi(j) = 0
                            Yi(j) = 0
                            Yfi(j) = 0
                        Next j
                        For j = 1 To 3
                            Dim BB(3) As Double
                            BB(1) = X
                            BB(2) = Y
                            BB(3) = Z
                            Xi(j) = SX(j) + BB(j)
                            Xfi(j) = SfX(j) + BB(j)
                            Yi(j) = SY(j) + BB(j)
                            Yfi(j) = SfY(j) + BB(j)
                        Next j

                    ElseIf Left(CompilaStruttura.Carichi(i, 1), 7) = "CarMomX" Then
                        ' A moment about X is drawn as an arch in the YZ plane. With value 100 and
                        ' scale 10 it runs (X,Y+10,Z), up to (X,Y,Z+10), down to (X,Y-10,Z), then
                        ' back to (X,Y-8,Z) as a short tick. Abs keeps the peak on +Z for either
                        ' sign, while a negative value swaps the two ends, so the tick shows the
                        ' direction.
                        Dim NmN As Double = CompilaStruttura.Carichi(i, 3)

                        SX(1) = 0
                        SX(2) = NmN / qesY
                        SX(3) = 0

                        SfX(1) = 0
                        SfX(2) = 0
                        SfX(3) = Math.Abs(NmN / qesY)

                        SY(1) = 0
                        SY(2) = -NmN / qesY
                        SY(3) = 0

                        SfY(1) = 0
                        SfY(2) = -NmN / qesY * 0.8
                        SfY(3) = 0

                        For j = 1 To 3
                            Xi(j) = 0
                            Xfi(j) = 0
                            Yi(j) = 0
                            Yfi(j) = 0
                        Next j
                        For j = 1 To 3
                            Dim BB(3) As Double
                            BB(1) = X
                            BB(2) = Y
                            BB(3) = Z
                            Xi(j) = SX(j) + BB(j)
                            Xfi(j) = SfX(j) + BB(j)
                            Yi(j) = SY(j) + BB(j)
                            Yfi(j) = SfY(j) + BB(j)
                        Next j

                    ElseIf Left(CompilaStruttura.Carichi(i, 1), 7) = "CarMomY" Then
                        ' A moment about Y draws the same arch in the XZ plane: (X-N/s,Y,Z), peak
                        ' (X,Y,Z+|N/s|), (X+N/s,Y,Z), tick at (X+0.8N/s,Y,Z).
                        Dim NmN As Double = CompilaStruttura.Carichi(i, 3)

                        SX(1) = -NmN / qesY
                        SX(2) = 0
                        SX(3) = 0

                        SfX(1) = 0
                        SfX(2) = 0
                        SfX(3) = Math.Abs(NmN / qesY)

                        SY(1) = NmN / qesY
                        SY(2) = 0
                        SY(3) = 0

                        SfY(1) = NmN / qesY * 0.8
                        SfY(2) = 0
                        SfY(3) = 0

                        For j = 1 To 3
                            Xi(j) = 0
                            Xfi(j) = 0
                            Yi(j) = 0
                            Yfi(j) = 0
                        Next j
                        For j = 1 To 3
                            Dim BB(3) As Double
                            BB(1) = X
                            BB(2) = Y
                            BB(3) = Z
                            Xi(j) = SX(j) + BB(j)
                            Xfi(j) = SfX(j) + BB(j)
                            Yi(j) = SY(j) + BB(j)
                            Yfi(j) = SfY(j) + BB(j)
                        Next j


                    ElseIf Left(CompilaStruttura.Carichi(i, 1), 7) = "CarMomZ" Then
                        ' A moment about Z arches through +X instead of +Z: (X,Y-N/s,Z),
                        ' (X+|N/s|,Y,Z), (X,Y+N/s,Z), tick at (X,Y+0.8N/s,Z).
                        Dim NmN As Double = CompilaStruttura.Carichi(i, 3)

                        SX(1) = 0
                        SX(2) = -NmN / qesY
                        SX(3) = 0

                        SfX(1) = Math.Abs(NmN / qesY)
                        SfX(2) = 0
                        SfX(3) = 0

                        SY(1) = 0
                        SY(2) = NmN / qesY
                        SY(3) = 0

                        SfY(1) = 0
                        SfY(2) = NmN / qesY * 0.8
                        SfY(3) = 0

                        For j = 1 To 3
                            Xi(j) = 0
                            Xfi(j) = 0
                            Yi(j) = 0
                            Yfi(j) = 0
                        Next j
                        For j = 1 To 3
                            Dim BB(3) As Double
                            BB(1) = X
                            BB(2) = Y
                            BB(3) = Z
                            Xi(j) = SX(j) + BB(j)
                            Xfi(j) = SfX(j) + BB(j)
                            Yi(j) = SY(j) + BB(j)
                            Yfi(j) = SfY(j) + BB(j)
                        Next j

                    Else

                        ' Loads whose code starts with none of the six prefixes are not drawn.
                        GoTo 50

                    End If

                    ' The vertex order is fixed: the tail or start point, the node or arch peak,
                    ' and then the two end points that form the head or tick.
                    Dim qIF As Point3d = New Point3d(Xi(1), Xi(2), Xi(3))
                    Dim qIS As Point3d = New Point3d(Xfi(1), Xfi(2), Xfi(3))
                    Dim qES As Point3d = New Point3d(Yi(1), Yi(2), Yi(3))
                    Dim qFS As Point3d = New Point3d(Yfi(1), Yfi(2), Yfi(3))
                    ' create a new 3d polyline object
                    Dim MAt1 As Polyline3d = New Polyline3d()

                    ' set defaults on it
                    MAt1.SetDatabaseDefaults()
                    ' ColorIndex 1 is red in the AutoCAD color index.
                    MAt1.ColorIndex = 1
                    ' add the new object to the block table record and transaction
                    acBlkTblRec.AppendEntity(MAt1)
                    ' The polyline is added to model space and to the transaction before any
                    ' vertex is appended, because vertices are appended to a polyline that is
                    ' already in the database. Each vertex is then registered with the same
                    ' transaction, so all of them are committed together.
                    acTrans.AddNewlyCreatedDBObject(MAt1, True)

                    Dim p3dc As Point3dCollection = New Point3dCollection

                    p3dc.Add(qIF)
                    p3dc.Add(qIS)
                    p3dc.Add(qES)
                    p3dc.Add(qFS)


                    ' add four vertices to the new 3d polyline object
                    For Each pt As Point3d In p3dc
                        Dim acP3dv As Point3d
                        acP3dv = pt
                        Dim p3dVtx As PolylineVertex3d = New PolylineVertex3d(acP3dv)
                        MAt1.AppendVertex(p3dVtx)
                        acTrans.AddNewlyCreatedDBObject(p3dVtx, True)
                    Next

50:

                Next

            Next NODO

            ' The current layer is restored to "0" so that later drawing does not land on the load
            ' layer.
            sLayerName = "0"
            acCurDb.Clayer = acLyrTbl(sLayerName)

            acTrans.Commit()

        End Using

        '*********************************************************************************
        Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.Regen()
        '*********************************************************************************

    End Sub
    ''' <summary>
    ''' Removes the concentrated-load symbols by erasing every model space entity on "Carichi
    ''' Concentrati", without touching the layer itself or the structure data.
    ''' </summary>
    Public Sub EliminaVisualizzazioneCarichiCon()

        ' Get the current document and database
        Dim acDoc As Document = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database

        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()

            Dim acBlkTbl2 As BlockTable
            acBlkTbl2 = acTrans.GetObject(acCurDb.BlockTableId, _
                                        OpenMode.ForRead)

            Dim acBlkTblRec2 As BlockTableRecord
            acBlkTblRec2 = acTrans.GetObject(acBlkTbl2(BlockTableRecord.ModelSpace), _
                                               OpenMode.ForRead)

            For Each acObjId As ObjectId In acBlkTblRec2
                Dim acEnt As Entity
                Try
                    ' An entity that cannot be opened for write raises an exception, which shows a
                    ' message and lets the loop continue with the next entity.
                    acEnt = acTrans.GetObject(acObjId, OpenMode.ForWrite)
                    If acEnt.Layer = "Carichi Concentrati" Then acEnt.Erase()
                Catch
                    MsgBox("Problema con i layers!!")
                End Try

            Next

            acTrans.Commit()
        End Using

        ' A regeneration makes the erased entities disappear from the screen at once.
        Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.Regen()
    End Sub

#End Region
End Module
'**************Fine Modulo
