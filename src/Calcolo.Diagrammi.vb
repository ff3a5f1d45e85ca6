' Redraws the internal-force diagrams of the calculated structure in the active AutoCAD drawing.
' It runs only once SpiaCalcolo is set and all six scale boxes pass validation, then erases every
' model-space entity on the six "Diagr" layers in one committed transaction. For each element row
' not typed "TRFc", it samples 17 equally spaced sections into MatriceSollElemento from the end
' values in RisultatiSollecitazioni and calls DisegnaDiagrammi for that element. Messages are in
' Italian when RadioButton1 is checked and in English otherwise, and the editor is regenerated at
' the end.
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput

Imports System.Runtime.InteropServices

Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.GraphicsInterface
Imports Autodesk.AutoCAD.GraphicsSystem

Imports Autodesk
Imports System
Partial Module Calcolo
    ''' <summary>
    ''' Returns at the first failing check, before the drawing or any array is touched, so a
    ''' rejected input leaves the existing diagrams in place.
    ''' </summary>
    Sub Diagrammi()
        Dim Lt As Double
        Dim n, j As Integer
        ' SpiaCalcolo must already be True, so results exist in RisultatiSollecitazioni before
        ' anything is drawn.
        If SpiaCalcolo = False Then
            If PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox(" La Struttura deve essere prima aggiornata e calcolata")
            Else
                MsgBox(" The structure must first be updated and calculated")
            End If
            Exit Sub

        End If
        'Acquisizione Azioni Agenti
        If PRINCIPALE.TextBoxScalaDiagrN.Text <> "" Then
            If IsNumeric(PRINCIPALE.TextBoxScalaDiagrN.Text) = False Then
                If PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Inserire Valori di scala N come valore numerici")
                Else
                    MsgBox("Enter N scale Factor as numeric values")
                End If
                Exit Sub
            End If
        End If
        ' IsNumeric can accept a comma as a separator depending on the culture, so a separate
        ' character scan rejects any comma and forces a point as the decimal separator.
        n = Len(PRINCIPALE.TextBoxScalaDiagrN.Text)
        For j = 1 To n
            If Mid(PRINCIPALE.TextBoxScalaDiagrN.Text, j, 1) = "," Then
                If PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Usare il punto come separatore decimale di scala N.")
                Else
                    MsgBox("Enter point as N scale decimal separator.")
                End If
                Exit Sub
            End If
        Next j


        ' Ty, Tz, Mx, My and Mz get the same two checks in turn, and only the first failing box is
        ' reported.
        If PRINCIPALE.TextBoxScalaDiagrTy.Text <> "" Then
            If IsNumeric(PRINCIPALE.TextBoxScalaDiagrTy.Text) = False Then
                If PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Inserire Valori di scala Ty come valore numerici")
                Else
                    MsgBox("Enter Ty scale Factor as numeric values")
                End If
                Exit Sub
            End If
        End If
        n = Len(PRINCIPALE.TextBoxScalaDiagrTy.Text)
        For j = 1 To n
            If Mid(PRINCIPALE.TextBoxScalaDiagrTy.Text, j, 1) = "," Then
                If PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Usare il punto come separatore decimale di scala Ty.")
                Else
                    MsgBox("Enter point as Ty scale decimal separator.")
                End If
                Exit Sub
            End If
        Next j

        If PRINCIPALE.TextBoxScalaDiagrTz.Text <> "" Then
            If IsNumeric(PRINCIPALE.TextBoxScalaDiagrTz.Text) = False Then
                If PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Inserire Valori di scala Tz come valore numerici")
                Else
                    MsgBox("Enter Tz scale Factor as numeric values")
                End If
                Exit Sub
            End If
        End If
        n = Len(PRINCIPALE.TextBoxScalaDiagrTz.Text)
        For j = 1 To n
            If Mid(PRINCIPALE.TextBoxScalaDiagrTz.Text, j, 1) = "," Then
                If PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Usare il punto come separatore decimale di scala Tz.")
                Else
                    MsgBox("Enter point as Tz scale decimal separator.")
                End If
                Exit Sub
            End If
        Next j

        If PRINCIPALE.TextBoxScalaDiagrMx.Text <> "" Then
            If IsNumeric(PRINCIPALE.TextBoxScalaDiagrMx.Text) = False Then
                If PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Inserire Valori di scala Mx come valore numerici")
                Else
                    MsgBox("Enter Mx scale Factor as numeric values")
                End If
                Exit Sub
            End If
        End If
        n = Len(PRINCIPALE.TextBoxScalaDiagrMx.Text)
        For j = 1 To n
            If Mid(PRINCIPALE.TextBoxScalaDiagrMx.Text, j, 1) = "," Then
                If PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Usare il punto come separatore decimale di scala Mx.")
                Else
                    MsgBox("Enter point as Mx scale decimal separator.")
                End If
                Exit Sub
            End If
        Next j

        If PRINCIPALE.TextBoxScalaDiagrMy.Text <> "" Then
            If IsNumeric(PRINCIPALE.TextBoxScalaDiagrMy.Text) = False Then
                If PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Inserire Valori di scala My come valore numerici")
                Else
                    MsgBox("Enter My scale Factor as numeric values")
                End If
                Exit Sub
            End If
        End If
        n = Len(PRINCIPALE.TextBoxScalaDiagrMy.Text)
        For j = 1 To n
            If Mid(PRINCIPALE.TextBoxScalaDiagrMy.Text, j, 1) = "," Then
                If PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Usare il punto come separatore decimale di scala My.")
                Else
                    MsgBox("Enter point as My scale decimal separator.")
                End If
                Exit Sub
            End If
        Next j


        ' Mz is the last box checked, so reaching the drawing code means all six scale boxes are
        ' empty or comma-free numbers.
        If PRINCIPALE.TextBoxScalaDiagrMz.Text <> "" Then
            If IsNumeric(PRINCIPALE.TextBoxScalaDiagrMz.Text) = False Then
                If PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Inserire Valori di scala Mz come valore numerici")
                Else
                    MsgBox("Enter Mz scale Factor as numeric values")
                End If
                Exit Sub
            End If
        End If
        n = Len(PRINCIPALE.TextBoxScalaDiagrMz.Text)
        For j = 1 To n
            If Mid(PRINCIPALE.TextBoxScalaDiagrMz.Text, j, 1) = "," Then
                If PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Usare il punto come separatore decimale di scala Mz.")
                Else
                    MsgBox("Enter point as Mz scale decimal separator.")
                End If
                Exit Sub
            End If
        Next j

        Dim doc As Autodesk.AutoCAD.ApplicationServices.Document = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
        Dim db As Database = doc.Database
        ' Every erasure happens inside this one transaction.
        Using trans As Autodesk.AutoCAD.DatabaseServices.Transaction = db.TransactionManager.StartTransaction()
            Dim bt As Autodesk.AutoCAD.DatabaseServices.BlockTable
            bt = trans.GetObject(db.BlockTableId, Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)
            Dim btr As Autodesk.AutoCAD.DatabaseServices.BlockTableRecord
            btr = trans.GetObject(bt(BlockTableRecord.ModelSpace), Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)

            For Each objid As ObjectId In btr
                Try
                    ' Each entity is opened for write inside its own Try, so one that cannot be
                    ' opened or erased shows the message and the loop continues with the next
                    ' entity.
                    Dim ent As Autodesk.AutoCAD.DatabaseServices.Entity = trans.GetObject(objid, Autodesk.AutoCAD.DatabaseServices.OpenMode.ForWrite)
                    If ent.Layer = "Diagr N" Or ent.Layer = "Diagr Ty" _
                        Or ent.Layer = "Diagr Tz" Or ent.Layer = "Diagr Mx" _
                         Or ent.Layer = "Diagr My" _
                        Or ent.Layer = "Diagr Mz" Then
                        ent.Erase()
                    End If
                Catch
                    MsgBox("Problema con i layers!!")
                End Try
            Next
            ' Without Commit the transaction is aborted when the Using block disposes it, and the
            ' erased diagrams would reappear.
            trans.Commit()
        End Using
        Dim i, ii As Integer
        Dim NumNodo, NumElGlob As Integer
        ' The first row whose column 1 equals Nothing, the default value, marks the end of the
        ' filled rows; if none does, the loop leaves NumNodo at UBound + 1.
        For NumNodo = 1 To UBound(NodiGlob, 1)
            If NodiGlob(NumNodo, 1) = Nothing Then
                Exit For
            End If
        Next
        For NumElGlob = 1 To UBound(MatriceElementiGlob, 1)
            If MatriceElementiGlob(NumElGlob, 1) = Nothing Then
                Exit For
            End If
        Next
        ' Counts of filled rows: with rows 1 to 3 filled and row 4 empty, NumElGlob stops at 4 and
        ' ii becomes 3.
        i = NumNodo - 1
        ii = NumElGlob - 1
        Dim NumEl, NumConci, Sez, iConcio As Integer
        Dim kkk As Single
        Dim Lf As Double
        Dim Nx01, Mx01, mxs, Ty01, Tz01, Tz0mid, Nx01g, Mx01g, mxe, Ty01g, Tz01g, Tz0gmid As Double
        Dim Xi, x1, y1, x2, y2, x2c As Double
        ' Each section table is rebuilt from scratch for the current element and drawn before
        ' moving on, so MatriceSollElemento holds one element at a time.
        For NumEl = 1 To ii
            Lt = MatriceElementiGlob(NumEl, 14)
            ' "Tr e Pil" jumps to the single-row path, "TRFc" skips the element, and "TRF" or any
            ' other value falls through to the segmented path at 333.
            Select Case CStr(MatriceElementiGlob(NumEl, 2))
                Case "TRF"
                Case "Tr e Pil"
                    GoTo 444
                Case "TRFc"
                    GoTo 555
            End Select
333:
            ' The segmented element spans NumConci rows of RisultatiSollecitazioni starting at its
            ' own row NumEl, and Lt is taken as one segment's length, so Lf is the whole length.
            NumConci = MatriceElementiGlob(NumEl, 30)
            kkk = MatriceElementiGlob(NumEl, 29)
            'CAMBIO UNITA' DI MISURA
            Lf = Lt * NumConci
            'Determino i dati rilevanti dell'elemento in caso di NON traslazione
            Nx01 = RisultatiSollecitazioni(NumEl, 5)
            Mx01 = RisultatiSollecitazioni(NumEl, 6)
            mxs = RisultatiSollecitazioni(NumEl, 7)
            Ty01 = RisultatiSollecitazioni(NumEl, 8)
            Tz01 = RisultatiSollecitazioni(NumEl, 9)
            Tz0mid = RisultatiSollecitazioni(NumEl, 10)
            ' End values come from the last segment row, NumEl + NumConci - 1, while start values
            ' come from row NumEl.
            Nx01g = RisultatiSollecitazioni(NumEl + NumConci - 1, 11)
            Mx01g = RisultatiSollecitazioni(NumEl + NumConci - 1, 12)
            mxe = RisultatiSollecitazioni(NumEl + NumConci - 1, 13)
            Ty01g = RisultatiSollecitazioni(NumEl + NumConci - 1, 14)
            Tz01g = RisultatiSollecitazioni(NumEl + NumConci - 1, 15)
            Tz0gmid = RisultatiSollecitazioni(NumEl + NumConci - 1, 16)
            'Calcolo l'equazione delle funzioni di M e T
            Dim Conci As Double = mxs * Lf / (mxs + mxe)
            ' Sections 0 to 16 split the length into 16 equal steps, so section 0 is at the start
            ' and section 16 at Lf.
            For Sez = 0 To 16

                MatriceSollElemento(Sez, 1) = Sez * Lf / 16
                Xi = Sez * Lf / 16
                MatriceSollElemento(Sez, 2) = 0
                ' Column 3 runs linearly from Mx01 at the start to -Mx01g at the end, and column 4
                ' from mxs to -mxe.
                MatriceSollElemento(Sez, 3) = Mx01 - Xi * (Mx01 + Mx01g) / Lf
                MatriceSollElemento(Sez, 4) = mxs - Xi * (mxs + mxe) / Lf
                ' Torsion and Mz (column 7 below) as on the unsegmented path, over the whole length.
                MatriceSollElemento(Sez, 5) = -Ty01 - Xi * (-Ty01 - Ty01g) / Lf
                ' The quadratic is fitted through the start and end values of Tz and a third point
                ' at Conci.
                x1 = 0
                y1 = Tz01
                x2 = Lf
                y2 = -Tz01g
                x2c = Conci 'ottiene il valore del baricentro della funzione quadratica peraboloidale
                Dim b, b2, ybi, c1, aa, b1 As Double

                ' With three segments the peak comes from the middle segment's row NumEl+1;
                ' otherwise it is the largest at the inner segment ends, rows NumEl+1 to
                ' NumEl+NumConci-2, taken anew for each element.
                If NumConci = 3 Then
                    b = Math.Abs(RisultatiSollecitazioni(NumEl + 1, 9))
                    b2 = Math.Abs(RisultatiSollecitazioni(NumEl + 1, 15))
                Else
                    'lo spicco parabolico prende in esame la tangente massima delle due estreme del singolo elemento senza traslazione
                    'In funzione del numero dei traslati però le variazioni rilevanti intermedie possono non essere comprese
                    b = 0 : b2 = 0
                    ' With NumConci of 1 or 2 these loops do not run, b and b2 stay 0, and the
                    ' curve passes through zero at Conci.
                    For iConcio = 1 To NumConci - 2
                        If Math.Abs(RisultatiSollecitazioni(NumEl + iConcio, 9)) > b Then
                            b = Math.Abs(RisultatiSollecitazioni(NumEl + iConcio, 9))
                        End If
                    Next iConcio
                    For iConcio = 1 To NumConci - 2
                        If Math.Abs(RisultatiSollecitazioni(NumEl + iConcio, 15)) > b2 Then
                            b2 = Math.Abs(RisultatiSollecitazioni(NumEl + iConcio, 15))
                        End If
                    Next iConcio
                End If
667:
                ' The parabola passes through (0, Tz01), (Lf, -Tz01g) and (Conci, ybi), where ybi
                ' is minus the larger of b and b2. When Conci equals 0 or Lf, that is when mxs or mxe
                ' is 0, the shared denominator is zero and the straight line between the ends is
                ' drawn instead.
                If b > b2 Then ybi = -b Else ybi = -b2

                'fi (x) = c0 + c1x + c2x²
                c1 = (x1 * (y2 - ybi) + x2 * (ybi - y1) + x2c * (y1 - y2)) / ((x2 - x1) * (x2c - x1) * (x2c - x2))
                ' c1, aa and b1 are the quadratic, linear and constant coefficients: for ends (0,
                ' 2) and (8, -2) with Conci = 6 and ybi = -4 they give 0.25, -2.5 and 2.
                aa = -(x1 ^ 2 * (y2 - ybi) + x2 ^ 2 * (ybi - y1) + x2c ^ 2 * (y1 - y2)) / ((x2 - x1) * (x2c - x1) * (x2c - x2))
                b1 = -(x1 ^ 2 * (x2 * ybi - x2c * y2) + x1 * (x2c ^ 2 * y2 - x2 ^ 2 * ybi) + x2 * x2c * y1 * (x2 - x2c)) / ((x2 - x1) * (x2c - x1) * (x2c - x2))
                ' Double division by zero above yields a non-finite value instead of raising an
                ' error, and the coefficients are simply replaced here.
                If x2c = x1 Or x2c = x2 Then
                    c1 = 0
                    aa = (y2 - y1) / (x2 - x1)
                    b1 = y1
                End If

                ' Column 6 stores the fitted curve with its sign flipped: in the example it is -2
                ' at the start, 4 at Conci and 2 at the end.
                MatriceSollElemento(Sez, 6) = -(c1 * Xi ^ 2 + aa * Xi + b1)
                ' Column 7 starts at Tz0mid and subtracts the running integral of column 3, so it
                ' is quadratic in Xi.
                MatriceSollElemento(Sez, 7) = -Mx01 * Xi + Xi ^ 2 / 2 * (Mx01 + Mx01g) / Lf + Tz0mid

            Next Sez
            ' The whole 17-row table is filled before DisegnaDiagrammi is called with this
            ' element's index.
            Call DisegnaDiagrammi(NumEl)
            ' Jumping to 555 keeps a segmented element from also running the single-row path
            ' below.
            GoTo 555
444:
            ' Single-row elements read start and end values from the same row NumEl and use Lt as
            ' the length.
            Nx01 = RisultatiSollecitazioni(NumEl, 5)
            Mx01 = RisultatiSollecitazioni(NumEl, 6)
            mxs = RisultatiSollecitazioni(NumEl, 7)
            Ty01 = RisultatiSollecitazioni(NumEl, 8)
            Tz01 = RisultatiSollecitazioni(NumEl, 9)
            Tz0mid = RisultatiSollecitazioni(NumEl, 10)
            Nx01g = RisultatiSollecitazioni(NumEl, 11)
            Mx01g = RisultatiSollecitazioni(NumEl, 12)
            mxe = RisultatiSollecitazioni(NumEl, 13)
            Ty01g = RisultatiSollecitazioni(NumEl, 14)
            Tz01g = RisultatiSollecitazioni(NumEl, 15)
            Tz0gmid = RisultatiSollecitazioni(NumEl, 16)
            For Sez = 0 To 16
                MatriceSollElemento(Sez, 1) = Sez * Lt / 16
                Xi = Sez * Lt / 16
                ' Unlike the segmented path, column 2 is filled here, running linearly from -Nx01
                ' to Nx01g.
                MatriceSollElemento(Sez, 2) = -Nx01 + Xi * (Nx01 + Nx01g) / Lt
                MatriceSollElemento(Sez, 3) = Mx01 - Xi * (Mx01 + Mx01g) / Lt
                MatriceSollElemento(Sez, 4) = mxs - Xi * (mxs + mxe) / Lt
                MatriceSollElemento(Sez, 5) = -Ty01 - Xi * (-Ty01 - Ty01g) / Lt
                ' Column 6 starts at -Tz01 and subtracts the running integral of column 4, instead
                ' of the fitted curve used for segmented elements.
                MatriceSollElemento(Sez, 6) = -mxs * Xi + Xi ^ 2 / 2 * (mxs + mxe) / Lt - Tz01
                MatriceSollElemento(Sez, 7) = -Mx01 * Xi + Xi ^ 2 / 2 * (Mx01 + Mx01g) / Lt + Tz0mid
            Next Sez
            Call DisegnaDiagrammi(NumEl)
555:
        Next NumEl

        ' Regenerating makes the erased and newly drawn diagrams show in the editor.
        Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.Regen()
    End Sub


End Module
