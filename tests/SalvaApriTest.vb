' Save (SalvaToolStripButton, CreaFileXML) and open (ApriToolStripButton, ApriFileXML) of the model
' as XML, through the toolbar and its real file dialogs, answered as a user does.
Imports System.IO
Imports System.Reflection
Imports System.Xml.Linq

Public Class SalvaApriTest
    Implements IDisposable

    ' One lasting folder (Mono's file dialog remembers the last one used), with names of this test only.
    Private ReadOnly Cartella As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "structura-test")).FullName
    Private ReadOnly Prefisso As String = Guid.NewGuid().ToString("N")

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each Nome As String In Directory.GetFiles(Cartella, Prefisso & "*")
            File.Delete(Nome)
        Next
    End Sub

    ''' <summary>The full name of a file of this test.</summary>
    Private Function Temp(Nome As String) As String
        Return Path.Combine(Cartella, Prefisso & "-" & Nome)
    End Function

    <Fact>
    Public Sub SalvaDopoAggiornaScriveIlModello()
        ModelloColonna()
        Clicca(P.Button17)
        Dim Nome As String = Temp("colonna.xml")
        Salva(Nome)
        Assert.Empty(Messaggi)
        Dim Xml As XElement = XElement.Load(Nome)
        Assert.Equal("2|NodoLib|/|/|300", Riga(Xml, "TbNodi", 2, "Indice", "Codice", "Xp", "Yp", "Zp"))
        Assert.Equal("1|1|2|300|Rett 30x50|CALCESTRUZZO tipo|Distr 200 kg/mq|100", Riga(Xml, "TbMatriceTRePil", 1, "Indice", "Indice_i", "Indice_k", "Luce", "Sezione", "Materiale", "Carico1", "Molt1"))
        Assert.Equal("Rett 30x50|1500", Riga(Xml, "TbSezioni", 1, "NomePers.", "Area"))
        Assert.Equal("CALCESTRUZZO tipo|ACCIAIO tipo", Riga(Xml, "TbMateriali", 1, "NomePers.") & "|" & Riga(Xml, "TbMateriali", 2, "NomePers."))
        Assert.Equal("CarZDisPer|Distr 200 kg/mq|-0.02", Riga(Xml, "TbCarichi", 1, "Codice", "NomePers.", "Valore"))
        Assert.Equal("C1|PESO PROPRIO|1|Distr 200 kg/mq|1.5", Riga(Xml, "TbCombinazioniCarichi", 1, "NomePers.", "Carico_x0020_1", "FattMolt_x0020_1", "Carico_x0020_2", "FattMolt_x0020_2"))
    End Sub

    <Fact>
    Public Sub SalvaAnnullatoONonAggiornatoNonScriveNulla()
        ModelloColonna()
        Salva(Nothing)
        Dim Nome As String = Temp("mai.xml")
        Salva(Nome)
        Clicca(P.Button17)
        Nodo("400,0,300")
        Asta("0,0,300", "400,0,300")
        Salva(Nome)
        Assert.Equal({"Struttura non salvata", " aggiornare la Struttura da salvare.", " aggiornare la Struttura da salvare."}, Messaggi.ToArray())
        Assert.False(File.Exists(Nome))
    End Sub

    <Fact>
    Public Sub UnPilastroRidisegnatoAvvisaMaSiSalva()
        NuovoModello()
        Nodo("0,0,0", True)
        Nodo("0,0,300")
        Asta("0,0,300", "0,0,0")
        Combinazione("C1", "PESO PROPRIO", 1)
        Clicca(P.Button17)
        Dim Nome As String = Temp("capovolto.xml")
        Salva(Nome)
        Assert.Contains("ridisegnati", Assert.Single(Messaggi))
        Assert.Equal("1|2|/|300", Riga(XElement.Load(Nome), "TbMatriceTRePil", 1, "Indice_i", "Indice_k", "Zi", "Zk"))
    End Sub

    <Fact>
    Public Sub ApriRileggeIlModelloEIlGiroSalvaApriSalvaNonCambia()
        ModelloColonna()
        P.TextBoxNomeMat.Text = "Legno"
        P.RadioButtonMatPers.Checked = True
        P.TextBoxModuloE.Text = "100000"
        P.TextBoxPoisson.Text = "0.2"
        P.TextBoxPS.Text = "0.0006"
        P.TextBoxDilTermica.Text = "0.000005"
        Clicca(P.Button8)
        ' Every end factor the form's rules allow to differ does, with the k-end shears unequal.
        Nodo("400,0,300")
        Fattori("1", "1", "0.7", "0.4", "1", "0.6", "0.3", "0.5", "1", "0.9", "0.8", "1")
        Asta("0,0,300", "400,0,300", "Rett 30x50", "Legno")
        Dim Prima(,) As Object = CType(STRUCTURA.CompilaStruttura.MatriceTRePIL.Clone(), Object(,))
        Clicca(P.Button17)
        Dim Primo As String = Temp("primo.xml")
        Salva(Primo)

        NuovoModello()
        Nodo("0,0,0", True)
        Nodo("0,0,500")
        Asta("0,0,0", "0,0,500")
        Rispondi(DialogResult.Yes)
        Apri(Primo)
        Assert.Equal({"Aprendo un altro progetto i dati attuali andranno persi." & vbCrLf & "Procedere?", "Struttura Importata"}, Messaggi.ToArray())
        For r As Integer = 1 To 2
            For c As Integer = 38 To 49
                Assert.Equal(CDbl(Prima(r, c)), CDbl(STRUCTURA.CompilaStruttura.MatriceTRePIL(r, c)))
            Next
        Next
        Assert.Equal("400|0|300|Legno", String.Join("|", STRUCTURA.CompilaStruttura.Nodi(3, 3), STRUCTURA.CompilaStruttura.Nodi(3, 4), STRUCTURA.CompilaStruttura.Nodi(3, 5), STRUCTURA.CompilaStruttura.MatriceTRePIL(2, 16)))
        Assert.Equal(300.0, STRUCTURA.CompilaStruttura.MatriceTRePIL(1, 14))
        Assert.Equal("Rett 30x50|Legno|Distr 200 kg/mq|C1|1.5", String.Join("|", STRUCTURA.CompilaStruttura.Sezioni(1, 2), STRUCTURA.CompilaStruttura.Materiali(3, 2), STRUCTURA.CompilaStruttura.Carichi(1, 2), STRUCTURA.Calcolo.Combinazioni(1, 2), STRUCTURA.Calcolo.Combinazioni(1, 6)))
        Assert.Equal({"CALCESTRUZZO tipo", "ACCIAIO tipo", "Legno"}, P.ComboBoxMatPres.Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToArray())
        Assert.Equal({"C1"}, P.ComboBoxCalcCombcar.Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToArray())

        ' An opened model is saved only after a new update, and then gives back the same file.
        Dim Secondo As String = Temp("secondo.xml")
        Messaggi.Clear()
        Salva(Secondo)
        Assert.Equal(" aggiornare la Struttura da salvare.", Assert.Single(Messaggi))
        Assert.False(File.Exists(Secondo))
        Clicca(P.Button17)
        Salva(Secondo)
        Assert.Equal(File.ReadAllText(Primo), File.ReadAllText(Secondo))
    End Sub

    <Fact>
    Public Sub ApriAnnullatoORifiutatoLasciaIlModello()
        ModelloColonna()
        Clicca(P.Button17)
        Dim Nome As String = Temp("colonna.xml")
        Salva(Nome)
        Nodo("400,0,300")
        Asta("0,0,300", "400,0,300")
        Apri(Nothing)
        Rispondi(DialogResult.No)
        Apri(Nome)
        Assert.Equal({"Struttura non importata", "Aprendo un altro progetto i dati attuali andranno persi." & vbCrLf & "Procedere?"}, Messaggi.ToArray())
        Assert.Equal(400.0, STRUCTURA.CompilaStruttura.MatriceTRePIL(2, 14))
        Assert.Equal(3, STRUCTURA.CompilaStruttura.Nodi(3, 1))
    End Sub

    <Fact>
    Public Sub DopoLAperturaUnNodoNellOrigineSiAggiunge()
        NuovoModello()
        Nodo("0,0,300")
        Nodo("400,0,300", True)
        Asta("0,0,300", "400,0,300")
        Clicca(P.Button17)
        Dim Nome As String = Temp("trave.xml")
        Salva(Nome)
        NuovoModello()
        Apri(Nome)
        Nodo("0,0,0")
        Assert.Equal({"Struttura Importata"}, Messaggi.ToArray())
        Assert.Equal("3|NodoLib|0|0|0", String.Join("|", Enumerable.Range(1, 5).Select(Function(c) STRUCTURA.CompilaStruttura.Nodi(3, c))))
    End Sub

    ''' <summary>A fixed node at the origin, a free one above it, the column between them carrying
    ''' the default load, and the active combination C1.</summary>
    Private Sub ModelloColonna()
        NuovoModello()
        Nodo("0,0,0", True)
        Nodo("0,0,300")
        P.ComboBoxTRPilCar1.Text = "Distr 200 kg/mq"
        P.TextBoxMoltInterasTrePil1.Text = "100"
        Asta("0,0,0", "0,0,300")
        P.ComboBoxTRPilCar1.Text = ""
        Combinazione("C1", "PESO PROPRIO", 1, "Distr 200 kg/mq", 1.5)
    End Sub

    ''' <summary>Types the twelve end factors of the next member, in the order of columns 38-49.</summary>
    Private Sub Fattori(ParamArray Valori() As String)
        Dim Nomi() As String = {"AxialXi", "TaglioYi", "TaglioZi", "RotazXi", "RotazYi", "RotazZi", "RotazXk", "RotazYk", "RotazZk", "AxialXk", "TaglioYk", "TaglioZk"}
        For k As Integer = 0 To 11
            P.Controls.Find("ComboBoxTRPilRig" & Nomi(k), True)(0).Text = Valori(k)
        Next
    End Sub

    ''' <summary>The values of some columns of data row Indice (row 0 is the empty one) of a table.</summary>
    Private Function Riga(Xml As XElement, Tabella As String, Indice As Integer, ParamArray Colonne() As String) As String
        Dim Elemento As XElement = Xml.Elements(Tabella)(Indice)
        Return String.Join("|", Colonne.Select(Function(c) CStr(Elemento.Element(c))))
    End Function

    ''' <summary>Clicks Salva and answers its dialog with the file name (Nothing = Annulla).</summary>
    Private Sub Salva(Nome As String)
        RispondiAlDialogo(Nome)
        P.SalvaToolStripButton.PerformClick()
    End Sub

    ''' <summary>Clicks Apri and answers its dialog with the file name (Nothing = Annulla).</summary>
    Private Sub Apri(Nome As String)
        RispondiAlDialogo(Nome)
        P.ApriToolStripButton.PerformClick()
    End Sub

    ''' <summary>
    ''' Answers the next file dialog as a user does: types the name in its file name box and
    ''' presses its Save/Open button, or presses Cancel. The dialog opens in the test's folder, as
    ''' if the user had gone there (Mono's dialog otherwise starts in the last folder it used).
    ''' </summary>
    Private Sub RispondiAlDialogo(Nome As String)
        P.SaveFileDialog1.InitialDirectory = Cartella
        P.OpenFileDialog1.InitialDirectory = Cartella
        Dim Privato As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim Orologio As New Timer With {.Interval = 20}
        AddHandler Orologio.Tick,
            Sub()
                Dim Finestra As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "DialogForm")
                If Finestra Is Nothing Then Return
                Orologio.Dispose()
                Dim Dialogo As Object = Finestra.GetType().GetField("owner", Privato).GetValue(Finestra)
                CType(GetType(FileDialog).GetField("fileNameComboBox", Privato).GetValue(Dialogo), ComboBox).Text = Nome
                CType(GetType(FileDialog).GetField(If(Nome Is Nothing, "cancelButton", "openSaveButton"), Privato).GetValue(Dialogo), Button).PerformClick()
            End Sub
        Orologio.Start()
    End Sub

End Class
