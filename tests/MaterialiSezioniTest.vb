' The Materiali and Sezioni tabs: save, show and delete a material and each section shape, with
' the computed area and inertias checked against a hand calculation; the inputs they refuse; the
' section sketches. Sezioni columns: 11 area, 12 torsion, 13 about the horizontal axis, 14 about
' the vertical axis; the X, Y, Z labels show 12, 13, 14.
Imports System.Drawing
Imports System.Threading
Imports STRUCTURA.CompilaStruttura

Public Class MaterialiSezioniTest

    <Fact>
    Public Sub MaterialeSalvaMostraElimina()
        NuovoModello()
        ' The checked type goes into column 1 as "CALCESTRUZZO".
        P.RadioButtonCalces.Checked = True
        Riempi({P.TextBoxNomeMat, P.TextBoxModuloE, P.TextBoxPoisson, P.TextBoxPS, P.TextBoxDilTermica}, "C25", "3000000", "0.2", "0.0025", "0.00001")
        ' The saved material is expected in row 3, after the two default materials listed at the
        ' end of this test.
        Clicca(P.Button8)
        ' G = E / (2(1 + ν)) = 3000000 / 2.4 = 1250000.
        Assert.Equal({"CALCESTRUZZO", "C25", "3000000", "0.2", "1250000", "0.0025", "1E-05"},
                     Enumerable.Range(1, 7).Select(Function(c) CStr(Materiali(3, c))).ToArray())
        ' Changing the type and emptying the boxes first proves that picking C25 restores both the
        ' boxes and the type.
        P.RadioButtonAcciaio.Checked = True
        Riempi({P.TextBoxNomeMat, P.TextBoxModuloE, P.TextBoxPoisson, P.TextBoxPS, P.TextBoxDilTermica}, "", "", "", "", "")
        Scegli(P.ComboBoxMatPres, "C25")
        Assert.True(P.RadioButtonCalces.Checked)
        ' The thermal value comes back as "1E-05", since it is stored as a number and not as the
        ' typed text.
        Assert.Equal({"C25", "3000000", "0.2", "0.0025", "1E-05"}, {P.TextBoxNomeMat.Text, P.TextBoxModuloE.Text, P.TextBoxPoisson.Text, P.TextBoxPS.Text, P.TextBoxDilTermica.Text})
        ' Button7 deletes the material shown in the boxes.
        Clicca(P.Button7)
        Assert.Null(Materiali(3, 2))
        Dim Predefiniti As String() = {"CALCESTRUZZO tipo", "ACCIAIO tipo"}
        ' All three material lists go back to just the two defaults.
        For Each Lista As ComboBox In {P.ComboBoxMatPres, P.ComboBoxTRPilMat, P.ComboBoxTRFMat}
            Assert.Equal(Predefiniti, Lista.Items.Cast(Of String)().ToArray())
        Next
    End Sub

    <Fact>
    Public Sub SezioneRettangolareSalvaMostraElimina()
        NuovoModello()
        ' The first two controls are inputs, and the last four show area and inertias, hence
        ' Skip(2) below.
        Dim Campi As Control() = {P.TextBoxBaseRett, P.TextBoxAltRett, P.LabelAreaSezRett, P.LabelInerziaXSezRett, P.LabelInerziaYSezRett, P.LabelInerziaZSezRett}
        Riempi({P.TextBoxNomeSezRett, P.TextBoxBaseRett, P.TextBoxAltRett}, "R 20x40", "20", "40")
        Clicca(P.Button6)
        ' A = 20·40 = 800; about x 20·40³/12 = 106666.67; about y 40·20³/12 = 26666.67; their sum 133333.33.
        Proprieta("R 20x40", Campi.Skip(2), 800, 133333.33, 106666.67, 26666.67)
        ' Mostra clears the panel, so the values checked next can only come from picking the saved
        ' section.
        Mostra(P.ComboBoxSezPres, "R 20x40", P.TextBoxNomeSezRett, Campi)
        Assert.Equal({"20", "40"}, {P.TextBoxBaseRett.Text, P.TextBoxAltRett.Text})
        Proprieta("R 20x40", Campi.Skip(2), 800, 133333.33, 106666.67, 26666.67)
        ' Button5 deletes the rectangular section shown.
        Clicca(P.Button5)
        Eliminata("R 20x40", P.ComboBoxSezPres, P.TextBoxNomeSezRett, Campi)
    End Sub

    <Fact>
    Public Sub SezionePersonalizzataSalvaMostraElimina()
        NuovoModello()
        Dim Campi As Control() = {P.TextBoxImprontaFond, P.TextBoxAreaSezPers, P.TextBoxInerziaXPers, P.TextBoxInerziaYPers, P.TextBoxInerziaZPers}
        ' The name box is put in front, so Riempi types "P1" into it and the five values into
        ' Campi.
        Riempi(Campi.Prepend(P.TextBoxNomeSezPers), "P1", "100", "500", "1000", "2000", "3000")
        Clicca(P.Button33)
        ' Column 3 holds the footprint value typed into TextBoxImprontaFond.
        Assert.Equal(100.0, CDbl(Sezioni(Riga("P1"), 3)))
        ' The four values typed for a custom section are stored and shown unchanged.
        Proprieta("P1", Campi.Skip(1), 500, 1000, 2000, 3000)
        Mostra(P.ComboBoxSezPresPers, "P1", P.TextBoxNomeSezPers, Campi)
        Assert.Equal({"100", "500", "1000", "2000", "3000"}, Campi.Select(Function(c) c.Text).ToArray())
        Clicca(P.Button32)
        Eliminata("P1", P.ComboBoxSezPresPers, P.TextBoxNomeSezPers, Campi)
    End Sub

    <Fact>
    Public Sub ProfiloInAcciaioSalvaMostraElimina()
        NuovoModello()
        Dim Campi As Control() = {P.LabelHIPEHE, P.LabelBIPEHE, P.LabelspessAnima, P.LabelspessAla, P.LabelAreaIPEHE, P.LabelDistBordBaricen, P.LabelIxIPEHE, P.LabelIyIPEHE, P.LabelIzIPEHE}
        Scegli(P.ComboBoxProfiliIPEHE, "HE 100 A")
        ' Button41 saves the profile chosen in the catalogue list.
        Clicca(P.Button41)
        ' Catalogue HE 100 A: h 96, b 100, tw 5, tf 8 mm, stored in cm; A 21.24 cm², IT 5.24, Iy 349.2, Iz 133.8 cm⁴.
        Dim R As Integer = Riga("HE 100 A")
        Assert.Equal("HE 100 A", Sezioni(R, 1))
        ' Columns 3 to 6 are b, h, flange and web thickness in cm; 10, 9.6, 0.8 and 0.5 are 100,
        ' 96, 8 and 5 mm.
        Assert.Equal({10.0, 9.6, 0.8, 0.5}, Enumerable.Range(3, 4).Select(Function(c) Math.Round(CDbl(Sezioni(R, c)), 4)).ToArray())
        Assert.Equal({21.24, 5.24, 349.2, 133.8}, Enumerable.Range(11, 4).Select(Function(c) Math.Round(CDbl(Sezioni(R, c)), 4)).ToArray())
        ' Another catalogue profile is picked first, so the labels below must come from the saved
        ' section and not from the catalogue choice.
        Scegli(P.ComboBoxProfiliIPEHE, "IPE 100")
        Mostra(P.ComboBoxSezPresIPEHE, "HE 100 A", P.LabelNomeIPEHE, Campi)
        ' The labels show the sizes in mm (96, 100) even though the table holds them in cm.
        Assert.Equal({"HE 100 A", "96", "100", "21.24", "5.24", "349.2", "133.8"},
                     {P.LabelNomeIPEHE.Text, P.LabelHIPEHE.Text, P.LabelBIPEHE.Text, P.LabelAreaIPEHE.Text, P.LabelIxIPEHE.Text, P.LabelIyIPEHE.Text, P.LabelIzIPEHE.Text})
        Clicca(P.Button40)
        Eliminata("HE 100 A", P.ComboBoxSezPresIPEHE, P.LabelNomeIPEHE, Campi)
        ' Deleting the saved profile leaves the catalogue list whole.
        Assert.Contains("HE 900 M", P.ComboBoxProfiliIPEHE.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub TuboRettangolareSalvaMostraElimina()
        NuovoModello()
        Dim Campi As Control() = {P.TextBoxBaseTubRett, P.TextBoxAltTubRett, P.TextBoxSpessBaseTubRett, P.TextBoxSpessAltTubRett,
                                  P.LabelAreaSezTubRett, P.LabelInerziaXSezTubRett, P.LabelInerziaYSezTubRett, P.LabelInerziaZSezTubRett}
        ' The name box is put in front; the four numbers fill base, height and the two wall
        ' thicknesses.
        Riempi(Campi.Prepend(P.TextBoxNomeSezTubRett), "TR1", "100", "200", "10", "5")
        Clicca(P.Button51)
        ' Hollow 90 x 180: A = 20000 - 16200 = 3800; about x (100·200³ - 90·180³)/12 = 22926666.67;
        ' about y (200·100³ - 180·90³)/12 = 5731666.67; Bredt 4·(190·95)² / (2·190/5 + 2·95/10) = 13718000.
        Proprieta("TR1", Campi.Skip(4), 3800, 13718000, 22926666.67, 5731666.67)
        Mostra(P.ComboBoxSezPresTubRett, "TR1", P.TextBoxNomeSezTubRett, Campi)
        ' The panel gets back the typed sizes as text.
        Assert.Equal({"100", "200", "10", "5"}, Campi.Take(4).Select(Function(c) c.Text).ToArray())
        Proprieta("TR1", Campi.Skip(4), 3800, 13718000, 22926666.67, 5731666.67)
        Clicca(P.Button50)
        Eliminata("TR1", P.ComboBoxSezPresTubRett, P.TextBoxNomeSezTubRett, Campi)
    End Sub

    <Fact>
    Public Sub SezioneCircolareSalvaMostraElimina()
        NuovoModello()
        Dim Campi As Control() = {P.TextBoxDiamCirc, P.LabelAreaSezCirc, P.LabelInerziaXSezCirc, P.LabelInerziaYSezCirc, P.LabelInerziaZSezCirc}
        Riempi({P.TextBoxNomeSezCirc, P.TextBoxDiamCirc}, "C10", "10")
        Clicca(P.Button53)
        ' With π taken as 3.14, as the program does: A = 3.14·5² = 78.5; I = 3.14·10⁴/64 = 490.625; torsion 2I.
        Proprieta("C10", Campi.Skip(1), 78.5, 981.25, 490.625, 490.625)
        Mostra(P.ComboBoxSezPresCirc, "C10", P.TextBoxNomeSezCirc, Campi)
        Assert.Equal("10", P.TextBoxDiamCirc.Text)
        Proprieta("C10", Campi.Skip(1), 78.5, 981.25, 490.625, 490.625)
        Clicca(P.Button52)
        Eliminata("C10", P.ComboBoxSezPresCirc, P.TextBoxNomeSezCirc, Campi)
    End Sub

    <Fact>
    Public Sub TuboCircolareSalvaMostraElimina()
        NuovoModello()
        Dim Campi As Control() = {P.TextBoxDiamTubCirc, P.TextBoxSpessTubCirc, P.LabelAreaSezTubCirc, P.LabelInerziaXSezTubCirc, P.LabelInerziaYSezTubCirc, P.LabelInerziaZSezTubCirc}
        Riempi({P.TextBoxNomeSezTubCirc, P.TextBoxDiamTubCirc, P.TextBoxSpessTubCirc}, "TC1", "100", "5")
        ' Diameter 100 and wall 5 give an inner diameter of 90, as in the calculation below.
        Clicca(P.Button55)
        ' π = 3.14: A = 3.14·(50² - 45²) = 1491.5; I = 3.14·(100⁴ - 90⁴)/64 = 1687259.375; torsion 2I.
        Proprieta("TC1", Campi.Skip(2), 1491.5, 3374518.75, 1687259.375, 1687259.375)
        Mostra(P.ComboBoxSezPresTubCirc, "TC1", P.TextBoxNomeSezTubCirc, Campi)
        Assert.Equal({"100", "5"}, {P.TextBoxDiamTubCirc.Text, P.TextBoxSpessTubCirc.Text})
        Proprieta("TC1", Campi.Skip(2), 1491.5, 3374518.75, 1687259.375, 1687259.375)
        Clicca(P.Button54)
        Eliminata("TC1", P.ComboBoxSezPresTubCirc, P.TextBoxNomeSezTubCirc, Campi)
    End Sub

    <Fact>
    Public Sub SezioneTSalvaMostraElimina()
        NuovoModello()
        Dim Campi As Control() = {P.TextBoxBaseT, P.TextBoxAltT, P.TextBoxSpessBaseT, P.TextBoxSpessAltT,
                                  P.LabelAreaSezT, P.LabelInerziaXSezT, P.LabelInerziaYSezT, P.LabelInerziaZSezT}
        Riempi(Campi.Prepend(P.TextBoxNomeSezT), "T1", "200", "300", "20", "10")
        Clicca(P.Button57)
        ' Flange 200x20 on a 10x280 web: A = 4000 + 2800 = 6800, centroid 228.235 from the web's foot.
        ' About x: 200·20³/12 + 4000·61.765² + 10·280³/12 + 2800·88.235² = 55485490.2.
        ' About y: 20·200³/12 + 280·10³/12 = 13356666.67. Torsion: (200·20³ + 280·10³)/3 = 626666.67.
        Proprieta("T1", Campi.Skip(4), 6800, 626666.67, 55485490.2, 13356666.67)
        Mostra(P.ComboBoxSezPresT, "T1", P.TextBoxNomeSezT, Campi)
        ' Base, height, flange thickness and web thickness come back as typed.
        Assert.Equal({"200", "300", "20", "10"}, Campi.Take(4).Select(Function(c) c.Text).ToArray())
        Proprieta("T1", Campi.Skip(4), 6800, 626666.67, 55485490.2, 13356666.67)
        Clicca(P.Button56)
        Eliminata("T1", P.ComboBoxSezPresT, P.TextBoxNomeSezT, Campi)
    End Sub

    <Fact>
    Public Sub SezioneLSalvaMostraElimina()
        NuovoModello()
        Dim Campi As Control() = {P.TextBoxBaseL, P.TextBoxAltL, P.TextBoxSpessBaseL, P.TextBoxSpessAltL,
                                  P.LabelAreaSezL, P.LabelInerziaXSezL, P.LabelInerziaYSezL, P.LabelInerziaZSezL}
        Riempi(Campi.Prepend(P.TextBoxNomeSezL), "L1", "10", "20", "1", "2")
        Clicca(P.Button59)
        ' Base leg 10x1 and a 2x19 upright on it: A = 10 + 38 = 48, centroid x 88/48 = 1.8333, y 404/48 = 8.4167.
        ' About x: 10·1³/12 + 10·7.9167² + 2·19³/12 + 38·2.0833² = 1935.67.
        ' About y: 1·10³/12 + 10·3.1667² + 19·2³/12 + 38·0.8333² = 222.67. Torsion: (10·1³ + 19·2³)/3 = 54.
        Proprieta("L1", Campi.Skip(4), 48, 54, 1935.67, 222.67)
        Mostra(P.ComboBoxSezPresL, "L1", P.TextBoxNomeSezL, Campi)
        ' The four L dimensions come back as typed.
        Assert.Equal({"10", "20", "1", "2"}, Campi.Take(4).Select(Function(c) c.Text).ToArray())
        Proprieta("L1", Campi.Skip(4), 48, 54, 1935.67, 222.67)
        Clicca(P.Button58)
        Eliminata("L1", P.ComboBoxSezPresL, P.TextBoxNomeSezL, Campi)
    End Sub

    <Fact>
    Public Sub MaterialeNonNumericoInUsoODiDefaultRifiutato()
        NuovoModello()
        P.RadioButtonMatPers.Checked = True
        Riempi({P.TextBoxNomeMat, P.TextBoxModuloE, P.TextBoxPoisson, P.TextBoxPS, P.TextBoxDilTermica}, "M1", "abc", "0.3", "0.001", "0.00001")
        ' "abc" for E is refused and nothing is stored in row 3.
        Clicca(P.Button8)
        Assert.Null(Materiali(3, 2))
        P.TextBoxModuloE.Text = "200000"
        ' With a numeric E, M1 is saved, and the member below uses it.
        Clicca(P.Button8)
        Nodo("0,0,0", True)
        Nodo("0,0,300")
        Asta("0,0,0", "0,0,300", Materiale:="M1")
        ' The boxes still show M1, which is in use, so the delete is refused.
        Clicca(P.Button7)
        P.TextBoxNomeMat.Text = "ACCIAIO tipo"
        ' The name box now holds a default material, which cannot be deleted either.
        Clicca(P.Button7)
        Assert.Equal({"Inserire Modulo E come valore numerico", "Questo materiale è in uso e non è possibile eliminarlo", "Questo materiale è inserito di default e non è possibile eliminarlo"}, Messaggi)
        ' M1 survives both refused deletes.
        Assert.Equal({"CALCESTRUZZO tipo", "ACCIAIO tipo", "M1"}, P.ComboBoxMatPres.Items.Cast(Of String)().ToArray())
    End Sub

    <Fact>
    Public Sub SezioniConValoriNonNumericiRifiutate()
        NuovoModello()
        Riempi({P.TextBoxNomeSezRett, P.TextBoxBaseRett, P.TextBoxAltRett}, "R", "20", "h")
        ' Each save below has one non-numeric box, and the message names that box: Altezza, Area,
        ' Spessore Base, Diametro, Spessore, Spessore Altezza, Base.
        Clicca(P.Button6)
        Riempi({P.TextBoxNomeSezPers, P.TextBoxImprontaFond, P.TextBoxAreaSezPers, P.TextBoxInerziaXPers, P.TextBoxInerziaYPers, P.TextBoxInerziaZPers}, "P", "100", "a", "1", "1", "1")
        Clicca(P.Button33)
        Riempi({P.TextBoxNomeSezTubRett, P.TextBoxBaseTubRett, P.TextBoxAltTubRett, P.TextBoxSpessBaseTubRett, P.TextBoxSpessAltTubRett}, "TR", "100", "200", "s", "5")
        Clicca(P.Button51)
        Riempi({P.TextBoxNomeSezCirc, P.TextBoxDiamCirc}, "C", "d")
        Clicca(P.Button53)
        Riempi({P.TextBoxNomeSezTubCirc, P.TextBoxDiamTubCirc, P.TextBoxSpessTubCirc}, "TC", "100", "s")
        Clicca(P.Button55)
        Riempi({P.TextBoxNomeSezT, P.TextBoxBaseT, P.TextBoxAltT, P.TextBoxSpessBaseT, P.TextBoxSpessAltT}, "T", "200", "300", "20", "w")
        Clicca(P.Button57)
        Riempi({P.TextBoxNomeSezL, P.TextBoxBaseL, P.TextBoxAltL, P.TextBoxSpessBaseL, P.TextBoxSpessAltL}, "L", "b", "20", "1", "2")
        Clicca(P.Button59)
        ' A steel profile has no number to type: what its save refuses is one saved twice.
        Scegli(P.ComboBoxProfiliIPEHE, "IPE 100")
        Clicca(P.Button41)
        ' The second save of the same profile gives "La sezione esiste già.".
        Clicca(P.Button41)
        Assert.Equal({"Inserire Altezza come valore numerico", "Inserire Area come valore numerico", "Inserire Spessore Base come valore numerico",
                      "Inserire Diametro come valore numerico", "Inserire Spessore come valore numerico", "Inserire Spessore Altezza come valore numerico",
                      "Inserire Base come valore numerico", "La sezione esiste già."}, Messaggi)
        ' Only the steel profile reaches the element list; none of the refused sections do.
        Assert.Equal({"Rett 30x50", "IPE 100"}, P.ComboBoxTRPilSez.Items.Cast(Of String)().ToArray())
    End Sub

    <Fact>
    Public Sub SezioniDiDefaultOInUsoNonSiEliminano()
        NuovoModello()
        Riempi({P.TextBoxNomeSezRett, P.TextBoxBaseRett, P.TextBoxAltRett}, "R1", "20", "40")
        Clicca(P.Button6)
        Riempi({P.TextBoxNomeSezPers, P.TextBoxImprontaFond, P.TextBoxAreaSezPers, P.TextBoxInerziaXPers, P.TextBoxInerziaYPers, P.TextBoxInerziaZPers}, "P1", "100", "500", "1", "1", "1")
        Clicca(P.Button33)
        Riempi({P.TextBoxNomeSezTubRett, P.TextBoxBaseTubRett, P.TextBoxAltTubRett, P.TextBoxSpessBaseTubRett, P.TextBoxSpessAltTubRett}, "TR1", "100", "200", "10", "5")
        Clicca(P.Button51)
        Riempi({P.TextBoxNomeSezCirc, P.TextBoxDiamCirc}, "C1", "10")
        Clicca(P.Button53)
        For Each Punto As String In {"0,0,0", "0,0,300", "300,0,300", "300,0,0", "600,0,0"}
            Nodo(Punto, True)
        Next
        ' Each of the four new sections is used by one member, so each of them is in use.
        Asta("0,0,0", "0,0,300", "R1")
        Asta("0,0,300", "300,0,300", "P1")
        Asta("300,0,300", "300,0,0", "TR1")
        Asta("300,0,0", "600,0,0", "C1")
        ' Each case is a list, the section to pick in it and that panel's delete button.
        For Each Caso In {(P.ComboBoxSezPres, "R1", P.Button5), (P.ComboBoxSezPresPers, "P1", P.Button32),
                          (P.ComboBoxSezPresTubRett, "TR1", P.Button50), (P.ComboBoxSezPresCirc, "C1", P.Button52)}
            Scegli(Caso.Item1, Caso.Item2)
            Clicca(Caso.Item3)
        Next
        ' The default section is refused through the rectangle panel.
        Scegli(P.ComboBoxSezPres, "Rett 30x50")
        Clicca(P.Button5)
        ' Typing the default's name into other shapes' panels gets the same refusal, so the check
        ' follows the name in the box.
        P.TextBoxNomeSezTubRett.Text = "Rett 30x50"
        Clicca(P.Button50)
        P.TextBoxNomeSezT.Text = "Rett 30x50"
        Clicca(P.Button56)
        Assert.Equal(Enumerable.Repeat("Questa sezione è in uso e non è possibile eliminarla", 4).Concat(
                     Enumerable.Repeat("Questa sezione è inserita di default e non è possibile eliminarla", 3)), Messaggi)
        ' After seven refusals the element list still has every section.
        Assert.Equal({"Rett 30x50", "R1", "P1", "TR1", "C1"}, P.ComboBoxTRPilSez.Items.Cast(Of String)().ToArray())
    End Sub

    <Fact>
    Public Sub GliSchizziDelleSezioniSiDisegnanoInOgniScheda()
        NuovoModello()
        Dim Errori As New List(Of Exception)
        ' Errors thrown inside paint handlers while the message loop runs are collected here
        ' instead of ending the test at once.
        Dim Gestore As ThreadExceptionEventHandler = Sub(s, e) Errori.Add(e.Exception)
        AddHandler Application.ThreadException, Gestore
        ' The form has to be shown for its pages to paint and for DrawToBitmap to capture them.
        P.Show()
        Try
            ' TabPage5 is selected on the outer control before the inner pages are picked in
            ' TabeControl2.
            P.TabControl1.SelectedTab = P.TabPage5
            ' Each page with the x of a point inside its red sketch, 60 pixels above the origin the
            ' sketches share, (Width/2, Width/2) of the page.
            For Each Caso In {(P.TabPage9, 80), (P.TabPage12, 40), (P.TabPage13, 100), (P.TabPage14, 40), (P.TabPage20, 80), (P.TabPage22, 42)}
                Dim Pagina As TabPage = Caso.Item1
                Dim Dipinta As Integer = 0
                Dim Conta As PaintEventHandler = Sub(s, e) Dipinta += 1
                AddHandler Pagina.Paint, Conta
                P.TabeControl2.SelectedTab = Pagina
                ' Refresh forces an immediate paint, and DoEvents handles any messages still
                ' pending.
                Pagina.Refresh()
                Application.DoEvents()
                ' Removing the counter keeps each page's count its own.
                RemoveHandler Pagina.Paint, Conta
                ' The program's handler runs first: ours runs only if it finished without error.
                Assert.True(Dipinta > 0, Pagina.Name & " non dipinta")
                Using Immagine As New Bitmap(Pagina.Width, Pagina.Height)
                    Pagina.DrawToBitmap(Immagine, New Rectangle(0, 0, Immagine.Width, Immagine.Height))
                    ' Both pixel coordinates start from Width / 2; for example, a 400-wide page
                    ' with offset 80 tests pixel (280, 140).
                    Assert.Equal(Color.Red.ToArgb(), Immagine.GetPixel(Pagina.Width \ 2 + Caso.Item2, Pagina.Width \ 2 - 60).ToArgb())
                End Using
            Next
        Finally
            P.Hide()
            ' The handler is removed even on failure, so other tests are not affected by it.
            RemoveHandler Application.ThreadException, Gestore
        End Try
        Assert.Empty(Errori)
    End Sub

    ' Types the texts into the boxes, in order.
    Private Shared Sub Riempi(Caselle As IEnumerable(Of Control), ParamArray Testi() As String)
        ' Texts go to the boxes in order; extra boxes are left as they are, and more texts than
        ' boxes make ElementAt throw.
        For k As Integer = 0 To Testi.Length - 1
            Caselle.ElementAt(k).Text = Testi(k)
        Next
    End Sub

    ' The row of Sezioni holding this name, 0 if none.
    Private Shared Function Riga(Nome As String) As Integer
        ' Rows are searched from 1, matching on the name in column 2, and the first match wins.
        For i As Integer = 1 To UBound(Sezioni, 1)
            If CStr(Sezioni(i, 2)) = Nome Then Return i
        Next
        Return 0
    End Function

    ' Area and the three inertias of the named section, in the table (columns 11-14) and in the
    ' four labels or boxes (rounded to 2 decimals), against the hand-computed values.
    Private Shared Sub Proprieta(Nome As String, Etichette As IEnumerable(Of Control), ParamArray Attesi() As Double)
        Dim R As Integer = Riga(Nome)
        Assert.NotEqual(0, R)
        For k As Integer = 0 To 3
            ' The tolerance is the larger of 0.006 and one millionth of the value; 0.006 covers a
            ' label rounded to 2 decimals, and for 22926666.67 the allowance is about 22.9.
            Dim Tolleranza As Double = Math.Max(0.006, Math.Abs(Attesi(k)) * 0.000001)
            Assert.InRange(CDbl(Sezioni(R, 11 + k)), Attesi(k) - Tolleranza, Attesi(k) + Tolleranza)
            Assert.InRange(CDbl(Etichette.ElementAt(k).Text), Attesi(k) - Tolleranza, Attesi(k) + Tolleranza)
        Next
    End Sub

    ' Empties the panel, then picks the section in its list of existing ones.
    Private Shared Sub Mostra(Lista As ComboBox, Nome As String, NomeSezione As Control, Campi As Control())
        For Each Campo As Control In Campi.Append(NomeSezione)
            ' Text boxes are emptied and labels set to "-", the same values Eliminata expects
            ' after a delete.
            Campo.Text = If(TypeOf Campo Is TextBox, "", "-")
        Next
        Scegli(Lista, Nome)
        ' The name control must be refilled by the selection itself, since it was cleared above.
        Assert.Equal(Nome, NomeSezione.Text)
    End Sub

    ' The section is gone from the table and the lists, the default is kept, the panel is cleared.
    Private Shared Sub Eliminata(Nome As String, Lista As ComboBox, NomeSezione As Control, Campi As Control())
        Assert.Equal(0, Riga(Nome))
        Assert.DoesNotContain(Nome, Lista.Items.Cast(Of String)())
        ' The element list is left with only the default section.
        Assert.Equal({"Rett 30x50"}, P.ComboBoxTRPilSez.Items.Cast(Of String)().ToArray())
        For Each Campo As Control In Campi.Append(NomeSezione)
            Assert.Equal(If(TypeOf Campo Is TextBox, "", "-"), Campo.Text)
        Next
    End Sub

End Class
