Namespace LordaRio
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla qui nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        '
        'TextBoxBaseL
        '
        Me.TextBoxBaseL.Location = New System.Drawing.Point(69, 85)
        Me.TextBoxBaseL.Name = "TextBoxBaseL"
        Me.TextBoxBaseL.Size = New System.Drawing.Size(61, 20)
        Me.TextBoxBaseL.TabIndex = 81
        '
        'Label190
        '
        Me.Label190.AutoSize = True
        Me.Label190.Location = New System.Drawing.Point(18, 85)
        Me.Label190.Name = "Label190"
        Me.Label190.Size = New System.Drawing.Size(14, 13)
        Me.Label190.TabIndex = 80
        Me.Label190.Text = "B"
        '
        'ComboBoxSezPresL
        '
        Me.ComboBoxSezPresL.FormattingEnabled = True
        Me.ComboBoxSezPresL.Location = New System.Drawing.Point(237, 22)
        Me.ComboBoxSezPresL.Name = "ComboBoxSezPresL"
        Me.ComboBoxSezPresL.Size = New System.Drawing.Size(102, 21)
        Me.ComboBoxSezPresL.TabIndex = 79
        '
        'Label191
        '
        Me.Label191.AutoSize = True
        Me.Label191.Location = New System.Drawing.Point(186, 25)
        Me.Label191.Name = "Label191"
        Me.Label191.Size = New System.Drawing.Size(45, 13)
        Me.Label191.TabIndex = 78
        Me.Label191.Text = "Sezione"
        '
        'TextBoxNomeSezL
        '
        Me.TextBoxNomeSezL.Location = New System.Drawing.Point(75, 22)
        Me.TextBoxNomeSezL.Name = "TextBoxNomeSezL"
        Me.TextBoxNomeSezL.Size = New System.Drawing.Size(102, 20)
        Me.TextBoxNomeSezL.TabIndex = 77
        '
        'Label192
        '
        Me.Label192.AutoSize = True
        Me.Label192.Location = New System.Drawing.Point(34, 24)
        Me.Label192.Name = "Label192"
        Me.Label192.Size = New System.Drawing.Size(35, 13)
        Me.Label192.TabIndex = 76
        Me.Label192.Text = "Nome"
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.Label120)
        Me.TabPage10.Controls.Add(Me.TextBoxImprontaFond)
        Me.TabPage10.Controls.Add(Me.Label121)
        Me.TabPage10.Controls.Add(Me.Label106)
        Me.TabPage10.Controls.Add(Me.Label111)
        Me.TabPage10.Controls.Add(Me.Label117)
        Me.TabPage10.Controls.Add(Me.Label104)
        Me.TabPage10.Controls.Add(Me.TextBoxAreaSezPers)
        Me.TabPage10.Controls.Add(Me.Label102)
        Me.TabPage10.Controls.Add(Me.TextBoxInerziaZPers)
        Me.TabPage10.Controls.Add(Me.Label99)
        Me.TabPage10.Controls.Add(Me.Button32)
        Me.TabPage10.Controls.Add(Me.Button33)
        Me.TabPage10.Controls.Add(Me.TextBoxInerziaYPers)
        Me.TabPage10.Controls.Add(Me.Label30)
        Me.TabPage10.Controls.Add(Me.TextBoxInerziaXPers)
        Me.TabPage10.Controls.Add(Me.Label58)
        Me.TabPage10.Controls.Add(Me.ComboBoxSezPresPers)
        Me.TabPage10.Controls.Add(Me.Label95)
        Me.TabPage10.Controls.Add(Me.TextBoxNomeSezPers)
        Me.TabPage10.Controls.Add(Me.Label97)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage10.Size = New System.Drawing.Size(402, 322)
        Me.TabPage10.TabIndex = 1
        Me.TabPage10.Text = "Personal"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.Location = New System.Drawing.Point(185, 67)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(21, 13)
        Me.Label120.TabIndex = 60
        Me.Label120.Text = "cm"
        '
        'TextBoxImprontaFond
        '
        Me.TextBoxImprontaFond.Location = New System.Drawing.Point(118, 64)
        Me.TextBoxImprontaFond.Name = "TextBoxImprontaFond"
        Me.TextBoxImprontaFond.Size = New System.Drawing.Size(58, 20)
        Me.TextBoxImprontaFond.TabIndex = 59
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.Location = New System.Drawing.Point(23, 64)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(89, 13)
        Me.Label121.TabIndex = 58
        Me.Label121.Text = "Impronta Fondaz."
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Location = New System.Drawing.Point(185, 207)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(33, 13)
        Me.Label106.TabIndex = 57
        Me.Label106.Text = "cm^4"
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(185, 172)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(33, 13)
        Me.Label111.TabIndex = 56
        Me.Label111.Text = "cm^4"
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(185, 139)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(33, 13)
        Me.Label117.TabIndex = 55
        Me.Label117.Text = "cm^4"
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Location = New System.Drawing.Point(185, 102)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(27, 13)
        Me.Label104.TabIndex = 54
        Me.Label104.Text = "cmq"
        '
        'TextBoxAreaSezPers
        '
        Me.TextBoxAreaSezPers.Location = New System.Drawing.Point(118, 99)
        Me.TextBoxAreaSezPers.Name = "TextBoxAreaSezPers"
        Me.TextBoxAreaSezPers.Size = New System.Drawing.Size(58, 20)
        Me.TextBoxAreaSezPers.TabIndex = 53
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Location = New System.Drawing.Point(23, 99)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(29, 13)
        Me.Label102.TabIndex = 52
        Me.Label102.Text = "Area"
        '
        'TextBoxInerziaZPers
        '
        Me.TextBoxInerziaZPers.Location = New System.Drawing.Point(118, 204)
        Me.TextBoxInerziaZPers.Name = "TextBoxInerziaZPers"
        Me.TextBoxInerziaZPers.Size = New System.Drawing.Size(58, 20)
        Me.TextBoxInerziaZPers.TabIndex = 51
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Location = New System.Drawing.Point(23, 204)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(48, 13)
        Me.Label99.TabIndex = 50
        Me.Label99.Text = "Inerzia Z"
        '
        'Button32
        '
        Me.Button32.Location = New System.Drawing.Point(165, 248)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(109, 25)
        Me.Button32.TabIndex = 49
        Me.Button32.Text = "Elimina Sezione"
        Me.Button32.UseVisualStyleBackColor = True
        '
        'Button33
        '
        Me.Button33.Location = New System.Drawing.Point(26, 248)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(109, 25)
        Me.Button33.TabIndex = 48
        Me.Button33.Text = "Salva Sezione"
        Me.Button33.UseVisualStyleBackColor = True
        '
        'TextBoxInerziaYPers
        '
        Me.TextBoxInerziaYPers.Location = New System.Drawing.Point(118, 169)
        Me.TextBoxInerziaYPers.Name = "TextBoxInerziaYPers"
        Me.TextBoxInerziaYPers.Size = New System.Drawing.Size(58, 20)
        Me.TextBoxInerziaYPers.TabIndex = 47
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(23, 169)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(48, 13)
        Me.Label30.TabIndex = 46
        Me.Label30.Text = "Inerzia Y"
        '
        'TextBoxInerziaXPers
        '
        Me.TextBoxInerziaXPers.Location = New System.Drawing.Point(118, 136)
        Me.TextBoxInerziaXPers.Name = "TextBoxInerziaXPers"
        Me.TextBoxInerziaXPers.Size = New System.Drawing.Size(58, 20)
        Me.TextBoxInerziaXPers.TabIndex = 45
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(23, 136)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(48, 13)
        Me.Label58.TabIndex = 44
        Me.Label58.Text = "Inerzia X"
        '
        'ComboBoxSezPresPers
        '
        Me.ComboBoxSezPresPers.FormattingEnabled = True
        Me.ComboBoxSezPresPers.Location = New System.Drawing.Point(236, 20)
        Me.ComboBoxSezPresPers.Name = "ComboBoxSezPresPers"
        Me.ComboBoxSezPresPers.Size = New System.Drawing.Size(102, 21)
        Me.ComboBoxSezPresPers.TabIndex = 43
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(185, 23)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(45, 13)
        Me.Label95.TabIndex = 42
        Me.Label95.Text = "Sezione"
        '
        'TextBoxNomeSezPers
        '
        Me.TextBoxNomeSezPers.Location = New System.Drawing.Point(57, 20)
        Me.TextBoxNomeSezPers.Name = "TextBoxNomeSezPers"
        Me.TextBoxNomeSezPers.Size = New System.Drawing.Size(102, 20)
        Me.TextBoxNomeSezPers.TabIndex = 41
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Location = New System.Drawing.Point(16, 22)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(35, 13)
        Me.Label97.TabIndex = 40
        Me.Label97.Text = "Nome"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Button30)
        Me.TabPage4.Controls.Add(Me.Button31)
        Me.TabPage4.Controls.Add(Me.TextBoxTRFNsudd)
        Me.TabPage4.Controls.Add(Me.TextBoxTRFK)
        Me.TabPage4.Controls.Add(Me.Label116)
        Me.TabPage4.Controls.Add(Me.GroupBox13)
        Me.TabPage4.Controls.Add(Me.GroupBox14)
        Me.TabPage4.Controls.Add(Me.GroupBox15)
        Me.TabPage4.Controls.Add(Me.Button15)
        Me.TabPage4.Controls.Add(Me.Label113)
        Me.TabPage4.Controls.Add(Me.ComboBoxTRFSez)
        Me.TabPage4.Controls.Add(Me.Label114)
        Me.TabPage4.Controls.Add(Me.ComboBoxTRFMat)
        Me.TabPage4.Controls.Add(Me.Label115)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(450, 419)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Fondazioni"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Button30
        '
        Me.Button30.Location = New System.Drawing.Point(352, 64)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(69, 20)
        Me.Button30.TabIndex = 31
        Me.Button30.Text = "Clean Box"
        Me.Button30.UseVisualStyleBackColor = True
        '
        'Button31
        '
        Me.Button31.Location = New System.Drawing.Point(239, 64)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(107, 20)
        Me.Button31.TabIndex = 30
        Me.Button31.Text = "Elimina elemento"
        Me.Button31.UseVisualStyleBackColor = True
        '
        'TextBoxTRFNsudd
        '
        Me.TextBoxTRFNsudd.Location = New System.Drawing.Point(68, 65)
        Me.TextBoxTRFNsudd.Name = "TextBoxTRFNsudd"
        Me.TextBoxTRFNsudd.Size = New System.Drawing.Size(29, 20)
        Me.TextBoxTRFNsudd.TabIndex = 29
        '
        'TextBoxTRFK
        '
        Me.TextBoxTRFK.Location = New System.Drawing.Point(15, 65)
        Me.TextBoxTRFK.Name = "TextBoxTRFK"
        Me.TextBoxTRFK.Size = New System.Drawing.Size(29, 20)
        Me.TextBoxTRFK.TabIndex = 23
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(65, 46)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(38, 13)
        Me.Label116.TabIndex = 28
        Me.Label116.Text = "Nsudd"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.TextBoxMoltInterasFond6)
        Me.GroupBox13.Controls.Add(Me.TextBoxMoltInterasFond5)
        Me.GroupBox13.Controls.Add(Me.TextBoxMoltInterasFond4)
        Me.GroupBox13.Controls.Add(Me.Label233)
        Me.GroupBox13.Controls.Add(Me.TextBoxMoltInterasFond3)
        Me.GroupBox13.Controls.Add(Me.TextBoxMoltInterasFond2)
        Me.GroupBox13.Controls.Add(Me.TextBoxMoltInterasFond1)
        Me.GroupBox13.Controls.Add(Me.Label232)
        Me.GroupBox13.Controls.Add(Me.ComboBoxTRFCar3)
        Me.GroupBox13.Controls.Add(Me.Label89)
        Me.GroupBox13.Controls.Add(Me.ComboBoxTRFCar6)
        Me.GroupBox13.Controls.Add(Me.Label90)
        Me.GroupBox13.Controls.Add(Me.ComboBoxTRFCar2)
        Me.GroupBox13.Controls.Add(Me.Label91)
        Me.GroupBox13.Controls.Add(Me.ComboBoxTRFCar5)
        Me.GroupBox13.Controls.Add(Me.Label92)
        Me.GroupBox13.Controls.Add(Me.ComboBoxTRFCar1)
        Me.GroupBox13.Controls.Add(Me.Label93)
        Me.GroupBox13.Controls.Add(Me.ComboBoxTRFCar4)
        Me.GroupBox13.Controls.Add(Me.Label94)
        Me.GroupBox13.Location = New System.Drawing.Point(7, 239)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(414, 123)
        Me.GroupBox13.TabIndex = 27
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "CARICHI"
        '
        'TextBoxMoltInterasFond6
        '
        Me.TextBoxMoltInterasFond6.Location = New System.Drawing.Point(381, 96)
        Me.TextBoxMoltInterasFond6.Name = "TextBoxMoltInterasFond6"
        Me.TextBoxMoltInterasFond6.Size = New System.Drawing.Size(27, 20)
        Me.TextBoxMoltInterasFond6.TabIndex = 36
        '
        'TextBoxMoltInterasFond5
        '
        Me.TextBoxMoltInterasFond5.Location = New System.Drawing.Point(381, 67)
        Me.TextBoxMoltInterasFond5.Name = "TextBoxMoltInterasFond5"
        Me.TextBoxMoltInterasFond5.Size = New System.Drawing.Size(27, 20)
        Me.TextBoxMoltInterasFond5.TabIndex = 35
        '
        'TextBoxMoltInterasFond4
        '
        Me.TextBoxMoltInterasFond4.Location = New System.Drawing.Point(381, 38)
        Me.TextBoxMoltInterasFond4.Name = "TextBoxMoltInterasFond4"
        Me.TextBoxMoltInterasFond4.Size = New System.Drawing.Size(27, 20)
        Me.TextBoxMoltInterasFond4.TabIndex = 34
        '
        'Label233
        '
        Me.Label233.AutoSize = True
        Me.Label233.Location = New System.Drawing.Point(381, 16)
        Me.Label233.Name = "Label233"
        Me.Label233.Size = New System.Drawing.Size(27, 13)
        Me.Label233.TabIndex = 33
        Me.Label233.Text = "Molt"
        '
        'TextBoxMoltInterasFond3
        '
        Me.TextBoxMoltInterasFond3.Location = New System.Drawing.Point(171, 96)
        Me.TextBoxMoltInterasFond3.Name = "TextBoxMoltInterasFond3"
        Me.TextBoxMoltInterasFond3.Size = New System.Drawing.Size(27, 20)
        Me.TextBoxMoltInterasFond3.TabIndex = 32
        '
        'TextBoxMoltInterasFond2
        '
        Me.TextBoxMoltInterasFond2.Location = New System.Drawing.Point(171, 67)
        Me.TextBoxMoltInterasFond2.Name = "TextBoxMoltInterasFond2"
        Me.TextBoxMoltInterasFond2.Size = New System.Drawing.Size(27, 20)
        Me.TextBoxMoltInterasFond2.TabIndex = 31
        '
        'TextBoxMoltInterasFond1
        '
        Me.TextBoxMoltInterasFond1.Location = New System.Drawing.Point(171, 38)
        Me.TextBoxMoltInterasFond1.Name = "TextBoxMoltInterasFond1"
        Me.TextBoxMoltInterasFond1.Size = New System.Drawing.Size(27, 20)
        Me.TextBoxMoltInterasFond1.TabIndex = 30
        '
        'Label232
        '
        Me.Label232.AutoSize = True
        Me.Label232.Location = New System.Drawing.Point(171, 16)
        Me.Label232.Name = "Label232"
        Me.Label232.Size = New System.Drawing.Size(27, 13)
        Me.Label232.TabIndex = 29
        Me.Label232.Text = "Molt"
        '
        'ComboBoxTRFCar3
        '
        Me.ComboBoxTRFCar3.FormattingEnabled = True
        Me.ComboBoxTRFCar3.Location = New System.Drawing.Point(58, 94)
        Me.ComboBoxTRFCar3.Name = "ComboBoxTRFCar3"
        Me.ComboBoxTRFCar3.Size = New System.Drawing.Size(101, 21)
        Me.ComboBoxTRFCar3.TabIndex = 23
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(6, 97)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(46, 13)
        Me.Label89.TabIndex = 22
        Me.Label89.Text = "Carico 3"
        '
        'ComboBoxTRFCar6
        '
        Me.ComboBoxTRFCar6.FormattingEnabled = True
        Me.ComboBoxTRFCar6.Location = New System.Drawing.Point(270, 94)
        Me.ComboBoxTRFCar6.Name = "ComboBoxTRFCar6"
        Me.ComboBoxTRFCar6.Size = New System.Drawing.Size(101, 21)
        Me.ComboBoxTRFCar6.TabIndex = 21
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(219, 97)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(46, 13)
        Me.Label90.TabIndex = 20
        Me.Label90.Text = "Carico 6"
        '
        'ComboBoxTRFCar2
        '
        Me.ComboBoxTRFCar2.FormattingEnabled = True
        Me.ComboBoxTRFCar2.Location = New System.Drawing.Point(58, 65)
        Me.ComboBoxTRFCar2.Name = "ComboBoxTRFCar2"
        Me.ComboBoxTRFCar2.Size = New System.Drawing.Size(103, 21)
        Me.ComboBoxTRFCar2.TabIndex = 19
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(6, 68)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(46, 13)
        Me.Label91.TabIndex = 18
        Me.Label91.Text = "Carico 2"
        '
        'ComboBoxTRFCar5
        '
        Me.ComboBoxTRFCar5.FormattingEnabled = True
        Me.ComboBoxTRFCar5.Location = New System.Drawing.Point(271, 65)
        Me.ComboBoxTRFCar5.Name = "ComboBoxTRFCar5"
        Me.ComboBoxTRFCar5.Size = New System.Drawing.Size(100, 21)
        Me.ComboBoxTRFCar5.TabIndex = 17
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(219, 68)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(46, 13)
        Me.Label92.TabIndex = 16
        Me.Label92.Text = "Carico 5"
        '
        'ComboBoxTRFCar1
        '
        Me.ComboBoxTRFCar1.FormattingEnabled = True
        Me.ComboBoxTRFCar1.Location = New System.Drawing.Point(58, 36)
        Me.ComboBoxTRFCar1.Name = "ComboBoxTRFCar1"
        Me.ComboBoxTRFCar1.Size = New System.Drawing.Size(103, 21)
        Me.ComboBoxTRFCar1.TabIndex = 15
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(6, 39)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(46, 13)
        Me.Label93.TabIndex = 14
        Me.Label93.Text = "Carico 1"
        '
        'ComboBoxTRFCar4
        '
        Me.ComboBoxTRFCar4.FormattingEnabled = True
        Me.ComboBoxTRFCar4.Location = New System.Drawing.Point(270, 36)
        Me.ComboBoxTRFCar4.Name = "ComboBoxTRFCar4"
        Me.ComboBoxTRFCar4.Size = New System.Drawing.Size(101, 21)
        Me.ComboBoxTRFCar4.TabIndex = 13
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(219, 39)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(46, 13)
        Me.Label94.TabIndex = 12
        Me.Label94.Text = "Carico 4"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.LabelTRFZk)
        Me.GroupBox14.Controls.Add(Me.Label96)
        Me.GroupBox14.Controls.Add(Me.LabelTRFYk)
        Me.GroupBox14.Controls.Add(Me.Label98)
        Me.GroupBox14.Controls.Add(Me.LabelTRFXk)
        Me.GroupBox14.Controls.Add(Me.Label100)
        Me.GroupBox14.Controls.Add(Me.ComboBoxTRFVincolok)
        Me.GroupBox14.Controls.Add(Me.Label101)
        Me.GroupBox14.Controls.Add(Me.LabelTRFIndicek)
        Me.GroupBox14.Controls.Add(Me.Label103)
        Me.GroupBox14.Location = New System.Drawing.Point(227, 90)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(194, 143)
        Me.GroupBox14.TabIndex = 26
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "NODO K"
        '
        'LabelTRFZk
        '
        Me.LabelTRFZk.AutoSize = True
        Me.LabelTRFZk.Location = New System.Drawing.Point(94, 121)
        Me.LabelTRFZk.Name = "LabelTRFZk"
        Me.LabelTRFZk.Size = New System.Drawing.Size(10, 13)
        Me.LabelTRFZk.TabIndex = 19
        Me.LabelTRFZk.Text = "-"
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(6, 121)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(68, 13)
        Me.Label96.TabIndex = 18
        Me.Label96.Text = "Coordinata Z"
        '
        'LabelTRFYk
        '
        Me.LabelTRFYk.AutoSize = True
        Me.LabelTRFYk.Location = New System.Drawing.Point(94, 96)
        Me.LabelTRFYk.Name = "LabelTRFYk"
        Me.LabelTRFYk.Size = New System.Drawing.Size(10, 13)
        Me.LabelTRFYk.TabIndex = 17
        Me.LabelTRFYk.Text = "-"
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Location = New System.Drawing.Point(6, 96)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(68, 13)
        Me.Label98.TabIndex = 16
        Me.Label98.Text = "Coordinata Y"
        '
        'LabelTRFXk
        '
        Me.LabelTRFXk.AutoSize = True
        Me.LabelTRFXk.Location = New System.Drawing.Point(94, 74)
        Me.LabelTRFXk.Name = "LabelTRFXk"
        Me.LabelTRFXk.Size = New System.Drawing.Size(10, 13)
        Me.LabelTRFXk.TabIndex = 15
        Me.LabelTRFXk.Text = "-"
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Location = New System.Drawing.Point(6, 74)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(68, 13)
        Me.Label100.TabIndex = 14
        Me.Label100.Text = "Coordinata X"
        '
        'ComboBoxTRFVincolok
        '
        Me.ComboBoxTRFVincolok.Enabled = False
        Me.ComboBoxTRFVincolok.FormattingEnabled = True
        Me.ComboBoxTRFVincolok.Location = New System.Drawing.Point(64, 46)
        Me.ComboBoxTRFVincolok.Name = "ComboBoxTRFVincolok"
        Me.ComboBoxTRFVincolok.Size = New System.Drawing.Size(107, 21)
        Me.ComboBoxTRFVincolok.TabIndex = 13
        Me.ComboBoxTRFVincolok.Text = "Incastro"
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Location = New System.Drawing.Point(6, 49)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(42, 13)
        Me.Label101.TabIndex = 12
        Me.Label101.Text = "Vincolo"
        '
        'LabelTRFIndicek
        '
        Me.LabelTRFIndicek.AutoSize = True
        Me.LabelTRFIndicek.Location = New System.Drawing.Point(75, 25)
        Me.LabelTRFIndicek.Name = "LabelTRFIndicek"
        Me.LabelTRFIndicek.Size = New System.Drawing.Size(10, 13)
        Me.LabelTRFIndicek.TabIndex = 11
        Me.LabelTRFIndicek.Text = "-"
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Location = New System.Drawing.Point(6, 25)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(36, 13)
        Me.Label103.TabIndex = 10
        Me.Label103.Text = "Indice"
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.LabelTRFZi)
        Me.GroupBox15.Controls.Add(Me.Label105)
        Me.GroupBox15.Controls.Add(Me.LabelTRFYi)
        Me.GroupBox15.Controls.Add(Me.Label107)
        Me.GroupBox15.Controls.Add(Me.LabelTRFXi)
        Me.GroupBox15.Controls.Add(Me.Label109)
        Me.GroupBox15.Controls.Add(Me.ComboBoxTRFVincoloi)
        Me.GroupBox15.Controls.Add(Me.Label110)
        Me.GroupBox15.Controls.Add(Me.LabelTRFIndicei)
        Me.GroupBox15.Controls.Add(Me.Label112)
        Me.GroupBox15.Location = New System.Drawing.Point(7, 90)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(198, 143)
        Me.GroupBox15.TabIndex = 25
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "NODO I"
        '
        'LabelTRFZi
        '
        Me.LabelTRFZi.AutoSize = True
        Me.LabelTRFZi.Location = New System.Drawing.Point(91, 121)
        Me.LabelTRFZi.Name = "LabelTRFZi"
        Me.LabelTRFZi.Size = New System.Drawing.Size(10, 13)
        Me.LabelTRFZi.TabIndex = 19
        Me.LabelTRFZi.Text = "-"
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Location = New System.Drawing.Point(6, 121)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(68, 13)
        Me.Label105.TabIndex = 18
        Me.Label105.Text = "Coordinata Z"
        '
        'LabelTRFYi
        '
        Me.LabelTRFYi.AutoSize = True
        Me.LabelTRFYi.Location = New System.Drawing.Point(91, 96)
        Me.LabelTRFYi.Name = "LabelTRFYi"
        Me.LabelTRFYi.Size = New System.Drawing.Size(10, 13)
        Me.LabelTRFYi.TabIndex = 17
        Me.LabelTRFYi.Text = "-"
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Location = New System.Drawing.Point(6, 96)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(68, 13)
        Me.Label107.TabIndex = 16
        Me.Label107.Text = "Coordinata Y"
        '
        'LabelTRFXi
        '
        Me.LabelTRFXi.AutoSize = True
        Me.LabelTRFXi.Location = New System.Drawing.Point(91, 74)
        Me.LabelTRFXi.Name = "LabelTRFXi"
        Me.LabelTRFXi.Size = New System.Drawing.Size(10, 13)
        Me.LabelTRFXi.TabIndex = 15
        Me.LabelTRFXi.Text = "-"
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Location = New System.Drawing.Point(6, 74)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(68, 13)
        Me.Label109.TabIndex = 14
        Me.Label109.Text = "Coordinata X"
        '
        'ComboBoxTRFVincoloi
        '
        Me.ComboBoxTRFVincoloi.Enabled = False
        Me.ComboBoxTRFVincoloi.FormattingEnabled = True
        Me.ComboBoxTRFVincoloi.Location = New System.Drawing.Point(64, 46)
        Me.ComboBoxTRFVincoloi.Name = "ComboBoxTRFVincoloi"
        Me.ComboBoxTRFVincoloi.Size = New System.Drawing.Size(107, 21)
        Me.ComboBoxTRFVincoloi.TabIndex = 13
        Me.ComboBoxTRFVincoloi.Text = "Incastro"
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Location = New System.Drawing.Point(6, 49)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(42, 13)
        Me.Label110.TabIndex = 12
        Me.Label110.Text = "Vincolo"
        '
        'LabelTRFIndicei
        '
        Me.LabelTRFIndicei.AutoSize = True
        Me.LabelTRFIndicei.Location = New System.Drawing.Point(75, 25)
        Me.LabelTRFIndicei.Name = "LabelTRFIndicei"
        Me.LabelTRFIndicei.Size = New System.Drawing.Size(10, 13)
        Me.LabelTRFIndicei.TabIndex = 11
        Me.LabelTRFIndicei.Text = "-"
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(6, 25)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(36, 13)
        Me.Label112.TabIndex = 10
        Me.Label112.Text = "Indice"
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(104, 64)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(129, 20)
        Me.Button15.TabIndex = 24
        Me.Button15.Text = "Selezione e Assegna"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(8, 46)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(47, 13)
        Me.Label113.TabIndex = 22
        Me.Label113.Text = "Kwinkler"
        '
        'ComboBoxTRFSez
        '
        Me.ComboBoxTRFSez.FormattingEnabled = True
        Me.ComboBoxTRFSez.Location = New System.Drawing.Point(284, 18)
        Me.ComboBoxTRFSez.Name = "ComboBoxTRFSez"
        Me.ComboBoxTRFSez.Size = New System.Drawing.Size(107, 21)
        Me.ComboBoxTRFSez.TabIndex = 21
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Location = New System.Drawing.Point(226, 21)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(45, 13)
        Me.Label114.TabIndex = 20
        Me.Label114.Text = "Sezione"
        '
        'ComboBoxTRFMat
        '
        Me.ComboBoxTRFMat.FormattingEnabled = True
        Me.ComboBoxTRFMat.Location = New System.Drawing.Point(71, 18)
        Me.ComboBoxTRFMat.Name = "ComboBoxTRFMat"
        Me.ComboBoxTRFMat.Size = New System.Drawing.Size(116, 21)
        Me.ComboBoxTRFMat.TabIndex = 19
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(13, 21)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(50, 13)
        Me.Label115.TabIndex = 18
        Me.Label115.Text = "Materiale"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Button20)
        Me.TabPage3.Controls.Add(Me.Button3)
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Controls.Add(Me.GroupBox2)
        Me.TabPage3.Controls.Add(Me.GroupBox1)
        Me.TabPage3.Controls.Add(Me.Button4)
        Me.TabPage3.Controls.Add(Me.TextBoxTRPilRotTrasv)
        Me.TabPage3.Controls.Add(Me.Label29)
        Me.TabPage3.Controls.Add(Me.ComboBoxTRPilSez)
        Me.TabPage3.Controls.Add(Me.Label28)
        Me.TabPage3.Controls.Add(Me.ComboBoxTRPilMat)
        Me.TabPage3.Controls.Add(Me.Label27)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(450, 419)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Travi/Pilastri"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(352, 44)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(65, 20)
        Me.Button20.TabIndex = 19
        Me.Button20.Text = "Clean Box"
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(246, 44)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(100, 20)
        Me.Button3.TabIndex = 18
        Me.Button3.Text = "Elimina elemento"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Controls.Add(Me.Label256)
        Me.GroupBox3.Controls.Add(Me.Label267)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.TextBoxMoltInterasTrePil6)
        Me.GroupBox3.Controls.Add(Me.TextBoxMoltInterasTrePil5)
        Me.GroupBox3.Controls.Add(Me.TextBoxMoltInterasTrePil4)
        Me.GroupBox3.Controls.Add(Me.TextBoxMoltInterasTrePil3)
        Me.GroupBox3.Controls.Add(Me.TextBoxMoltInterasTrePil2)
        Me.GroupBox3.Controls.Add(Me.TextBoxMoltInterasTrePil1)
        Me.GroupBox3.Controls.Add(Me.Label231)
        Me.GroupBox3.Controls.Add(Me.ComboBoxTRPilCar3)
        Me.GroupBox3.Controls.Add(Me.Label52)
        Me.GroupBox3.Controls.Add(Me.ComboBoxTRPilCar6)
        Me.GroupBox3.Controls.Add(Me.Label53)
        Me.GroupBox3.Controls.Add(Me.ComboBoxTRPilCar2)
        Me.GroupBox3.Controls.Add(Me.Label50)
        Me.GroupBox3.Controls.Add(Me.ComboBoxTRPilCar5)
        Me.GroupBox3.Controls.Add(Me.Label51)
        Me.GroupBox3.Controls.Add(Me.ComboBoxTRPilCar1)
        Me.GroupBox3.Controls.Add(Me.Label48)
        Me.GroupBox3.Controls.Add(Me.ComboBoxTRPilCar4)
        Me.GroupBox3.Controls.Add(Me.Label49)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 301)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(438, 112)
        Me.GroupBox3.TabIndex = 17
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "CARICHI"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(156, 81)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(27, 13)
        Me.Label35.TabIndex = 36
        Me.Label35.Text = "Molt"
        '
        'Label256
        '
        Me.Label256.AutoSize = True
        Me.Label256.Location = New System.Drawing.Point(156, 52)
        Me.Label256.Name = "Label256"
        Me.Label256.Size = New System.Drawing.Size(27, 13)
        Me.Label256.TabIndex = 35
        Me.Label256.Text = "Molt"
        '
        'Label267
        '
        Me.Label267.AutoSize = True
        Me.Label267.Location = New System.Drawing.Point(156, 23)
        Me.Label267.Name = "Label267"
        Me.Label267.Size = New System.Drawing.Size(27, 13)
        Me.Label267.TabIndex = 34
        Me.Label267.Text = "Molt"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(378, 81)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(27, 13)
        Me.Label33.TabIndex = 33
        Me.Label33.Text = "Molt"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(378, 52)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(27, 13)
        Me.Label23.TabIndex = 32
        Me.Label23.Text = "Molt"
        '
        'TextBoxMoltInterasTrePil6
        '
        Me.TextBoxMoltInterasTrePil6.Location = New System.Drawing.Point(405, 78)
        Me.TextBoxMoltInterasTrePil6.Name = "TextBoxMoltInterasTrePil6"
        Me.TextBoxMoltInterasTrePil6.Size = New System.Drawing.Size(27, 20)
        Me.TextBoxMoltInterasTrePil6.TabIndex = 31
        '
        'TextBoxMoltInterasTrePil5
        '
        Me.TextBoxMoltInterasTrePil5.Location = New System.Drawing.Point(405, 49)
        Me.TextBoxMoltInterasTrePil5.Name = "TextBoxMoltInterasTrePil5"
        Me.TextBoxMoltInterasTrePil5.Size = New System.Drawing.Size(27, 20)
        Me.TextBoxMoltInterasTrePil5.TabIndex = 30
        '
        'TextBoxMoltInterasTrePil4
        '
        Me.TextBoxMoltInterasTrePil4.Location = New System.Drawing.Point(405, 20)
        Me.TextBoxMoltInterasTrePil4.Name = "TextBoxMoltInterasTrePil4"
        Me.TextBoxMoltInterasTrePil4.Size = New System.Drawing.Size(27, 20)
        Me.TextBoxMoltInterasTrePil4.TabIndex = 29
        '
        'TextBoxMoltInterasTrePil3
        '
        Me.TextBoxMoltInterasTrePil3.Location = New System.Drawing.Point(188, 78)
        Me.TextBoxMoltInterasTrePil3.Name = "TextBoxMoltInterasTrePil3"
        Me.TextBoxMoltInterasTrePil3.Size = New System.Drawing.Size(27, 20)
        Me.TextBoxMoltInterasTrePil3.TabIndex = 28
        '
        'TextBoxMoltInterasTrePil2
        '
        Me.TextBoxMoltInterasTrePil2.Location = New System.Drawing.Point(188, 49)
        Me.TextBoxMoltInterasTrePil2.Name = "TextBoxMoltInterasTrePil2"
        Me.TextBoxMoltInterasTrePil2.Size = New System.Drawing.Size(27, 20)
        Me.TextBoxMoltInterasTrePil2.TabIndex = 27
        '
        'TextBoxMoltInterasTrePil1
        '
        Me.TextBoxMoltInterasTrePil1.Location = New System.Drawing.Point(188, 20)
        Me.TextBoxMoltInterasTrePil1.Name = "TextBoxMoltInterasTrePil1"
        Me.TextBoxMoltInterasTrePil1.Size = New System.Drawing.Size(27, 20)
        Me.TextBoxMoltInterasTrePil1.TabIndex = 26
        '
        'Label231
        '
        Me.Label231.AutoSize = True
        Me.Label231.Location = New System.Drawing.Point(378, 23)
        Me.Label231.Name = "Label231"
        Me.Label231.Size = New System.Drawing.Size(27, 13)
        Me.Label231.TabIndex = 25
        Me.Label231.Text = "Molt"
        '
        'ComboBoxTRPilCar3
        '
        Me.ComboBoxTRPilCar3.FormattingEnabled = True
        Me.ComboBoxTRPilCar3.Location = New System.Drawing.Point(58, 77)
        Me.ComboBoxTRPilCar3.Name = "ComboBoxTRPilCar3"
        Me.ComboBoxTRPilCar3.Size = New System.Drawing.Size(92, 21)
        Me.ComboBoxTRPilCar3.TabIndex = 23
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(6, 80)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(46, 13)
        Me.Label52.TabIndex = 22
        Me.Label52.Text = "Carico 3"
        '
        'ComboBoxTRPilCar6
        '
        Me.ComboBoxTRPilCar6.FormattingEnabled = True
        Me.ComboBoxTRPilCar6.Location = New System.Drawing.Point(280, 77)
        Me.ComboBoxTRPilCar6.Name = "ComboBoxTRPilCar6"
        Me.ComboBoxTRPilCar6.Size = New System.Drawing.Size(92, 21)
        Me.ComboBoxTRPilCar6.TabIndex = 21
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(228, 79)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(46, 13)
        Me.Label53.TabIndex = 20
        Me.Label53.Text = "Carico 6"
        '
        'ComboBoxTRPilCar2
        '
        Me.ComboBoxTRPilCar2.FormattingEnabled = True
        Me.ComboBoxTRPilCar2.Location = New System.Drawing.Point(58, 48)
        Me.ComboBoxTRPilCar2.Name = "ComboBoxTRPilCar2"
        Me.ComboBoxTRPilCar2.Size = New System.Drawing.Size(92, 21)
        Me.ComboBoxTRPilCar2.TabIndex = 19
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(6, 51)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(46, 13)
        Me.Label50.TabIndex = 18
        Me.Label50.Text = "Carico 2"
        '
        'ComboBoxTRPilCar5
        '
        Me.ComboBoxTRPilCar5.FormattingEnabled = True
        Me.ComboBoxTRPilCar5.Location = New System.Drawing.Point(280, 48)
        Me.ComboBoxTRPilCar5.Name = "ComboBoxTRPilCar5"
        Me.ComboBoxTRPilCar5.Size = New System.Drawing.Size(92, 21)
        Me.ComboBoxTRPilCar5.TabIndex = 17
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(228, 52)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(46, 13)
        Me.Label51.TabIndex = 16
        Me.Label51.Text = "Carico 5"
        '
        'ComboBoxTRPilCar1
        '
        Me.ComboBoxTRPilCar1.FormattingEnabled = True
        Me.ComboBoxTRPilCar1.Location = New System.Drawing.Point(58, 19)
        Me.ComboBoxTRPilCar1.Name = "ComboBoxTRPilCar1"
        Me.ComboBoxTRPilCar1.Size = New System.Drawing.Size(92, 21)
        Me.ComboBoxTRPilCar1.TabIndex = 15
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(6, 22)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(46, 13)
        Me.Label48.TabIndex = 14
        Me.Label48.Text = "Carico 1"
        '
        'ComboBoxTRPilCar4
        '
        Me.ComboBoxTRPilCar4.FormattingEnabled = True
        Me.ComboBoxTRPilCar4.Location = New System.Drawing.Point(280, 19)
        Me.ComboBoxTRPilCar4.Name = "ComboBoxTRPilCar4"
        Me.ComboBoxTRPilCar4.Size = New System.Drawing.Size(92, 21)
        Me.ComboBoxTRPilCar4.TabIndex = 13
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(228, 23)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(46, 13)
        Me.Label49.TabIndex = 12
        Me.Label49.Text = "Carico 4"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ComboBoxTRPilRigTaglioZk)
        Me.GroupBox2.Controls.Add(Me.Label270)
        Me.GroupBox2.Controls.Add(Me.ComboBoxTRPilRigTaglioYk)
        Me.GroupBox2.Controls.Add(Me.Label271)
        Me.GroupBox2.Controls.Add(Me.ComboBoxTRPilRigAxialXk)
        Me.GroupBox2.Controls.Add(Me.Label272)
        Me.GroupBox2.Controls.Add(Me.ComboBoxTRPilRigRotazZk)
        Me.GroupBox2.Controls.Add(Me.Label237)
        Me.GroupBox2.Controls.Add(Me.ComboBoxTRPilRigRotazYk)
        Me.GroupBox2.Controls.Add(Me.Label236)
        Me.GroupBox2.Controls.Add(Me.LabelTRPilZk)
        Me.GroupBox2.Controls.Add(Me.Label40)
        Me.GroupBox2.Controls.Add(Me.LabelTRPilYk)
        Me.GroupBox2.Controls.Add(Me.Label42)
        Me.GroupBox2.Controls.Add(Me.LabelTRPilXk)
        Me.GroupBox2.Controls.Add(Me.Label44)
        Me.GroupBox2.Controls.Add(Me.ComboBoxTRPilRigRotazXk)
        Me.GroupBox2.Controls.Add(Me.Label45)
        Me.GroupBox2.Controls.Add(Me.LabelTRPilIndicek)
        Me.GroupBox2.Controls.Add(Me.Label47)
        Me.GroupBox2.Location = New System.Drawing.Point(227, 70)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(215, 225)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "NODO K"
        '
        'ComboBoxTRPilRigTaglioZk
        '
        Me.ComboBoxTRPilRigTaglioZk.FormattingEnabled = True
        Me.ComboBoxTRPilRigTaglioZk.Location = New System.Drawing.Point(65, 103)
        Me.ComboBoxTRPilRigTaglioZk.Name = "ComboBoxTRPilRigTaglioZk"
        Me.ComboBoxTRPilRigTaglioZk.Size = New System.Drawing.Size(43, 21)
        Me.ComboBoxTRPilRigTaglioZk.TabIndex = 29
        '
        'Label270
        '
        Me.Label270.AutoSize = True
        Me.Label270.Location = New System.Drawing.Point(0, 109)
        Me.Label270.Name = "Label270"
        Me.Label270.Size = New System.Drawing.Size(64, 13)
        Me.Label270.TabIndex = 28
        Me.Label270.Text = "Rig Shear Z"
        '
        'ComboBoxTRPilRigTaglioYk
        '
        Me.ComboBoxTRPilRigTaglioYk.FormattingEnabled = True
        Me.ComboBoxTRPilRigTaglioYk.Location = New System.Drawing.Point(65, 76)
        Me.ComboBoxTRPilRigTaglioYk.Name = "ComboBoxTRPilRigTaglioYk"
        Me.ComboBoxTRPilRigTaglioYk.Size = New System.Drawing.Size(43, 21)
        Me.ComboBoxTRPilRigTaglioYk.TabIndex = 27
        '
        'Label271
        '
        Me.Label271.AutoSize = True
        Me.Label271.Location = New System.Drawing.Point(0, 82)
        Me.Label271.Name = "Label271"
        Me.Label271.Size = New System.Drawing.Size(64, 13)
        Me.Label271.TabIndex = 26
        Me.Label271.Text = "Rig Shear Y"
        '
        'ComboBoxTRPilRigAxialXk
        '
        Me.ComboBoxTRPilRigAxialXk.FormattingEnabled = True
        Me.ComboBoxTRPilRigAxialXk.Location = New System.Drawing.Point(65, 50)
        Me.ComboBoxTRPilRigAxialXk.Name = "ComboBoxTRPilRigAxialXk"
        Me.ComboBoxTRPilRigAxialXk.Size = New System.Drawing.Size(43, 21)
        Me.ComboBoxTRPilRigAxialXk.TabIndex = 25
        '
        'Label272
        '
        Me.Label272.AutoSize = True
        Me.Label272.Location = New System.Drawing.Point(0, 56)
        Me.Label272.Name = "Label272"
        Me.Label272.Size = New System.Drawing.Size(58, 13)
        Me.Label272.TabIndex = 24
        Me.Label272.Text = "Rig Axial X"
        '
        'ComboBoxTRPilRigRotazZk
        '
        Me.ComboBoxTRPilRigRotazZk.FormattingEnabled = True
        Me.ComboBoxTRPilRigRotazZk.Location = New System.Drawing.Point(167, 103)
        Me.ComboBoxTRPilRigRotazZk.Name = "ComboBoxTRPilRigRotazZk"
        Me.ComboBoxTRPilRigRotazZk.Size = New System.Drawing.Size(45, 21)
        Me.ComboBoxTRPilRigRotazZk.TabIndex = 23
        '
        'Label237
        '
        Me.Label237.AutoSize = True
        Me.Label237.Location = New System.Drawing.Point(116, 109)
        Me.Label237.Name = "Label237"
        Me.Label237.Size = New System.Drawing.Size(53, 13)
        Me.Label237.TabIndex = 22
        Me.Label237.Text = "Rig Rot Z"
        '
        'ComboBoxTRPilRigRotazYk
        '
        Me.ComboBoxTRPilRigRotazYk.FormattingEnabled = True
        Me.ComboBoxTRPilRigRotazYk.Location = New System.Drawing.Point(167, 76)
        Me.ComboBoxTRPilRigRotazYk.Name = "ComboBoxTRPilRigRotazYk"
        Me.ComboBoxTRPilRigRotazYk.Size = New System.Drawing.Size(45, 21)
        Me.ComboBoxTRPilRigRotazYk.TabIndex = 21
        '
        'Label236
        '
        Me.Label236.AutoSize = True
        Me.Label236.Location = New System.Drawing.Point(116, 82)
        Me.Label236.Name = "Label236"
        Me.Label236.Size = New System.Drawing.Size(53, 13)
        Me.Label236.TabIndex = 20
        Me.Label236.Text = "Rig Rot Y"
        '
        'LabelTRPilZk
        '
        Me.LabelTRPilZk.AutoSize = True
        Me.LabelTRPilZk.Location = New System.Drawing.Point(95, 200)
        Me.LabelTRPilZk.Name = "LabelTRPilZk"
        Me.LabelTRPilZk.Size = New System.Drawing.Size(10, 13)
        Me.LabelTRPilZk.TabIndex = 19
        Me.LabelTRPilZk.Text = "-"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(7, 200)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(68, 13)
        Me.Label40.TabIndex = 18
        Me.Label40.Text = "Coordinata Z"
        '
        'LabelTRPilYk
        '
        Me.LabelTRPilYk.AutoSize = True
        Me.LabelTRPilYk.Location = New System.Drawing.Point(95, 175)
        Me.LabelTRPilYk.Name = "LabelTRPilYk"
        Me.LabelTRPilYk.Size = New System.Drawing.Size(10, 13)
        Me.LabelTRPilYk.TabIndex = 17
        Me.LabelTRPilYk.Text = "-"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(7, 175)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(68, 13)
        Me.Label42.TabIndex = 16
        Me.Label42.Text = "Coordinata Y"
        '
        'LabelTRPilXk
        '
        Me.LabelTRPilXk.AutoSize = True
        Me.LabelTRPilXk.Location = New System.Drawing.Point(95, 153)
        Me.LabelTRPilXk.Name = "LabelTRPilXk"
        Me.LabelTRPilXk.Size = New System.Drawing.Size(10, 13)
        Me.LabelTRPilXk.TabIndex = 15
        Me.LabelTRPilXk.Text = "-"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(7, 153)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(68, 13)
        Me.Label44.TabIndex = 14
        Me.Label44.Text = "Coordinata X"
        '
        'ComboBoxTRPilRigRotazXk
        '
        Me.ComboBoxTRPilRigRotazXk.FormattingEnabled = True
        Me.ComboBoxTRPilRigRotazXk.Location = New System.Drawing.Point(167, 50)
        Me.ComboBoxTRPilRigRotazXk.Name = "ComboBoxTRPilRigRotazXk"
        Me.ComboBoxTRPilRigRotazXk.Size = New System.Drawing.Size(45, 21)
        Me.ComboBoxTRPilRigRotazXk.TabIndex = 13
    End Sub

End Class
End Namespace
