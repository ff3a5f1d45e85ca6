' "Richiama Elemento" (Button16, RichiamaElemento): one picked Line or DBPoint fills its panel
' from the stored row.
Imports STRUCTURA.CompilaStruttura

Public Class RichiamoTest

    <Fact>
    Public Sub UnAstaRichiamataRiempieIlPannelloTravi()
        NuovoModello()
        Nodo("0,0,0", True)
        Nodo("0,0,300")
        Scegli(P.ComboBoxTRPilCar1, "Distr 200 kg/mq")
        P.TextBoxMoltInterasTrePil1.Text = "2"
        P.TextBoxTRPilRotTrasv.Text = "30"
        P.ComboBoxTRPilRigRotazYk.Text = "0.25"
        Dim Colonna As String = Asta("0,0,0", "0,0,300", "Rett 30x50", "ACCIAIO tipo")
        Clicca(P.Button20)

        ' The panel was filled before the column was drawn, and the recall must set the same
        ' values back from the stored row.
        Clicca(P.Button16, Colonna)

        Assert.Equal({"L'elemento fa parte della struttura Travi e Pilastri." & vbCrLf & "Visualizzare le caratteristiche dell'elemento selezionato" & vbCrLf & "al relativo pannello travi e Pilastri."}, Messaggi.ToArray())
        ' End i is the support at Zi 0 and end k is the node at Zk 300. The second load combo is
        ' empty because no second load was chosen.
        Assert.Equal({"1", "2", "0", "300", "Rett 30x50", "ACCIAIO tipo", "Distr 200 kg/mq", "2", "", "30", "0.25", "1"},
                     {P.LabelTRPilIndicei.Text, P.LabelTRPilIndicek.Text, P.LabelTRPilZi.Text, P.LabelTRPilZk.Text, P.ComboBoxTRPilSez.Text, P.ComboBoxTRPilMat.Text,
                      P.ComboBoxTRPilCar1.Text, P.TextBoxMoltInterasTrePil1.Text, P.ComboBoxTRPilCar2.Text, P.TextBoxTRPilRotTrasv.Text, P.ComboBoxTRPilRigRotazYk.Text, P.ComboBoxTRPilRigAxialXk.Text})
    End Sub

    <Fact>
    Public Sub UnaTraveDiFondazioneRichiamataRiempieIlPannelloFondazioni()
        NuovoModello()
        Nodo("0,0,0", True)
        Nodo("500,0,0", True)
        ' The foundation beam is a plain line between two restrained nodes, and Button15 then
        ' turns it into a beam.
        Dim Linea As String = Comando("LINE 0,0,0 500,0,0")
        Scegli(P.ComboBoxTRFSez, "Rett 30x50")
        Scegli(P.ComboBoxTRFMat, "CALCESTRUZZO tipo")
        P.TextBoxTRFNsudd.Text = "6"
        P.TextBoxTRFK.Text = "1.5"
        Clicca(P.Button15, Linea)
        Clicca(P.Button30)
        ' Subdivisions and K are cleared after storing, so the recall has to restore 6 and 1.5
        ' from the row.
        P.TextBoxTRFNsudd.Text = ""
        P.TextBoxTRFK.Text = ""

        Clicca(P.Button16, Linea)

        ' The expected text really has two spaces before "Fondazioni".
        Assert.StartsWith("L'elemento fa parte della struttura  Fondazioni.", Messaggi.Single())
        Assert.Equal({"1", "2", "500", "Rett 30x50", "CALCESTRUZZO tipo", "", "6", "1.5"},
                     {P.LabelTRFIndicei.Text, P.LabelTRFIndicek.Text, P.LabelTRFXk.Text, P.ComboBoxTRFSez.Text, P.ComboBoxTRFMat.Text, P.ComboBoxTRFCar1.Text, P.TextBoxTRFNsudd.Text, P.TextBoxTRFK.Text})
    End Sub

    <Fact>
    Public Sub UnNodoRichiamatoRiempieIlPannelloNodi()
        NuovoModello()
        P.TextBoxNomeCarCon.Text = "M"
        P.TextBoxCarCon.Text = "500"
        P.OptionButtonCarMomY.Checked = True
        ' Load "M" is a moment of 500 about Y, which is why the recalled unit is "Kgcm".
        Clicca(P.Button14)
        Dim Punto As String = Comando("POINT 0,0,0")
        P.OptionButtonNodiBloc.Checked = True
        P.CheckButtonSpostY.Checked = True
        P.CheckButtonRotazZ.Checked = True
        Scegli(P.ComboBoxNodiCarico2, "M")
        Clicca(P.Button2, Punto)
        ' Button1 clears the nodes panel and the type is switched to free, so the assertions can
        ' only pass if the recall sets type, boxes and loads itself.
        Clicca(P.Button1)
        P.OptionButtonNodiLib.Checked = True

        Clicca(P.Button16, Punto)

        Assert.StartsWith("L'elemento selezionato è un nodo.", Messaggi.Single())
        Assert.True(P.OptionButtonNodiBloc.Checked)
        Assert.Equal({False, True, False, False, False, True}, {P.CheckButtonSpostX.Checked, P.CheckButtonSpostY.Checked, P.CheckButtonSpostZ.Checked,
                                                                P.CheckButtonRotazX.Checked, P.CheckButtonRotazY.Checked, P.CheckButtonRotazZ.Checked})
        Assert.Equal({"1", "", "M", "500", "Kgcm"}, {P.LabelIndiceNodi.Text, P.ComboBoxNodiCarico1.Text, P.ComboBoxNodiCarico2.Text, P.LabelValoreCarCon2.Text, P.LabelNodiUMCarCon2.Text})
    End Sub

    <Fact>
    Public Sub RichiamaRifiutaPiuEntitaEQuelleFuoriStruttura()
        NuovoModello()
        ' Nodo1 is a structure node, Punto is a bare point outside the Nodi table, and Linea is a
        ' line outside the structure.
        Dim Nodo1 As String = Nodo("0,0,0", True)
        Dim Punto As String = Comando("POINT 100,0,0")
        Dim Linea As String = Comando("LINE 0,0,0 100,0,0")
        Clicca(P.Button1)

        ' Two entities are refused before either is read, then each single wrong entity gets its
        ' own message, in order.
        Clicca(P.Button16, Nodo1 & " " & Punto)
        Clicca(P.Button16, Linea)
        Clicca(P.Button16, Punto)

        Assert.Equal({"Si può selezionare un elemento alla volta",
                      "L'elemento selezionato non fa parte della struttura di calcolo",
                      "L'elemento selezionato non è un nodo della structura di calcolo."}, Messaggi.ToArray())
        ' Nothing was recalled, so the index label keeps the "-" left by Button1.
        Assert.Equal("-", P.LabelIndiceNodi.Text)
    End Sub

End Class
