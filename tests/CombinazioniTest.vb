' Load combinations (Calcolo tab): Button64 (NuovaCombinazioneCarichi), ComboBoxCombCar, Button63 (EliminaCombinazioneCarichi),
' ComboBoxCalcCombcar, ButtonViewComboLoads and Button46.
Imports System.Globalization
Imports System.Threading
Imports AcadHost
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports STRUCTURA.Calcolo

Public Class CombinazioniTest

    ''' <summary>A concentrated load "F" (Z, -1000) for the nodes.</summary>
    Private Shared Sub CaricoF()
        P.TextBoxNomeCarCon.Text = "F"
        P.TextBoxCarCon.Text = "-1000"
        ' Button14 saves the load, so "F" can then be picked in the combination slots.
        Clicca(P.Button14)
    End Sub

    ''' <summary>Fills the combination panel: name, then (slot, load, factor) triples; slot 1 stays PESO PROPRIO.</summary>
    Private Shared Sub Scheda(Nome As String, ParamArray Slot() As Object)
        P.TextBoxNomeCombCar.Text = Nome
        ' Slot is read as flat (slot, load, factor) triples, and integer division drops an
        ' incomplete tail; for example, the nine values of the first call in
        ' Button64SalvaLaCombinazioneEAggiornaLeListe give k = 0, 1, 2.
        For k As Integer = 0 To Slot.Length \ 3 - 1
            ' Controls.Find with True also searches nested containers such as tab pages, and (0)
            ' throws an index error if no control has that slot number.
            P.Controls.Find("ComboBoxCombCar" & CStr(Slot(3 * k)), True)(0).Text = CStr(Slot(3 * k + 1))
            P.Controls.Find("TextBoxMoltCombCar" & CStr(Slot(3 * k)), True)(0).Text = CStr(Slot(3 * k + 2))
        Next
    End Sub

    Private Shared Function Riga(r As Integer) As Object()
        ' Columns 1 to 22 of row r are gathered so that a whole stored combination is compared in
        ' one assertion.
        Return Enumerable.Range(1, 22).Select(Function(c) Combinazioni(r, c)).ToArray()
    End Function

    <Fact>
    Public Sub Button64SalvaLaCombinazioneEAggiornaLeListe()
        NuovoModello()
        CaricoF()
        Scheda("SLU", 1, "PESO PROPRIO", "1.3", 2, "F", "1.5", 4, "Distr 200 kg/mq", "")

        Clicca(P.Button64)

        Assert.Empty(Messaggi)
        ' Column 1 is a fixed tag and column 2 the name, then each slot is a (load, factor) pair
        ' from column 3 on, so slot 4 lands in columns 9 and 10; factors are stored as numbers,
        ' the empty factor of slot 4 becomes 1.0, and unused slots hold "/".
        Assert.Equal(New Object() {"Combinazione", "SLU", "PESO PROPRIO", 1.3, "F", 1.5, "/", "/", "Distr 200 kg/mq", 1.0,
                                   "/", "/", "/", "/", "/", "/", "/", "/", "/", "/", "/", "/"}, Riga(1))
        ' Only row 1 is written, so the name column of row 2 stays Nothing.
        Assert.Null(Combinazioni(2, 2))
        Assert.Equal({"SLU"}, P.ComboBoxCombCar.Items.Cast(Of Object).ToArray())
        Assert.Equal({"SLU"}, P.ComboBoxCalcCombcar.Items.Cast(Of Object).ToArray())

        ' Italian regional settings take the point for a thousands separator; the factor stays 1.35.
        Dim Cultura As CultureInfo = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        Try
            Scheda("SLE", 2, "F", "1.35")
            Clicca(P.Button64)
        Finally
            ' Restoring the culture in Finally keeps the following tests from running under it-IT
            ' if the click throws.
            Thread.CurrentThread.CurrentCulture = Cultura
        End Try
        ' Row 2 is the second saved combination, and column 6 is the factor of its slot 2.
        Assert.Equal(1.35, Combinazioni(2, 6))
    End Sub

    <Fact>
    Public Sub Button64RifiutaCarichiRipetutiFattoriNulliEUnNomeGiaUsato()
        NuovoModello()
        CaricoF()
        Scheda("SLU", 1, "PESO PROPRIO", "1", 2, "F", "1.5")
        Clicca(P.Button64)
        ' Clearing the messages leaves only the four refusals below to compare, in order.
        Messaggi.Clear()

        ' The same load in slots 2 and 5 is refused before anything is stored.
        Scheda("SLE", 2, "F", "1", 5, "F", "1")
        Clicca(P.Button64)
        ' A factor of 0 is refused even though the other slot is empty.
        Scheda("SLE", 2, "F", "0", 5, "", "")
        Clicca(P.Button64)
        ' "Vento" is not a saved load, and the message names the slot number, 3.
        Scheda("SLE", 2, "F", "1", 3, "Vento", "1")
        Clicca(P.Button64)
        ' The name SLU is already in row 1, so the save asks whether to redefine it.
        Scheda("SLU", 2, "F", "2", 3, "", "")
        Clicca(P.Button64)

        Assert.Equal({"Non è possibile inserire più volte lo stesso carico." & vbCrLf & "La combinazione non è stata creata.",
                      "Non è possibile inserire un valore zero per i moltiplicatori",
                      "Inserire Carico 3 esistente",
                      "La Combinazione esiste già. Ridefinirla?"}, Messaggi.ToArray())
        ' Row 1 still holds factor 1.5 for F, not the 2 of the last attempt, so SLU was not
        ' rewritten.
        Assert.Equal({"SLU", "F", 1.5}, {Combinazioni(1, 2), Combinazioni(1, 5), Combinazioni(1, 6)})
        Assert.Null(Combinazioni(2, 2))
    End Sub

    <Fact>
    Public Sub ComboBoxCombCarMostraLaCombinazioneScelta()
        NuovoModello()
        CaricoF()
        Scheda("SLU", 1, "PESO PROPRIO", "1.3", 2, "F", "1.5")
        Clicca(P.Button64)
        ' Slot 2 is left empty while slot 3 gets a load, so the stored combinations are not
        ' contiguous.
        Scheda("SLE", 1, "PESO PROPRIO", "1", 2, "", "", 3, "Distr 200 kg/mq", "0.7")
        Clicca(P.Button64)

        Scegli(P.ComboBoxCombCar, "SLU")

        ' Factors come back as the typed text ("1.3"), and slot 3 is emptied even though the SLE
        ' entry had just filled it, so choosing a combination also clears the slots it does not
        ' use.
        Assert.Equal({"SLU", "PESO PROPRIO", "1.3", "F", "1.5", "", ""},
                     {P.TextBoxNomeCombCar.Text, P.ComboBoxCombCar1.Text, P.TextBoxMoltCombCar1.Text, P.ComboBoxCombCar2.Text, P.TextBoxMoltCombCar2.Text, P.ComboBoxCombCar3.Text, P.TextBoxMoltCombCar3.Text})
    End Sub

    <Fact>
    Public Sub Button63EliminaLaCombinazioneMostrata()
        NuovoModello()
        Scheda("SLU", 1, "PESO PROPRIO", "1.3")
        Clicca(P.Button64)
        Scheda("SLE", 1, "PESO PROPRIO", "1")
        Clicca(P.Button64)
        Scegli(P.ComboBoxCombCar, "SLU")

        ' Button63 deletes the combination currently chosen in ComboBoxCombCar, here SLU.
        Clicca(P.Button63)

        ' SLE moves up from row 2 to row 1, with its factor in column 4, and row 2 is left empty.
        Assert.Equal({"SLE", 1.0}, {Combinazioni(1, 2), Combinazioni(1, 4)})
        Assert.Null(Combinazioni(2, 2))
        Assert.Equal({"SLE"}, P.ComboBoxCombCar.Items.Cast(Of Object).ToArray())
        Assert.Equal({"SLE"}, P.ComboBoxCalcCombcar.Items.Cast(Of Object).ToArray())
    End Sub

    <Fact>
    Public Sub ComboBoxCalcCombcarRendeAttivaLaCombinazione()
        NuovoModello()
        Scheda("SLU", 1, "PESO PROPRIO", "1.3")
        Clicca(P.Button64)
        Scheda("SLE", 1, "PESO PROPRIO", "1")
        Clicca(P.Button64)

        Scegli(P.ComboBoxCalcCombcar, "SLE")

        ' The label shows the combination picked in ComboBoxCalcCombcar, not the one picked in
        ' ComboBoxCombCar.
        Assert.Equal("SLE", P.CombAttivaLabel.Text)
    End Sub

    <Fact>
    Public Sub ICarichiDellaCombinazioneSiDisegnanoESiCancellano()
        NuovoModello()
        CaricoF()
        Nodo("0,0,0", True)
        ' The load picked here is carried by the node drawn next, at (300,0,0), which is where the
        ' arrow is expected below.
        Scegli(P.ComboBoxNodiCarico1, "F")
        Nodo("300,0,0")
        Scegli(P.ComboBoxTRPilCar1, "Distr 200 kg/mq")
        ' The distributed load and its multiplier 2 are set before the member is drawn, so they
        ' are attached to it.
        P.TextBoxMoltInterasTrePil1.Text = "2"
        Asta("0,0,0", "300,0,0")
        Scheda("Solo F", 1, "PESO PROPRIO", "1", 2, "F", "1.5")
        Clicca(P.Button64)
        Scheda("Tutti", 1, "PESO PROPRIO", "1", 2, "F", "1.5", 3, "Distr 200 kg/mq", "1")
        Clicca(P.Button64)

        Scegli(P.ComboBoxCombCar, "Solo F")
        ' ButtonViewComboLoads draws the loads of the combination chosen in ComboBoxCombCar; "Solo
        ' F" has no distributed load, so that layer stays empty.
        Clicca(P.ButtonViewComboLoads)
        Dim Freccia As Polyline3d = Assert.IsType(Of Polyline3d)(Assert.Single(SulLayer("Carichi Concentrati")))
        Assert.Empty(SulLayer("Carichi Distribuiti"))
        ' -1000 / scale 10 = 100 above the node at (300,0,0), barb a tenth of that.
        Assert.Equal({New Point3d(300, 0, 100), New Point3d(300, 0, 0), New Point3d(310, 0, 10), New Point3d(300, 0, 10)}, Freccia.Vertices)

        Scegli(P.ComboBoxCombCar, "Tutti")
        Clicca(P.ButtonViewComboLoads)
        ' Drawing "Tutti" still leaves a single arrow, so the earlier drawing is replaced, not
        ' added to.
        Assert.Single(SulLayer("Carichi Concentrati"))
        Dim Distribuito As Polyline3d = Assert.IsType(Of Polyline3d)(Assert.Single(SulLayer("Carichi Distribuiti")))
        ' -(-0.02) x multiplier 2 x scale 10 = 0.4 above the beam from (0,0,0) to (300,0,0).
        Assert.Equal({0.0, 0.4, 0.4, 0.0}, Distribuito.Vertices.Select(Function(v) Math.Round(v.Z, 9)).ToArray())
        ' The outline runs along the beam and back: two vertices at X 0 and two at X 300, matched
        ' with the Z values above.
        Assert.Equal({0.0, 0.0, 300.0, 300.0}, Distribuito.Vertices.Select(Function(v) v.X).ToArray())

        ' Button46 removes the load drawings from both layers without raising any message.
        Clicca(P.Button46)
        Assert.Empty(SulLayer("Carichi Concentrati"))
        Assert.Empty(SulLayer("Carichi Distribuiti"))
        Assert.Empty(Messaggi)
    End Sub

End Class
