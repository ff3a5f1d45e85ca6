' Diagrams (Button19/27), displaced shape (Button35/34) and deformed shape (Button62/61) of the
' calculated cantilever of CalcoloStaticoTest, and their refusal without a valid calculation.
Imports AcadHost
Imports Autodesk.AutoCAD.DatabaseServices

Public Class RisultatiTest

    Private Shared ReadOnly StratiDiagrammi As String() = {"Diagr N", "Diagr Ty", "Diagr Tz", "Diagr Mx", "Diagr My", "Diagr Mz"}

    <Fact>
    Public Sub IDiagrammiSiDisegnanoInScalaESiEliminano()
        NuovoModello()
        Mensola()
        Clicca(P.Button19)
        Clicca(P.Button19)
        ' One polyline per layer even when drawn twice. At the fixed end the ordinates are the
        ' end forces over the scales: Tz 2125 / 100, My 468750 / 1000 (drawn with sign reversed).
        Assert.All(StratiDiagrammi, Sub(Strato) Assert.Single(SulLayer(Strato)))
        Dim Tz As Polyline3d = Assert.IsType(Of Polyline3d)(SulLayer("Diagr Tz").Single())
        Dim My As Polyline3d = Assert.IsType(Of Polyline3d)(SulLayer("Diagr My").Single())
        Assert.Equal(21.25, Tz.Vertices(1).Z, 6)
        Assert.Equal(468.75, My.Vertices(1).Z, 6)
        Assert.Equal(0, My.Vertices(9).Z, 6)
        Clicca(P.Button27)
        Assert.All(StratiDiagrammi, Sub(Strato) Assert.Empty(SulLayer(Strato)))
    End Sub

    <Fact>
    Public Sub LaSpostataUnisceINodiSpostatiESiElimina()
        NuovoModello()
        Mensola()
        Clicca(P.Button35)
        Clicca(P.Button35)
        ' Scale 10: node 2 goes down by 0.1365 * 10.
        Dim Linea As Line = Assert.IsType(Of Line)(Assert.Single(SulLayer("Spostata")))
        Assert.Equal("(0,0,0)", Linea.StartPoint.ToString())
        Assert.Equal(300, Linea.EndPoint.X, 6)
        Assert.Equal(-1.365, Linea.EndPoint.Z, 6)
        Assert.Equal(3, Linea.ColorIndex)
        Clicca(P.Button34)
        Assert.Empty(SulLayer("Spostata"))
    End Sub

    <Fact>
    Public Sub LaDeformataSegueLaLineaElasticaESiElimina()
        NuovoModello()
        Mensola()
        Clicca(P.Button62)
        Clicca(P.Button62)
        ' Scale 10. At x = 150 the elastic line is Px²(3L-x)/6EI + qx²(6L²-4Lx+x²)/24EI = 0.044344.
        Dim Linea As Polyline3d = Assert.IsType(Of Polyline3d)(Assert.Single(SulLayer("Deformata Statica")))
        Assert.Equal(11, Linea.Vertices.Length)
        Assert.Equal("(0,0,0)", Linea.Vertices(0).ToString())
        Assert.Equal(150, Linea.Vertices(5).X, 2)
        Assert.Equal(-0.44344, Linea.Vertices(5).Z, 4)
        Assert.Equal(-1.365, Linea.Vertices(10).Z, 4)
        Clicca(P.Button61)
        Assert.Empty(SulLayer("Deformata Statica"))
    End Sub

    <Fact>
    Public Sub SenzaUnCalcoloValidoNessunRisultatoSiDisegna()
        NuovoModello()
        Nodo("0,0,0", True)
        Nodo("300,0,0")
        Asta("0,0,0", "300,0,0")
        Combinazione("C1", "PESO PROPRIO", 1)
        Clicca(P.Button19)
        Clicca(P.Button35)
        Clicca(P.Button62)
        ' A calculation, then the structure updated again: the results are out of date.
        Clicca(P.Button18)
        Clicca(P.Button17)
        Clicca(P.Button19)
        Assert.Equal(Enumerable.Repeat(" La Struttura deve essere prima aggiornata e calcolata", 3).Concat({"Calcolo Statico effettuato", " La Struttura deve essere prima aggiornata e calcolata"}), Messaggi)
        Assert.Empty(Host.ModelSpace().Where(Function(E) E.Layer.StartsWith("Diagr") OrElse E.Layer = "Spostata" OrElse E.Layer = "Deformata Statica"))
    End Sub

End Class
