' Modal analysis (Button45), modal shapes (Button29/43), participating mass (Button48) and the
' modal values to Excel (Button42), on models built from the drawing.
'
' Hand values for the cantilever of Mensola: column 600 cm in two members of 300 cm, Rett 30x50
' (A 1500 cm², I 312500 cm⁴ for X, 112500 cm⁴ for Y), concrete E 300000 kg/cm², weight 0.0025 kg/cm³,
' combination factor 1. Lumped masses, half of each member to each end: m1 = 3.75*300/981 = 1.1468
' (z 300), m2 = m1/2 = 0.5734 (z 600). Flexibilities d11 = a³/3EI, d12 = a²(3L-a)/6EI, d22 = L³/3EI
' (a 300, L 600); the 2x2 problem gives omega² 678.65 (Y) and 1885.13 (X) for the first modes, the
' top moving 3.0547 times the middle node in both; of the mass in X, 1.7202, the first X mode
' holds 1.2929 (75.2 %), the second X mode (omega² 50019.6) 0.4273, the rest.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Excel = Microsoft.Office.Interop.Excel

Public Class ModaleTest

    Private Const PrimoPeriodo As Double = 0.241189   ' 2π / Sqrt(678.648)

    ''' <summary>The cantilever, its support given after the middle node so that it is numbered
    ''' among the free ones, combination "Sisma" active, analysed for 4 modes.</summary>
    Private Sub Mensola()
        NuovoModello()
        Nodo("0,0,300")
        Nodo("0,0,0", True)
        Nodo("0,0,600")
        Asta("0,0,0", "0,0,300")
        Asta("0,0,300", "0,0,600")
        Combinazione("Sisma", "PESO PROPRIO", 1)
        P.TextBoxNumSpostModal.Text = "4"
        Clicca(P.Button45)
    End Sub

    Private Function Periodo(Modo As Integer) As Double
        Return 2 * Math.PI / Math.Sqrt(CDbl(STRUCTURA.CalcoloModale.Autovalori(Modo, 2)))
    End Function

    Private Function HaLayer(Nome As String) As Boolean
        Dim db As Database = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        Using Tr As Transaction = db.TransactionManager.StartTransaction()
            Return DirectCast(Tr.GetObject(db.LayerTableId, OpenMode.ForRead), LayerTable).Has(Nome)
        End Using
    End Function

    <Fact>
    Public Sub AnalisiModaleDiUnaMensolaDaIlPrimoPeriodoCalcolatoAMano()
        Mensola()
        Assert.Equal("Analisi Modale eseguita", Messaggi.Last())
        Assert.Equal(PrimoPeriodo, Periodo(1), 4)
        Assert.Equal(2 * Math.PI / Math.Sqrt(1885.133), Periodo(2), 4)
    End Sub

    <Fact>
    Public Sub UnVincoloSoloInJNonDaModiSpuri()
        ' The same cantilever lying along X, each member drawn from the tip toward the support:
        ' the support is only end j of its member. Bending in Y has the same hand values.
        NuovoModello()
        Nodo("0,0,0", True)
        Nodo("300,0,0")
        Nodo("600,0,0")
        Asta("600,0,0", "300,0,0")
        Asta("300,0,0", "0,0,0")
        Combinazione("Sisma", "PESO PROPRIO", 1)
        P.TextBoxNumSpostModal.Text = "4"
        Clicca(P.Button45)
        Assert.Equal(1.0E-18, CDbl(STRUCTURA.CalcoloModale.MassGlob(1, 1)))
        Assert.Equal(PrimoPeriodo, Periodo(1), 4)
    End Sub

    <Fact>
    Public Sub AnalisiModaleRifiutaSenzaCombinazioneConUnElementoEOltre50Nodi()
        NuovoModello()
        Nodo("0,0,0", True)
        Nodo("0,0,300")
        Asta("0,0,0", "0,0,300")
        P.TextBoxNumSpostModal.Text = "4"
        Clicca(P.Button45)
        Assert.Equal("Attivare una combinazione di carico esistente nel relativo pannello 'Combinazioni di Carico'.", Messaggi.Last())
        Combinazione("Sisma", "PESO PROPRIO", 1)
        Clicca(P.Button45)
        Assert.Equal("Non è possibile eseguire Analisi Modale per un solo elemento", Messaggi.Last())
        Nodo("0,0,600")
        Asta("0,0,300", "0,0,600")
        Dim Maniglie As New List(Of String)
        For k As Integer = 3 To 51
            Maniglie.Add(Comando("POINT 500," & 100 * k & ",0"))
        Next
        P.OptionButtonNodiLib.Checked = True
        Clicca(P.Button2, String.Join(" ", Maniglie))
        Clicca(P.Button45)
        Assert.Contains("massimo di 50 nodi", Messaggi.Last())
        Assert.False(STRUCTURA.CalcoloModale.SpiaCalcoloxMATGLOBModaleMASSGlob)
    End Sub

    <Fact>
    Public Sub SpostateModaliDisegnateSuiLoroLayerERimosse()
        Mensola()
        Clicca(P.Button29)
        Clicca(P.Button29)
        For Modo As Integer = 1 To 4
            Assert.Equal(2, SulLayer("SpostataModale" & Modo).Count)
        Next
        Assert.False(HaLayer("SpostataModale5"))
        ' Mode 1 (Y): the base stays, the top moves 3.0547 times the middle node.
        Dim Linee As List(Of Line) = SulLayer("SpostataModale1").Cast(Of Line)().OrderBy(Function(l) l.StartPoint.Z).ToList()
        Assert.Equal(0.0, Linee(0).StartPoint.Y)
        Assert.Equal(Linee(0).EndPoint.Y, Linee(1).StartPoint.Y, 9)
        Assert.Equal(3.0547, Linee(1).EndPoint.Y / Linee(1).StartPoint.Y, 3)
        Assert.Equal(0.0, Linee(1).EndPoint.X, 9)
        Assert.All(Linee, Sub(l) Assert.Equal(3, l.ColorIndex))
        Clicca(P.Button43)
        Assert.Empty(AcadHost.Host.ModelSpace().Where(Function(e) e.Layer.StartsWith("SpostataModale")))
        Assert.False(HaLayer("SpostataModale1"))
    End Sub

    <Fact>
    Public Sub MassaPartecipanteRaggiunge85PerCentoConQuattroModi()
        Mensola()
        Clicca(P.Button48)
        Assert.Equal(1.2929, STRUCTURA.CalcoloModale.MassaPartecipante(2), 4)
        Assert.Equal(0.4273, STRUCTURA.CalcoloModale.MassaPartecipante(4), 4)
        Assert.Equal("4", P.Label131.Text)
        Assert.Equal("La precentuale dell'85% di massa attivata viene raggiunta con i primi 4 modi", Messaggi.Last())
    End Sub

    <Fact>
    Public Sub ValoriModaliEsportatiInExcel()
        Mensola()
        Clicca(P.Button42)
        Assert.Equal("Autovalori Esportati", Messaggi.Last())
        Dim Fogli As Excel.Sheets = Excel.Application.AllWorkbooks.Last().Sheets
        Assert.Equal({"K", "Autovettori", "Autovalori", "MassGlob", "Sheet1"}, Fogli.Cast(Of Excel.Worksheet)().Select(Function(f) f.Name).ToArray())
        ' Node 1 is the middle node, node 2 the support.
        Assert.Equal(3.75 * 300 / 981, CDbl(Fogli("MassGlob").Cells(1, 1)), 9)
        Assert.Equal(1.0E-18, CDbl(Fogli("MassGlob").Cells(7, 7)))
        Assert.Equal(678.648, CDbl(Fogli("Autovalori").Cells(1, 1)), 2)
        Assert.Equal(6.28 / Math.Sqrt(678.648), CDbl(Fogli("Autovalori").Cells(1, 3)), 4)
        Assert.Equal(3.0547, CDbl(Fogli("Autovettori").Cells(14, 1)) / CDbl(Fogli("Autovettori").Cells(2, 1)), 3)
        ' X at the middle node: two members of 12 E I / a³ = 41666.67 each.
        Assert.Equal(83333.33, CDbl(Fogli("K").Cells(1, 1)), 1)
        Assert.Equal(1.0, CDbl(Fogli("K").Cells(7, 7)))
    End Sub

    <Fact>
    Public Sub SenzaAnalisiModaleSpostateMassaEdExcelRifiutano()
        NuovoModello()
        Dim Cartelle As Integer = Excel.Application.AllWorkbooks.Count
        Clicca(P.Button29)
        Clicca(P.Button48)
        Clicca(P.Button42)
        Clicca(P.Button43)
        Assert.Equal({" La Struttura deve essere prima analizzata", "Lanciare Analisi Modale",
                      "Non ci sono Valori da esportare. E' necessario lanciare una Analisi Modale.",
                      "Non ci sono spostate modali aggiornate da eliminare. Eliminare quelle visibili?"}, Messaggi.ToArray())
        Assert.Equal(Cartelle, Excel.Application.AllWorkbooks.Count)
    End Sub

End Class
