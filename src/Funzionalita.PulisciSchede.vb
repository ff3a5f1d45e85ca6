' Resets groups of controls on the START.PRINCIPALE form to a blank state, with one routine per
' group. Combo boxes and text boxes are cleared to an empty string, and labels are set to a dash.
' The routines take no arguments and return nothing. They write only to that form, and no two of
' them touch the same control, so they can be called in any order or more than once.
Option Strict Off
Option Explicit On

Imports System.Math
Imports Autodesk.AutoCAD.DatabaseServices

''' <summary>
''' As a Module, its Subs need no instance and can be called by name from anywhere in the project.
''' </summary>
Module Funzionalità
    'Clean NodiBox
    Sub CleanNodiBox()
        'indice
        START.PRINCIPALE.LabelIndiceNodi.Text = "-"
        'Carichi concentrati
        START.PRINCIPALE.ComboBoxNodiCarico1.Text = ""
        START.PRINCIPALE.ComboBoxNodiCarico2.Text = ""
        START.PRINCIPALE.ComboBoxNodiCarico3.Text = ""
        START.PRINCIPALE.ComboBoxNodiCarico4.Text = ""
        START.PRINCIPALE.ComboBoxNodiCarico5.Text = ""
        START.PRINCIPALE.ComboBoxNodiCarico6.Text = ""
        ' The six value labels and the six unit labels match the six load combo boxes by number,
        ' and they get the same dash as the index label.
        START.PRINCIPALE.LabelValoreCarCon1.Text = "-"
        START.PRINCIPALE.LabelValoreCarCon2.Text = "-"
        START.PRINCIPALE.LabelValoreCarCon3.Text = "-"
        START.PRINCIPALE.LabelValoreCarCon4.Text = "-"
        START.PRINCIPALE.LabelValoreCarCon5.Text = "-"
        START.PRINCIPALE.LabelValoreCarCon6.Text = "-"
        START.PRINCIPALE.LabelNodiUMCarCon1.Text = "-"
        START.PRINCIPALE.LabelNodiUMCarCon2.Text = "-"
        START.PRINCIPALE.LabelNodiUMCarCon3.Text = "-"
        START.PRINCIPALE.LabelNodiUMCarCon4.Text = "-"
        START.PRINCIPALE.LabelNodiUMCarCon5.Text = "-"
        START.PRINCIPALE.LabelNodiUMCarCon6.Text = "-"
    End Sub

    'Clean TR_PIL_Box
    Sub CleanTRePILBox()
        ' Material and section are cleared first, then the transverse rotation text box.
        START.PRINCIPALE.ComboBoxTRPilMat.Text = ""
        START.PRINCIPALE.ComboBoxTRPilSez.Text = ""
        START.PRINCIPALE.TextBoxTRPilRotTrasv.Text = ""
        ' Twelve combo boxes follow, six ending in i and six in k, in the same order of axial, two
        ' shear and three rotation entries for each end.
        START.PRINCIPALE.ComboBoxTRPilRigAxialXi.Text = ""
        START.PRINCIPALE.ComboBoxTRPilRigTaglioYi.Text = ""
        START.PRINCIPALE.ComboBoxTRPilRigTaglioZi.Text = ""
        START.PRINCIPALE.ComboBoxTRPilRigRotazXi.Text = ""
        START.PRINCIPALE.ComboBoxTRPilRigRotazYi.Text = ""
        START.PRINCIPALE.ComboBoxTRPilRigRotazZi.Text = ""
        START.PRINCIPALE.ComboBoxTRPilRigAxialXk.Text = ""
        START.PRINCIPALE.ComboBoxTRPilRigTaglioYk.Text = ""
        START.PRINCIPALE.ComboBoxTRPilRigTaglioZk.Text = ""
        START.PRINCIPALE.ComboBoxTRPilRigRotazXk.Text = ""
        START.PRINCIPALE.ComboBoxTRPilRigRotazYk.Text = ""
        START.PRINCIPALE.ComboBoxTRPilRigRotazZk.Text = ""
        ' The index and coordinate labels for the i and k ends get the dash placeholder, as in the
        ' node group.
        START.PRINCIPALE.LabelTRPilIndicei.Text = "-"
        START.PRINCIPALE.LabelTRPilIndicek.Text = "-"
        START.PRINCIPALE.LabelTRPilXi.Text = "-"
        START.PRINCIPALE.LabelTRPilYi.Text = "-"
        START.PRINCIPALE.LabelTRPilZi.Text = "-"
        START.PRINCIPALE.LabelTRPilXk.Text = "-"
        START.PRINCIPALE.LabelTRPilYk.Text = "-"
        START.PRINCIPALE.LabelTRPilZk.Text = "-"
        ' Load combo boxes 1 to 6 match by number with the six spacing multiplier text boxes
        ' cleared just after them.
        START.PRINCIPALE.ComboBoxTRPilCar1.Text = ""
        START.PRINCIPALE.ComboBoxTRPilCar2.Text = ""
        START.PRINCIPALE.ComboBoxTRPilCar3.Text = ""
        START.PRINCIPALE.ComboBoxTRPilCar4.Text = ""
        START.PRINCIPALE.ComboBoxTRPilCar5.Text = ""
        START.PRINCIPALE.ComboBoxTRPilCar6.Text = ""
        START.PRINCIPALE.TextBoxMoltInterasTrePil1.Text = ""
        START.PRINCIPALE.TextBoxMoltInterasTrePil2.Text = ""
        START.PRINCIPALE.TextBoxMoltInterasTrePil3.Text = ""
        START.PRINCIPALE.TextBoxMoltInterasTrePil4.Text = ""
        START.PRINCIPALE.TextBoxMoltInterasTrePil5.Text = ""
        START.PRINCIPALE.TextBoxMoltInterasTrePil6.Text = ""
    End Sub

    'Clean TR_F_Box
    Sub CleanTRFBox()
        ' Follows the CleanTRePILBox layout, but without the transverse rotation box and the
        ' twelve end combo boxes.
        START.PRINCIPALE.ComboBoxTRFMat.Text = ""
        START.PRINCIPALE.ComboBoxTRFSez.Text = ""
        START.PRINCIPALE.LabelTRFIndicei.Text = "-"
        START.PRINCIPALE.LabelTRFIndicek.Text = "-"
        START.PRINCIPALE.LabelTRFXi.Text = "-"
        START.PRINCIPALE.LabelTRFYi.Text = "-"
        START.PRINCIPALE.LabelTRFZi.Text = "-"
        START.PRINCIPALE.LabelTRFXk.Text = "-"
        START.PRINCIPALE.LabelTRFYk.Text = "-"
        START.PRINCIPALE.LabelTRFZk.Text = "-"
        ' Load slots 1 to 6 match by number with the multiplier text boxes below.
        START.PRINCIPALE.ComboBoxTRFCar1.Text = ""
        START.PRINCIPALE.ComboBoxTRFCar2.Text = ""
        START.PRINCIPALE.ComboBoxTRFCar3.Text = ""
        START.PRINCIPALE.ComboBoxTRFCar4.Text = ""
        START.PRINCIPALE.ComboBoxTRFCar5.Text = ""
        START.PRINCIPALE.ComboBoxTRFCar6.Text = ""
        START.PRINCIPALE.TextBoxMoltInterasFond1.Text = ""
        START.PRINCIPALE.TextBoxMoltInterasFond2.Text = ""
        START.PRINCIPALE.TextBoxMoltInterasFond3.Text = ""
        START.PRINCIPALE.TextBoxMoltInterasFond4.Text = ""
        START.PRINCIPALE.TextBoxMoltInterasFond5.Text = ""
        START.PRINCIPALE.TextBoxMoltInterasFond6.Text = ""
    End Sub
End Module
