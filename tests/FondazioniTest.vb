' The Fondazioni tab: Button15 (NuovaFondazione with ControlloSchedaNuovaTRF), Button31 (EliminaElemento) and
' Button30 (CleanTRFBox).
Imports AcadHost
Imports Autodesk.AutoCAD.DatabaseServices
Imports STRUCTURA.CompilaStruttura

Public Class FondazioniTest

    ''' <summary>Two foundation nodes and a line between them; gives the line's handle.</summary>
    Private Shared Function TraveSuDueNodi() As String
        ' With this option checked, Button2 turns the picked points into foundation nodes.
        P.OptionButtonNodiFond.Checked = True
        ' Comando returns the handle of the entity it creates, which is passed to the button as
        ' its selection.
        Clicca(P.Button2, Comando("POINT 0,0,0"))
        Clicca(P.Button2, Comando("POINT 500,0,0"))
        Scegli(P.ComboBoxTRFSez, "Rett 30x50")
        Scegli(P.ComboBoxTRFMat, "CALCESTRUZZO tipo")
        Return Comando("LINE 0,0,0 500,0,0")
    End Function

    <Fact>
    Public Sub UnaLineaDiventaTraveDiFondazioneConSuddivisioniEWinkler()
        NuovoModello()
        Dim Linea As String = TraveSuDueNodi()
        P.TextBoxTRFNsudd.Text = "4"
        P.TextBoxTRFK.Text = "2.5"
        Scegli(P.ComboBoxTRFCar1, "Distr 200 kg/mq")

        ' The line's handle is the selection that Button15 turns into a foundation beam.
        Clicca(P.Button15, Linea)

        Assert.Empty(Messaggi)
        ' The whole first row of MatriceTRePIL, 49 columns, is read into one array.
        Dim Riga As Object() = Enumerable.Range(1, 49).Select(Function(c) MatriceTRePIL(1, c)).ToArray()
        Assert.Equal({1, "TRF", "0", 1, "Incastro", 2, "Incastro", 0.0, 0.0, 0.0, 500.0, 0.0, 0.0, 500.0, "Rett 30x50", "CALCESTRUZZO tipo", "Distr 200 kg/mq", "//"}, Riga.Take(18))
        ' Zero-based indexes 28 to 30 are columns 29 to 31: K 2.5, 4 subdivisions and 1.0.
        Assert.Equal({2.5, 4, 1.0}, {Riga(28), Riga(29), Riga(30)})
        Assert.Equal("1", P.TextBoxMoltInterasFond1.Text)
        ' Columns 38 to 49 all hold 1.
        Assert.All(Riga.Skip(37), Sub(v) Assert.Equal(1, v))
        ' Only row 1 is taken; row 2 stays empty.
        Assert.Null(MatriceTRePIL(2, 1))
    End Sub

    <Fact>
    Public Sub NuovaFondazioneRifiutaSuddivisioniEKFuoriRegola()
        NuovoModello()
        Dim Linea As String = TraveSuDueNodi()
        P.TextBoxTRFK.Text = "2.5"
        ' The blank value is not numeric; 2 and 11 fall outside 2 < Nsudd <= 10 and give the same
        ' range message twice.
        For Each Suddivisioni As String In {"", "2", "11"}
            P.TextBoxTRFNsudd.Text = Suddivisioni
            Clicca(P.Button15, Linea)
        Next
        P.TextBoxTRFNsudd.Text = "3"
        ' K 0 is refused, and "2,5" is refused for its comma.
        For Each K As String In {"0", "2,5"}
            P.TextBoxTRFK.Text = K
            Clicca(P.Button15, Linea)
        Next

        Assert.Equal({"Inserire Nsuud come valore numerico", "Nsudd deve essere:  2 < Nsudd <= 10", "Nsudd deve essere:  2 < Nsudd <= 10",
                      "inserire K Winkler diverso da zero", "Usare il punto come separatore decimale per K Winkler"}, Messaggi.ToArray())
        ' None of the five attempts stored a row.
        Assert.Null(MatriceTRePIL(1, 1))

        ' With every row of the element table taken, the beam is still redefined and a new line
        ' is refused.
        NuovoModello()
        Linea = TraveSuDueNodi()
        Clicca(P.Button2, Comando("POINT 0,300,0"))
        P.TextBoxTRFNsudd.Text = "4"
        P.TextBoxTRFK.Text = "2.5"
        Clicca(P.Button15, Linea)
        ' Writing column 1 of every other row leaves the table without a free row.
        For Altra As Integer = 2 To UBound(MatriceTRePIL)
            MatriceTRePIL(Altra, 1) = Altra
        Next
        P.TextBoxTRFNsudd.Text = "5"
        Rispondi(DialogResult.Yes)
        ' Answering Yes redefines the existing beam in its own row, with 5 subdivisions, even
        ' though the table is full.
        Clicca(P.Button15, Linea)
        ' A new line needs a free row and is refused.
        Clicca(P.Button15, Comando("LINE 0,0,0 0,300,0"))
        Assert.Equal(5, MatriceTRePIL(1, 30))
        Assert.Equal({"Uno  o più elementi sono già presenti in STRUCTURA. Ridefinire?", "Nessuna riga libera nella tabella degli elementi"}, Messaggi.ToArray())
    End Sub

    <Fact>
    Public Sub Button31CancellaLaTraveEButton30PulisceIlPannello()
        NuovoModello()
        Dim Linea As String = TraveSuDueNodi()
        P.TextBoxTRFNsudd.Text = "4"
        P.TextBoxTRFK.Text = "2.5"
        Clicca(P.Button15, Linea)

        Clicca(P.Button31, Linea)
        ' Button30 empties the panel after the delete; the label returns to "-".
        Clicca(P.Button30)

        ' Button31 removes the line from the drawing and empties its row in the table.
        Assert.Empty(Host.ModelSpace().OfType(Of Line)())
        Assert.Null(MatriceTRePIL(1, 1))
        Assert.Equal({"", "", "-"}, {P.ComboBoxTRFSez.Text, P.ComboBoxTRFMat.Text, P.LabelTRFXk.Text})
    End Sub

End Class
