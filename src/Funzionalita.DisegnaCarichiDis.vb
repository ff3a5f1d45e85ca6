' Draws each bar's distributed loads into AutoCAD model space as yellow 3D outlines on the layer
' "Carichi Distribuiti", and erases them again. DisegnaCarichiDis checks the scale text on the
' main form and refreshes the CompilaStruttura arrays when SpiaAggiorna is False. It then makes
' sure the layer exists, clears what is on it, and walks every bar in MatriceTRePIL and its six
' load slots, looking each load code up in Carichi. Each load becomes four points in the bar's
' local axes, rotated into global axes by the transpose of a direction-cosine matrix and shifted
' to the bar's start node. EliminaVisualizzazioneCarichiDis performs only the erase step.
Imports System
Imports System.Reflection
Imports System.Runtime.InteropServices.Marshal
Imports System.IO.IsolatedStorage
Imports System.Data.OleDb
Imports System.Math
Imports Excel = Microsoft.Office.Interop.Excel

Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Runtime
Imports ac = Autodesk.AutoCAD.ApplicationServices.Core.Application

Partial Module Funzionalità

#Region "Funzioni COSTIPO 156 Su Form_Principale"

    ''' <summary>
    ''' When True, loads are filtered by the combination named in TextBoxNomeCombCar instead of by
    ''' the single load name, and the empty-name check below is skipped.
    ''' </summary>
    Public VediCarichiCombinazione As Boolean

    ''' <summary>
    ''' Once the scale text passes its checks, the layer is wiped before drawing, so repeated calls
    ''' replace the previous outlines rather than adding to them.
    ''' </summary>
    Public Sub DisegnaCarichiDis()

        Dim i, j, m As Integer
        Dim k As Integer
        Dim Coord_X1, Coord_Y1, Coord_Z1 As Double
        Dim Coord_X2, Coord_Y2, Coord_Z2 As Double
        Dim Coord_Car As Double
        Dim Item_Peso As Double
        Dim LCar As Integer
        Dim D As Double
        Dim RotX As Double
        Dim Rad As Double
        Dim Coef1(,) As Double
        Dim Matrice_A2(,) As Double
        Dim n As Integer
        Dim Item_DirX As Double
        Dim Car_Pun1(), Car_Pun2(), Car_Pun3(), Car_Pun4() As Double
        Dim N1(), N2(), N3(), N4() As Double
        Dim Cosgamma_1, Singamma_1 As Double
        Dim Cosgamma_2, Cos_Beta As Double
        Dim Cosgamma_3, Singamma_3 As Double
        Dim i2, k2 As Integer

        Dim Per9 As Double


        If VediCarichiCombinazione = True Then

        Else

            ' Only single-load mode needs a name, because the per-load filter further down
            ' compares TextBoxNomeCar with the load names in Carichi column 2.
            If START.PRINCIPALE.OptionButtonViewCarSolo.Checked = True Then
                If START.PRINCIPALE.TextBoxNomeCar.Text = "" Then
                    MsgBox("Inserire Un nome per il carico da visualizzare.")
                    Return
                End If
            End If

        End If

        Dim pt As Autodesk.AutoCAD.Geometry.Point3d
        Dim acCurDb As Autodesk.AutoCAD.DatabaseServices.Database
        Dim acCurDoc As Autodesk.AutoCAD.ApplicationServices.Document
        Dim i3 As Integer

987:
        ' An empty scale field is filled with 10, which then serves as the default scale and stays
        ' visible on the form.
        If START.PRINCIPALE.TextBoxScalaCarDis.Text = "" Then
            START.PRINCIPALE.TextBoxScalaCarDis.Text = 10
        End If

        ' RadioButton1 selects the Italian message, otherwise English; in either case nothing is
        ' erased or drawn.
        If IsNumeric(START.PRINCIPALE.TextBoxScalaCarDis.Text) = False Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Inserire Valori di scala come valore numerici for Distribuited loads in Load panel.")
            Else
                MsgBox("Enter a scale factor  as numeric value for Distribuited loads in Load panel.")
            End If
        Else

            ' Val, used later to read the scale, always takes the period as decimal separator and
            ' stops at the first character it cannot parse, so "1,5" would give 1. IsNumeric
            ' follows the current culture and may accept a comma, hence this
            ' character-by-character scan that aborts on any comma.
            Dim Num_chiave2 As Integer = Len(START.PRINCIPALE.TextBoxScalaCarDis.Text)
            Dim ind2 As Integer
            For ind2 = 1 To Num_chiave2
                If Mid(START.PRINCIPALE.TextBoxScalaCarDis.Text, ind2, 1) = "," Then
                    If START.PRINCIPALE.RadioButton1.Checked = True Then
                        MsgBox("Usare il punto come separatore decimale di scala.")
                    Else
                        MsgBox("Enter point as scale decimal separator.")
                    End If
                    Return
                End If
            Next


            ' Azzera la variabile di agggiornamento
            If CompilaStruttura.SpiaAggiorna = False Then
                ' AggiornaStrutturaGlobale is called only when SpiaAggiorna is False, before the CompilaStruttura arrays
                ' are read.
                CompilaStruttura.AggiornaStrutturaGlobale()
            End If

            ' The work is done on whichever document is active in AutoCAD at the moment of the
            ' call.
            acCurDoc = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
            acCurDb = acCurDoc.Database

            '-----------------------------------------------------------------------
            Using acTrans As Autodesk.AutoCAD.DatabaseServices.Transaction = acCurDb.TransactionManager.StartTransaction()

                Dim acLayerTbl As LayerTable
                acLayerTbl = acTrans.GetObject(acCurDb.LayerTableId, OpenMode.ForRead)

                ' Check to see whether it already exists and create it if it doesn't
                If Not acLayerTbl.Has("Carichi Distribuiti") Then
                    ' The layer table is opened for read and upgraded to write only when the layer
                    ' has to be added.
                    acLayerTbl.UpgradeOpen()

                    Dim acLyrTblRec As New LayerTableRecord()
                    acLyrTblRec.Name = "Carichi Distribuiti"
                    ' Add the new layer to the layer table
                    acLayerTbl.Add(acLyrTblRec)
                    ' The new record must be registered with the transaction, or it would not be
                    ' saved when the transaction commits.
                    acTrans.AddNewlyCreatedDBObject(acLyrTblRec, True)

                End If

                ' Committing here, in its own transaction, makes the layer available to the later
                ' transactions that make it current.
                acTrans.Commit()

            End Using
            '-----------------------------------------------------------------------

            ' Cancello dal disegno eventuali entità del layer Carichi Distribuiti.
            Using acTrans As Autodesk.AutoCAD.DatabaseServices.Transaction = acCurDb.TransactionManager.StartTransaction()

                Dim acBlkTbl As Autodesk.AutoCAD.DatabaseServices.BlockTable
                acBlkTbl = acTrans.GetObject(acCurDb.BlockTableId, OpenMode.ForRead)

                Dim acBlkTblRec As BlockTableRecord
                acBlkTblRec = acTrans.
                    GetObject(acBlkTbl(BlockTableRecord.ModelSpace),
                                                   OpenMode.ForRead)

                Dim objOttaco As ObjectId
                Dim ObjEnt As Entity

                For Each objOttaco In acBlkTblRec

                    ' Every model space entity is opened for write, not only those on the layer; a
                    ' failure on any one shows a message and the loop goes on with the next
                    ' entity.
                    Try
                        ObjEnt = acTrans.GetObject(objOttaco, OpenMode.ForWrite)

                        If ObjEnt.Layer = "Carichi Distribuiti" Then
                            ObjEnt.Erase()
                        End If

                    Catch E1 As System.Exception
                        MsgBox("Problema con i layers!!")
                    End Try

                Next

                acTrans.Commit()

            End Using
            '--------------------------------------------------------
            '--------------------------------------------------------

            ' Inizio a contare i punti in cui mettere i carichi sulle Barre

            For LCar = 1 To UBound(CompilaStruttura.MatriceTRePIL, 1)
                ' LCar stops at the first row whose column 1 is Nothing; if no such row exists the
                ' loop ends with LCar = UBound + 1. Example: rows 1 to 7 filled and row 8 empty
                ' give LCar = 8, so NCarBar = 7.
                If CompilaStruttura.MatriceTRePIL(LCar, 1) = Nothing Then
                    Exit For
                End If
            Next

            ' i ends on the first load row with an empty column 1 and bounds the search for load
            ' codes further down.
            For i = 1 To UBound(CompilaStruttura.Carichi, 1)
                If CompilaStruttura.Carichi(i, 1) = "" Then
                    Exit For
                End If
            Next

            Dim NCarBar As Integer
            NCarBar = (LCar - 1)

            '------------------------------------------------------
            ' Disegno i carichi distribuiti assegnati alle barre.
            '------------------------------------------------------
            Using acTrans As Autodesk.AutoCAD.DatabaseServices.Transaction = acCurDb.TransactionManager.StartTransaction()

                Dim acBlkTbl As Autodesk.AutoCAD.DatabaseServices.BlockTable
                acBlkTbl = acTrans.GetObject(acCurDb.BlockTableId, OpenMode.ForRead)

                ' Open the Block table record Model space for write
                Dim acBlkTblRec As BlockTableRecord
                acBlkTblRec = acTrans.
                    GetObject(acBlkTbl(BlockTableRecord.ModelSpace),
                                                   OpenMode.ForWrite)

                Dim acLayerTbl As LayerTable
                acLayerTbl = acTrans.GetObject(acCurDb.LayerTableId, OpenMode.ForRead)

                Dim layerName As String = "Carichi Distribuiti"

                If acLayerTbl.Has(layerName) = True Then
                    ' Making the layer current lets SetDatabaseDefaults place each new polyline on
                    ' it.
                    acCurDb.Clayer = acLayerTbl.Item(layerName)
                End If

                '--------------------------------------------------------------------
                ' Giro sulle Barre
                For j = 1 To NCarBar


                    ' Columns 8 to 10 and 11 to 13 hold the start and end node coordinates; the
                    ' start node is also where the local outline is moved in the end.
                    Coord_X1 = CompilaStruttura.MatriceTRePIL(j, 8)
                    Coord_Y1 = CompilaStruttura.MatriceTRePIL(j, 9)
                    Coord_Z1 = CompilaStruttura.MatriceTRePIL(j, 10)

                    Coord_X2 = CompilaStruttura.MatriceTRePIL(j, 11)
                    Coord_Y2 = CompilaStruttura.MatriceTRePIL(j, 12)
                    Coord_Z2 = CompilaStruttura.MatriceTRePIL(j, 13)

                    ' D is pi, used to turn RotX from degrees into radians.
                    D = 3.14159265358979
                    ' RotX is in degrees, from column 28 of MatriceTRePIL. Worked case: 90
                    ' becomes about 1.5708 rad.
                    RotX = CompilaStruttura.MatriceTRePIL(j, 28)

                    'GRADi RADianti cos(Beta)           Sin(Beta)
                    'Rad =             D * Grad / 180   DlCos(Rad)=Cos_Beta DlSin(Rad)=Sin_Beta DlSin --->  Singamma_1
                    Rad = RotX * D / 180
                    ' Sine and cosine of the bar's rotation about its own axis enter only the
                    ' second and third rows of Coef1.
                    Singamma_1 = Math.Sin(Rad)
                    ' With dx, dy, dz the node differences, L the full length and Lh the plan
                    ' length, Cosgamma_1 is -dz/L and Singamma_3 below is Lh/L.
                    Cosgamma_1 = -(Coord_Z2 - Coord_Z1) / Math.Sqrt((Coord_X2 - Coord_X1) ^ 2 + (Coord_Y2 - Coord_Y1) ^ 2 + (Coord_Z2 - Coord_Z1) ^ 2)

                    ' For a vertical bar Lh is zero; fixing Cosgamma_3 = 0 and Cosgamma_2 = 1
                    ' avoids dividing by zero and builds the cross axes as if the bar's plan
                    ' direction were global X.
                    If Coord_Y2 = Coord_Y1 And Coord_X2 = Coord_X1 Then
                        Cosgamma_3 = 0
                    Else
                        ' Cosgamma_3 and Cosgamma_2 are the y and x components of the bar's plan
                        ' direction, dy/Lh and dx/Lh.
                        Cosgamma_3 = (Coord_Y2 - Coord_Y1) / Math.Sqrt((Coord_X2 - Coord_X1) ^ 2 + (Coord_Y2 - Coord_Y1) ^ 2)
                    End If

                    Cos_Beta = Math.Cos(Rad)
                    Singamma_3 = Math.Sqrt((Coord_X2 - Coord_X1) ^ 2 + (Coord_Y2 - Coord_Y1) ^ 2) / _
                            Math.Sqrt((Coord_X2 - Coord_X1) ^ 2 + (Coord_Y2 - Coord_Y1) ^ 2 + (Coord_Z2 - Coord_Z1) ^ 2)

                    If Coord_Y2 = Coord_Y1 And Coord_X2 = Coord_X1 Then
                        Cosgamma_2 = 1
                    Else
                        Cosgamma_2 = (Coord_X2 - Coord_X1) / Math.Sqrt((Coord_X2 - Coord_X1) ^ 2 + (Coord_Y2 - Coord_Y1) ^ 2)
                    End If

                    ' INWL: metri Nodo Iniziale Asta
                    ' JNWL: metri Nodo Finale Asta

                    ReDim Coef1(3, 3)
                    ' Index 0 of every array is left unused, so the math follows 1-based row and
                    ' column numbers.
                    ReDim Matrice_A2(3, 3)
                    ReDim N1(3)
                    ReDim N2(3)
                    ReDim N3(3)
                    ReDim N4(3)
                    ReDim Car_Pun1(3)
                    ReDim Car_Pun2(3)
                    ReDim Car_Pun3(3)
                    ReDim Car_Pun4(3)
                    '    COEFFICIENTI DELLA MATRICE DI TRASFORMAZIONE DA RIF ASTA A RIF NODO

                    For m = 1 To 3
                        For n = 1 To 3
                            Coef1(m, n) = 0
                        Next n
                    Next m

                    ' Row 1 is the unit vector along the bar: Cosgamma_2*Singamma_3 =
                    ' (dx/Lh)(Lh/L) = dx/L, likewise dy/L, and -Cosgamma_1 = dz/L. Rows 2 and 3
                    ' are the two cross axes, turned by RotX about row 1.
                    Coef1(1, 1) = Cosgamma_2 * Singamma_3
                    Coef1(1, 2) = Cosgamma_3 * Singamma_3
                    Coef1(1, 3) = -Cosgamma_1
                    ' Worked case: a bar from (0,0,0) to (4,0,0) with RotX 0 gives Cosgamma_1 0,
                    ' Singamma_3 1, Cosgamma_2 1, Cosgamma_3 0, Singamma_1 0 and Cos_Beta 1, so
                    ' Coef1 is the identity and the local axes coincide with the global ones.
                    Coef1(2, 1) = Cosgamma_2 * Cosgamma_1 * Singamma_1 - Cosgamma_3 * Cos_Beta
                    Coef1(2, 2) = Cosgamma_3 * Cosgamma_1 * Singamma_1 + Cosgamma_2 * Cos_Beta
                    Coef1(2, 3) = Singamma_3 * Singamma_1
                    Coef1(3, 1) = Cosgamma_2 * Cosgamma_1 * Cos_Beta + Cosgamma_3 * Singamma_1
                    Coef1(3, 2) = Cosgamma_3 * Cosgamma_1 * Cos_Beta - Cosgamma_2 * Singamma_1
                    Coef1(3, 3) = Singamma_3 * Cos_Beta

                    '    COEFFICIENTI DELLA TRASPOSTA DELLA MATRICE DI TRASFORMAZIONE  DA

                    For m = 1 To 3
                        For n = 1 To 3
                            ' The rows of Coef1 are the local axes written in global coordinates,
                            ' so the transpose holds them as columns; multiplying it by a local
                            ' point gives that point in global axes.
                            Matrice_A2(m, n) = Coef1(n, m)
                        Next n
                    Next m

                    ' Per9 scales the outline heights of the CarXDis, CarZDis and CarYDis types;
                    ' the CarXTer outline does not use it.
                    Per9 = Val(START.PRINCIPALE.TextBoxScalaCarDis.Text)

                    ' Giro nei Carichi Distribuiti
                    For i3 = 0 To 5

                        'Giro sui Carichi per trovare quello Associato alla Barra
                        For k = 1 To i

                            'Verifico Codice del carico
                            If CompilaStruttura.MatriceTRePIL(j, 17 + i3) = CompilaStruttura.Carichi(k, 2) Then
                                ' k stays on the first row, from 1 to i, whose name in column 2
                                ' equals the code in this bar's slot column 17 + i3, so the six
                                ' slots are columns 17 to 22.
                                Exit For
                            End If

                        Next

                        '*********************************************************************************
                        '*********************************************************************************
                        '*********************************************************************************
                        If VediCarichiCombinazione = True Then

                            ' Looks for the combination whose name in column 2 equals
                            ' TextBoxNomeCombCar, then compares the current load's name with its
                            ' columns.
                            For i2 = 1 To UBound(Calcolo.Combinazioni, 1)

                                If START.PRINCIPALE.TextBoxNomeCombCar.Text = Calcolo.Combinazioni(i2, 2) Then
                                    For k2 = 5 To 21

                                        ' Only the nine odd columns from 5 to 21 are compared with
                                        ' the load name.
                                        If k2 = 5 Or k2 = 7 Or k2 = 9 Or k2 = 11 Or k2 = 13 Or k2 = 15 Or k2 = 17 Or k2 = 19 Or k2 = 21 Then
                                            ' A match jumps straight to Avanti4, past the
                                            ' single-load filter, so the load is drawn.
                                            If CompilaStruttura.Carichi(k, 2) = Calcolo.Combinazioni(i2, k2) Then
                                                GoTo Avanti4
                                            End If
                                        End If

                                    Next

                                    ' When the inner loop runs to its end without a match, k2 is
                                    ' left at 22 and the load is skipped. If no combination name
                                    ' matches at all, execution falls through to the single-load
                                    ' check and on to the drawing.
                                    If k2 = 22 Then
                                        GoTo Avanti5
                                    End If

                                End If

                            Next

                        End If
                        '*********************************************************************************
                        'Carico singolo dalla form Carichi Visualizza 
                        If START.PRINCIPALE.OptionButtonViewCarSolo.Checked = True Then
                            ' In single-load mode only the load whose name equals TextBoxNomeCar
                            ' is drawn; every other load jumps to the next slot.
                            If START.PRINCIPALE.TextBoxNomeCar.Text <> CompilaStruttura.Carichi(k, 2) Then
                                GoTo Avanti5
                            End If
                        End If

Avanti4:
900:
                        ' The type is read from the first seven characters of column 1, so
                        ' anything after them does not change the branch.
                        If Left(CompilaStruttura.Carichi(k, 1), 7) = "CarXDis" Or _
                            Left(CompilaStruttura.Carichi(k, 1), 7) = "CarZDis" Or
                            Left(CompilaStruttura.Carichi(k, 1), 7) = "CarXTer" Then

                            ' Column 31 + i3 holds a factor for this slot that multiplies the load
                            ' value in Carichi column 3. The sign is flipped, so with a positive
                            ' scale a positive value is drawn toward negative local z or y.
                            ' Example: value 5, factor 1 and scale 10 give Item_Peso -5 and a
                            ' height of -50.
                            Coord_Car = CompilaStruttura.MatriceTRePIL(j, 31 + i3)         ' INPL3, N81G
                            Item_Peso = -CompilaStruttura.Carichi(k, 3) * Coord_Car              ' (Carico per metro lineare, Coord_Car)
                            ' Column 14 gives the local x coordinate of the outline's far corners.
                            Item_DirX = CompilaStruttura.MatriceTRePIL(j, 14)  ' IDXR

                            ' Dimensione del carico distribuito in metri.
                            '--------------------------------------------

                            If Left(CompilaStruttura.Carichi(k, 1), 7) = "CarXDis" Or
                                Left(CompilaStruttura.Carichi(k, 1), 7) = "CarZDis" Then

                                ' The corners trace a rectangle in the bar's local x-z plane: up
                                ' from the bar start to the scaled height, along to Item_DirX and
                                ' back down. With the identity case above, Item_DirX 4 and height
                                ' -50 the corners are (0,0,0), (0,0,-50), (4,0,-50), (4,0,0)
                                ' before the shift to the start node.
                                Car_Pun1(1) = 0
                                Car_Pun1(2) = 0
                                Car_Pun1(3) = 0

                                Car_Pun2(1) = 0
                                Car_Pun2(2) = 0
                                Car_Pun2(3) = Item_Peso * Per9

                                Car_Pun3(1) = Item_DirX
                                Car_Pun3(2) = 0
                                Car_Pun3(3) = Item_Peso * Per9

                                Car_Pun4(1) = Item_DirX
                                Car_Pun4(2) = 0
                                Car_Pun4(3) = 0

                            ElseIf Left(CompilaStruttura.Carichi(k, 1), 7) = "CarXTer" Then
                                ' CarXTer is drawn as a band of fixed height 30 in local z,
                                ' starting at mid-length and extending by -Item_Peso along the
                                ' bar. Example: Item_DirX 4 and Item_Peso -1 span x from 2 to 3.
                                Car_Pun1(1) = Item_DirX / 2
                                Car_Pun1(2) = 0
                                Car_Pun1(3) = 0

                                Car_Pun2(1) = Item_DirX / 2
                                Car_Pun2(2) = 0
                                Car_Pun2(3) = 30

                                Car_Pun3(1) = Item_DirX / 2 - Item_Peso
                                Car_Pun3(2) = 0
                                Car_Pun3(3) = 30

                                Car_Pun4(1) = Item_DirX / 2 - Item_Peso
                                Car_Pun4(2) = 0
                                Car_Pun4(3) = 0

                            End If

                            ' N1 to N4 are reset for each slot because they are summed into with
                            ' += below and still hold the previous slot's points.
                            For m = 1 To 3
                                N1(m) = 0
                                N2(m) = 0
                                N3(m) = 0
                                N4(m) = 0
                            Next m

                            For m = 1 To 3
                                For n = 1 To 3

                                    ' Each global point is Matrice_A2 times the local corner.
                                    N1(m) = N1(m) + Matrice_A2(m, n) * Car_Pun1(n)
                                    N2(m) = N2(m) + Matrice_A2(m, n) * Car_Pun2(n)
                                    N3(m) = N3(m) + Matrice_A2(m, n) * Car_Pun3(n)
                                    N4(m) = N4(m) + Matrice_A2(m, n) * Car_Pun4(n)

                                Next n

                            Next m


                            For m = 1 To 3
                                Dim ArrayNodAsta(3) As Double
                                ArrayNodAsta(1) = Coord_X1
                                ArrayNodAsta(2) = Coord_Y1
                                ArrayNodAsta(3) = Coord_Z1

                                ' Adding the start node coordinates moves the rotated outline from
                                ' the origin onto the bar.
                                N1(m) = N1(m) + ArrayNodAsta(m)
                                N2(m) = N2(m) + ArrayNodAsta(m)
                                N3(m) = N3(m) + ArrayNodAsta(m)
                                N4(m) = N4(m) + ArrayNodAsta(m)

                            Next m

                        ElseIf Left(CompilaStruttura.Carichi(k, 1), 7) = "CarYDis" Then

                            'Giro sui Carichi per trovare quello Associato alla Barra
                            For k = 1 To i
                                ' The lookup repeats the test from the top of the slot loop, so k
                                ' lands on the same row.
                                If CompilaStruttura.MatriceTRePIL(j, 17 + i3) = CompilaStruttura.Carichi(k, 2) Then
                                    Exit For
                                End If
                            Next

                            Coord_Car = CompilaStruttura.MatriceTRePIL(j, 31 + i3)
                            Item_Peso = -CompilaStruttura.Carichi(k, 3) * Coord_Car
                            Item_DirX = CompilaStruttura.MatriceTRePIL(j, 14)

                            ' The CarYDis outline lies in the local x-y plane, with the scaled
                            ' height on local y instead of z.
                            Car_Pun1(1) = 0
                            Car_Pun1(2) = 0
                            Car_Pun1(3) = 0

                            Car_Pun2(1) = 0
                            Car_Pun2(2) = Item_Peso * Per9
                            Car_Pun2(3) = 0

                            Car_Pun3(1) = Item_DirX
                            Car_Pun3(2) = Item_Peso * Per9
                            Car_Pun3(3) = 0

                            Car_Pun4(1) = Item_DirX
                            Car_Pun4(2) = 0
                            Car_Pun4(3) = 0

                            For m = 1 To 3
                                N1(m) = 0
                                N2(m) = 0
                                N3(m) = 0
                                N4(m) = 0
                            Next m

                            For m = 1 To 3
                                For n = 1 To 3

                                    N1(m) = N1(m) + Matrice_A2(m, n) * Car_Pun1(n)
                                    N2(m) = N2(m) + Matrice_A2(m, n) * Car_Pun2(n)
                                    N3(m) = N3(m) + Matrice_A2(m, n) * Car_Pun3(n)
                                    N4(m) = N4(m) + Matrice_A2(m, n) * Car_Pun4(n)

                                Next n

                            Next m

                            For m = 1 To 3
                                Dim ArrayNodAsta(3) As Double
                                ArrayNodAsta(1) = Coord_X1
                                ArrayNodAsta(2) = Coord_Y1
                                ArrayNodAsta(3) = Coord_Z1

                                N1(m) = N1(m) + ArrayNodAsta(m)
                                N2(m) = N2(m) + ArrayNodAsta(m)
                                N3(m) = N3(m) + ArrayNodAsta(m)
                                N4(m) = N4(m) + ArrayNodAsta(m)

                            Next m

                        Else
                            ' Any other load type is not drawn.
                            GoTo Avanti5
                        End If

                        Dim Pt1 As Point3d
                        Dim Pt2 As Point3d
                        Dim Pt3 As Point3d
                        Dim Pt4 As Point3d

                        ' The corners become AutoCAD points in world coordinates.
                        Pt1 = New Point3d(N1(1), N1(2), N1(3))
                        Pt2 = New Point3d(N2(1), N2(2), N2(3))
                        Pt3 = New Point3d(N3(1), N3(2), N3(3))
                        Pt4 = New Point3d(N4(1), N4(2), N4(3))

                        ' The polyline is never closed, so only three sides appear; for the
                        ' distributed types the missing side from Pt4 back to Pt1 lies on the bar
                        ' itself.
                        Dim Polilinea3d As New Polyline3d

                        Polilinea3d.SetDatabaseDefaults()
                        ' Colour index 2 is yellow in the AutoCAD colour index.
                        Polilinea3d.ColorIndex = 2

                        ' The polyline is appended to model space before any vertex is added, and
                        ' each vertex is then registered with the same transaction so it is saved
                        ' along with the polyline.
                        acBlkTblRec.AppendEntity(Polilinea3d)
                        acTrans.AddNewlyCreatedDBObject(Polilinea3d, True)

                        Dim ptColl3d As New Point3dCollection()
                        ptColl3d.Add(Pt1)
                        ptColl3d.Add(Pt2)
                        ptColl3d.Add(Pt3)
                        ptColl3d.Add(Pt4)

                        ' Add the vertices to the polyline
                        For Each pt In ptColl3d

                            Dim acPolVer3d As New PolylineVertex3d(pt)
                            Polilinea3d.AppendVertex(acPolVer3d)
                            acTrans.AddNewlyCreatedDBObject(acPolVer3d, True)

                        Next

' Every skip jump lands here and continues with the next load slot of the same bar.
Avanti5:
50:
                    Next  'i3
                Next 'j

                layerName = "0"        ' torno al layer 0 perchè se rimango su di un layer
                acCurDb.Clayer = acLayerTbl.Item(layerName) ' generato mi succede un casino

                ' Commit the changes and dispose of the transaction
                acTrans.Commit()
            End Using

            '-------------------------------------------------------------------

            Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.Regen()

        End If

    End Sub
    '------------

    Public Sub EliminaVisualizzazioneCarichiDis()

        ' Removes every entity on the layer "Carichi Distribuiti" from the active document's model
        ' space. This is the same sweep DisegnaCarichiDis runs before drawing, but it needs no
        ' scale value and draws nothing.
        Dim acCurDoc = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
        Dim acCurDb = acCurDoc.Database

        ' Cancello dal disegno eventuali entità del layer Carichi Distribuiti.
        Using acTrans As Autodesk.AutoCAD.DatabaseServices.Transaction = acCurDb.TransactionManager.StartTransaction()
            Dim obj As ObjectId
            Dim ObjEnt As Entity
            Dim acBlkTbl As Autodesk.AutoCAD.DatabaseServices.BlockTable
            Dim acBlkTblRec As BlockTableRecord

            acBlkTbl = acTrans.GetObject(acCurDb.BlockTableId, OpenMode.ForRead)

            acBlkTblRec = acTrans.GetObject(acBlkTbl(BlockTableRecord.ModelSpace), OpenMode.ForRead)

            For Each obj In acBlkTblRec

                Try
                    ' A failure opening or erasing any entity shows a message, and the sweep goes
                    ' on with the next one.
                    ObjEnt = acTrans.GetObject(obj, OpenMode.ForWrite)

                    If ObjEnt.Layer = "Carichi Distribuiti" Then
                        ObjEnt.Erase()
                    End If

                Catch E1 As System.Exception
                    MsgBox("Problema con i layers!!")
                End Try

            Next

            ' The erasures take effect only when this commit runs.
            acTrans.Commit()
        End Using

        ' Regen refreshes the display so the removed outlines disappear at once.
        Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.Regen()

    End Sub

#End Region

End Module
