' Update structure (Button17) and static calculation (Button18), with numbers from a hand
' calculation, and the models the result tests build.
Imports STRUCTURA.Calcolo
Imports STRUCTURA.CompilaStruttura

Public Class CalcoloStaticoTest

    <Fact>
    Public Sub AggiornaStrutturaDivideLaTraveDiFondazioneInPezzi()
        NuovoModello()
        CaricoDistribuito("q", "-5")
        NodoFondazione("0,0,0")
        NodoFondazione("600,0,0")
        Nodo("600,0,300")
        TraveFondazione("0,0,0", "600,0,0", "3", "q", "2")
        Asta("600,0,0", "600,0,300")
        Clicca(P.Button17)
        ' The three nodes drawn, then the two inner nodes of the foundation beam.
        Assert.Equal({"NodoFond", "NodoFond", "NodoLib", "NodoFond", "NodoFond"}, Enumerable.Range(1, 5).Select(Function(n) CStr(NodiGlob(n, 2))).ToArray())
        Assert.Equal({0.0, 600, 600, 200, 400}, Enumerable.Range(1, 5).Select(Function(n) CDbl(NodiGlob(n, 3))).ToArray())
        Assert.True(NodiGlob(6, 1) Is Nothing)
        ' Three pieces of 200 chained 1-4-5-2, each with the load and its multiplier, then the column
        ' (type, nodes, length, load 1, multiplier 1).
        Dim Riga = Function(E As Integer) String.Join(" ", {2, 4, 6, 14, 17, 31}.Select(Function(C) CStr(MatriceElementiGlob(E, C))))
        Assert.Equal({"TRF 1 4 200 q 2", "TRFc 4 5 200 q 2", "TRFc 5 2 200 q 2", "Tr e Pil 2 3 300 // "}, Enumerable.Range(1, 4).Select(Riga).ToArray())
        Assert.True(MatriceElementiGlob(5, 1) Is Nothing)
        Assert.True(SpiaAggiorna)
    End Sub

    <Fact>
    Public Sub LaMensolaDaIValoriCalcolatiAMano()
        NuovoModello()
        Mensola()
        Assert.Equal("Calcolo Statico effettuato", Messaggi.Last())
        Assert.True(SpiaCalcolo)
        ' P = 1000, q = 3.75 (self weight), L = 300, EI = 300000 * 312500:
        ' uz = -(PL³/3EI + qL⁴/8EI), θy = PL²/2EI + qL³/6EI, Tz = P + qL, My = -(PL + qL²/2).
        Assert.Equal(-0.1365, CDbl(AusilioDefGlob(9, 2)), 6)
        Assert.Equal(0.00066, CDbl(AusilioDefGlob(11, 2)), 8)
        Assert.Equal(2125, CDbl(RisultatiSollecitazioni(1, 7)), 6)
        Assert.Equal(-468750, CDbl(RisultatiSollecitazioni(1, 9)), 4)
    End Sub

    <Fact>
    Public Sub IlPortaleSbandaComeConSlopeDeflection()
        NuovoModello()
        CaricoConcentrato("H", "1000", P.OptionButtonCarConX)
        Nodo("0,0,0", True)
        P.ComboBoxNodiCarico1.Text = "H"
        Nodo("0,0,300")
        P.ComboBoxNodiCarico1.Text = ""
        Nodo("400,0,300")
        Nodo("400,0,0", True)
        Asta("0,0,0", "0,0,300")
        Asta("0,0,300", "400,0,300")
        Asta("400,0,300", "400,0,0")
        Combinazione("C1", "PESO PROPRIO", 1, "H", 1)
        Clicca(P.Button18)
        ' Fixed feet, equal I: sway stiffness 24EI/h³·(6ρ+1)/(6ρ+4) with ρ = h/L = 0.75, so
        ' Δ = 1000 / 53921.6 = 0.01855. The mean of the two top nodes cancels the beam's
        ' shortening and the sideways push of its weight; the columns' axial strain adds 0.7%.
        Dim Sbandamento As Double = (CDbl(AusilioDefGlob(7, 2)) + CDbl(AusilioDefGlob(13, 2))) / 2
        Assert.InRange(Sbandamento, 0.01855 * 0.99, 0.01855 * 1.01)
    End Sub

    <Fact>
    Public Sub SenzaVincoliOSenzaCombinazioneAttivaNonSiCalcola()
        NuovoModello()
        Nodo("0,0,0")
        Nodo("300,0,0")
        Asta("0,0,0", "300,0,0")
        Combinazione("C1", "PESO PROPRIO", 1)
        Clicca(P.Button18)
        ' Each refusal leaves no displacement and no calculation.
        Assert.Equal("La struttura non è vincolata esternamente", Messaggi.Last())
        Assert.All(If(AusilioDefGlob, New Object(,) {}).Cast(Of Object), Sub(Spostamento) Assert.Null(Spostamento))
        Assert.False(SpiaCalcolo)

        NuovoModello()
        Nodo("0,0,0", True)
        Nodo("300,0,0")
        Asta("0,0,0", "300,0,0")
        Clicca(P.Button18)
        Assert.Equal("Attivare una combinazione di carico esistente nel relativo pannello 'Combinazioni di Carico'.", Messaggi.Last())
        Assert.All(If(AusilioDefGlob, New Object(,) {}).Cast(Of Object), Sub(Spostamento) Assert.Null(Spostamento))
        Assert.False(SpiaCalcolo)
    End Sub

End Class

''' <summary>Models and loads built from the drawing and the form, for the calculation tests.</summary>
Friend Module ModelliDiCalcolo

    Sub CaricoConcentrato(Nome As String, Valore As String, Direzione As RadioButton)
        P.TextBoxNomeCarCon.Text = Nome
        P.TextBoxCarCon.Text = Valore
        Direzione.Checked = True
        P.OptionButtonCarConPer.Checked = True
        Clicca(P.Button14)
    End Sub

    ''' <summary>A distributed load along Z.</summary>
    Sub CaricoDistribuito(Nome As String, Valore As String)
        P.TextBoxNomeCar.Text = Nome
        P.TextBoxCarDis.Text = Valore
        P.OptionButtonCarZDis.Checked = True
        P.OptionButtonCarDisPer.Checked = True
        Clicca(P.Button9)
    End Sub

    Sub NodoFondazione(Punto As String)
        Dim Maniglia As String = Comando("POINT " & Punto)
        P.OptionButtonNodiFond.Checked = True
        Clicca(P.Button2, Maniglia)
    End Sub

    ''' <summary>A foundation beam, section "Rett 30x50", concrete, Winkler K 5, with one load.</summary>
    Sub TraveFondazione(Da As String, A As String, Pezzi As String, Optional Carico As String = "", Optional Moltiplicatore As String = "")
        Dim Maniglia As String = Comando("LINE " & Da & " " & A)
        Scegli(P.ComboBoxTRFSez, "Rett 30x50")
        Scegli(P.ComboBoxTRFMat, "CALCESTRUZZO tipo")
        P.TextBoxTRFNsudd.Text = Pezzi
        P.TextBoxTRFK.Text = "5"
        P.ComboBoxTRFCar1.Text = Carico
        P.TextBoxMoltInterasFond1.Text = Moltiplicatore
        Clicca(P.Button15, Maniglia)
    End Sub

    ''' <summary>
    ''' A cantilever, calculated: node 1 (0,0,0) fixed, node 2 (300,0,0) free with a
    ''' Z load -1000, "Rett 30x50" in "CALCESTRUZZO tipo", combination C1 with self weight 1.
    ''' </summary>
    Sub Mensola()
        CaricoConcentrato("P", "-1000", P.OptionButtonCarConZ)
        Nodo("0,0,0", True)
        P.ComboBoxNodiCarico1.Text = "P"
        Nodo("300,0,0")
        P.ComboBoxNodiCarico1.Text = ""
        Asta("0,0,0", "300,0,0")
        Combinazione("C1", "PESO PROPRIO", 1, "P", 1)
        Clicca(P.Button18)
    End Sub

End Module
