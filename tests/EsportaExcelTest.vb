' "Esporta Tabulati in Excel" (Button60, ExportRelazExcel), read from the Excel stand-in.
Imports Microsoft.Office.Interop

Public Class EsportaExcelTest

    <Fact>
    Public Sub EsportaITabulatiEDopoIlCalcoloLeSollecitazioni()
        NuovoModello()
        Nodo("0,0,0", True)
        Nodo("0,0,300")
        Nodo("400,0,300")
        P.ComboBoxTRPilCar1.Text = "Distr 200 kg/mq"
        P.TextBoxMoltInterasTrePil1.Text = "100"
        Asta("0,0,0", "0,0,300")
        Asta("0,0,300", "400,0,300")
        ' The combination uses the distributed load at 1.5, which is the factor in the hand
        ' calculation below.
        Combinazione("C1", "PESO PROPRIO", 1, "Distr 200 kg/mq", 1.5)
        Clicca(P.Button60)
        ' The workbook just written is expected to be the last one opened.
        Dim Libro As Excel.Workbook = Excel.Application.AllWorkbooks.Last()
        ' The sheets are compared in order, so an export that adds them in a different sequence
        ' fails here.
        Assert.Equal({"Comb Carichi", "Carichi", "Materiali", "Sezioni", "TrePil", "Nodi", "Sheet1"}, Libro.Sheets.Cast(Of Excel.Worksheet)().Select(Function(f) f.Name).ToArray())
        ' Row 1 holds the headers; column 4 is skipped, so only four of them are checked.
        Assert.Equal("Indice|Codice|Xp|Zp", Celle(Libro, "Nodi", 1, 1, 2, 3, 5))
        ' Data rows start at row 2, so row 3 is node 2 at (0,0,300); it was drawn without the True
        ' argument and is coded NodoLib.
        Assert.Equal("2|NodoLib|0|300", Celle(Libro, "Nodi", 3, 1, 2, 3, 5))
        ' Row 3 is element 2, the 400-long beam from node 2 to node 3, with both ends fixed.
        Assert.Equal("2|2|Incastro XYZ|3|Incastro XYZ|400|Rett 30x50|CALCESTRUZZO tipo|Distr 200 kg/mq", Celle(Libro, "TrePil", 3, 1, 4, 5, 6, 7, 14, 15, 16, 17))
        ' Area 1500 is 30 · 50, the value used for the self weight in the comment below.
        Assert.Equal("Rett 30x50|1500", Celle(Libro, "Sezioni", 2, 2, 11))
        Assert.Equal("ACCIAIO tipo|2100000", Celle(Libro, "Materiali", 3, 2, 3))
        ' -0.02 is the value stored for "Distr 200 kg/mq", the 0.02 in the load calculation below.
        Assert.Equal("Distr 200 kg/mq|-0.02", Celle(Libro, "Carichi", 2, 2, 3))
        Assert.Equal("C1|PESO PROPRIO|1|Distr 200 kg/mq|1.5", Celle(Libro, "Comb Carichi", 2, 2, 3, 4, 5, 6))

        ' Button18 runs the static calculation, and the next export puts its result sheets in
        ' front.
        Clicca(P.Button18)
        Assert.Equal("Calcolo Statico effettuato", Messaggi.Last())
        Clicca(P.Button60)
        Libro = Excel.Application.AllWorkbooks.Last()
        Assert.Equal({"Spost. Nodi (Statico)", "Sollecitazioni", "Comb Carichi"}, Libro.Sheets.Cast(Of Excel.Worksheet)().Take(3).Select(Function(f) f.Name).ToArray())
        ' Load on each member 0.02 * 100 * 1.5 = 3 kg/cm, plus its weight 0.0025 * 1500 = 3.75:
        ' the 400 cantilever beam has 6.75 * 400 = 2700 of shear and 2700 * 200 = 540000 of moment
        ' at its fixed end, the column 2700 + 3.75 * 300 = 3825 of axial force.
        Dim Sollecitazioni As Excel.Worksheet = Libro.Sheets("Sollecitazioni")
        ' Columns 1, 3, 4, 5, 7 and 9 are read; the columns in between are skipped.
        Assert.Equal("Elemento|Nodo i|Nodo k|Ni|Tzi|Myi", Celle(Libro, "Sollecitazioni", 1, 1, 3, 4, 5, 7, 9))
        ' Row 3 is element 2, the beam, running from node 2 to node 3.
        Assert.Equal("2|2|3", Celle(Libro, "Sollecitazioni", 3, 1, 3, 4))
        Assert.Equal(2700.0, CDbl(Sollecitazioni.Cells(3, 7)), 6)
        Assert.Equal(-540000.0, CDbl(Sollecitazioni.Cells(3, 9)), 6)
        ' Row 2 is element 1, the column, and its Ni is the 3825 axial force of the comment above.
        Assert.Equal(3825.0, CDbl(Sollecitazioni.Cells(2, 5)), 6)
        Dim Spostamenti As Excel.Worksheet = Libro.Sheets("Spost. Nodi (Statico)")
        ' Node 1 was drawn with True, and all six of its displacements are zero.
        Assert.Equal("1|0|0|0|0|0|0", Celle(Libro, "Spost. Nodi (Statico)", 2, 1, 2, 3, 4, 5, 6, 7))
        For Numero As Integer = 2 To 3
            Assert.Equal(Numero, Spostamenti.Cells(Numero + 1, 1))
            For k As Integer = 0 To 5
                ' Node n's six values are rows 6n-5 to 6n of AusilioDefGlob; for example, node 2
                ' uses rows 7 to 12, shown in columns 2 to 7 of sheet row 3.
                Assert.Equal(STRUCTURA.Calcolo.AusilioDefGlob(6 * Numero - 5 + k, 2), Spostamenti.Cells(Numero + 1, k + 2))
            Next
        Next
        ' Column 4 of row 4 is the third of node 3's six values, and it must be below zero.
        Assert.True(CDbl(Spostamenti.Cells(4, 4)) < 0)
    End Sub

    <Fact>
    Public Sub SenzaAsteNonSiEsporta()
        NuovoModello()
        ' The count is taken first, so the final assertion shows that neither refused export
        ' opened a workbook.
        Dim Libri As Integer = Excel.Application.AllWorkbooks.Count
        Clicca(P.Button60)
        Nodo("0,0,0", True)
        ' A single node with no member is refused like an empty model.
        Clicca(P.Button60)
        Assert.Equal({"Nessuna struttura da esportare", "Nessuna struttura da esportare"}, Messaggi.ToArray())
        Assert.Equal(Libri, Excel.Application.AllWorkbooks.Count)
    End Sub

    <Fact>
    Public Sub GliEstremiSiChiamanoDaiFattoriDiRotazione()
        NuovoModello()
        Nodo("0,0,0", True)
        Nodo("0,0,300")
        P.ComboBoxTRPilRigRotazXi.Text = "0"
        P.ComboBoxTRPilRigRotazYi.Text = "0"
        P.ComboBoxTRPilRigRotazZi.Text = "0"
        ' Zero rotation factors at end i and 0.5 for Yk at end k give the two end descriptions
        ' checked below.
        P.ComboBoxTRPilRigRotazYk.Text = "0.5"
        Asta("0,0,0", "0,0,300")
        Clicca(P.Button60)
        ' Columns 5 and 7 of row 2 hold the end types of the one element.
        Assert.Equal("Cerniera XYZ|Parz Incastro", Celle(Excel.Application.AllWorkbooks.Last(), "TrePil", 2, 5, 7))
    End Sub

    ''' <summary>The values of some cells of a row of a sheet, as text.</summary>
    Private Function Celle(Libro As Excel.Workbook, Foglio As String, Riga As Integer, ParamArray Colonne() As Integer) As String
        Dim Valori As Excel.Range = Libro.Sheets(Foglio).Cells
        ' The invariant culture makes numbers print with a point, as in -0.02, whatever the thread
        ' culture, and the cells are joined with "|".
        Return String.Join("|", Colonne.Select(Function(c) Convert.ToString(Valori(Riga, c), Globalization.CultureInfo.InvariantCulture)))
    End Function

End Class
