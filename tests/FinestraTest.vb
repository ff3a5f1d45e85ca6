' StructuraFORM and the main window's language switch.
Imports Autodesk.AutoCAD.ApplicationServices

Public Class FinestraTest

    <Fact>
    Public Sub StructuraFormSenzaLicenzaNonApreLaFinestra()
        NuovoModello()
        ' With the answer No, the licence is refused and the only message mentions "Licenza".
        Rispondi(DialogResult.No)
        Comando("StructuraFORM")
        Assert.Contains("Licenza", Messaggi.Single())
        ' The licence flag stays False, and the form is never shown.
        Assert.False(STRUCTURA.START.SpiaLeggiLicenza)
        Assert.False(P.Visible)
    End Sub

    <Fact>
    Public Sub DopoLaLicenzaLaFinestraSiApreConLeListePiene()
        NuovoModello()
        Dim Visto As New List(Of String)
        ' ShowModalDialog blocks the test, so a Forms timer ticking on the same thread reads the
        ' lists while the dialog is open; it then hides the form, which ends the modal loop.
        Dim Chiudi As New Timer With {.Interval = 50}
        AddHandler Chiudi.Tick, Sub()
                                    ' Stopping first makes the tick body run only once.
                                    Chiudi.Stop()
                                    Visto.Add(CStr(P.Visible))
                                    Visto.AddRange(P.ComboBoxMatPres.Items.Cast(Of Object).Select(Function(o) CStr(o)))
                                    Visto.AddRange(P.ComboBoxSezPres.Items.Cast(Of Object).Select(Function(o) CStr(o)))
                                    ' Only the size of the profile list is checked, as more than
                                    ' 100 entries.
                                    Visto.Add(CStr(P.ComboBoxProfiliIPEHE.Items.Count > 100))
                                    P.Hide()
                                End Sub
        Chiudi.Start()
        Application.ShowModalDialog(P)
        Assert.Equal({"True", "CALCESTRUZZO tipo", "ACCIAIO tipo", "Rett 30x50", "True"}, Visto.ToArray())
    End Sub

    <Fact>
    Public Sub LaLinguaCambiaLeDidascalieNeiDueSensi()
        NuovoModello()
        P.RadioButton2.Checked = True
        Assert.Equal("General", P.TabControl1.TabPages.Item(0).Text)
        ' Switching back restores the Italian caption, so the switch works in both directions.
        P.RadioButton1.Checked = True
        Assert.Equal("Generale", P.TabControl1.TabPages.Item(0).Text)
    End Sub

End Class
