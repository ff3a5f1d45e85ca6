' The Carichi tab: distributed, thermal and concentrated loads saved, shown and deleted from their
' panels, and distributed and concentrated loads shown in the drawing.
Imports AcadHost
Imports Autodesk.AutoCAD.DatabaseServices

Public Class CarichiTest

    ''' <summary>Fills the distributed-load panel and clicks Button9.</summary>
    Private Sub Distribuito(Nome As String, Valore As String, Direzione As RadioButton, Categoria As RadioButton, Optional Massa As Boolean = False)
        P.TextBoxNomeCar.Text = Nome
        P.TextBoxCarDis.Text = Valore
        Direzione.Checked = True
        Categoria.Checked = True
        P.CheckBoxCarMassaSism.Checked = Massa
        Clicca(P.Button9)
    End Sub

    ''' <summary>Fills the concentrated-load panel and clicks Button14.</summary>
    Private Sub Concentrato(Nome As String, Valore As String, Tipo As RadioButton, Categoria As RadioButton)
        P.TextBoxNomeCarCon.Text = Nome
        P.TextBoxCarCon.Text = Valore
        Tipo.Checked = True
        Categoria.Checked = True
        Clicca(P.Button14)
    End Sub

    ''' <summary>Columns 1, 2, 3 and 8 of the rows of Carichi up to the first empty one.</summary>
    Private Function Tabella() As String()
        Dim Righe As New List(Of String)
        Dim i As Integer = 1
        While CompilaStruttura.Carichi(i, 1) IsNot Nothing
            Righe.Add(String.Join("|", CompilaStruttura.Carichi(i, 1), CompilaStruttura.Carichi(i, 2), CompilaStruttura.Carichi(i, 3), CompilaStruttura.Carichi(i, 8)))
            i += 1
        End While
        Return Righe.ToArray()
    End Function

    Private Function Voci(Combo As ComboBox) As String()
        Return Combo.Items.Cast(Of Object).Select(Function(o) CStr(o)).ToArray()
    End Function

    ''' <summary>The vertices of the 3D polylines on a layer, one string per polyline.</summary>
    Private Function Contorni(Layer As String) As String()
        Return SulLayer(Layer).Select(Function(E) String.Join(" ", DirectCast(E, Polyline3d).Vertices.Select(Function(V) $"({Math.Round(V.X, 6) + 0.0},{Math.Round(V.Y, 6) + 0.0},{Math.Round(V.Z, 6) + 0.0})"))).ToArray()
    End Function

    ''' <summary>Empties the load slots of the node and element panels, before Nodo and Asta.</summary>
    Private Sub SenzaCarichiAssegnati()
        For k As Integer = 1 To 6
            P.Controls.Find("ComboBoxNodiCarico" & k, True)(0).Text = ""
            P.Controls.Find("ComboBoxTRPilCar" & k, True)(0).Text = ""
            P.Controls.Find("ComboBoxTRFCar" & k, True)(0).Text = ""
        Next
        P.TextBoxTRPilRotTrasv.Text = "0"
    End Sub

    <Fact>
    Public Sub CaricoDistribuitoSiSalvaSiMostraESiElimina()
        NuovoModello()
        Distribuito("Neve", "-0.015", P.OptionButtonCarXDis, P.OptionButtonCarDisPer)
        Distribuito("Vento", "0.004", P.OptionButtonCarYDis, P.OptionButtonCarDisVar, Massa:=True)
        Distribuito("Folla", "-0.03", P.OptionButtonCarZDis, P.OptionButtonCarDisAcc)
        Assert.Equal({"CarZDisPer|Distr 200 kg/mq|-0.02|NoMassaSismica", "CarXDisPer|Neve|-0.015|NoMassaSismica",
                      "CarYDisVar|Vento|0.004|YesMassaSismica", "CarZDisAcc|Folla|-0.03|NoMassaSismica"}, Tabella())
        Assert.Equal({"Distr 200 kg/mq", "Neve", "Vento", "Folla"}, Voci(P.ComboBoxCarPres))
        Assert.Equal({"Distr 200 kg/mq", "Neve", "Vento", "Folla"}, Voci(P.ComboBoxTRPilCar1))

        P.OptionButtonCarZDis.Checked = True
        P.OptionButtonCarDisPer.Checked = True
        Scegli(P.ComboBoxCarPres, "Vento")
        Assert.Equal({"Vento", "0.004", "True", "True", "True"},
                     {P.TextBoxNomeCar.Text, P.TextBoxCarDis.Text, CStr(P.OptionButtonCarYDis.Checked), CStr(P.OptionButtonCarDisVar.Checked), CStr(P.CheckBoxCarMassaSism.Checked)})

        Clicca(P.Button10)
        Assert.Equal({"CarZDisPer|Distr 200 kg/mq|-0.02|NoMassaSismica", "CarXDisPer|Neve|-0.015|NoMassaSismica",
                      "CarZDisAcc|Folla|-0.03|NoMassaSismica"}, Tabella())
        Assert.Equal({"Distr 200 kg/mq", "Neve", "Folla"}, Voci(P.ComboBoxCarPres))
        Assert.Equal({"", ""}, {P.TextBoxNomeCar.Text, P.TextBoxCarDis.Text})
        Assert.Empty(Messaggi)
    End Sub

    <Fact>
    Public Sub UnCaricoDistribuitoGiaPresenteSiRidefinisceSoloConSi()
        NuovoModello()
        Distribuito("Neve", "-0.015", P.OptionButtonCarXDis, P.OptionButtonCarDisPer)
        Distribuito("Neve", "-0.02", P.OptionButtonCarZDis, P.OptionButtonCarDisAcc, Massa:=True)
        Assert.Equal({"CarZDisPer|Distr 200 kg/mq|-0.02|NoMassaSismica", "CarXDisPer|Neve|-0.015|NoMassaSismica"}, Tabella())
        Rispondi(DialogResult.Yes)
        Distribuito("Neve", "-0.02", P.OptionButtonCarZDis, P.OptionButtonCarDisAcc, Massa:=True)
        Assert.Equal({"CarZDisPer|Distr 200 kg/mq|-0.02|NoMassaSismica", "CarZDisAcc|Neve|-0.02|YesMassaSismica"}, Tabella())
        Assert.Equal(Enumerable.Repeat("Il Carico distribuito è già presente in STRUCTURA. Ridefinirlo?", 2), Messaggi)
    End Sub

    <Fact>
    Public Sub IlPannelloDistribuitiRifiutaNomeEValoriNonValidi()
        NuovoModello()
        For Each Prova As String In {"Distr 200 kg/mq|-0.01", "Neve|", "Neve|0", "Neve|1,5", "Neve|molto", "|-0.01"}
            Distribuito(Prova.Split("|"c)(0), Prova.Split("|"c)(1), P.OptionButtonCarZDis, P.OptionButtonCarDisPer)
        Next
        Assert.Equal({"Questo carico con questo nome è inserito in STRUCTURA di default e non si può ridefinire.",
                      "Immettere Un Valore del carico.", "Immettere Un Valore diverso da zero del carico distribuito.",
                      "Usare il punto come separatore decimale", "Inserire Valore del Carico come valore numerico",
                      "Immettere Nome carico distribuito."}, Messaggi)
        Assert.Equal({"CarZDisPer|Distr 200 kg/mq|-0.02|NoMassaSismica"}, Tabella())
    End Sub

    <Fact>
    Public Sub CaricoTermicoSiSalvaSiMostraESiElimina()
        NuovoModello()
        P.TextBoxNomeCar.Text = "Delta T"
        P.TextBoxCarTer.Text = "15"
        P.OptionButtonCarXTer.Checked = True
        P.OptionButtonCarTerAcc.Checked = True
        Clicca(P.Button12)
        Assert.Equal({"CarZDisPer|Distr 200 kg/mq|-0.02|NoMassaSismica", "CarXTerAcc|Delta T|15|"}, Tabella())
        Assert.Equal({"Distr 200 kg/mq", "Delta T"}, Voci(P.ComboBoxCarPres))

        P.TextBoxCarTer.Text = ""
        P.OptionButtonCarTerPer.Checked = True
        Scegli(P.ComboBoxCarPres, "Delta T")
        Assert.Equal({"15", "True"}, {P.TextBoxCarTer.Text, CStr(P.OptionButtonCarTerAcc.Checked)})

        Clicca(P.Button11)
        Assert.Equal({"CarZDisPer|Distr 200 kg/mq|-0.02|NoMassaSismica"}, Tabella())
        Assert.Equal({"Distr 200 kg/mq"}, Voci(P.ComboBoxCarPres))
        Assert.Equal({"", ""}, {P.TextBoxNomeCar.Text, P.TextBoxCarTer.Text})
        Assert.Empty(Messaggi)
    End Sub

    <Fact>
    Public Sub IlPannelloTermiciRifiutaValoreConVirgolaENomeVuoto()
        NuovoModello()
        P.OptionButtonCarXTer.Checked = True
        P.OptionButtonCarTerPer.Checked = True
        P.TextBoxNomeCar.Text = "Delta T"
        P.TextBoxCarTer.Text = "1,5"
        Clicca(P.Button12)
        P.TextBoxNomeCar.Text = ""
        P.TextBoxCarTer.Text = "15"
        Clicca(P.Button12)
        Assert.Equal({"Usare il punto come separatore decimale", "Immettere Nome carico distribuito."}, Messaggi)
        Assert.Equal({"CarZDisPer|Distr 200 kg/mq|-0.02|NoMassaSismica"}, Tabella())
    End Sub

    <Fact>
    Public Sub CaricoConcentratoSiSalvaSiMostraESiElimina()
        NuovoModello()
        Concentrato("F1", "-50", P.OptionButtonCarConZ, P.OptionButtonCarConPer)
        Concentrato("M1", "20", P.OptionButtonCarMomY, P.OptionButtonCarConVar)
        Assert.Equal({"CarZDisPer|Distr 200 kg/mq|-0.02|NoMassaSismica", "CarConZPer|F1|-50|", "CarMomYVar|M1|20|"}, Tabella())
        Assert.Equal({"F1", "M1"}, Voci(P.ComboBoxCarConPres))
        Assert.Equal({"F1", "M1"}, Voci(P.ComboBoxNodiCarico1))
        Assert.Equal({"Distr 200 kg/mq"}, Voci(P.ComboBoxCarPres))

        P.OptionButtonCarConX.Checked = True
        P.OptionButtonCarConAcc.Checked = True
        Scegli(P.ComboBoxCarConPres, "M1")
        Assert.Equal({"M1", "20", "True", "True"},
                     {P.TextBoxNomeCarCon.Text, P.TextBoxCarCon.Text, CStr(P.OptionButtonCarMomY.Checked), CStr(P.OptionButtonCarConVar.Checked)})

        Clicca(P.Button13)
        Assert.Equal({"CarZDisPer|Distr 200 kg/mq|-0.02|NoMassaSismica", "CarConZPer|F1|-50|"}, Tabella())
        Assert.Equal({"F1"}, Voci(P.ComboBoxCarConPres))
        Assert.Equal({"", ""}, {P.TextBoxNomeCarCon.Text, P.TextBoxCarCon.Text})
        Assert.Empty(Messaggi)
    End Sub

    <Fact>
    Public Sub IlPannelloConcentratiRifiutaValoreTipoCategoriaENomeMancanti()
        NuovoModello()
        For Each Bottone As RadioButton In {P.OptionButtonCarConX, P.OptionButtonCarConY, P.OptionButtonCarConZ, P.OptionButtonCarMomX, P.OptionButtonCarMomY, P.OptionButtonCarMomZ,
                                            P.OptionButtonCarConPer, P.OptionButtonCarConVar, P.OptionButtonCarConAcc}
            Bottone.Checked = False
        Next
        P.TextBoxNomeCarCon.Text = "F1"
        For Each Valore In {"", "0", "-50"}
            P.TextBoxCarCon.Text = Valore
            Clicca(P.Button14)
        Next
        P.OptionButtonCarConX.Checked = True
        Clicca(P.Button14)
        P.OptionButtonCarConPer.Checked = True
        P.TextBoxNomeCarCon.Text = ""
        Clicca(P.Button14)
        Assert.Equal({"Immettere Un Valore del carico concentrato.", "Immettere Un Valore diverso da zero del carico concentrato.",
                      "Scegliere un Tipo di Carico", "Scegliere una Categoria di Carico", "Immettere Nome carico concentrato."}, Messaggi)
        Assert.Equal({"CarZDisPer|Distr 200 kg/mq|-0.02|NoMassaSismica"}, Tabella())
    End Sub

    <Fact>
    Public Sub UnCaricoDiDefaultOInUsoNonSiElimina()
        NuovoModello()
        Distribuito("Neve", "-0.015", P.OptionButtonCarZDis, P.OptionButtonCarDisPer)
        Distribuito("Vento", "0.004", P.OptionButtonCarYDis, P.OptionButtonCarDisVar)
        Concentrato("F1", "-50", P.OptionButtonCarConZ, P.OptionButtonCarConPer)
        SenzaCarichiAssegnati()
        P.ComboBoxNodiCarico1.Text = "F1"
        Nodo("0,0,0", True)
        Nodo("400,0,0", True)
        P.ComboBoxTRPilCar1.Text = "Neve"
        P.TextBoxMoltInterasTrePil1.Text = "1"
        Asta("0,0,0", "400,0,0")
        For k As Integer = 3 To 10
            P.Controls.Find("ComboBoxCombCar" & k, True)(0).Text = ""
            P.Controls.Find("TextBoxMoltCombCar" & k, True)(0).Text = ""
        Next
        Combinazione("C1", "PESO PROPRIO", 1, "Vento", 1.5)
        Dim Prima As String() = Tabella()
        Messaggi.Clear()

        For Each Nome In {"Distr 200 kg/mq", "Neve", "Vento"}
            P.TextBoxNomeCar.Text = Nome
            Clicca(P.Button10)
        Next
        P.TextBoxNomeCarCon.Text = "F1"
        Clicca(P.Button13)
        P.RadioButton2.Checked = True
        Clicca(P.Button13)
        P.RadioButton1.Checked = True

        Assert.Equal({"Questo carico è inserito di default e non è possibile eliminarlo", "Questo carico è in uso e non è possibile eliminarlo",
                      "Questo carico è in uso e non è possibile eliminarlo", "Questo carico è in uso e non è possibile eliminarlo",
                      "This load is in use and cannot be deleted"}, Messaggi)
        Assert.Equal(Prima, Tabella())
        Assert.Equal({"Vento", "F1"}, {P.TextBoxNomeCar.Text, P.TextBoxNomeCarCon.Text})
    End Sub

    ''' <summary>
    ''' Nodes at (0,0,0) and (400,0,0) and a beam between them with the distributed loads "Neve"
    ''' (Z, -0.5, multiplier 2) and "Vento" (Y, 0.3, multiplier 1) in its first two slots.
    ''' </summary>
    Private Sub TraveCaricata()
        Distribuito("Neve", "-0.5", P.OptionButtonCarZDis, P.OptionButtonCarDisPer)
        Distribuito("Vento", "0.3", P.OptionButtonCarYDis, P.OptionButtonCarDisVar)
        SenzaCarichiAssegnati()
        Nodo("0,0,0", True)
        Nodo("400,0,0", True)
        P.ComboBoxTRPilCar1.Text = "Neve"
        P.TextBoxMoltInterasTrePil1.Text = "2"
        P.ComboBoxTRPilCar2.Text = "Vento"
        P.TextBoxMoltInterasTrePil2.Text = "1"
        Asta("0,0,0", "400,0,0")
    End Sub

    <Fact>
    Public Sub ICarichiDistribuitiSiMostranoESiTolgonoDalDisegno()
        NuovoModello()
        TraveCaricata()
        P.OptionButtonViewCarTutti.Checked = True
        P.TextBoxScalaCarDis.Text = "10"
        Clicca(P.Button36)
        ' Height = -(load) * multiplier * scale; Neve along local z: 0.5 * 2 * 10 = 10, Vento
        ' along local y: -0.3 * 1 * 10 = -3. The beam runs 400 along X with no rotation.
        Assert.Equal({"(0,0,0) (0,0,10) (400,0,10) (400,0,0)", "(0,0,0) (0,-3,0) (400,-3,0) (400,0,0)"}, Contorni("Carichi Distribuiti"))
        Clicca(P.Button37)
        Assert.Empty(SulLayer("Carichi Distribuiti"))
        Assert.Single(Host.ModelSpace().OfType(Of Line)())
        Assert.Empty(Messaggi)
    End Sub

    <Fact>
    Public Sub IlDisegnoDeiDistribuitiRifiutaLaScalaConVirgolaEMostraSoloIlCaricoScelto()
        NuovoModello()
        TraveCaricata()
        P.OptionButtonViewCarSolo.Checked = True
        P.TextBoxNomeCar.Text = ""
        Clicca(P.Button36)
        P.TextBoxNomeCar.Text = "Vento"
        P.TextBoxScalaCarDis.Text = "1,5"
        Clicca(P.Button36)
        Assert.Empty(SulLayer("Carichi Distribuiti"))
        P.TextBoxScalaCarDis.Text = "10"
        Clicca(P.Button36)
        Assert.Equal({"(0,0,0) (0,-3,0) (400,-3,0) (400,0,0)"}, Contorni("Carichi Distribuiti"))
        Assert.Equal({"Inserire Un nome per il carico da visualizzare.", "Usare il punto come separatore decimale di scala."}, Messaggi)
    End Sub

    <Fact>
    Public Sub IlContornoDiUnaTraveDopoUnaFondazioneSegueLaSuaRotazione()
        NuovoModello()
        Distribuito("Neve", "-0.5", P.OptionButtonCarZDis, P.OptionButtonCarDisPer)
        SenzaCarichiAssegnati()
        For Each Punto In {"0,0,0", "400,0,0", "0,0,300", "400,0,300"}
            Nodo(Punto, True)
        Next
        ' The foundation beam comes first: AggiornaStrutturaGlobale splits it into three elements, so the beam is
        ' row 2 of MatriceTRePIL but row 4 of MatriceElementiGlob.
        Dim Fondazione As String = Comando("LINE 0,0,0 400,0,0")
        Scegli(P.ComboBoxTRFSez, "Rett 30x50")
        Scegli(P.ComboBoxTRFMat, "CALCESTRUZZO tipo")
        P.TextBoxTRFNsudd.Text = "3"
        P.TextBoxTRFK.Text = "1"
        Clicca(P.Button15, Fondazione)
        P.ComboBoxTRPilCar1.Text = "Neve"
        P.TextBoxMoltInterasTrePil1.Text = "2"
        P.TextBoxTRPilRotTrasv.Text = "90"
        Asta("0,0,300", "400,0,300")
        P.OptionButtonViewCarTutti.Checked = True
        P.TextBoxScalaCarDis.Text = "10"
        Clicca(P.Button36)
        ' Turned 90 degrees about the beam axis, the local z of the outline is global -Y.
        Assert.Equal({"(0,0,300) (0,-10,300) (400,-10,300) (400,0,300)"}, Contorni("Carichi Distribuiti"))
        Assert.Empty(Messaggi)
    End Sub

    <Fact>
    Public Sub ICarichiConcentratiSiMostranoESiTolgonoDalDisegno()
        NuovoModello()
        Concentrato("F1", "-50", P.OptionButtonCarConZ, P.OptionButtonCarConPer)
        Concentrato("M1", "20", P.OptionButtonCarMomX, P.OptionButtonCarConVar)
        SenzaCarichiAssegnati()
        Nodo("0,0,300", True)
        P.ComboBoxNodiCarico1.Text = "F1"
        P.ComboBoxNodiCarico2.Text = "M1"
        Nodo("400,0,300")
        SenzaCarichiAssegnati()
        Asta("0,0,300", "400,0,300")
        P.OptionButtonViewCarTuttiConcen.Checked = True
        P.TextBoxScalaCarCon.Text = "10"
        Clicca(P.Button39)
        ' Arrow length = load / scale: F1 gives 5 along Z with a barb of 0.5; M1 gives 2 on each
        ' side along Y, apex 2 up Z, tick at 0.8 * 2.
        Assert.Equal({"(400,0,305) (400,0,300) (400.5,0,300.5) (400,0,300.5)", "(400,2,300) (400,0,302) (400,-2,300) (400,-1.6,300)"},
                     Contorni("Carichi Concentrati"))
        Clicca(P.Button38)
        Assert.Empty(SulLayer("Carichi Concentrati"))
        Assert.Single(Host.ModelSpace().OfType(Of Line)())
        Assert.Empty(Messaggi)
    End Sub

End Class
