' The host's load and the commands of LordaRio/GESTIONELORDARIO.vb, as a user runs them.
Imports System.IO
Imports AcadHost
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Interop

Public Class ComandiTest

    <Fact>
    Public Sub IlCaricamentoCreaLaBarraConTreBottoniEBitmap()
        NuovoDisegno()
        ' The toolbar is taken as item 0 of the first menu group, so the load must have put it
        ' there, ahead of any other.
        Dim Barra As AcadToolbar = CType(Application.AcadApplication, AcadApplication).MenuGroups.Item(0).Toolbars.Item(0)
        Assert.Equal("Structura Software", Barra.Name)
        ' The names are read by index from 0 to Count - 1, so the three buttons must be in this
        ' order as well as all present.
        Assert.Equal({"Structura", "StructuraForm", "StructuraText"}, Enumerable.Range(0, Barra.Count).Select(Function(i) Barra.Item(i).Name).ToArray())
        Dim Piccola As String = Nothing, Grande As String = Nothing
        Barra.Item(1).GetBitmaps(Piccola, Grande)
        ' Backslashes become slashes so that GetFileName drops the folder whichever separator the
        ' returned path uses.
        Assert.Equal("tbBut3.bmp", Path.GetFileName(Piccola.Replace("\", "/")))
        ' The trailing space in the macro acts as Enter, so the button runs the command without
        ' further input.
        Assert.Equal("_StructuraForm ", Barra.Item(1).Macro)
    End Sub

    <Fact>
    Public Sub StructuraScriveSullaRigaDiComando()
        NuovoDisegno()
        Dim Uscita As New StringWriter()
        Dim Prima As TextWriter = Console.Out
        Console.SetOut(Uscita)
        Try
            Comando("_Structura")
        Finally
            ' Restoring the writer in Finally keeps later tests writing to the real console even
            ' if the command throws.
            Console.SetOut(Prima)
        End Try
        Assert.Contains("Structura Software", Uscita.ToString())
    End Sub

    <Fact>
    Public Sub StructuraTextAggiungeUnMText()
        NuovoDisegno()
        Comando("StructuraTEXT")
        ' Assert.Single fails unless the command leaves exactly one entity in model space, and
        ' IsType then requires that entity to be an MText.
        Dim Testo As MText = Assert.IsType(Of MText)(Assert.Single(Host.ModelSpace()))
        Assert.Equal("Structura SoftWare", Testo.Contents)
    End Sub

End Class
