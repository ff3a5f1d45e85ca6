' Foundation beams on Winkler soil: the calculation, the thermal axial force of restrained bars,
' and the diagrams of a foundation beam.
Imports Autodesk.AutoCAD.DatabaseServices
Imports STRUCTURA.Calcolo
Imports STRUCTURA.CompilaStruttura

Public Class FondazioneTest

    <Fact>
    Public Sub SulSuoloAllaWinklerLeReazioniUguaglianoIlCarico()
        NuovoModello()
        CaricoDistribuito("q", "-5")
        NodoFondazione("0,0,0")
        NodoFondazione("600,0,0")
        TraveFondazione("0,0,0", "600,0,0", "4", "q", "2")
        Combinazione("C1", "PESO PROPRIO", 1, "q", 1)
        Clicca(P.Button18)
        Assert.Equal("Calcolo Statico effettuato", Messaggi.Last())
        ' Soil pressure K·w on base 30 over each node's span (75 at the end nodes 1 and 2, 150 at
        ' the inner nodes 3 to 5), against the load (5·2 + 3.75 self weight)·600 = 8250.
        Dim Spans As Double() = {75, 75, 150, 150, 150}
        Dim Reazione As Double = Enumerable.Range(1, 5).Sum(Function(n) -5 * 30 * CDbl(AusilioDefGlob(6 * n - 3, 2)) * Spans(n - 1))
        Assert.Equal(8250, Reazione, 6)
        ' The free ends of the beam carry no shear and no moment.
        Assert.Equal({0.0, 0.0, 0.0, 0.0}, {CDbl(RisultatiSollecitazioni(1, 7)), CDbl(RisultatiSollecitazioni(1, 9)), CDbl(RisultatiSollecitazioni(4, 13)), CDbl(RisultatiSollecitazioni(4, 15))}.Select(Function(v) Math.Round(v, 6)).ToArray())
    End Sub

    <Fact>
    Public Sub LaDilatazioneTermicaImpeditaDaEAalfaDeltaTOpposteAgliEstremi()
        NuovoModello()
        P.TextBoxNomeCar.Text = "T"
        P.TextBoxCarTer.Text = "20"
        P.OptionButtonCarXTer.Checked = True
        P.OptionButtonCarTerPer.Checked = True
        Clicca(P.Button12)
        Nodo("0,0,0", True)
        Nodo("300,0,0", True)
        P.ComboBoxTRPilCar1.Text = "T"
        P.TextBoxMoltInterasTrePil1.Text = "1"
        Asta("0,0,0", "300,0,0")
        NodoFondazione("0,500,0")
        NodoFondazione("600,500,0")
        TraveFondazione("0,500,0", "600,500,0", "3", "T", "1")
        Combinazione("C1", "PESO PROPRIO", 1, "T", 1)
        Clicca(P.Button18)
        ' The bar between fixed nodes and every foundation piece (ends held along X):
        ' E·A·α·ΔT = 300000 · 1500 · 0.00001 · 20 = 90000, compression.
        For Elemento As Integer = 1 To 4
            Assert.Equal(90000, CDbl(RisultatiSollecitazioni(Elemento, 5)), 4)
            Assert.Equal(-90000, CDbl(RisultatiSollecitazioni(Elemento, 11)), 4)
        Next
    End Sub

    <Fact>
    Public Sub IDiagrammiDellaTraveDiFondazioneSonoISuoi()
        NuovoModello()
        ' A cantilever with a Y load (so with Ty and Mz) drawn before the foundation beam.
        CaricoConcentrato("Py", "500", P.OptionButtonCarConY)
        CaricoConcentrato("N", "-10000", P.OptionButtonCarConZ)
        Nodo("0,0,0", True)
        P.ComboBoxNodiCarico1.Text = "Py"
        Nodo("300,0,0")
        Asta("0,0,0", "300,0,0")
        ' The foundation beam with two column loads of 10000 at its ends.
        P.ComboBoxNodiCarico1.Text = "N"
        NodoFondazione("0,500,0")
        NodoFondazione("600,500,0")
        TraveFondazione("0,500,0", "600,500,0", "4")
        Combinazione("C1", "PESO PROPRIO", 1, "Py", 1, "N", 1)
        Clicca(P.Button18)
        Clicca(P.Button19)
        Dim DellaTrave = Function(Strato As String) CType(SulLayer(Strato).Single(Function(E) CType(E, Polyline3d).Vertices(0).Y = 500), Polyline3d).Vertices
        ' Shear from the column load at each end, -10000 to 10000 over scale 100.
        Assert.Equal(-100, DellaTrave("Diagr Tz")(1).Z, 6)
        Assert.Equal(100, DellaTrave("Diagr Tz")(9).Z, 6)
        ' My is zero at the free ends and peaks mid-beam at the moment of the middle node (scale 1000).
        Assert.Equal(0, DellaTrave("Diagr My")(1).Z, 6)
        Assert.Equal(0, DellaTrave("Diagr My")(9).Z, 6)
        Assert.Equal(CDbl(RisultatiSollecitazioni(3, 15)) / 1000, DellaTrave("Diagr My")(5).Z, 6)
        ' No torsion and no Mz in the foundation beam: those diagrams lie on its axis.
        Assert.All(DellaTrave("Diagr Mx").Concat(DellaTrave("Diagr Mz")), Sub(V) Assert.Equal({500.0, 0.0}, {V.Y, V.Z}))
        ' Five pieces and a moment at the first end: the My peak, mid-beam where the shear is zero,
        ' is the largest moment at the inner piece ends, here the first one, at 120.
        NuovoModello()
        CaricoConcentrato("N", "-10000", P.OptionButtonCarConZ)
        CaricoConcentrato("M", "2000000", P.OptionButtonCarMomY)
        P.ComboBoxNodiCarico1.Text = "N"
        P.ComboBoxNodiCarico2.Text = "M"
        NodoFondazione("0,500,0")
        P.ComboBoxNodiCarico2.Text = ""
        NodoFondazione("600,500,0")
        TraveFondazione("0,500,0", "600,500,0", "5")
        Combinazione("C1", "PESO PROPRIO", 1, "N", 1, "M", 1)
        Clicca(P.Button18)
        Clicca(P.Button19)
        Assert.Equal(Math.Abs(CDbl(RisultatiSollecitazioni(2, 9))) / 1000, DellaTrave("Diagr My")(5).Z, 6)
    End Sub

End Class
