' The Nodi tab: node types, Button2 (NuovoNodo), ButtonEliminaNodo (EliminaNodo) and Button1 (CleanNodiBox).
Imports AcadHost
Imports STRUCTURA.CompilaStruttura

Public Class NodiTest

    Private Shared Function Svincoli() As Boolean()
        Return {P.CheckButtonSpostX.Checked, P.CheckButtonSpostY.Checked, P.CheckButtonSpostZ.Checked,
                P.CheckButtonRotazX.Checked, P.CheckButtonRotazY.Checked, P.CheckButtonRotazZ.Checked}
    End Function

    Private Shared Function Riga(r As Integer, ParamArray Colonne() As Integer) As Object()
        Return Colonne.Select(Function(c) Nodi(r, c)).ToArray()
    End Function

    ''' <summary>
    ''' Load "F" is created with Button14 first, so that ComboBoxNodiCarico2 can select it when node
    ''' 1 is added.
    ''' </summary>
    <Fact>
    Public Sub IPuntiSceltiDiventanoNodiConTipoCarichiESvincoli()
        NuovoModello()
        P.TextBoxNomeCarCon.Text = "F"
        P.TextBoxCarCon.Text = "-1000"
        Clicca(P.Button14)

        ' Choosing a free node ticks all six restraint boxes and disables the group, and row 1
        ' then stores 1 in each of columns 20 to 25, so a ticked box is stored as 1.
        P.OptionButtonNodiLib.Checked = True
        Assert.Equal({True, True, True, True, True, True}, Svincoli())
        Assert.False(P.GroupBoxSvincoli.Enabled)
        Scegli(P.ComboBoxNodiCarico2, "F")
        ' The point 100.004,0,299.996 is expected back as 100, 0, 300 in row 1, so the stored
        ' coordinates are rounded.
        Clicca(P.Button2, Comando("POINT 100.004,0,299.996"))

        ' A blocked node clears every box and enables the group, so only the two boxes ticked next
        ' reach row 2: Z translation and X rotation give 0,0,1,1,0,0.
        P.OptionButtonNodiBloc.Checked = True
        Assert.Equal({False, False, False, False, False, False}, Svincoli())
        Assert.True(P.GroupBoxSvincoli.Enabled)
        P.CheckButtonSpostZ.Checked = True
        P.CheckButtonRotazX.Checked = True
        ' Node 2 gets no load, so its load column 7 holds "//" like the other empty load cells.
        P.ComboBoxNodiCarico2.Text = ""
        Clicca(P.Button2, Comando("POINT 0,0,0"))

        ' A foundation node clears the boxes and disables the group.
        P.OptionButtonNodiFond.Checked = True
        Assert.Equal({False, False, False, False, False, False}, Svincoli())
        Assert.False(P.GroupBoxSvincoli.Enabled)
        Clicca(P.Button2, Comando("POINT 0,0,-50"))

        ' Columns 1 to 5 hold index, type and X, Y, Z, and columns 6 to 11 hold one load name per
        ' combo. "F" sits in column 7 because it came from the second combo.
        Assert.Equal({1, "NodoLib", 100.0, 0.0, 300.0, "//", "F", "//", "//", "//", "//"}, Riga(1, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11))
        Assert.Equal({1, 1, 1, 1, 1, 1}, Riga(1, 20, 21, 22, 23, 24, 25))
        Assert.Equal({2, "NodoBloc", 0.0, 0.0, 0.0, "//"}, Riga(2, 1, 2, 3, 4, 5, 7))
        Assert.Equal({0, 0, 1, 1, 0, 0}, Riga(2, 20, 21, 22, 23, 24, 25))
        Assert.Equal({3, "NodoFond", 0.0, 0.0, -50.0}, Riga(3, 1, 2, 3, 4, 5))
        ' Three picks give exactly three rows, and none of them raises a message.
        Assert.Null(Nodi(4, 1))
        Assert.Empty(Messaggi)
    End Sub

    <Fact>
    Public Sub UnPuntoGiaNodoChiedeDiRidefinirloENonAggiungeRighe()
        NuovoModello()
        Dim Punto As String = Nodo("0,0,0")

        P.OptionButtonNodiFond.Checked = True
        ' Rispondi sets the answer to the redefine question, and No leaves row 1 a free node.
        Rispondi(DialogResult.No)
        Clicca(P.Button2, Punto)
        Assert.Equal("NodoLib", Nodi(1, 2))

        Rispondi(DialogResult.Yes)
        Clicca(P.Button2, Punto)
        ' Each of the two picks of the same point asks once.
        Assert.Equal(2, Messaggi.Count)
        Assert.All(Messaggi, Sub(m) Assert.Equal("Uno o più elementi sono già presenti in STRUCTURA. Ridefinire?", m))
        ' Yes rewrites row 1 in place as NodoFond instead of appending, so there is still no row
        ' 2.
        Assert.Equal({1, "NodoFond", 0.0, 0.0, 0.0}, Riga(1, 1, 2, 3, 4, 5))
        Assert.Null(Nodi(2, 1))
    End Sub

    <Fact>
    Public Sub NuovoNodoRifiutaUnCaricoInesistenteEIgnoraINonPunti()
        NuovoModello()
        P.RadioButton2.Checked = True
        Dim Punto As String = Comando("POINT 0,0,0")
        Dim Linea As String = Comando("LINE 0,0,0 0,0,300")
        P.OptionButtonNodiLib.Checked = True

        ' "Nessuno" is not an existing load, so the click adds no row at all.
        P.ComboBoxNodiCarico3.Text = "Nessuno"
        Clicca(P.Button2, Punto)
        Assert.Null(Nodi(1, 1))

        P.ComboBoxNodiCarico3.Text = ""
        ' The line is skipped with a warning while the point beside it still becomes node 1.
        Clicca(P.Button2, Linea & " " & Punto)
        Assert.Equal({"Insert a correct Load 3 name", "Some selected elements are not points and will be ignored."}, Messaggi.ToArray())
        Assert.Equal({1, "NodoLib", 0.0, 0.0, 0.0}, Riga(1, 1, 2, 3, 4, 5))
        Assert.Null(Nodi(2, 1))
    End Sub

    <Fact>
    Public Sub EliminaNodoCancellaPuntoERigaMaNonUnNodoDiUnAsta()
        NuovoModello()
        ' A and B are the ends of the member, and Libero lies on no member.
        Dim A As String = Nodo("0,0,0", True)
        Dim Libero As String = Nodo("150,0,150")
        Dim B As String = Nodo("300,0,0")
        Asta("0,0,0", "300,0,0")

        ' Both Libero and A are picked, but only Libero can go.
        Clicca(P.ButtonEliminaNodo, Libero & " " & A)

        Assert.Equal({"Uno o più nodi selezionati non sono stati eliminati in quanto vi convergono degli elementi."}, Messaggi.ToArray())
        ' Libero's point is erased from model space, while A and B stay.
        Assert.Equal({A, B}, Host.ModelSpace().OfType(Of Autodesk.AutoCAD.DatabaseServices.DBPoint)().Select(Function(e) e.Handle.ToString("X")).ToArray())
        ' B moves from row 3 to row 2, so deleting a row closes the gap.
        Assert.Equal({0.0, 0.0, 0.0}, Riga(1, 3, 4, 5))
        Assert.Equal({300.0, 0.0, 0.0}, Riga(2, 3, 4, 5))
        Assert.Null(Nodi(3, 1))
    End Sub

    <Fact>
    Public Sub Button1PulisceIlPannelloNodi()
        NuovoModello()
        ' Panel fields are filled with values so the clearing can be seen.
        P.ComboBoxNodiCarico1.Text = "Distr 200 kg/mq"
        P.ComboBoxNodiCarico6.Text = "Distr 200 kg/mq"
        P.LabelIndiceNodi.Text = "4"
        P.LabelValoreCarCon1.Text = "-0.02"
        P.LabelNodiUMCarCon6.Text = "Kg"

        Clicca(P.Button1)

        ' Combos become empty and labels go back to "-".
        Assert.Equal({"", "", "-", "-", "-"}, {P.ComboBoxNodiCarico1.Text, P.ComboBoxNodiCarico6.Text, P.LabelIndiceNodi.Text, P.LabelValoreCarCon1.Text, P.LabelNodiUMCarCon6.Text})
    End Sub

End Class
