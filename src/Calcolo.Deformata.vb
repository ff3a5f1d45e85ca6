' Redraws the static deformed shape of the calculated structure in the active AutoCAD drawing.
' Deformata runs only when SpiaCalcolo is True and both scale boxes hold dot-separated numbers; it
' then erases every model-space entity on the Deformata Statica layer. It counts nodes and
' elements in the global tables. For each element it looks up the material modulus and section
' inertias, fills 17 stations of MatriceSpostElemento from the forces in RisultatiSollecitazioni,
' and passes the element to DisegnaDeformata. TRF and TRFc rows are not drawn, Tr e Pil rows use
' nodal displacements and end flags, and every other type uses the grouped-element formula.
Imports STRUCTURA.Calcolo
Imports STRUCTURA.CMD
Imports STRUCTURA.CompilaStruttura
Imports STRUCTURA.MODULO_GRAFICA
Imports STRUCTURA.MODULO_SCAMBIO
Imports STRUCTURA.START
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.GraphicsInterface
Imports System.Windows.Forms
Imports System.Math

Partial Module Calcolo
    Sub Deformata()
        ' Nothing is erased or drawn unless SpiaCalcolo is True; RadioButton1 checked selects the
        ' Italian messages, otherwise English ones are shown.
        If SpiaCalcolo = False Then
            If PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox(" La Struttura deve essere prima aggiornata e calcolata")
            Else
                MsgBox(" The structure must first be updated and calculated")
            End If
            Exit Sub
        End If

        ' A blank box passes every check here; the Tr e Pil path later substitutes 100 for it.
        If PRINCIPALE.TextBoxScalaDeformXY.Text <> "" Then
            If IsNumeric(PRINCIPALE.TextBoxScalaDeformXY.Text) = False Then
                If PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Inserire Valori di scala XY come valore numerici")
                Else
                    MsgBox("Enter scale Factor as numeric values")
                End If
                Exit Sub
            End If
        End If
        If PRINCIPALE.TextBoxScalaDeformZ.Text <> "" Then
            If IsNumeric(PRINCIPALE.TextBoxScalaDeformZ.Text) = False Then
                If PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Inserire Valori di scala Z come valore numerici")
                Else
                    MsgBox("Enter scale Factor as numeric values")
                End If
                Exit Sub
            End If
        End If
        Dim t As Integer
        ' IsNumeric follows the current culture and may accept a comma, but Val, which reads the
        ' scales later, only knows the dot and stops at a comma, so Val("1,5") would give 1; any
        ' comma is therefore rejected up front.
        For t = 1 To Len(PRINCIPALE.TextBoxScalaDeformXY.Text)
            If Mid(PRINCIPALE.TextBoxScalaDeformXY.Text, t, 1) = "," Then
                If PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Usare il punto come separatore decimale di scala XY.")
                Else
                    MsgBox("Enter point as XY scale decimal separator.")
                End If
                Exit Sub
            End If
        Next
        For t = 1 To Len(PRINCIPALE.TextBoxScalaDeformZ.Text)
            If Mid(PRINCIPALE.TextBoxScalaDeformZ.Text, t, 1) = "," Then
                If PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Usare il punto come separatore decimale di scala Z.")
                Else
                    MsgBox("Enter point as Z scale decimal separator.")
                End If
                Exit Sub
            End If
        Next

        ' DEL LAYER DEFORMAZIONE DELLE APSTE DA ELIMINARE
        Dim acDoc As Autodesk.AutoCAD.ApplicationServices.Document = _
                         Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Autodesk.AutoCAD.DatabaseServices.Database = acDoc.Database

        '********************** CANCELLA EVENTUALI TESTI DI PREPARAZIONE ********************************************

        Dim acTrans As Transaction
        ' Every model-space entity is opened for write and erased if it lies on Deformata Statica,
        ' so a rerun replaces the earlier drawing. A failing entity only shows a message and the
        ' scan continues. Commit is required, because disposing an uncommitted transaction
        ' discards the erasures.
        acTrans = acCurDb.TransactionManager.StartTransaction()
        Using acTrans
            Dim acBlkTbl As BlockTable
            acBlkTbl = acTrans.GetObject(acCurDb.BlockTableId, _
                                             OpenMode.ForRead)
            Dim acBlkTblRec As BlockTableRecord
            acBlkTblRec = acTrans.GetObject(acBlkTbl(BlockTableRecord.ModelSpace), _
                                            OpenMode.ForRead)

            For Each acObjId As ObjectId In acBlkTblRec
                Try
                    Dim acEnt As Entity = acTrans.GetObject(acObjId, OpenMode.ForWrite)
                    If acEnt.Layer = "Deformata Statica" Then
                        acEnt.Erase()
                    End If

                Catch
                    MsgBox("Problema con i layers!!")
                End Try

            Next
            acTrans.Commit()
        End Using
        ' cerco il numero di nodi
        Dim h As Integer
        ' The scan stops at the first row whose column 1 is Nothing, so h ends one past the last
        ' filled row: with rows 1 to 4 filled h is 5 and Ni is 4. If no row is empty, h ends at
        ' UBound+1 and Ni equals UBound.
        For h = 1 To UBound(NodiGlob, 1)
            If NodiGlob(h, 1) = Nothing Then Exit For
        Next
        ' cerco il numero di elementi
        Dim u As Integer
        ' Same scan for elements; Ne counts the filled rows before the first empty one.
        For u = 1 To UBound(MatriceElementiGlob, 1)
            If MatriceElementiGlob(u, 1) = Nothing Then Exit For
        Next

        Dim Ni As Integer = h - 1
        Dim Ne As Integer = u - 1

        '*************   CALCOLO DEL PRODOTTO E(J e))   Matrice MatriceElementiGlob  *******************
        Dim j As Integer
        For j = 1 To Ne '   numero elementi 
            ' Column 14 serves below both as a length along the element (Ltot, W2V slopes) and in
            ' the E^2 coefficients; column 2 holds the type string that chooses the branch.
            Dim E As Double = MatriceElementiGlob(j, 14)
            Dim Riga As String = MatriceElementiGlob(j, 2)

            '************ LETTURA NELL'ARCHIVIO MATERIALI DELLE CARATTERISTICHE DEL MATERIALE ELEMENTO J ******
            Dim o As Integer
            ' ModG is declared without an initializer inside the loop, so when no Materiali row
            ' has column 2 equal to column 16 it keeps the previous element's value; the first
            ' matching row wins.
            Dim ModG As Double

            For o = 1 To UBound(Materiali, 1)
                If Materiali(o, 2) = MatriceElementiGlob(j, 16) Then
                    ModG = Materiali(o, 3)
                    Exit For
                End If
            Next
            '*********** LETTURA NELL'ARCHIVIO CARATTERISTICHE GEOMETRICHE DELLE SEZIONI ********************
            Dim I1 As Double
            Dim I2 As Double
            Dim k As Integer
            ' Section lookup matches column 15 against Sezioni column 2; I1 divides the
            ' shear-direction values and I2 the couple-direction values below, and both keep the
            ' previous value when nothing matches.
            For k = 1 To UBound(Sezioni, 1)
                If Sezioni(k, 2) = MatriceElementiGlob(j, 15) Then
                    I1 = Sezioni(k, 13)
                    I2 = Sezioni(k, 14)
                    Exit For
                End If
            Next

            Dim hh As Integer
            Dim ll As Integer
            ' All 17 station rows, columns 0 to 7, are zeroed for each element, so no values from
            ' the previous element remain in the table.
            For hh = 0 To 16
                For ll = 0 To 7
                    MatriceSpostElemento(hh, ll) = 0.0
                Next
            Next

            Dim V2V As Double
            Dim W2V As Double
            Dim VvU As Double
            Dim WaU As Double

            ' TRF does nothing and TRFc jumps to the loop end, so neither is drawn; Tr e Pil jumps
            ' into the nodal-displacement path, and every other type takes the grouped path below.
            If Riga = "TRF" Then

            ElseIf Riga = "Tr e Pil" Then
                GoTo BypassSpostValontario

            ElseIf Riga = "TRFc" Then
                GoTo UIIInuovo

            Else
                '*************   CALCOLO DELLA DEFORMAZIONE DEGLI ELEMENTI IN COLLEGAMENTO    *********************

                ' se l'elemento è un collegamento nelle Caratteristiche Elemento Inseriti 
                ' viene riportato l nr di elementi che lo costituiscono
333:
                ' Column 30 is the number of consecutive rows forming this element; start forces
                ' come from row j, end forces from the last row, j+Lelem-1.
                Dim Lelem As Integer = MatriceElementiGlob(j, 30)
                Dim LunElem As Single = MatriceElementiGlob(j, 29)
                Dim Ltot As Double = E * Lelem
                Dim MinF As Double = RisultatiSollecitazioni(j, 5)
                Dim MaxF As Double = RisultatiSollecitazioni(j, 6)
                Dim T21 As Double = RisultatiSollecitazioni(j, 7)
                Dim Ta1 As Double = RisultatiSollecitazioni(j, 8)
                Dim Tb1 As Double = RisultatiSollecitazioni(j, 9)
                Dim M21 As Double = RisultatiSollecitazioni(j, 10)

                Dim T2n As Double = RisultatiSollecitazioni(j + Lelem - 1, 11)
                Dim Tan As Double = RisultatiSollecitazioni(j + Lelem - 1, 12)
                Dim Tbn As Double = RisultatiSollecitazioni(j + Lelem - 1, 13)
                Dim Man As Double = RisultatiSollecitazioni(j + Lelem - 1, 14)
                Dim Mbn As Double = RisultatiSollecitazioni(j + Lelem - 1, 15)
                Dim M2n As Double = RisultatiSollecitazioni(j + Lelem - 1, 16)

                ' CALCOLO dello spostamento
                Dim g As Integer
                ' Stations are Ltot/16 apart: with E = 3 and Lelem = 2, Ltot is 6, the step is
                ' 0.375, and station 8 lies at 3.
                For g = 0 To 16
                    ' funzione dello spostamento in direzione TAGLIANTE
                    MatriceSpostElemento(g, 1) = g * Ltot / 16
                    Dim xh As Double = g * Ltot / 16
                    ' V2V and VvU are quartic in xh, while W2V and WaU are linear in xh with
                    ' slopes fixed by E.
                    V2V = T21 * (xh ^ 3) / (6) - (T21 + Tbn) * (xh ^ 4) / (24 * E) + Tb1 * xh ^ 2 / 2
                    '  dello spostamento in direzione TAGLIANTE
                    W2V = -(T21 * E ^ 2 / 6 - (T21 + Tbn) * E ^ 2 / 24 + Tb1 * E / 2) * xh
                    ' funzione dello spostamento in direzione COPPIA
                    VvU = MaxF * xh ^ 3 / 6 - (MaxF + Tan) / (24 * E) * xh ^ 4 - M21 * xh ^ 2 / 2
                    WaU = -(MaxF * E ^ 2 / 6 - (MaxF + Tan) * E ^ 2 / 24 - M21 * E / 2) * xh

                    ' definizione dei componenti degli spostamenti relativi
                    MatriceSpostElemento(g, 2) = (VvU + WaU) / (ModG * I2)
                    ' Column 2 holds the couple-direction value over ModG*I2, column 3 the
                    ' shear-direction value over ModG*I1, and column 4 their sum; column 1 holds
                    ' the station abscissa.
                    MatriceSpostElemento(g, 3) = (V2V + W2V) / (ModG * I1)
                    MatriceSpostElemento(g, 4) = MatriceSpostElemento(g, 2) + MatriceSpostElemento(g, 3)

                Next

                ' DisegnaDeformata receives only j and Ni and is called after all 17 rows of
                ' MatriceSpostElemento are filled for element j; the GoTo then skips the Tr e Pil
                ' code.
                DisegnaDeformata(j, Ni)
                GoTo UIIInuovo

BypassSpostValontario:
444:
                ' Here both start and end forces are read from row j alone, unlike the grouped
                ' path, which takes end forces from row j+Lelem-1.
                MinF = RisultatiSollecitazioni(j, 5)
                MaxF = RisultatiSollecitazioni(j, 6)
                T21 = RisultatiSollecitazioni(j, 7)
                Ta1 = RisultatiSollecitazioni(j, 8)
                Tb1 = RisultatiSollecitazioni(j, 9)
                M21 = RisultatiSollecitazioni(j, 10)
                T2n = RisultatiSollecitazioni(j, 11)
                Tan = RisultatiSollecitazioni(j, 12)
                Tbn = RisultatiSollecitazioni(j, 13)
                Man = RisultatiSollecitazioni(j, 14)
                Mbn = RisultatiSollecitazioni(j, 15)
                M2n = RisultatiSollecitazioni(j, 16)

                ' ************************** CARATTERISTICHE DELLO SPOSTAMENTO ELASTICO ************************
                Dim ScalaXY As Double
                Dim ScalaZ As Double
                ' A blank scale defaults to 100 and that value is written back into the box.
                If PRINCIPALE.TextBoxScalaDeformXY.Text = "" Then
                    ScalaXY = 100
                    PRINCIPALE.TextBoxScalaDeformXY.Text = 100
                Else
                    ScalaXY = Val(PRINCIPALE.TextBoxScalaDeformXY.Text)
                End If
                If PRINCIPALE.TextBoxScalaDeformZ.Text = "" Then
                    ScalaZ = 100
                    PRINCIPALE.TextBoxScalaDeformZ.Text = 100
                Else
                    ScalaZ = Val(PRINCIPALE.TextBoxScalaDeformZ.Text)
                End If
                ' definizione della scala
                Lelem = MatriceElementiGlob(j, 30)
                Dim InizioElem As Double
                Dim FineElem As Double
                Dim V2A As Double
                Dim W2A As Double
                Dim V2Ai As Double
                Dim V2An As Double
                Dim W2An As Double
                Dim V2Bn As Double
                Dim XInizio As Double
                Dim YInizio As Double
                Dim ZInizio As Double
                Dim XFine As Double
                Dim YFine As Double
                Dim ZFine As Double

                ' Columns 4 and 6 hold the start and end node numbers; for TRF the end node comes
                ' from the group's last row, otherwise from row j.
                If MatriceElementiGlob(j, 2) = "TRF" Then
                    InizioElem = MatriceElementiGlob(j, 4)
                    FineElem = MatriceElementiGlob(j + Lelem - 1, 6)
                Else
                    InizioElem = MatriceElementiGlob(j, 4)
                    FineElem = MatriceElementiGlob(j, 6)

                End If
                ' NODO A SX   INFLUENZA SX
                V2A = AusilioDefGlob(6 * InizioElem - 5 + 0, 2)
                W2A = AusilioDefGlob(6 * InizioElem - 5 + 1, 2)
                V2Ai = AusilioDefGlob(6 * InizioElem - 5 + 2, 2)

                ' NODO B DX  INFLUENZA SX
                V2An = AusilioDefGlob(6 * FineElem - 5 + 0, 2)
                W2An = AusilioDefGlob(6 * FineElem - 5 + 1, 2)
                V2Bn = AusilioDefGlob(6 * FineElem - 5 + 2, 2)

                ' coordinate deformate dei nodi di estremità
                If MatriceElementiGlob(j, 2) = "TRF" Then
                    ' Each deformed coordinate is the undeformed one (columns 8 to 10 at the
                    ' start, 11 to 13 at the end) plus the displacement rounded to 6 decimals
                    ' times its scale; X and Y use ScalaXY, Z uses ScalaZ.
                    XInizio = MatriceElementiGlob(j, 8) + Math.Round(V2A, 6) * ScalaXY
                    YInizio = MatriceElementiGlob(j, 9) + Math.Round(W2A, 6) * ScalaXY
                    ZInizio = MatriceElementiGlob(j, 10) + Math.Round(V2Ai, 6) * ScalaZ
                    XFine = MatriceElementiGlob(j + Lelem - 1, 11) + Math.Round(V2An, 6) * ScalaXY
                    YFine = MatriceElementiGlob(j + Lelem - 1, 12) + Math.Round(W2An, 6) * ScalaXY
                    ZFine = MatriceElementiGlob(j + Lelem - 1, 13) + Math.Round(V2Bn, 6) * ScalaZ
                Else
                    XInizio = MatriceElementiGlob(j, 8) + Math.Round(V2A, 6) * ScalaXY
                    YInizio = MatriceElementiGlob(j, 9) + Math.Round(W2A, 6) * ScalaXY
                    ZInizio = MatriceElementiGlob(j, 10) + Math.Round(V2Ai, 6) * ScalaZ
                    ' In this branch only the end point is shifted by a further 0.000001 on each
                    ' axis.
                    XFine = MatriceElementiGlob(j, 11) + Math.Round(V2An, 6) * ScalaXY + 0.000001
                    YFine = MatriceElementiGlob(j, 12) + Math.Round(W2An, 6) * ScalaXY + 0.000001
                    ZFine = MatriceElementiGlob(j, 13) + Math.Round(V2Bn, 6) * ScalaZ + 0.000001
                End If

                ' lunghezza dell'elemento deformato
                Dim LunDef As Double = Math.Sqrt((XFine - XInizio) ^ 2 + (YFine - YInizio) ^ 2 + (ZFine - ZInizio) ^ 2)
                ' DeltaL is column 14 minus the chord length between the deformed end points.
                Dim DeltaL As Double = E - LunDef

                Dim Apre As Double = MatriceElementiGlob(j, 38)
                Dim Aret As Double = MatriceElementiGlob(j, 47)

                ' With E = 5, LunDef = 4.9 and DeltaL = 0.1: for Apre = Aret = 1, LunEff is 4.9
                ' and SpostIniz is 0; for Apre = Aret = 0, LunEff is 5 and SpostIniz is -0.1; for
                ' Apre = 1 and Aret = 0, LunEff is 5 and SpostIniz is 0.
                Dim LunEff As Double = LunDef + DeltaL * (1 - Apre * Aret)
                Dim SpostIniz As Object = -DeltaL * (1 - Apre)

                Dim V2Vi As Double
                Dim W2Vi As Double
                Dim V2Bi As Double

                ' CALCOLO DELLA DEFORMAZIONE DELL'ELEMENTO   TRATTO BiXi dispari

                For g = 0 To 16
                    ' funzione dello spostamento in direzione TAGLIANTE
                    ' e copre tutto l'elemento dal nodo A al nodo B
                    MatriceSpostElemento(g, 1) = SpostIniz + LunEff * g / 16
                    ' Stations run from SpostIniz to SpostIniz+LunEff in 16 equal steps, and xh is
                    ' the abscissa of the current station.
                    Dim xh As Double = MatriceSpostElemento(g, 1)

                    ' primo caso = connessione di tipo CERNIERA in entrambi i nodi
                    If MatriceElementiGlob(j, 40) = 1 And MatriceElementiGlob(j, 49) = 1 Then
                        V2V = T21 * (xh ^ 3) / (6) - (T21 + Tbn) / (24 * E) * (xh ^ 4) + Tb1 * xh ^ 2 / 2
                        W2V = -(T21 * E ^ 2 / 6 - (T21 + Tbn) * E ^ 2 / 24 + Tb1 * E / 2) * xh
                    ElseIf MatriceElementiGlob(j, 40) <> 1 Then ' caso 2

                        V2V = T21 * (xh ^ 3) / (6) - (T21 + Tbn) / (24 * E) * (xh ^ 4) + Tb1 * xh ^ 2 / 2
                        W2V = -(T21 * E ^ 2 / 6 - (T21 + Tbn) * E ^ 2 / 24 + Tb1 * E / 2) * E
                        V2Vi = T21 * (E ^ 2) / 6 * E / (ModG * I1)
                        W2Vi = -(T21 + Tbn) * (E ^ 2) / 24 * E / (ModG * I1)
                        V2Bi = Tb1 * E / 2 * E / (ModG * I1)
                    ElseIf MatriceElementiGlob(j, 49) <> 1 Then ' caso 3

                        V2V = T21 * (xh ^ 3) / (6) - (T21 + Tbn) / (24 * E) * (xh ^ 4) + Tb1 * xh ^ 2 / 2
                        W2V = -(T21 * E ^ 2 / 2 - (T21 + Tbn) * E ^ 2 / 6 + Tb1 * E) * xh
                        V2Vi = T21 * (E ^ 2) / 2 * xh / (ModG * I1)
                        W2Vi = -(T21 + Tbn) * (E ^ 2) / 6 * xh / (ModG * I1)
                        V2Bi = Tb1 * E * xh / (ModG * I1)

                    End If

                    ' spostamento in direzione COPPIA
                    If MatriceElementiGlob(j, 39) = 1 And MatriceElementiGlob(j, 48) = 1 Then
                        VvU = MaxF * xh ^ 3 / 6 - (MaxF + Tan) / (24 * E) * xh ^ 4 - M21 * xh ^ 2 / 2
                        WaU = -(MaxF * E ^ 2 / 6 - (MaxF + Tan) * E ^ 2 / 24 - M21 * E / 2) * xh

                    ElseIf MatriceElementiGlob(j, 39) <> 1 Then ' Caso 2

                        VvU = MaxF * xh ^ 3 / 6 - (MaxF + Tan) / (24 * E) * xh ^ 4 - M21 * xh ^ 2 / 2
                        WaU = -(MaxF * E ^ 2 / 6 - (MaxF + Tan) * E ^ 2 / 24 - M21 * E / 2) * E
                    ElseIf MatriceElementiGlob(j, 48) <> 1 Then ' Caso 3

                        VvU = MaxF * xh ^ 3 / 6 - (MaxF + Tan) / (24 * E) * xh ^ 4 - M21 * xh ^ 2 / 2
                        WaU = -(MaxF * E ^ 2 / 2 - (MaxF + Tan) * E ^ 2 / 6 - M21 * E) * xh

                    End If

                    '********************************************************************************
                    MatriceSpostElemento(g, 2) = (VvU + WaU) / (ModG * I2)
                    MatriceSpostElemento(g, 3) = (V2V + W2V) / (ModG * I1)
                    MatriceSpostElemento(g, 4) = MatriceSpostElemento(g, 2) + MatriceSpostElemento(g, 3)

                Next

                ' This is the same drawing call as in the grouped path, made once the 17 stations
                ' of this element are filled.
                DisegnaDeformata(j, Ni)
            End If


' All branches of the element loop meet here before the next element.
UIIInuovo:
555:
        Next
        ' The display is regenerated once, after every element has been processed.
        Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.Regen()

    End Sub

End Module
