Namespace LordaRio
Partial Class Form1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(116, 56)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(53, 13)
        Me.Label45.TabIndex = 12
        Me.Label45.Text = "Rig Rot X"
        '
        'LabelTRPilIndicek
        '
        Me.LabelTRPilIndicek.AutoSize = True
        Me.LabelTRPilIndicek.Location = New System.Drawing.Point(75, 28)
        Me.LabelTRPilIndicek.Name = "LabelTRPilIndicek"
        Me.LabelTRPilIndicek.Size = New System.Drawing.Size(10, 13)
        Me.LabelTRPilIndicek.TabIndex = 11
        Me.LabelTRPilIndicek.Text = "-"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(6, 28)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(36, 13)
        Me.Label47.TabIndex = 10
        Me.Label47.Text = "Indice"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ComboBoxTRPilRigTaglioZi)
        Me.GroupBox1.Controls.Add(Me.Label230)
        Me.GroupBox1.Controls.Add(Me.ComboBoxTRPilRigTaglioYi)
        Me.GroupBox1.Controls.Add(Me.Label268)
        Me.GroupBox1.Controls.Add(Me.ComboBoxTRPilRigAxialXi)
        Me.GroupBox1.Controls.Add(Me.Label269)
        Me.GroupBox1.Controls.Add(Me.ComboBoxTRPilRigRotazZi)
        Me.GroupBox1.Controls.Add(Me.Label235)
        Me.GroupBox1.Controls.Add(Me.ComboBoxTRPilRigRotazYi)
        Me.GroupBox1.Controls.Add(Me.Label234)
        Me.GroupBox1.Controls.Add(Me.LabelTRPilZi)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.GroupBox1.Controls.Add(Me.LabelTRPilYi)
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Controls.Add(Me.LabelTRPilXi)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.ComboBoxTRPilRigRotazXi)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.LabelTRPilIndicei)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 70)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(215, 225)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "NODO I"
        '
        'ComboBoxTRPilRigTaglioZi
        '
        Me.ComboBoxTRPilRigTaglioZi.FormattingEnabled = True
        Me.ComboBoxTRPilRigTaglioZi.Location = New System.Drawing.Point(65, 103)
        Me.ComboBoxTRPilRigTaglioZi.Name = "ComboBoxTRPilRigTaglioZi"
        Me.ComboBoxTRPilRigTaglioZi.Size = New System.Drawing.Size(45, 21)
        Me.ComboBoxTRPilRigTaglioZi.TabIndex = 29
        '
        'Label230
        '
        Me.Label230.AutoSize = True
        Me.Label230.Location = New System.Drawing.Point(0, 106)
        Me.Label230.Name = "Label230"
        Me.Label230.Size = New System.Drawing.Size(64, 13)
        Me.Label230.TabIndex = 28
        Me.Label230.Text = "Rig Shear Z"
        '
        'ComboBoxTRPilRigTaglioYi
        '
        Me.ComboBoxTRPilRigTaglioYi.FormattingEnabled = True
        Me.ComboBoxTRPilRigTaglioYi.Location = New System.Drawing.Point(65, 76)
        Me.ComboBoxTRPilRigTaglioYi.Name = "ComboBoxTRPilRigTaglioYi"
        Me.ComboBoxTRPilRigTaglioYi.Size = New System.Drawing.Size(45, 21)
        Me.ComboBoxTRPilRigTaglioYi.TabIndex = 27
        '
        'Label268
        '
        Me.Label268.AutoSize = True
        Me.Label268.Location = New System.Drawing.Point(0, 79)
        Me.Label268.Name = "Label268"
        Me.Label268.Size = New System.Drawing.Size(64, 13)
        Me.Label268.TabIndex = 26
        Me.Label268.Text = "Rig Shear Y"
        '
        'ComboBoxTRPilRigAxialXi
        '
        Me.ComboBoxTRPilRigAxialXi.FormattingEnabled = True
        Me.ComboBoxTRPilRigAxialXi.Location = New System.Drawing.Point(65, 50)
        Me.ComboBoxTRPilRigAxialXi.Name = "ComboBoxTRPilRigAxialXi"
        Me.ComboBoxTRPilRigAxialXi.Size = New System.Drawing.Size(45, 21)
        Me.ComboBoxTRPilRigAxialXi.TabIndex = 25
        '
        'Label269
        '
        Me.Label269.AutoSize = True
        Me.Label269.Location = New System.Drawing.Point(0, 53)
        Me.Label269.Name = "Label269"
        Me.Label269.Size = New System.Drawing.Size(58, 13)
        Me.Label269.TabIndex = 24
        Me.Label269.Text = "Rig Axial X"
        '
        'ComboBoxTRPilRigRotazZi
        '
        Me.ComboBoxTRPilRigRotazZi.FormattingEnabled = True
        Me.ComboBoxTRPilRigRotazZi.Location = New System.Drawing.Point(167, 103)
        Me.ComboBoxTRPilRigRotazZi.Name = "ComboBoxTRPilRigRotazZi"
        Me.ComboBoxTRPilRigRotazZi.Size = New System.Drawing.Size(45, 21)
        Me.ComboBoxTRPilRigRotazZi.TabIndex = 23
        '
        'Label235
        '
        Me.Label235.AutoSize = True
        Me.Label235.Location = New System.Drawing.Point(116, 106)
        Me.Label235.Name = "Label235"
        Me.Label235.Size = New System.Drawing.Size(53, 13)
        Me.Label235.TabIndex = 22
        Me.Label235.Text = "Rig Rot Z"
        '
        'ComboBoxTRPilRigRotazYi
        '
        Me.ComboBoxTRPilRigRotazYi.FormattingEnabled = True
        Me.ComboBoxTRPilRigRotazYi.Location = New System.Drawing.Point(167, 76)
        Me.ComboBoxTRPilRigRotazYi.Name = "ComboBoxTRPilRigRotazYi"
        Me.ComboBoxTRPilRigRotazYi.Size = New System.Drawing.Size(45, 21)
        Me.ComboBoxTRPilRigRotazYi.TabIndex = 21
        '
        'Label234
        '
        Me.Label234.AutoSize = True
        Me.Label234.Location = New System.Drawing.Point(116, 79)
        Me.Label234.Name = "Label234"
        Me.Label234.Size = New System.Drawing.Size(53, 13)
        Me.Label234.TabIndex = 20
        Me.Label234.Text = "Rig Rot Y"
        '
        'LabelTRPilZi
        '
        Me.LabelTRPilZi.AutoSize = True
        Me.LabelTRPilZi.Location = New System.Drawing.Point(91, 200)
        Me.LabelTRPilZi.Name = "LabelTRPilZi"
        Me.LabelTRPilZi.Size = New System.Drawing.Size(10, 13)
        Me.LabelTRPilZi.TabIndex = 19
        Me.LabelTRPilZi.Text = "-"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(6, 200)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(68, 13)
        Me.Label38.TabIndex = 18
        Me.Label38.Text = "Coordinata Z"
        '
        'LabelTRPilYi
        '
        Me.LabelTRPilYi.AutoSize = True
        Me.LabelTRPilYi.Location = New System.Drawing.Point(91, 175)
        Me.LabelTRPilYi.Name = "LabelTRPilYi"
        Me.LabelTRPilYi.Size = New System.Drawing.Size(10, 13)
        Me.LabelTRPilYi.TabIndex = 17
        Me.LabelTRPilYi.Text = "-"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(6, 175)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(68, 13)
        Me.Label36.TabIndex = 16
        Me.Label36.Text = "Coordinata Y"
        '
        'LabelTRPilXi
        '
        Me.LabelTRPilXi.AutoSize = True
        Me.LabelTRPilXi.Location = New System.Drawing.Point(91, 153)
        Me.LabelTRPilXi.Name = "LabelTRPilXi"
        Me.LabelTRPilXi.Size = New System.Drawing.Size(10, 13)
        Me.LabelTRPilXi.TabIndex = 15
        Me.LabelTRPilXi.Text = "-"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(6, 153)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(68, 13)
        Me.Label34.TabIndex = 14
        Me.Label34.Text = "Coordinata X"
        '
        'ComboBoxTRPilRigRotazXi
        '
        Me.ComboBoxTRPilRigRotazXi.FormattingEnabled = True
        Me.ComboBoxTRPilRigRotazXi.Location = New System.Drawing.Point(167, 50)
        Me.ComboBoxTRPilRigRotazXi.Name = "ComboBoxTRPilRigRotazXi"
        Me.ComboBoxTRPilRigRotazXi.Size = New System.Drawing.Size(45, 21)
        Me.ComboBoxTRPilRigRotazXi.TabIndex = 13
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(116, 53)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(53, 13)
        Me.Label32.TabIndex = 12
        Me.Label32.Text = "Rig Rot X"
        '
        'LabelTRPilIndicei
        '
        Me.LabelTRPilIndicei.AutoSize = True
        Me.LabelTRPilIndicei.Location = New System.Drawing.Point(75, 28)
        Me.LabelTRPilIndicei.Name = "LabelTRPilIndicei"
        Me.LabelTRPilIndicei.Size = New System.Drawing.Size(10, 13)
        Me.LabelTRPilIndicei.TabIndex = 11
        Me.LabelTRPilIndicei.Text = "-"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(6, 28)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(36, 13)
        Me.Label31.TabIndex = 10
        Me.Label31.Text = "Indice"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(115, 44)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(125, 20)
        Me.Button4.TabIndex = 14
        Me.Button4.Text = "Selezione e Assegna"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'TextBoxTRPilRotTrasv
        '
        Me.TextBoxTRPilRotTrasv.Location = New System.Drawing.Point(74, 44)
        Me.TextBoxTRPilRotTrasv.Name = "TextBoxTRPilRotTrasv"
        Me.TextBoxTRPilRotTrasv.Size = New System.Drawing.Size(27, 20)
        Me.TextBoxTRPilRotTrasv.TabIndex = 13
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(5, 47)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(60, 13)
        Me.Label29.TabIndex = 12
        Me.Label29.Text = "Rot. Trasv."
        '
        'ComboBoxTRPilSez
        '
        Me.ComboBoxTRPilSez.FormattingEnabled = True
        Me.ComboBoxTRPilSez.Location = New System.Drawing.Point(286, 12)
        Me.ComboBoxTRPilSez.Name = "ComboBoxTRPilSez"
        Me.ComboBoxTRPilSez.Size = New System.Drawing.Size(107, 21)
        Me.ComboBoxTRPilSez.TabIndex = 11
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(228, 15)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(45, 13)
        Me.Label28.TabIndex = 10
        Me.Label28.Text = "Sezione"
        '
        'ComboBoxTRPilMat
        '
        Me.ComboBoxTRPilMat.FormattingEnabled = True
        Me.ComboBoxTRPilMat.Location = New System.Drawing.Point(73, 12)
        Me.ComboBoxTRPilMat.Name = "ComboBoxTRPilMat"
        Me.ComboBoxTRPilMat.Size = New System.Drawing.Size(107, 21)
        Me.ComboBoxTRPilMat.TabIndex = 9
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(15, 15)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(50, 13)
        Me.Label27.TabIndex = 8
        Me.Label27.Text = "Materiale"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBoxSvincoli)
        Me.TabPage2.Controls.Add(Me.GroupBox20)
        Me.TabPage2.Controls.Add(Me.LabelIndiceNodi)
        Me.TabPage2.Controls.Add(Me.ButtonEliminaNodo)
        Me.TabPage2.Controls.Add(Me.Button2)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.LabelNodiUMCarCon6)
        Me.TabPage2.Controls.Add(Me.LabelValoreCarCon6)
        Me.TabPage2.Controls.Add(Me.Label25)
        Me.TabPage2.Controls.Add(Me.ComboBoxNodiCarico6)
        Me.TabPage2.Controls.Add(Me.Label26)
        Me.TabPage2.Controls.Add(Me.LabelNodiUMCarCon5)
        Me.TabPage2.Controls.Add(Me.LabelValoreCarCon5)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.ComboBoxNodiCarico5)
        Me.TabPage2.Controls.Add(Me.Label22)
        Me.TabPage2.Controls.Add(Me.LabelNodiUMCarCon4)
        Me.TabPage2.Controls.Add(Me.LabelValoreCarCon4)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.ComboBoxNodiCarico4)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.LabelNodiUMCarCon3)
        Me.TabPage2.Controls.Add(Me.LabelValoreCarCon3)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.ComboBoxNodiCarico3)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.LabelNodiUMCarCon2)
        Me.TabPage2.Controls.Add(Me.LabelValoreCarCon2)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.ComboBoxNodiCarico2)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.LabelNodiUMCarCon1)
        Me.TabPage2.Controls.Add(Me.LabelValoreCarCon1)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.ComboBoxNodiCarico1)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(450, 419)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Nodi"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBoxSvincoli
        '
        Me.GroupBoxSvincoli.Controls.Add(Me.CheckButtonRotazZ)
        Me.GroupBoxSvincoli.Controls.Add(Me.CheckButtonRotazY)
        Me.GroupBoxSvincoli.Controls.Add(Me.CheckButtonRotazX)
        Me.GroupBoxSvincoli.Controls.Add(Me.CheckButtonSpostZ)
        Me.GroupBoxSvincoli.Controls.Add(Me.CheckButtonSpostY)
        Me.GroupBoxSvincoli.Controls.Add(Me.CheckButtonSpostX)
        Me.GroupBoxSvincoli.Location = New System.Drawing.Point(241, 17)
        Me.GroupBoxSvincoli.Name = "GroupBoxSvincoli"
        Me.GroupBoxSvincoli.Size = New System.Drawing.Size(191, 89)
        Me.GroupBoxSvincoli.TabIndex = 41
        Me.GroupBoxSvincoli.TabStop = False
        Me.GroupBoxSvincoli.Text = "Svincoli"
        '
        'CheckButtonRotazZ
        '
        Me.CheckButtonRotazZ.AutoSize = True
        Me.CheckButtonRotazZ.Location = New System.Drawing.Point(101, 66)
        Me.CheckButtonRotazZ.Name = "CheckButtonRotazZ"
        Me.CheckButtonRotazZ.Size = New System.Drawing.Size(64, 17)
        Me.CheckButtonRotazZ.TabIndex = 5
        Me.CheckButtonRotazZ.Text = "Rotaz Z"
        Me.CheckButtonRotazZ.UseVisualStyleBackColor = True
        '
        'CheckButtonRotazY
        '
        Me.CheckButtonRotazY.AutoSize = True
        Me.CheckButtonRotazY.Location = New System.Drawing.Point(101, 43)
        Me.CheckButtonRotazY.Name = "CheckButtonRotazY"
        Me.CheckButtonRotazY.Size = New System.Drawing.Size(64, 17)
        Me.CheckButtonRotazY.TabIndex = 4
        Me.CheckButtonRotazY.Text = "Rotaz Y"
        Me.CheckButtonRotazY.UseVisualStyleBackColor = True
        '
        'CheckButtonRotazX
        '
        Me.CheckButtonRotazX.AutoSize = True
        Me.CheckButtonRotazX.Location = New System.Drawing.Point(101, 23)
        Me.CheckButtonRotazX.Name = "CheckButtonRotazX"
        Me.CheckButtonRotazX.Size = New System.Drawing.Size(64, 17)
        Me.CheckButtonRotazX.TabIndex = 3
        Me.CheckButtonRotazX.Text = "Rotaz X"
        Me.CheckButtonRotazX.UseVisualStyleBackColor = True
        '
        'CheckButtonSpostZ
        '
        Me.CheckButtonSpostZ.AutoSize = True
        Me.CheckButtonSpostZ.Location = New System.Drawing.Point(14, 66)
        Me.CheckButtonSpostZ.Name = "CheckButtonSpostZ"
        Me.CheckButtonSpostZ.Size = New System.Drawing.Size(63, 17)
        Me.CheckButtonSpostZ.TabIndex = 2
        Me.CheckButtonSpostZ.Text = "Spost Z"
        Me.CheckButtonSpostZ.UseVisualStyleBackColor = True
        '
        'CheckButtonSpostY
        '
        Me.CheckButtonSpostY.AutoSize = True
        Me.CheckButtonSpostY.Location = New System.Drawing.Point(14, 43)
        Me.CheckButtonSpostY.Name = "CheckButtonSpostY"
        Me.CheckButtonSpostY.Size = New System.Drawing.Size(63, 17)
        Me.CheckButtonSpostY.TabIndex = 1
        Me.CheckButtonSpostY.Text = "Spost Y"
        Me.CheckButtonSpostY.UseVisualStyleBackColor = True
        '
        'CheckButtonSpostX
        '
        Me.CheckButtonSpostX.AutoSize = True
        Me.CheckButtonSpostX.Location = New System.Drawing.Point(14, 23)
        Me.CheckButtonSpostX.Name = "CheckButtonSpostX"
        Me.CheckButtonSpostX.Size = New System.Drawing.Size(63, 17)
        Me.CheckButtonSpostX.TabIndex = 0
        Me.CheckButtonSpostX.Text = "Spost X"
        Me.CheckButtonSpostX.UseVisualStyleBackColor = True
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.OptionButtonNodiLib)
        Me.GroupBox20.Controls.Add(Me.OptionButtonNodiBloc)
        Me.GroupBox20.Controls.Add(Me.OptionButtonNodiFond)
        Me.GroupBox20.Location = New System.Drawing.Point(123, 17)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(112, 89)
        Me.GroupBox20.TabIndex = 40
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "Vincoli "
        '
        'OptionButtonNodiLib
        '
        Me.OptionButtonNodiLib.AutoSize = True
        Me.OptionButtonNodiLib.Location = New System.Drawing.Point(12, 19)
        Me.OptionButtonNodiLib.Name = "OptionButtonNodiLib"
        Me.OptionButtonNodiLib.Size = New System.Drawing.Size(54, 17)
        Me.OptionButtonNodiLib.TabIndex = 3
        Me.OptionButtonNodiLib.TabStop = True
        Me.OptionButtonNodiLib.Text = "Libero"
        Me.OptionButtonNodiLib.UseVisualStyleBackColor = True
        '
        'OptionButtonNodiBloc
        '
        Me.OptionButtonNodiBloc.AutoSize = True
        Me.OptionButtonNodiBloc.Location = New System.Drawing.Point(12, 43)
        Me.OptionButtonNodiBloc.Name = "OptionButtonNodiBloc"
        Me.OptionButtonNodiBloc.Size = New System.Drawing.Size(67, 17)
        Me.OptionButtonNodiBloc.TabIndex = 4
        Me.OptionButtonNodiBloc.TabStop = True
        Me.OptionButtonNodiBloc.Text = "Bloccato"
        Me.OptionButtonNodiBloc.UseVisualStyleBackColor = True
        '
        'OptionButtonNodiFond
        '
        Me.OptionButtonNodiFond.AutoSize = True
        Me.OptionButtonNodiFond.Location = New System.Drawing.Point(12, 67)
        Me.OptionButtonNodiFond.Name = "OptionButtonNodiFond"
        Me.OptionButtonNodiFond.Size = New System.Drawing.Size(80, 17)
        Me.OptionButtonNodiFond.TabIndex = 5
        Me.OptionButtonNodiFond.TabStop = True
        Me.OptionButtonNodiFond.Text = "Fondazione"
        Me.OptionButtonNodiFond.UseVisualStyleBackColor = True
        '
        'LabelIndiceNodi
        '
        Me.LabelIndiceNodi.AutoSize = True
        Me.LabelIndiceNodi.Location = New System.Drawing.Point(77, 37)
        Me.LabelIndiceNodi.Name = "LabelIndiceNodi"
        Me.LabelIndiceNodi.Size = New System.Drawing.Size(10, 13)
        Me.LabelIndiceNodi.TabIndex = 39
        Me.LabelIndiceNodi.Text = "-"
        '
        'ButtonEliminaNodo
        '
        Me.ButtonEliminaNodo.Location = New System.Drawing.Point(256, 279)
        Me.ButtonEliminaNodo.Name = "ButtonEliminaNodo"
        Me.ButtonEliminaNodo.Size = New System.Drawing.Size(109, 25)
        Me.ButtonEliminaNodo.TabIndex = 38
        Me.ButtonEliminaNodo.Text = "Elimina Nodo"
        Me.ButtonEliminaNodo.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(123, 279)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(127, 25)
        Me.Button2.TabIndex = 37
        Me.Button2.Text = "Selezione e Assegna"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(6, 279)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(109, 25)
        Me.Button1.TabIndex = 36
        Me.Button1.Text = "Clean Box"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'LabelNodiUMCarCon6
        '
        Me.LabelNodiUMCarCon6.AutoSize = True
        Me.LabelNodiUMCarCon6.Location = New System.Drawing.Point(389, 241)
        Me.LabelNodiUMCarCon6.Name = "LabelNodiUMCarCon6"
        Me.LabelNodiUMCarCon6.Size = New System.Drawing.Size(10, 13)
        Me.LabelNodiUMCarCon6.TabIndex = 35
        Me.LabelNodiUMCarCon6.Text = "-"
        '
        'LabelValoreCarCon6
        '
        Me.LabelValoreCarCon6.AutoSize = True
        Me.LabelValoreCarCon6.Location = New System.Drawing.Point(341, 241)
        Me.LabelValoreCarCon6.Name = "LabelValoreCarCon6"
        Me.LabelValoreCarCon6.Size = New System.Drawing.Size(10, 13)
        Me.LabelValoreCarCon6.TabIndex = 34
        Me.LabelValoreCarCon6.Text = "-"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(272, 241)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(46, 13)
        Me.Label25.TabIndex = 33
        Me.Label25.Text = "Valore ="
        '
        'ComboBoxNodiCarico6
        '
        Me.ComboBoxNodiCarico6.FormattingEnabled = True
        Me.ComboBoxNodiCarico6.Location = New System.Drawing.Point(83, 238)
        Me.ComboBoxNodiCarico6.Name = "ComboBoxNodiCarico6"
        Me.ComboBoxNodiCarico6.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxNodiCarico6.TabIndex = 32
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(25, 241)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(46, 13)
        Me.Label26.TabIndex = 31
        Me.Label26.Text = "Carico 6"
        '
        'LabelNodiUMCarCon5
        '
        Me.LabelNodiUMCarCon5.AutoSize = True
        Me.LabelNodiUMCarCon5.Location = New System.Drawing.Point(389, 215)
        Me.LabelNodiUMCarCon5.Name = "LabelNodiUMCarCon5"
        Me.LabelNodiUMCarCon5.Size = New System.Drawing.Size(10, 13)
        Me.LabelNodiUMCarCon5.TabIndex = 30
        Me.LabelNodiUMCarCon5.Text = "-"
        '
        'LabelValoreCarCon5
        '
        Me.LabelValoreCarCon5.AutoSize = True
        Me.LabelValoreCarCon5.Location = New System.Drawing.Point(341, 215)
        Me.LabelValoreCarCon5.Name = "LabelValoreCarCon5"
        Me.LabelValoreCarCon5.Size = New System.Drawing.Size(10, 13)
        Me.LabelValoreCarCon5.TabIndex = 29
        Me.LabelValoreCarCon5.Text = "-"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(272, 215)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(46, 13)
        Me.Label21.TabIndex = 28
        Me.Label21.Text = "Valore ="
        '
        'ComboBoxNodiCarico5
        '
        Me.ComboBoxNodiCarico5.FormattingEnabled = True
        Me.ComboBoxNodiCarico5.Location = New System.Drawing.Point(83, 212)
        Me.ComboBoxNodiCarico5.Name = "ComboBoxNodiCarico5"
        Me.ComboBoxNodiCarico5.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxNodiCarico5.TabIndex = 27
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(25, 215)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(46, 13)
        Me.Label22.TabIndex = 26
        Me.Label22.Text = "Carico 5"
        '
        'LabelNodiUMCarCon4
        '
        Me.LabelNodiUMCarCon4.AutoSize = True
        Me.LabelNodiUMCarCon4.Location = New System.Drawing.Point(389, 189)
        Me.LabelNodiUMCarCon4.Name = "LabelNodiUMCarCon4"
        Me.LabelNodiUMCarCon4.Size = New System.Drawing.Size(10, 13)
        Me.LabelNodiUMCarCon4.TabIndex = 25
        Me.LabelNodiUMCarCon4.Text = "-"
        '
        'LabelValoreCarCon4
        '
        Me.LabelValoreCarCon4.AutoSize = True
        Me.LabelValoreCarCon4.Location = New System.Drawing.Point(341, 189)
        Me.LabelValoreCarCon4.Name = "LabelValoreCarCon4"
        Me.LabelValoreCarCon4.Size = New System.Drawing.Size(10, 13)
        Me.LabelValoreCarCon4.TabIndex = 24
        Me.LabelValoreCarCon4.Text = "-"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(272, 189)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(46, 13)
        Me.Label17.TabIndex = 23
        Me.Label17.Text = "Valore ="
        '
        'ComboBoxNodiCarico4
        '
        Me.ComboBoxNodiCarico4.FormattingEnabled = True
        Me.ComboBoxNodiCarico4.Location = New System.Drawing.Point(83, 186)
        Me.ComboBoxNodiCarico4.Name = "ComboBoxNodiCarico4"
        Me.ComboBoxNodiCarico4.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxNodiCarico4.TabIndex = 22
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(25, 189)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(46, 13)
        Me.Label18.TabIndex = 21
        Me.Label18.Text = "Carico 4"
        '
        'LabelNodiUMCarCon3
        '
        Me.LabelNodiUMCarCon3.AutoSize = True
        Me.LabelNodiUMCarCon3.Location = New System.Drawing.Point(389, 164)
        Me.LabelNodiUMCarCon3.Name = "LabelNodiUMCarCon3"
        Me.LabelNodiUMCarCon3.Size = New System.Drawing.Size(10, 13)
        Me.LabelNodiUMCarCon3.TabIndex = 20
        Me.LabelNodiUMCarCon3.Text = "-"
        '
        'LabelValoreCarCon3
        '
        Me.LabelValoreCarCon3.AutoSize = True
        Me.LabelValoreCarCon3.Location = New System.Drawing.Point(341, 164)
        Me.LabelValoreCarCon3.Name = "LabelValoreCarCon3"
        Me.LabelValoreCarCon3.Size = New System.Drawing.Size(10, 13)
        Me.LabelValoreCarCon3.TabIndex = 19
        Me.LabelValoreCarCon3.Text = "-"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(272, 164)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(46, 13)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "Valore ="
        '
        'ComboBoxNodiCarico3
        '
        Me.ComboBoxNodiCarico3.FormattingEnabled = True
        Me.ComboBoxNodiCarico3.Location = New System.Drawing.Point(83, 161)
        Me.ComboBoxNodiCarico3.Name = "ComboBoxNodiCarico3"
        Me.ComboBoxNodiCarico3.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxNodiCarico3.TabIndex = 17
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(25, 164)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(46, 13)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "Carico 3"
        '
        'LabelNodiUMCarCon2
        '
        Me.LabelNodiUMCarCon2.AutoSize = True
        Me.LabelNodiUMCarCon2.Location = New System.Drawing.Point(389, 139)
        Me.LabelNodiUMCarCon2.Name = "LabelNodiUMCarCon2"
        Me.LabelNodiUMCarCon2.Size = New System.Drawing.Size(10, 13)
        Me.LabelNodiUMCarCon2.TabIndex = 15
        Me.LabelNodiUMCarCon2.Text = "-"
        '
        'LabelValoreCarCon2
        '
        Me.LabelValoreCarCon2.AutoSize = True
        Me.LabelValoreCarCon2.Location = New System.Drawing.Point(341, 139)
        Me.LabelValoreCarCon2.Name = "LabelValoreCarCon2"
        Me.LabelValoreCarCon2.Size = New System.Drawing.Size(10, 13)
        Me.LabelValoreCarCon2.TabIndex = 14
        Me.LabelValoreCarCon2.Text = "-"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(272, 139)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(46, 13)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "Valore ="
        '
        'ComboBoxNodiCarico2
        '
        Me.ComboBoxNodiCarico2.FormattingEnabled = True
        Me.ComboBoxNodiCarico2.Location = New System.Drawing.Point(83, 136)
        Me.ComboBoxNodiCarico2.Name = "ComboBoxNodiCarico2"
        Me.ComboBoxNodiCarico2.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxNodiCarico2.TabIndex = 12
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(25, 139)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(46, 13)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "Carico 2"
        '
        'LabelNodiUMCarCon1
        '
        Me.LabelNodiUMCarCon1.AutoSize = True
        Me.LabelNodiUMCarCon1.Location = New System.Drawing.Point(389, 115)
        Me.LabelNodiUMCarCon1.Name = "LabelNodiUMCarCon1"
        Me.LabelNodiUMCarCon1.Size = New System.Drawing.Size(10, 13)
        Me.LabelNodiUMCarCon1.TabIndex = 10
        Me.LabelNodiUMCarCon1.Text = "-"
        '
        'LabelValoreCarCon1
        '
        Me.LabelValoreCarCon1.AutoSize = True
        Me.LabelValoreCarCon1.Location = New System.Drawing.Point(341, 115)
        Me.LabelValoreCarCon1.Name = "LabelValoreCarCon1"
        Me.LabelValoreCarCon1.Size = New System.Drawing.Size(10, 13)
        Me.LabelValoreCarCon1.TabIndex = 9
        Me.LabelValoreCarCon1.Text = "-"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(272, 115)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Valore ="
        '
        'ComboBoxNodiCarico1
        '
        Me.ComboBoxNodiCarico1.FormattingEnabled = True
        Me.ComboBoxNodiCarico1.Location = New System.Drawing.Point(83, 112)
        Me.ComboBoxNodiCarico1.Name = "ComboBoxNodiCarico1"
        Me.ComboBoxNodiCarico1.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxNodiCarico1.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(25, 115)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Carico 1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Indice Nodo"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox25)
        Me.TabPage1.Controls.Add(Me.GroupBox32)
        Me.TabPage1.Controls.Add(Me.Label37)
        Me.TabPage1.Controls.Add(Me.GroupBox19)
        Me.TabPage1.Controls.Add(Me.GroupBox18)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(450, 419)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Generale"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox25
        '
        Me.GroupBox25.Controls.Add(Me.TextBoxScalaElement)
        Me.GroupBox25.Controls.Add(Me.Label19)
        Me.GroupBox25.Controls.Add(Me.TextBoxScalaNode)
        Me.GroupBox25.Controls.Add(Me.Label15)
        Me.GroupBox25.Location = New System.Drawing.Point(227, 234)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(199, 93)
        Me.GroupBox25.TabIndex = 14
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "Scala Text"
        '
        'TextBoxScalaElement
        '
        Me.TextBoxScalaElement.Location = New System.Drawing.Point(125, 59)
        Me.TextBoxScalaElement.Name = "TextBoxScalaElement"
        Me.TextBoxScalaElement.Size = New System.Drawing.Size(47, 20)
        Me.TextBoxScalaElement.TabIndex = 21
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 61)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(102, 13)
        Me.Label19.TabIndex = 20
        Me.Label19.Text = "Scala Element Text:"
        '
        'TextBoxScalaNode
        '
        Me.TextBoxScalaNode.Location = New System.Drawing.Point(125, 19)
        Me.TextBoxScalaNode.Name = "TextBoxScalaNode"
        Me.TextBoxScalaNode.Size = New System.Drawing.Size(47, 20)
        Me.TextBoxScalaNode.TabIndex = 19
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 21)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(90, 13)
        Me.Label15.TabIndex = 18
        Me.Label15.Text = "Scala Node Text:"
        '
        'GroupBox32
        '
        Me.GroupBox32.Controls.Add(Me.Button28)
        Me.GroupBox32.Controls.Add(Me.Button60)
        Me.GroupBox32.Location = New System.Drawing.Point(14, 234)
        Me.GroupBox32.Name = "GroupBox32"
        Me.GroupBox32.Size = New System.Drawing.Size(182, 93)
        Me.GroupBox32.TabIndex = 13
        Me.GroupBox32.TabStop = False
        Me.GroupBox32.Text = "Relazioni e tabulati"
        '
        'Button28
        '
        Me.Button28.Enabled = False
        Me.Button28.Location = New System.Drawing.Point(15, 21)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(143, 30)
        Me.Button28.TabIndex = 11
        Me.Button28.Text = "Esporta Relazione in Excel"
        Me.Button28.UseVisualStyleBackColor = True
        '
        'Button60
        '
        Me.Button60.Location = New System.Drawing.Point(15, 57)
        Me.Button60.Name = "Button60"
        Me.Button60.Size = New System.Drawing.Size(143, 30)
        Me.Button60.TabIndex = 12
        Me.Button60.Text = "Esporta Tabulati in Excel"
        Me.Button60.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(6, 28)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(309, 39)
        Me.Label37.TabIndex = 10
        Me.Label37.Text = "STRUCTURA vers. 1.45-AutoCad 2013" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " FreeWare softwar" & _
            "e -  www.freeware-site.example" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  Max 50 Nodes"
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.TextBoxScalaSfera)
        Me.GroupBox19.Controls.Add(Me.Label7)
        Me.GroupBox19.Controls.Add(Me.RadioButtonVisNodiElem)
        Me.GroupBox19.Controls.Add(Me.RadioButtonVisElem)
        Me.GroupBox19.Controls.Add(Me.RadioButtonVisNodi)
        Me.GroupBox19.Location = New System.Drawing.Point(227, 109)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(199, 93)
        Me.GroupBox19.TabIndex = 9
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "Visualizza 3D"
        '
        'TextBoxScalaSfera
        '
        Me.TextBoxScalaSfera.Location = New System.Drawing.Point(142, 17)
        Me.TextBoxScalaSfera.Name = "TextBoxScalaSfera"
        Me.TextBoxScalaSfera.Size = New System.Drawing.Size(47, 20)
        Me.TextBoxScalaSfera.TabIndex = 19
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(99, 21)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 13)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "Scala:"
        '
        'RadioButtonVisNodiElem
        '
        Me.RadioButtonVisNodiElem.AutoSize = True
        Me.RadioButtonVisNodiElem.Location = New System.Drawing.Point(25, 65)
        Me.RadioButtonVisNodiElem.Name = "RadioButtonVisNodiElem"
        Me.RadioButtonVisNodiElem.Size = New System.Drawing.Size(99, 17)
        Me.RadioButtonVisNodiElem.TabIndex = 10
        Me.RadioButtonVisNodiElem.TabStop = True
        Me.RadioButtonVisNodiElem.Text = "Nodi + Elementi"
        Me.RadioButtonVisNodiElem.UseVisualStyleBackColor = True
        '
        'RadioButtonVisElem
        '
        Me.RadioButtonVisElem.AutoSize = True
        Me.RadioButtonVisElem.Location = New System.Drawing.Point(25, 42)
        Me.RadioButtonVisElem.Name = "RadioButtonVisElem"
        Me.RadioButtonVisElem.Size = New System.Drawing.Size(65, 17)
        Me.RadioButtonVisElem.TabIndex = 9
        Me.RadioButtonVisElem.TabStop = True
        Me.RadioButtonVisElem.Text = "Elementi"
        Me.RadioButtonVisElem.UseVisualStyleBackColor = True
        '
        'RadioButtonVisNodi
        '
        Me.RadioButtonVisNodi.AutoSize = True
        Me.RadioButtonVisNodi.Location = New System.Drawing.Point(25, 19)
        Me.RadioButtonVisNodi.Name = "RadioButtonVisNodi"
        Me.RadioButtonVisNodi.Size = New System.Drawing.Size(47, 17)
        Me.RadioButtonVisNodi.TabIndex = 8
        Me.RadioButtonVisNodi.TabStop = True
        Me.RadioButtonVisNodi.Text = "Nodi"
        Me.RadioButtonVisNodi.UseVisualStyleBackColor = True
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.RadioButton2)
        Me.GroupBox18.Controls.Add(Me.RadioButton1)
        Me.GroupBox18.Location = New System.Drawing.Point(14, 109)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(144, 69)
        Me.GroupBox18.TabIndex = 8
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "Lingua/Language"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(25, 42)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(97, 17)
        Me.RadioButton2.TabIndex = 9
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "English Version"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(25, 19)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(103, 17)
        Me.RadioButton1.TabIndex = 8
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Versione Italiana"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Location = New System.Drawing.Point(12, 52)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(458, 445)
        Me.TabControl1.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(26, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(127, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "STRUCTURA "
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuovoToolStripButton, Me.ApriToolStripButton, Me.SalvaToolStripButton, Me.StampaToolStripButton, Me.toolStripSeparator, Me.TagliaToolStripButton, Me.CopiaToolStripButton, Me.IncollaToolStripButton, Me.toolStripSeparator1, Me.ToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(489, 25)
        Me.ToolStrip1.TabIndex = 10
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'NuovoToolStripButton
        '
        Me.NuovoToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NuovoToolStripButton.Image = CType(resources.GetObject("NuovoToolStripButton.Image"), System.Drawing.Image)
        Me.NuovoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuovoToolStripButton.Name = "NuovoToolStripButton"
        Me.NuovoToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.NuovoToolStripButton.Text = "&Nuovo"
        '
        'ApriToolStripButton
        '
        Me.ApriToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ApriToolStripButton.Image = CType(resources.GetObject("ApriToolStripButton.Image"), System.Drawing.Image)
        Me.ApriToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ApriToolStripButton.Name = "ApriToolStripButton"
        Me.ApriToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ApriToolStripButton.Text = "&Apri"
        '
        'SalvaToolStripButton
        '
        Me.SalvaToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SalvaToolStripButton.Image = CType(resources.GetObject("SalvaToolStripButton.Image"), System.Drawing.Image)
        Me.SalvaToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SalvaToolStripButton.Name = "SalvaToolStripButton"
        Me.SalvaToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SalvaToolStripButton.Text = "&Salva"
        '
        'StampaToolStripButton
        '
        Me.StampaToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.StampaToolStripButton.Image = CType(resources.GetObject("StampaToolStripButton.Image"), System.Drawing.Image)
        Me.StampaToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.StampaToolStripButton.Name = "StampaToolStripButton"
        Me.StampaToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.StampaToolStripButton.Text = "&Stampa"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'TagliaToolStripButton
        '
        Me.TagliaToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TagliaToolStripButton.Image = CType(resources.GetObject("TagliaToolStripButton.Image"), System.Drawing.Image)
        Me.TagliaToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TagliaToolStripButton.Name = "TagliaToolStripButton"
        Me.TagliaToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.TagliaToolStripButton.Text = "&Taglia"
        '
        'CopiaToolStripButton
        '
        Me.CopiaToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CopiaToolStripButton.Image = CType(resources.GetObject("CopiaToolStripButton.Image"), System.Drawing.Image)
        Me.CopiaToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CopiaToolStripButton.Name = "CopiaToolStripButton"
        Me.CopiaToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.CopiaToolStripButton.Text = "&Copia"
        '
        'IncollaToolStripButton
        '
        Me.IncollaToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IncollaToolStripButton.Image = CType(resources.GetObject("IncollaToolStripButton.Image"), System.Drawing.Image)
        Me.IncollaToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IncollaToolStripButton.Name = "IncollaToolStripButton"
        Me.IncollaToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.IncollaToolStripButton.Text = "&Incolla"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton
        '
        Me.ToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton.Image = CType(resources.GetObject("ToolStripButton.Image"), System.Drawing.Image)
        Me.ToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton.Name = "ToolStripButton"
        Me.ToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton.Text = "&?"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(489, 562)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Button25)
        Me.Controls.Add(Me.Button24)
        Me.Controls.Add(Me.Button26)
        Me.Controls.Add(Me.Button23)
        Me.Controls.Add(Me.Button22)
        Me.Controls.Add(Me.Button21)
        Me.Controls.Add(Me.Button16)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.NascondiButton)
        Me.Controls.Add(Me.Button17)
        Me.Controls.Add(Me.Label1)
        Me.MaximumSize = New System.Drawing.Size(520, 600)
        Me.MinimumSize = New System.Drawing.Size(505, 600)
        Me.Name = "Form1"
        Me.Text = "STRUCTURA"
        Me.TabPage8.ResumeLayout(False)
        Me.TabControl5.ResumeLayout(False)
        Me.TabPage17.ResumeLayout(False)
        Me.TabPage17.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.TabPage18.ResumeLayout(False)
        Me.TabPage18.PerformLayout()
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.TabPage23.ResumeLayout(False)
        Me.TabPage23.PerformLayout()
        Me.GroupBox33.ResumeLayout(False)
        Me.GroupBox33.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabControl4.ResumeLayout(False)
        Me.TabPage15.ResumeLayout(False)
        Me.TabPage15.PerformLayout()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TabPage16.ResumeLayout(False)
        Me.TabPage16.PerformLayout()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox23.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage11.ResumeLayout(False)
        Me.TabPage11.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabeControl2.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        Me.GroupBox26.ResumeLayout(False)
        Me.GroupBox26.PerformLayout()
        Me.TabPage19.ResumeLayout(False)
        Me.TabPage19.PerformLayout()
        Me.TabPage12.ResumeLayout(False)
        Me.TabPage12.PerformLayout()
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox27.PerformLayout()
        Me.TabPage13.ResumeLayout(False)
        Me.TabPage13.PerformLayout()
        Me.GroupBox28.ResumeLayout(False)
        Me.GroupBox28.PerformLayout()
        Me.TabPage14.ResumeLayout(False)
        Me.TabPage14.PerformLayout()
        Me.GroupBox29.ResumeLayout(False)
        Me.GroupBox29.PerformLayout()
        Me.TabPage20.ResumeLayout(False)
        Me.TabPage20.PerformLayout()
        Me.GroupBox30.ResumeLayout(False)
        Me.GroupBox30.PerformLayout()
        Me.TabPage22.ResumeLayout(False)
        Me.TabPage22.PerformLayout()
        Me.GroupBox31.ResumeLayout(False)
        Me.GroupBox31.PerformLayout()
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBoxSvincoli.ResumeLayout(False)
        Me.GroupBoxSvincoli.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        Me.GroupBox32.ResumeLayout(False)
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
