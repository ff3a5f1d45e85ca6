' Test helpers: load the plug-in in the host stand-in, begin behind the licence prompt on an empty
' model and drawing, click the form's controls as a user does, answer message boxes, pick entities.
Imports System.IO
Imports System.Reflection
Imports AcadHost
Imports Autodesk.AutoCAD.DatabaseServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Aiuto

    ''' <summary>The text of every message box answered, in order.</summary>
    Public Messaggi As New List(Of String)
    Private ReadOnly Risposte As New Queue(Of DialogResult)
    <ThreadStatic> Private Orologio As Timer
    Private Caricato As Boolean

    ''' <summary>Loads STRUCTURA.dll in the host stand-in (once) and starts a new drawing.</summary>
    Public Sub NuovoDisegno()
        If Not Caricato Then
            Host.Load(GetType(STRUCTURA.LordaRio.LordaRioApp).Assembly.Location)
            Caricato = True
        End If
        Host.NewDrawing()
        AvviaRisposte()
    End Sub

    ''' <summary>
    ''' Begins behind the licence prompt of StructuraFORM, on a new drawing, an empty model and a
    ''' new window: what the command runs after a Yes, without showing the window.
    ''' </summary>
    Public Sub NuovoModello()
        NuovoDisegno()
        For Each Modulo As Type In {GetType(STRUCTURA.START), GetType(STRUCTURA.CompilaStruttura), GetType(STRUCTURA.Calcolo), GetType(STRUCTURA.CalcoloModale)}
            For Each Campo As FieldInfo In Modulo.GetFields(BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic)
                If Campo.IsLiteral OrElse Campo.IsInitOnly Then Continue For
                Dim Valore As Object = Campo.GetValue(Nothing)
                If TypeOf Valore Is Array Then
                    Array.Clear(DirectCast(Valore, Array), 0, DirectCast(Valore, Array).Length)
                ElseIf Campo.FieldType.IsValueType Then
                    Campo.SetValue(Nothing, Activator.CreateInstance(Campo.FieldType))
                End If
            Next
        Next
        ' A new window, as at the program's start: nothing a test set in the old one carries over.
        STRUCTURA.START.PRINCIPALE.Dispose()
        STRUCTURA.START.PRINCIPALE = New STRUCTURA.LordaRio.Form1()
        STRUCTURA.START.InizializzaControllieVariabiliForm()
        STRUCTURA.START.StartForm()
        Messaggi.Clear()
        Risposte.Clear()
    End Sub

    ''' <summary>The main window, as the program joins it.</summary>
    Public ReadOnly Property P As STRUCTURA.LordaRio.Form1
        Get
            Return STRUCTURA.START.PRINCIPALE
        End Get
    End Property

    ''' <summary>Queues the answers for the next message boxes; an unqueued one gets OK or No.</summary>
    Public Sub Rispondi(ParamArray Valori() As DialogResult)
        For Each Valore As DialogResult In Valori
            Risposte.Enqueue(Valore)
        Next
    End Sub

    ''' <summary>Clicks a control as a user does: its Click event runs, whatever tab shows it.</summary>
    Public Sub Clicca(Controllo As Control)
        AvviaRisposte()
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Controllo, {EventArgs.Empty})
    End Sub

    ''' <summary>Clicks a control with the selection prompts answered by these lines (handles or ALL).</summary>
    Public Sub Clicca(Controllo As Control, ParamArray Selezioni() As String)
        Dim Prima As TextReader = Console.In
        Console.SetIn(New StringReader(String.Join(vbLf, Selezioni) & vbLf))
        Try
            Clicca(Controllo)
        Finally
            Console.SetIn(Prima)
        End Try
    End Sub

    ''' <summary>Runs a command of the host stand-in (POINT, LINE, or a plug-in command).</summary>
    Public Function Comando(Riga As String) As String
        AvviaRisposte()
        Return Host.Run(Riga)
    End Function

    ''' <summary>The entities of model space on a layer.</summary>
    Public Function SulLayer(Nome As String) As List(Of Entity)
        Return Host.ModelSpace().Where(Function(E) E.Layer = Nome).ToList()
    End Function

    ''' <summary>Selects the item of a combo box whose text is given, as a user picks it.</summary>
    Public Sub Scegli(Combo As ComboBox, Testo As String)
        AvviaRisposte()
        Combo.SelectedIndex = Combo.Items.IndexOf(Testo)
    End Sub

    ''' <summary>Draws a point (host POINT) and assigns it as a node, fixed or free; gives its handle.</summary>
    Public Function Nodo(Punto As String, Optional Bloccato As Boolean = False) As String
        Dim Maniglia As String = Comando("POINT " & Punto)
        If Bloccato Then P.OptionButtonNodiBloc.Checked = True Else P.OptionButtonNodiLib.Checked = True
        Clicca(P.Button2, Maniglia)
        Return Maniglia
    End Function

    ''' <summary>Draws a line (host LINE) and assigns it as a beam/column; gives its handle.</summary>
    Public Function Asta(Da As String, A As String, Optional Sezione As String = "Rett 30x50", Optional Materiale As String = "CALCESTRUZZO tipo") As String
        Dim Maniglia As String = Comando("LINE " & Da & " " & A)
        Scegli(P.ComboBoxTRPilSez, Sezione)
        Scegli(P.ComboBoxTRPilMat, Materiale)
        Clicca(P.Button4, Maniglia)
        Return Maniglia
    End Function

    ''' <summary>Saves a load combination of (load, factor) pairs, the first in the fixed slot "PESO PROPRIO", and makes it the active one.</summary>
    Public Sub Combinazione(Nome As String, ParamArray CarichiEFattori() As Object)
        P.TextBoxNomeCombCar.Text = Nome
        For k As Integer = 0 To CarichiEFattori.Length \ 2 - 1
            P.Controls.Find("ComboBoxCombCar" & (k + 1), True)(0).Text = CStr(CarichiEFattori(2 * k))
            P.Controls.Find("TextBoxMoltCombCar" & (k + 1), True)(0).Text = CStr(CarichiEFattori(2 * k + 1))
        Next
        Clicca(P.Button64)
        Scegli(P.ComboBoxCalcCombcar, Nome)
    End Sub

    Private Sub AvviaRisposte()
        If Orologio IsNot Nothing Then Return
        Orologio = New Timer With {.Interval = 20}
        AddHandler Orologio.Tick, AddressOf Rispondi
        Orologio.Start()
    End Sub

    Private Sub Rispondi(sender As Object, e As EventArgs)
        For Each Finestra As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Finestra.GetType().Name <> "MessageBoxForm" OrElse Finestra.DialogResult <> DialogResult.None Then Continue For
            Dim Campi As Type = Finestra.GetType()
            Messaggi.Add(CStr(Campi.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Finestra)))
            Dim Bottoni = CType(Campi.GetField("msgbox_buttons", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Finestra), MessageBoxButtons)
            If Risposte.Count > 0 Then
                Finestra.DialogResult = Risposte.Dequeue()
            Else
                Finestra.DialogResult = If(Bottoni = MessageBoxButtons.OK, DialogResult.OK, DialogResult.No)
            End If
        Next
    End Sub

End Module
