' Lets the user browse load combinations held in the shared Combinazioni table and shows them on
' the PRINCIPALE controls. Picking a name in ComboBoxCombCar copies that row's up to ten
' load/multiplier pairs into the edit fields. The view button checks that the name in
' TextBoxNomeCombCar exists in the same table, then draws the combination's loads with the
' VediCarichiCombinazione flag raised. Button46 removes the drawn loads, and the
' active-combination labels mirror ComboBoxCalcCombcar.
Imports STRUCTURA.Calcolo
Imports STRUCTURA.CompilaStruttura
Imports STRUCTURA.Funzionalità
Namespace LordaRio
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Vedo e annullo le combinazioni carico quando le scelgo con ComboBoxCombCar
    Private Sub ComboBoxCombCar_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxCombCar.SelectedIndexChanged
        ' All ten load/multiplier pairs are blanked first, so a name with no matching row leaves
        ' the fields empty instead of still showing the previous combination.
        PRINCIPALE.ComboBoxCombCar1.Text = ""
        PRINCIPALE.TextBoxMoltCombCar1.Text = ""
        PRINCIPALE.ComboBoxCombCar2.Text = ""
        PRINCIPALE.TextBoxMoltCombCar2.Text = ""
        PRINCIPALE.ComboBoxCombCar3.Text = ""
        PRINCIPALE.TextBoxMoltCombCar3.Text = ""
        PRINCIPALE.ComboBoxCombCar4.Text = ""
        PRINCIPALE.TextBoxMoltCombCar4.Text = ""
        PRINCIPALE.ComboBoxCombCar5.Text = ""
        PRINCIPALE.TextBoxMoltCombCar5.Text = ""
        PRINCIPALE.ComboBoxCombCar6.Text = ""
        PRINCIPALE.TextBoxMoltCombCar6.Text = ""
        PRINCIPALE.ComboBoxCombCar7.Text = ""
        PRINCIPALE.TextBoxMoltCombCar7.Text = ""
        PRINCIPALE.ComboBoxCombCar8.Text = ""
        PRINCIPALE.TextBoxMoltCombCar8.Text = ""
        PRINCIPALE.ComboBoxCombCar9.Text = ""
        PRINCIPALE.TextBoxMoltCombCar9.Text = ""
        PRINCIPALE.ComboBoxCombCar10.Text = ""
        PRINCIPALE.TextBoxMoltCombCar10.Text = ""

        ' The name field is filled from the selection; ButtonViewComboLoads_Click later looks this
        ' same text up in column 2 of Combinazioni.
        PRINCIPALE.TextBoxNomeCombCar.Text = PRINCIPALE.ComboBoxCombCar.Text
        ' Rows are scanned from 1 and the loop does not stop at a match, so with duplicate names
        ' the last matching row sets the fields. Column 2 holds the name, and columns 3 to 22 hold
        ' ten pairs, the load in the odd column and its multiplier in the next: for example, pair
        ' 4 uses columns 9 and 10.
        For A As Integer = 1 To UBound(Combinazioni, 1)
            If Combinazioni(A, 2) = PRINCIPALE.ComboBoxCombCar.Text Then
                ' A "/" in the load column marks an unused slot, and the pair is shown blank
                ' rather than as "/".
                If Combinazioni(A, 3) <> "/" Then
                    PRINCIPALE.ComboBoxCombCar1.Text = Combinazioni(A, 3)
                    PRINCIPALE.TextBoxMoltCombCar1.Text = Combinazioni(A, 4)
                Else
                    PRINCIPALE.ComboBoxCombCar1.Text = ""
                    PRINCIPALE.TextBoxMoltCombCar1.Text = ""
                End If
                If Combinazioni(A, 5) <> "/" Then
                    PRINCIPALE.ComboBoxCombCar2.Text = Combinazioni(A, 5)
                    PRINCIPALE.TextBoxMoltCombCar2.Text = Combinazioni(A, 6)
                Else
                    PRINCIPALE.ComboBoxCombCar2.Text = ""
                    PRINCIPALE.TextBoxMoltCombCar2.Text = ""
                End If
                If Combinazioni(A, 7) <> "/" Then
                    PRINCIPALE.ComboBoxCombCar3.Text = Combinazioni(A, 7)
                    PRINCIPALE.TextBoxMoltCombCar3.Text = Combinazioni(A, 8)
                Else
                    PRINCIPALE.ComboBoxCombCar3.Text = ""
                    PRINCIPALE.TextBoxMoltCombCar3.Text = ""
                End If
                If Combinazioni(A, 9) <> "/" Then
                    PRINCIPALE.ComboBoxCombCar4.Text = Combinazioni(A, 9)
                    PRINCIPALE.TextBoxMoltCombCar4.Text = Combinazioni(A, 10)
                Else
                    PRINCIPALE.ComboBoxCombCar4.Text = ""
                    PRINCIPALE.TextBoxMoltCombCar4.Text = ""
                End If
                If Combinazioni(A, 11) <> "/" Then
                    PRINCIPALE.ComboBoxCombCar5.Text = Combinazioni(A, 11)
                    PRINCIPALE.TextBoxMoltCombCar5.Text = Combinazioni(A, 12)
                Else
                    PRINCIPALE.ComboBoxCombCar5.Text = ""
                    PRINCIPALE.TextBoxMoltCombCar5.Text = ""
                End If
                If Combinazioni(A, 13) <> "/" Then
                    PRINCIPALE.ComboBoxCombCar6.Text = Combinazioni(A, 13)
                    PRINCIPALE.TextBoxMoltCombCar6.Text = Combinazioni(A, 14)
                Else
                    PRINCIPALE.ComboBoxCombCar6.Text = ""
                    PRINCIPALE.TextBoxMoltCombCar6.Text = ""
                End If
                If Combinazioni(A, 15) <> "/" Then
                    PRINCIPALE.ComboBoxCombCar7.Text = Combinazioni(A, 15)
                    PRINCIPALE.TextBoxMoltCombCar7.Text = Combinazioni(A, 16)
                Else
                    PRINCIPALE.ComboBoxCombCar7.Text = ""
                    PRINCIPALE.TextBoxMoltCombCar7.Text = ""
                End If
                If Combinazioni(A, 17) <> "/" Then
                    PRINCIPALE.ComboBoxCombCar8.Text = Combinazioni(A, 17)
                    PRINCIPALE.TextBoxMoltCombCar8.Text = Combinazioni(A, 18)
                Else
                    PRINCIPALE.ComboBoxCombCar8.Text = ""
                    PRINCIPALE.TextBoxMoltCombCar8.Text = ""
                End If
                If Combinazioni(A, 19) <> "/" Then
                    PRINCIPALE.ComboBoxCombCar9.Text = Combinazioni(A, 19)
                    PRINCIPALE.TextBoxMoltCombCar9.Text = Combinazioni(A, 20)
                Else
                    PRINCIPALE.ComboBoxCombCar9.Text = ""
                    PRINCIPALE.TextBoxMoltCombCar9.Text = ""
                End If
                If Combinazioni(A, 21) <> "/" Then
                    PRINCIPALE.ComboBoxCombCar10.Text = Combinazioni(A, 21)
                    PRINCIPALE.TextBoxMoltCombCar10.Text = Combinazioni(A, 22)
                Else
                    PRINCIPALE.ComboBoxCombCar10.Text = ""
                    PRINCIPALE.TextBoxMoltCombCar10.Text = ""
                End If
            End If
        Next
    End Sub

    'Evento tasto ComboBoxCalcCombcar
    Private Sub ComboBoxCalcCombcar_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxCalcCombcar.SelectedIndexChanged
        ' The same two-label copy also runs on TextChanged below, so typed text updates the labels
        ' as well as a list selection.
        PRINCIPALE.CombAttivaLabel.Text = PRINCIPALE.ComboBoxCalcCombcar.Text
        PRINCIPALE.Label257.Text = PRINCIPALE.ComboBoxCalcCombcar.Text
    End Sub
    Private Sub ComboBoxCalcCombcar_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxCalcCombcar.TextChanged
        PRINCIPALE.CombAttivaLabel.Text = PRINCIPALE.ComboBoxCalcCombcar.Text
        PRINCIPALE.Label257.Text = PRINCIPALE.ComboBoxCalcCombcar.Text
    End Sub

    'vedo la combinazione di carichi
    Private Sub ButtonViewComboLoads_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonViewComboLoads.Click
        ' G is declared outside the loop because its value after the loop tells whether the name
        ' was found.
        Dim G As Integer
        ' AggiornaStrutturaGlobale is called only while SpiaAggiorna is False, before any name check.
        If SpiaAggiorna = False Then Call AggiornaStrutturaGlobale()
        ' An empty name is rejected before the table search. RadioButton1 being checked selects
        ' the Italian message, and otherwise the English one is shown.
        If PRINCIPALE.TextBoxNomeCombCar.Text = "" Then
            If PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Inserire un Nome di combinazione di carico esistente.")
            Else
                MsgBox("Insert correct Name for load case.")
            End If
            Exit Sub
        End If
        For G = 1 To UBound(Combinazioni, 1)
            If PRINCIPALE.TextBoxNomeCombCar.Text = Combinazioni(G, 2) Then Exit For
        Next
        ' If the loop ends without Exit For, G is one past the last row: with UBound 5 and no
        ' match, G is 6. With UBound 0 the body never runs and G stays 1, which also reads as not
        ' found.
        If G = UBound(Combinazioni, 1) + 1 Then
            If PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Inserire un Nome di combinazione di carico esistente.")
            Else
                MsgBox("Insert correct Name for load case.")
            End If
            Exit Sub
        End If
        'disegno i carichi definititvi della combinazione
        VediCarichiCombinazione = True
        ' VediCarichiCombinazione is raised just before these two drawing calls and lowered right
        ' after them, so within this handler it is True only while DisegnaCarichiCon and then
        ' DisegnaCarichiDis run.
        Call DisegnaCarichiCon()
        Call DisegnaCarichiDis()
        VediCarichiCombinazione = False
    End Sub

    'cancello i carichi nel disegno
    Private Sub Button46_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button46.Click
        ' Clears what the two drawing calls in ButtonViewComboLoads_Click put on screen, in the
        ' same Con-then-Dis order.
        Call EliminaVisualizzazioneCarichiCon()
        Call EliminaVisualizzazioneCarichiDis()
    End Sub
End Class
End Namespace
