' Copies the structure tables kept in CompilaStruttura and Calcolo into a new, visible Excel
' workbook, one worksheet per table. The single sub first stops if the node or beam table has no
' first data row. It then finds how many filled rows each table has by scanning its first column
' for an empty cell, creates the workbook through COM interop, and writes row 0 of each table as
' the sheet header and rows 1 onward as data. The force and displacement result sheets are added
' only when CompilaStruttura.SpiaCalcolo is True.
Option Strict Off
Option Explicit On

Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports System.Math


Partial Module Funzionalità


    Public Sub ExportRelazExcel()


        Dim newexcelApp As Microsoft.Office.Interop.Excel.Application
        Dim BSheet As Microsoft.Office.Interop.Excel.Workbook
        Dim Foglio1 As Microsoft.Office.Interop.Excel.Worksheet
        Dim Foglio2 As Microsoft.Office.Interop.Excel.Worksheet
        Dim Foglio3 As Microsoft.Office.Interop.Excel.Worksheet
        Dim Foglio4 As Microsoft.Office.Interop.Excel.Worksheet
        Dim Foglio5 As Microsoft.Office.Interop.Excel.Worksheet
        Dim Foglio6 As Microsoft.Office.Interop.Excel.Worksheet
        Dim Foglio7 As Microsoft.Office.Interop.Excel.Worksheet
        Dim Foglio8 As Microsoft.Office.Interop.Excel.Worksheet
        Dim i As Integer
        Dim j As Integer
        Dim TrovaFineFoglioNodi As Integer
        Dim TrovaFineFoglioTrePil As Integer
        Dim TrovaFineFoglioGlob As Integer
        Dim TrovaFineFoglioMateriali As Integer
        Dim TrovaFineFoglioSezioni As Integer
        Dim TrovaFineFoglioCarichi As Integer
        Dim TrovaFineFoglioSollecitazioni As Integer
        ' True when the first data row of either MatriceTRePIL or Nodi has an empty first column.
        ' Or (not OrElse) evaluates both comparisons.
        Dim SoloVuoto As Boolean = CompilaStruttura.MatriceTRePIL(1, 1) = Nothing Or CompilaStruttura.Nodi(1, 1) = Nothing
        If SoloVuoto = True Then
            MsgBox("Nessuna struttura da esportare")
            Exit Sub
        End If
        ' After this loop the counter holds the index of the first row whose column 1 is empty. If
        ' no row is empty it ends at UBound+1. The number of data rows is therefore the counter
        ' minus one. For example, rows 1–3 filled and row 4 empty gives 4, so rows 1 to 3 are
        ' copied.
        For TrovaFineFoglioNodi = 1 To UBound(CompilaStruttura.Nodi, 1)
            If CompilaStruttura.Nodi(TrovaFineFoglioNodi, 1) = Nothing Then
                Exit For
            End If
        Next
        For TrovaFineFoglioTrePil = 1 To UBound(CompilaStruttura.MatriceTRePIL, 1)
            If CompilaStruttura.MatriceTRePIL(TrovaFineFoglioTrePil, 1) = Nothing Then
                Exit For
            End If
        Next

        ' Same scan on MatriceElementiGlob. Its row count, stored in FinefoglioGlob, sizes only
        ' the Sollecitazioni sheet.
        For TrovaFineFoglioGlob = 1 To UBound(CompilaStruttura.MatriceElementiGlob, 1)
            If CompilaStruttura.MatriceElementiGlob(TrovaFineFoglioGlob, 1) = Nothing Then
                Exit For
            End If
        Next
        Dim FinefoglioGlob As Integer
        FinefoglioGlob = TrovaFineFoglioGlob - 1
        For TrovaFineFoglioMateriali = 1 To UBound(CompilaStruttura.Materiali, 1)
            If CompilaStruttura.Materiali(TrovaFineFoglioMateriali, 1) = Nothing Then
                Exit For
            End If
        Next
        For TrovaFineFoglioSezioni = 1 To UBound(CompilaStruttura.Sezioni, 1)
            If CompilaStruttura.Sezioni(TrovaFineFoglioSezioni, 1) = Nothing Then
                Exit For
            End If
        Next
        For TrovaFineFoglioCarichi = 1 To UBound(CompilaStruttura.Carichi, 1)
            If CompilaStruttura.Carichi(TrovaFineFoglioCarichi, 1) = Nothing Then
                Exit For
            End If
        Next
        ' The load combination count comes from Calcolo, not CompilaStruttura, and decides how
        ' many rows go to the Comb Carichi sheet.
        For TrovaFineFoglioSollecitazioni = 1 To UBound(Calcolo.Combinazioni, 1)
            If Calcolo.Combinazioni(TrovaFineFoglioSollecitazioni, 1) = Nothing Then
                Exit For
            End If
        Next
        ' The workbook is left open and unsaved for the user. Nothing here saves, closes or
        ' releases the Excel objects.
        newexcelApp = New Microsoft.Office.Interop.Excel.ApplicationClass
        newexcelApp.Visible = True
        BSheet = newexcelApp.Workbooks.Add
        ' Sheets.Add inserts each new sheet before the active one, so sheets added later appear
        ' further left in the tab order.
        Foglio1 = BSheet.Sheets.Add
        Foglio2 = BSheet.Sheets.Add
        Foglio3 = BSheet.Sheets.Add
        Foglio4 = BSheet.Sheets.Add
        Foglio5 = BSheet.Sheets.Add
        Foglio1.Name = "Nodi"
        Foglio2.Name = "TrePil"
        Foglio3.Name = "Sezioni"
        Foglio4.Name = "Materiali"
        Foglio5.Name = "Carichi"
        ' Header row: row 0 of each table holds column labels. Labels beginning with "Vuoto" are
        ' skipped, which leaves that header cell blank. All 30 columns are written even if unused.
        For j = 1 To 30
            If Left(CompilaStruttura.Nodi(0, j), 5) = "Vuoto" Then
            Else
                Foglio1.Cells(1, j) = CompilaStruttura.Nodi(0, j)
            End If
        Next
        ' Table row i goes to sheet row i+1 because sheet row 1 holds the header.
        For i = 1 To TrovaFineFoglioNodi - 1
            For j = 1 To 30
                Foglio1.Cells(i + 1, j) = CompilaStruttura.Nodi(i, j)
            Next
        Next
        For j = 1 To 50
            If Left(CompilaStruttura.MatriceTRePIL(0, j), 5) = "Vuoto" Then
            Else
                Foglio2.Cells(1, j) = CompilaStruttura.MatriceTRePIL(0, j)
            End If
        Next
        For i = 1 To TrovaFineFoglioTrePil - 1
            For j = 1 To 50
                Foglio2.Cells(i + 1, j) = CompilaStruttura.MatriceTRePIL(i, j)
            Next
            ' Columns 41–43 are read as restraint flags for one end. All 1 gives "Incastro XYZ",
            ' all 0 gives "Cerniera XYZ", and any mix (e.g. 1,0,1) falls through to "Parz
            ' Incastro". The result overwrites sheet column 5, which the loop above had filled
            ' from table column 5. GoTo skips the fallback line. VB labels ignore case, so
            ' Eseguito matches eseguito.
            If CompilaStruttura.MatriceTRePIL(i, 41) = 1 And CompilaStruttura.MatriceTRePIL(i, 42) = 1 And CompilaStruttura.MatriceTRePIL(i, 43) = 1 Then Foglio2.Cells(i + 1, 5) = "Incastro XYZ" : GoTo Eseguito
            If CompilaStruttura.MatriceTRePIL(i, 41) = 0 And CompilaStruttura.MatriceTRePIL(i, 42) = 0 And CompilaStruttura.MatriceTRePIL(i, 43) = 0 Then Foglio2.Cells(i + 1, 5) = "Cerniera XYZ" : GoTo Eseguito
            Foglio2.Cells(i + 1, 5) = "Parz Incastro"
eseguito:
            ' Same classification for the other end, from flags in columns 44–46, written over
            ' sheet column 7.
            If CompilaStruttura.MatriceTRePIL(i, 44) = 1 And CompilaStruttura.MatriceTRePIL(i, 45) = 1 And CompilaStruttura.MatriceTRePIL(i, 46) = 1 Then Foglio2.Cells(i + 1, 7) = "Incastro XYZ" : GoTo Eseguito2
            If CompilaStruttura.MatriceTRePIL(i, 44) = 0 And CompilaStruttura.MatriceTRePIL(i, 45) = 0 And CompilaStruttura.MatriceTRePIL(i, 46) = 0 Then Foglio2.Cells(i + 1, 7) = "Cerniera XYZ" : GoTo Eseguito2
            Foglio2.Cells(i + 1, 7) = "Parz Incastro"
eseguito2:
        Next
        ' Sezioni, Materiali and Carichi are each exported with a fixed width of 20 columns.
        For j = 1 To 20
            If Left(CompilaStruttura.Sezioni(0, j), 5) = "Vuoto" Then
            Else
                Foglio3.Cells(1, j) = CompilaStruttura.Sezioni(0, j)
            End If
        Next
        For i = 1 To TrovaFineFoglioSezioni - 1
            For j = 1 To 20
                Foglio3.Cells(i + 1, j) = CompilaStruttura.Sezioni(i, j)
            Next
        Next
        For j = 1 To 20
            If Left(CompilaStruttura.Materiali(0, j), 5) = "Vuoto" Then
            Else
                Foglio4.Cells(1, j) = CompilaStruttura.Materiali(0, j)
            End If
        Next

        For i = 1 To TrovaFineFoglioMateriali - 1
            For j = 1 To 20
                Foglio4.Cells(i + 1, j) = CompilaStruttura.Materiali(i, j)
            Next
        Next
        For j = 1 To 20
            If Left(CompilaStruttura.Carichi(0, j), 5) = "Vuoto" Then
            Else
                Foglio5.Cells(1, j) = CompilaStruttura.Carichi(0, j)
            End If
        Next
        For i = 1 To TrovaFineFoglioCarichi - 1
            For j = 1 To 20
                Foglio5.Cells(i + 1, j) = CompilaStruttura.Carichi(i, j)
            Next
        Next
        ' Unlike the other tables, the combination headers are copied without the "Vuoto" filter,
        ' over 22 columns.
        Foglio6 = BSheet.Sheets.Add
        Foglio6.Name = "Comb Carichi"
        For j = 1 To 22
            Foglio6.Cells(1, j) = Calcolo.Combinazioni(0, j)
        Next
        For i = 1 To TrovaFineFoglioSollecitazioni - 1
            For j = 1 To 22
                Foglio6.Cells(i + 1, j) = Calcolo.Combinazioni(i, j)
            Next
        Next
        ' SpiaCalcolo gates the result sheets. Without it, RisultatiSollecitazioni and
        ' AusilioDefGlob are not read at all.
        If CompilaStruttura.SpiaCalcolo = True Then
            Foglio7 = BSheet.Sheets.Add
            Foglio8 = BSheet.Sheets.Add
            Foglio7.Name = "Sollecitazioni"
            Foglio8.Name = "Spost. Nodi (Statico)"
            ' One row per global element, 20 columns copied, though only the first 16 get header
            ' labels below.
            For i = 1 To FinefoglioGlob
                For j = 1 To 20
                    Foglio7.Cells(i + 1, j) = Calcolo.RisultatiSollecitazioni(i, j)
                Next
            Next
            ' The fixed labels are written after the data into row 1, which the data loop never
            ' touches.
            Foglio7.Cells(1, 1) = "Elemento"
            Foglio7.Cells(1, 2) = "Layer"
            Foglio7.Cells(1, 3) = "Nodo i"
            Foglio7.Cells(1, 4) = "Nodo k"
            Foglio7.Cells(1, 5) = "Ni"
            Foglio7.Cells(1, 6) = "Tyi"
            Foglio7.Cells(1, 7) = "Tzi"
            Foglio7.Cells(1, 8) = "Mxi"
            Foglio7.Cells(1, 9) = "Myi"
            Foglio7.Cells(1, 10) = "Mzi"
            Foglio7.Cells(1, 11) = "Nk"
            Foglio7.Cells(1, 12) = "Tyk"
            Foglio7.Cells(1, 13) = "Tzk"
            Foglio7.Cells(1, 14) = "Mxk"
            Foglio7.Cells(1, 15) = "Myk"
            Foglio7.Cells(1, 16) = "Mzk"
            Foglio8.Cells(1, 2) = "defX"
            Foglio8.Cells(1, 3) = "defY"
            Foglio8.Cells(1, 4) = "defZ"
            Foglio8.Cells(1, 5) = "rotX"
            Foglio8.Cells(1, 6) = "rotY"
            Foglio8.Cells(1, 7) = "rotZ"
            ' Node numbers come from the loop index, not from the Nodi table. AusilioDefGlob holds
            ' six values per node in consecutive rows. Node i uses rows 6i-5 through 6i, column 2,
            ' mapped to sheet columns 2–7. For example, node 2 reads rows 7 to 12.
            For i = 1 To TrovaFineFoglioNodi - 1
                Foglio8.Cells(i + 1, 1) = i
                For j = 0 To 5
                    Foglio8.Cells(i + 1, j + 2) = Calcolo.AusilioDefGlob(6 * i - 5 + j, 2)
                Next
            Next
        End If
    End Sub

End Module
