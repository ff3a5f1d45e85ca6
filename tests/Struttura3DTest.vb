' The Generale tab: the 3D view of members and nodes (Button21 / Button22) and the member and node
' numbers (Button23 / Button24, Button26 / Button25), on a model built from the drawing.
Imports System.Globalization
Imports AcadHost
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

Public Class Struttura3DTest

    ''' <summary>Points as "x,y,z" rounded to 3 decimals, for comparing with a hand calculation.</summary>
    Private Shared Function Punti(Lista As IEnumerable(Of Point3d)) As String()
        Return Lista.Select(Function(p) String.Join(",", {p.X, p.Y, p.Z}.Select(Function(v) (Math.Round(v, 3) + 0.0).ToString(CultureInfo.InvariantCulture)))).ToArray()
    End Function

    ''' <summary>Local (y, z) profile points placed at x0 on a member along +X, where local y is
    ''' global Y and local z global Z.</summary>
    Private Shared Function Profilo(x0 As Double, ParamArray yz() As Double) As String()
        Return Punti(Enumerable.Range(0, yz.Length \ 2).Select(Function(i) New Point3d(x0, yz(2 * i), yz(2 * i + 1))))
    End Function

    ''' <summary>Twelve-sided ring of radius r at x0, as the circular routines walk it from (0, -r).</summary>
    Private Shared Function Anello(x0 As Double, r As Double) As String()
        Dim s() As Double = {0, 0.5, 0.866, 1, 0.866, 0.5, 0, -0.5, -0.866, -1, -0.866, -0.5, 0}
        Dim c() As Double = {-1, -0.866, -0.5, 0, 0.5, 0.866, 1, 0.866, 0.5, 0, -0.5, -0.866, -1}
        Return Punti(Enumerable.Range(0, 13).Select(Function(i) New Point3d(x0, s(i) * r, c(i) * r)))
    End Function

    Private Shared Function Solidi(Layer As String) As List(Of Solid3d)
        Return SulLayer(Layer).Cast(Of Solid3d)().ToList()
    End Function

    ''' <summary>Nodes at x = 0, 100, ..., n*100 on the X axis and a member between each pair, with
    ''' the given sections in order.</summary>
    Private Shared Sub Catena(ParamArray Sezioni() As String)
        For k As Integer = 0 To Sezioni.Length
            Nodo((100 * k) & ",0,0")
        Next
        For k As Integer = 0 To Sezioni.Length - 1
            Asta((100 * k) & ",0,0", (100 * (k + 1)) & ",0,0", Sezioni(k))
        Next
    End Sub

    ''' <summary>Fills a section panel's boxes (name, value, ...) and clicks its save button.</summary>
    Private Shared Sub Sezione(Bottone As Button, ParamArray CampiEValori() As String)
        For k As Integer = 0 To CampiEValori.Length \ 2 - 1
            P.Controls.Find(CampiEValori(2 * k), True)(0).Text = CampiEValori(2 * k + 1)
        Next
        Clicca(Bottone)
    End Sub

    <Fact>
    Public Sub Struttura3DUnSolidoPerAstaConIlProfiloDellaSuaSezione()
        NuovoModello()
        Scegli(P.ComboBoxProfiliIPEHE, "IPE 200")
        Clicca(P.Button41)
        Scegli(P.ComboBoxProfiliIPEHE, "UPN 100")
        Clicca(P.Button41)
        Sezione(P.Button51, "TextBoxNomeSezTubRett", "TR", "TextBoxBaseTubRett", "20", "TextBoxAltTubRett", "40", "TextBoxSpessBaseTubRett", "2", "TextBoxSpessAltTubRett", "3")
        Sezione(P.Button53, "TextBoxNomeSezCirc", "C", "TextBoxDiamCirc", "30")
        Sezione(P.Button55, "TextBoxNomeSezTubCirc", "TC", "TextBoxDiamTubCirc", "40", "TextBoxSpessTubCirc", "4")
        Sezione(P.Button57, "TextBoxNomeSezT", "T", "TextBoxBaseT", "40", "TextBoxAltT", "60", "TextBoxSpessBaseT", "10", "TextBoxSpessAltT", "8")
        Sezione(P.Button59, "TextBoxNomeSezL", "L", "TextBoxBaseL", "30", "TextBoxAltL", "20", "TextBoxSpessBaseL", "10", "TextBoxSpessAltL", "5")
        Catena("Rett 30x50", "IPE 200", "UPN 100", "TR", "C", "TC", "T", "L")
        Clicca(P.Button17)
        P.RadioButtonVisElem.Checked = True

        ' The window is shown as StructuraFORM shows it; Struttura3D hides it at the end.
        Dim Visibile As New List(Of Boolean)
        Dim Clic As New Timer With {.Interval = 50}
        AddHandler Clic.Tick, Sub()
                                  Clic.Stop()
                                  Clicca(P.Button21)
                                  Visibile.Add(P.Visible)
                                  If P.Visible Then P.Hide()
                              End Sub
        Clic.Start()
        Application.ShowModalDialog(P)
        Assert.Equal({False}, Visibile.ToArray())

        Dim S As List(Of Solid3d) = Solidi("Struttura 3D")
        Assert.Equal(8, S.Count)
        Assert.Empty(Messaggi)
        For k As Integer = 0 To 7
            Assert.Equal(Punti({New Point3d(100 * k, 0, 0), New Point3d(100 * (k + 1), 0, 0)}), Punti(S(k).SweepPath))
        Next
        Assert.Equal(Profilo(0, 15, -25, 15, 25, -15, 25, -15, -25, 15, -25), Punti(S(0).SweepProfile))
        ' IPE 200 from the catalogue in cm: b 10, h 20, tf 0.85, tw 0.56.
        Assert.Equal(Profilo(100, 5, -10, 5, -9.15, 0.28, -9.15, 0.28, 9.15, 5, 9.15, 5, 10,
                             -5, 10, -5, 9.15, -0.28, 9.15, -0.28, -9.15, -5, -9.15, -5, -10, 5, -10), Punti(S(1).SweepProfile))
        ' UPN 100: b 5 across from the web back at -Ym = -1.55, h 10, tf 0.85, tw 0.6.
        Assert.Equal(Profilo(200, -1.55, -5, -1.55, 5, 3.45, 5, 3.45, 4.15, -0.95, 4.15, -0.95, -4.15,
                             3.45, -4.15, 3.45, -5, -1.55, -5), Punti(S(2).SweepProfile))
        ' Tubes: the outer ring is the swept profile and the inner ring is subtracted from it.
        Dim Anelli = Function(s3 As Solid3d) {String.Join(" ", Punti(s3.SweepProfile))}.Concat(s3.SweepProfileHoles.Select(Function(h) String.Join(" ", Punti(h)))).ToArray()
        Dim Tubo = Function(a As String(), b As String()) {String.Join(" ", a), String.Join(" ", b)}
        Assert.Equal(Tubo(Profilo(300, 10, -20, 10, 20, -10, 20, -10, -20, 10, -20), Profilo(300, 7, -18, 7, 18, -7, 18, -7, -18, 7, -18)), Anelli(S(3)))
        Assert.Equal(Anello(400, 15), Punti(S(4).SweepProfile))
        Assert.Equal(Tubo(Anello(500, 20), Anello(500, 16)), Anelli(S(5)))
        ' T: area 40*60 - 50*32 = 800, flange top 2000+14000 / 800 = 20 above the centroid.
        Assert.Equal(Profilo(600, 4, -40, 4, 10, 20, 10, 20, 20, -20, 20, -20, 10, -4, 10, -4, -40, 4, -40), Punti(S(6).SweepProfile))
        ' L: area 600 - 10*25 = 350, centroid 4625/350 from the vertical leg's outer face and
        ' 2250/350 from the horizontal leg's.
        Dim yG As Double = 4625 / 350, zG As Double = 2250 / 350
        Assert.Equal(Profilo(700, -yG, -zG, 30 - yG, -zG, 30 - yG, 10 - zG, 5 - yG, 10 - zG, 5 - yG, 20 - zG, -yG, 20 - zG, -yG, -zG), Punti(S(7).SweepProfile))
        ' Only the solids are left of the construction: the drawing holds the points, the lines and them.
        Assert.Equal(9 + 8 + 8, Host.ModelSpace().Count)
    End Sub

    <Fact>
    Public Sub IlProfiloSiGiraConLAstaELaSuaRotazione()
        NuovoModello()
        Sezione(P.Button59, "TextBoxNomeSezL", "L", "TextBoxBaseL", "30", "TextBoxAltL", "20", "TextBoxSpessBaseL", "10", "TextBoxSpessAltL", "5")
        Nodo("0,0,0")
        Nodo("0,0,300")
        Nodo("0,200,300")
        P.TextBoxTRPilRotTrasv.Text = "90"
        Asta("0,0,0", "0,0,300", "L")
        P.TextBoxTRPilRotTrasv.Text = "0"
        Asta("0,0,300", "0,200,300")
        Clicca(P.Button17)
        P.RadioButtonVisElem.Checked = True
        Clicca(P.Button21)

        Dim S As List(Of Solid3d) = Solidi("Struttura 3D")
        ' Column along +Z turned by 90 degrees: local y goes to -X and local z to -Y.
        Dim yG As Double = 4625 / 350, zG As Double = 2250 / 350
        Dim yz() As Double = {-yG, -zG, 30 - yG, -zG, 30 - yG, 10 - zG, 5 - yG, 10 - zG, 5 - yG, 20 - zG, -yG, 20 - zG, -yG, -zG}
        Assert.Equal(Punti(Enumerable.Range(0, 7).Select(Function(i) New Point3d(-yz(2 * i), -yz(2 * i + 1), 0))), Punti(S(0).SweepProfile))
        ' Beam along +Y: local y goes to -X, local z stays Z.
        Assert.Equal(Punti({New Point3d(-15, 0, 275), New Point3d(-15, 0, 325), New Point3d(15, 0, 325), New Point3d(15, 0, 275), New Point3d(-15, 0, 275)}), Punti(S(1).SweepProfile))
        Assert.Equal(Punti({New Point3d(0, 0, 300), New Point3d(0, 200, 300)}), Punti(S(1).SweepPath))
    End Sub

    <Fact>
    Public Sub NodiComeSfereEButton22TogliNodiEdElementi3D()
        NuovoModello()
        Catena("Rett 30x50", "Rett 30x50")
        Clicca(P.Button17)
        P.TextBoxScalaSfera.Text = ""
        P.RadioButtonVisNodi.Checked = True
        Clicca(P.Button21)
        ' Drawing again replaces the spheres.
        Clicca(P.Button21)

        ' An empty scale becomes 20, the radius of the spheres.
        Assert.Equal("20", P.TextBoxScalaSfera.Text)
        Dim Sfere As List(Of Solid3d) = Solidi("Nodi 3D")
        Assert.Equal({20.0, 20.0, 20.0}, Sfere.Select(Function(s) s.SphereRadius).ToArray())
        Assert.Equal(Punti({New Point3d(0, 0, 0), New Point3d(100, 0, 0), New Point3d(200, 0, 0)}), Punti(Sfere.Select(Function(s) s.SphereCentre)))
        Assert.Empty(SulLayer("Struttura 3D"))

        P.RadioButtonVisNodiElem.Checked = True
        Clicca(P.Button21)
        Assert.Equal(2, Solidi("Struttura 3D").Count)
        Assert.Equal(3, Solidi("Nodi 3D").Count)

        Clicca(P.Button22)
        Assert.Empty(SulLayer("Struttura 3D"))
        Assert.Empty(SulLayer("Nodi 3D"))
        Assert.Equal(3 + 2, Host.ModelSpace().Count)
        Assert.Empty(Messaggi)
    End Sub

    <Fact>
    Public Sub NumeraAsteEToglieINumeri()
        NuovoModello()
        Nodo("0,0,0")
        Nodo("400,0,200")
        Nodo("400,300,200")
        Asta("0,0,0", "400,0,200")
        Asta("400,0,200", "400,300,200")
        P.TextBoxScalaElement.Text = ""
        Clicca(P.Button23)
        Clicca(P.Button23)

        ' One text per member at its midpoint, as high as the scale (an empty box is 20), facing -Y.
        Dim Testi As List(Of DBText) = SulLayer("Numero Aste").Cast(Of DBText)().ToList()
        Assert.Equal({"1", "2"}, Testi.Select(Function(t) t.TextString).ToArray())
        Assert.Equal(Punti({New Point3d(200, 0, 100), New Point3d(400, 150, 200)}), Punti(Testi.Select(Function(t) t.Position)))
        Assert.Equal({20.0, 20.0}, Testi.Select(Function(t) t.Height).ToArray())
        Assert.All(Testi, Sub(t) Assert.Equal(New Vector3d(0, -1, 0), t.Normal))
        Assert.Equal("20", P.TextBoxScalaElement.Text)

        Clicca(P.Button24)
        Assert.Empty(SulLayer("Numero Aste"))
        Assert.Equal(3 + 2, Host.ModelSpace().Count)
    End Sub

    <Fact>
    Public Sub NumeraNodiEToglieINumeri()
        NuovoModello()
        Nodo("0,0,0")
        Nodo("400,0,200")
        Asta("0,0,0", "400,0,200")
        P.TextBoxScalaNode.Text = "12.5"
        Clicca(P.Button26)

        ' One text per node at the node, as high as the scale, facing -Y.
        Dim Testi As List(Of DBText) = SulLayer("Numero Nodi").Cast(Of DBText)().ToList()
        Assert.Equal({"1", "2"}, Testi.Select(Function(t) t.TextString).ToArray())
        Assert.Equal(Punti({New Point3d(0, 0, 0), New Point3d(400, 0, 200)}), Punti(Testi.Select(Function(t) t.Position)))
        Assert.Equal({12.5, 12.5}, Testi.Select(Function(t) t.Height).ToArray())
        Assert.All(Testi, Sub(t) Assert.Equal(New Vector3d(0, -1, 0), t.Normal))

        Clicca(P.Button25)
        Assert.Empty(SulLayer("Numero Nodi"))
        Assert.Equal(2 + 1, Host.ModelSpace().Count)
    End Sub

    <Fact>
    Public Sub ScelteEScaleNonValideNonDisegnanoNulla()
        NuovoModello()
        Catena("Rett 30x50")
        P.RadioButtonVisNodi.Checked = False
        P.RadioButtonVisElem.Checked = False
        P.RadioButtonVisNodiElem.Checked = False
        Clicca(P.Button21)
        ' Not updated yet (Button17).
        P.RadioButtonVisNodiElem.Checked = True
        Clicca(P.Button21)
        Clicca(P.Button17)
        P.RadioButtonVisNodi.Checked = True
        P.TextBoxScalaSfera.Text = "2,5"
        Clicca(P.Button21)
        P.TextBoxScalaSfera.Text = "tanto"
        Clicca(P.Button21)
        P.TextBoxScalaElement.Text = "2,5"
        Clicca(P.Button23)
        P.TextBoxScalaNode.Text = "tanto"
        Clicca(P.Button26)

        Assert.Equal({"Nel Pannello Generale scegliere cosa visualizzare",
                      "Bisogna aggiornare la struttura", "Bisogna aggiornare la struttura",
                      "Usare il punto come separatore decimale di scala.",
                      "Inserire Valori di scala come valore numerici per Scala nel pannello generale.",
                      "Usare il punto come separatore decimale di scala.",
                      "Inserire Valori di scala come valore numerici per Scala nel pannello generale."}, Messaggi.ToArray())
        Assert.Equal(2 + 1, Host.ModelSpace().Count)
    End Sub

End Class
