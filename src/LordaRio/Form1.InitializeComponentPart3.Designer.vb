Namespace LordaRio
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        '
        'OptionButtonCarZDis
        '
        Me.OptionButtonCarZDis.Size = New System.Drawing.Size(76, 17)
        Me.OptionButtonCarZDis.TabIndex = 2
        Me.OptionButtonCarZDis.TabStop = True
        Me.OptionButtonCarZDis.Text = "Flettente Z"
        Me.OptionButtonCarZDis.UseVisualStyleBackColor = True
        '
        'OptionButtonCarYDis
        '
        Me.OptionButtonCarYDis.AutoSize = True
        Me.OptionButtonCarYDis.Location = New System.Drawing.Point(6, 42)
        Me.OptionButtonCarYDis.Name = "OptionButtonCarYDis"
        Me.OptionButtonCarYDis.Size = New System.Drawing.Size(76, 17)
        Me.OptionButtonCarYDis.TabIndex = 1
        Me.OptionButtonCarYDis.TabStop = True
        Me.OptionButtonCarYDis.Text = "Flettente Y"
        Me.OptionButtonCarYDis.UseVisualStyleBackColor = True
        '
        'OptionButtonCarXDis
        '
        Me.OptionButtonCarXDis.AutoSize = True
        Me.OptionButtonCarXDis.Location = New System.Drawing.Point(6, 19)
        Me.OptionButtonCarXDis.Name = "OptionButtonCarXDis"
        Me.OptionButtonCarXDis.Size = New System.Drawing.Size(78, 17)
        Me.OptionButtonCarXDis.TabIndex = 0
        Me.OptionButtonCarXDis.TabStop = True
        Me.OptionButtonCarXDis.Text = "Torcente X"
        Me.OptionButtonCarXDis.UseVisualStyleBackColor = True
        '
        'ComboBoxCarPres
        '
        Me.ComboBoxCarPres.FormattingEnabled = True
        Me.ComboBoxCarPres.Location = New System.Drawing.Point(123, 20)
        Me.ComboBoxCarPres.Name = "ComboBoxCarPres"
        Me.ComboBoxCarPres.Size = New System.Drawing.Size(97, 21)
        Me.ComboBoxCarPres.TabIndex = 11
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(17, 1)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(35, 13)
        Me.Label64.TabIndex = 10
        Me.Label64.Text = "Nome"
        '
        'TextBoxNomeCar
        '
        Me.TextBoxNomeCar.Location = New System.Drawing.Point(20, 20)
        Me.TextBoxNomeCar.Name = "TextBoxNomeCar"
        Me.TextBoxNomeCar.Size = New System.Drawing.Size(97, 20)
        Me.TextBoxNomeCar.TabIndex = 9
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(127, 1)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(37, 13)
        Me.Label65.TabIndex = 8
        Me.Label65.Text = "Carico"
        '
        'TabPage16
        '
        Me.TabPage16.Controls.Add(Me.GroupBox23)
        Me.TabPage16.Controls.Add(Me.GroupBox10)
        Me.TabPage16.Controls.Add(Me.ComboBoxCarConPres)
        Me.TabPage16.Controls.Add(Me.Label69)
        Me.TabPage16.Controls.Add(Me.TextBoxNomeCarCon)
        Me.TabPage16.Controls.Add(Me.Label70)
        Me.TabPage16.Location = New System.Drawing.Point(4, 22)
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage16.Size = New System.Drawing.Size(406, 373)
        Me.TabPage16.TabIndex = 1
        Me.TabPage16.Text = "Concentrati"
        Me.TabPage16.UseVisualStyleBackColor = True
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.OptionButtonViewCarSoloConcen)
        Me.GroupBox23.Controls.Add(Me.TextBoxScalaCarCon)
        Me.GroupBox23.Controls.Add(Me.OptionButtonViewCarTuttiConcen)
        Me.GroupBox23.Controls.Add(Me.Label119)
        Me.GroupBox23.Controls.Add(Me.Button39)
        Me.GroupBox23.Controls.Add(Me.Button38)
        Me.GroupBox23.Location = New System.Drawing.Point(18, 68)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(369, 63)
        Me.GroupBox23.TabIndex = 22
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Text = "Visualizza Carichi"
        '
        'OptionButtonViewCarSoloConcen
        '
        Me.OptionButtonViewCarSoloConcen.AutoSize = True
        Me.OptionButtonViewCarSoloConcen.Location = New System.Drawing.Point(15, 43)
        Me.OptionButtonViewCarSoloConcen.Name = "OptionButtonViewCarSoloConcen"
        Me.OptionButtonViewCarSoloConcen.Size = New System.Drawing.Size(135, 17)
        Me.OptionButtonViewCarSoloConcen.TabIndex = 19
        Me.OptionButtonViewCarSoloConcen.TabStop = True
        Me.OptionButtonViewCarSoloConcen.Text = "Solo Carico selezionato"
        Me.OptionButtonViewCarSoloConcen.UseVisualStyleBackColor = True
        '
        'TextBoxScalaCarCon
        '
        Me.TextBoxScalaCarCon.Location = New System.Drawing.Point(312, 35)
        Me.TextBoxScalaCarCon.Name = "TextBoxScalaCarCon"
        Me.TextBoxScalaCarCon.Size = New System.Drawing.Size(47, 20)
        Me.TextBoxScalaCarCon.TabIndex = 21
        '
        'OptionButtonViewCarTuttiConcen
        '
        Me.OptionButtonViewCarTuttiConcen.AutoSize = True
        Me.OptionButtonViewCarTuttiConcen.Location = New System.Drawing.Point(15, 20)
        Me.OptionButtonViewCarTuttiConcen.Name = "OptionButtonViewCarTuttiConcen"
        Me.OptionButtonViewCarTuttiConcen.Size = New System.Drawing.Size(143, 17)
        Me.OptionButtonViewCarTuttiConcen.TabIndex = 18
        Me.OptionButtonViewCarTuttiConcen.TabStop = True
        Me.OptionButtonViewCarTuttiConcen.Text = "Tutti i Carichi Concentrati"
        Me.OptionButtonViewCarTuttiConcen.UseVisualStyleBackColor = True
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.Location = New System.Drawing.Point(314, 16)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(37, 13)
        Me.Label119.TabIndex = 20
        Me.Label119.Text = "Scala:"
        '
        'Button39
        '
        Me.Button39.Location = New System.Drawing.Point(202, 11)
        Me.Button39.Name = "Button39"
        Me.Button39.Size = New System.Drawing.Size(104, 22)
        Me.Button39.TabIndex = 18
        Me.Button39.Text = "Visualizza Carichi"
        Me.Button39.UseVisualStyleBackColor = True
        '
        'Button38
        '
        Me.Button38.Location = New System.Drawing.Point(202, 35)
        Me.Button38.Name = "Button38"
        Me.Button38.Size = New System.Drawing.Size(104, 22)
        Me.Button38.TabIndex = 19
        Me.Button38.Text = "Non visualizza"
        Me.Button38.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Button13)
        Me.GroupBox10.Controls.Add(Me.Button14)
        Me.GroupBox10.Controls.Add(Me.Label68)
        Me.GroupBox10.Controls.Add(Me.TextBoxCarCon)
        Me.GroupBox10.Controls.Add(Me.GroupBox11)
        Me.GroupBox10.Controls.Add(Me.GroupBox12)
        Me.GroupBox10.Location = New System.Drawing.Point(18, 134)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(318, 233)
        Me.GroupBox10.TabIndex = 17
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Carico su NODO - Rif- Globale"
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(141, 209)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(88, 22)
        Me.Button13.TabIndex = 14
        Me.Button13.Text = "Elimina Carico"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(141, 181)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(88, 22)
        Me.Button14.TabIndex = 13
        Me.Button14.Text = "Salva Carico"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(138, 130)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(53, 13)
        Me.Label68.TabIndex = 12
        Me.Label68.Text = "Valore Kg"
        '
        'TextBoxCarCon
        '
        Me.TextBoxCarCon.Location = New System.Drawing.Point(141, 150)
        Me.TextBoxCarCon.Name = "TextBoxCarCon"
        Me.TextBoxCarCon.Size = New System.Drawing.Size(102, 20)
        Me.TextBoxCarCon.TabIndex = 11
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.OptionButtonCarConAcc)
        Me.GroupBox11.Controls.Add(Me.OptionButtonCarConVar)
        Me.GroupBox11.Controls.Add(Me.OptionButtonCarConPer)
        Me.GroupBox11.Location = New System.Drawing.Point(141, 19)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(115, 93)
        Me.GroupBox11.TabIndex = 1
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Categoria"
        '
        'OptionButtonCarConAcc
        '
        Me.OptionButtonCarConAcc.AutoSize = True
        Me.OptionButtonCarConAcc.Location = New System.Drawing.Point(6, 65)
        Me.OptionButtonCarConAcc.Name = "OptionButtonCarConAcc"
        Me.OptionButtonCarConAcc.Size = New System.Drawing.Size(81, 17)
        Me.OptionButtonCarConAcc.TabIndex = 2
        Me.OptionButtonCarConAcc.TabStop = True
        Me.OptionButtonCarConAcc.Text = "Accidentale"
        Me.OptionButtonCarConAcc.UseVisualStyleBackColor = True
        '
        'OptionButtonCarConVar
        '
        Me.OptionButtonCarConVar.AutoSize = True
        Me.OptionButtonCarConVar.Location = New System.Drawing.Point(6, 42)
        Me.OptionButtonCarConVar.Name = "OptionButtonCarConVar"
        Me.OptionButtonCarConVar.Size = New System.Drawing.Size(65, 17)
        Me.OptionButtonCarConVar.TabIndex = 1
        Me.OptionButtonCarConVar.TabStop = True
        Me.OptionButtonCarConVar.Text = "Variabile"
        Me.OptionButtonCarConVar.UseVisualStyleBackColor = True
        '
        'OptionButtonCarConPer
        '
        Me.OptionButtonCarConPer.AutoSize = True
        Me.OptionButtonCarConPer.Location = New System.Drawing.Point(6, 19)
        Me.OptionButtonCarConPer.Name = "OptionButtonCarConPer"
        Me.OptionButtonCarConPer.Size = New System.Drawing.Size(82, 17)
        Me.OptionButtonCarConPer.TabIndex = 0
        Me.OptionButtonCarConPer.TabStop = True
        Me.OptionButtonCarConPer.Text = "Permanente"
        Me.OptionButtonCarConPer.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.OptionButtonCarMomZ)
        Me.GroupBox12.Controls.Add(Me.OptionButtonCarMomY)
        Me.GroupBox12.Controls.Add(Me.OptionButtonCarMomX)
        Me.GroupBox12.Controls.Add(Me.OptionButtonCarConZ)
        Me.GroupBox12.Controls.Add(Me.OptionButtonCarConY)
        Me.GroupBox12.Controls.Add(Me.OptionButtonCarConX)
        Me.GroupBox12.Location = New System.Drawing.Point(15, 19)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(115, 197)
        Me.GroupBox12.TabIndex = 0
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Tipo"
        '
        'OptionButtonCarMomZ
        '
        Me.OptionButtonCarMomZ.AutoSize = True
        Me.OptionButtonCarMomZ.Location = New System.Drawing.Point(6, 134)
        Me.OptionButtonCarMomZ.Name = "OptionButtonCarMomZ"
        Me.OptionButtonCarMomZ.Size = New System.Drawing.Size(105, 17)
        Me.OptionButtonCarMomZ.TabIndex = 5
        Me.OptionButtonCarMomZ.TabStop = True
        Me.OptionButtonCarMomZ.Text = "Momento Asse Z"
        Me.OptionButtonCarMomZ.UseVisualStyleBackColor = True
        '
        'OptionButtonCarMomY
        '
        Me.OptionButtonCarMomY.AutoSize = True
        Me.OptionButtonCarMomY.Location = New System.Drawing.Point(6, 111)
        Me.OptionButtonCarMomY.Name = "OptionButtonCarMomY"
        Me.OptionButtonCarMomY.Size = New System.Drawing.Size(105, 17)
        Me.OptionButtonCarMomY.TabIndex = 4
        Me.OptionButtonCarMomY.TabStop = True
        Me.OptionButtonCarMomY.Text = "Momento Asse Y"
        Me.OptionButtonCarMomY.UseVisualStyleBackColor = True
        '
        'OptionButtonCarMomX
        '
        Me.OptionButtonCarMomX.AutoSize = True
        Me.OptionButtonCarMomX.Location = New System.Drawing.Point(6, 88)
        Me.OptionButtonCarMomX.Name = "OptionButtonCarMomX"
        Me.OptionButtonCarMomX.Size = New System.Drawing.Size(105, 17)
        Me.OptionButtonCarMomX.TabIndex = 3
        Me.OptionButtonCarMomX.TabStop = True
        Me.OptionButtonCarMomX.Text = "Momento Asse X"
        Me.OptionButtonCarMomX.UseVisualStyleBackColor = True
        '
        'OptionButtonCarConZ
        '
        Me.OptionButtonCarConZ.AutoSize = True
        Me.OptionButtonCarConZ.Location = New System.Drawing.Point(6, 65)
        Me.OptionButtonCarConZ.Name = "OptionButtonCarConZ"
        Me.OptionButtonCarConZ.Size = New System.Drawing.Size(79, 17)
        Me.OptionButtonCarConZ.TabIndex = 2
        Me.OptionButtonCarConZ.TabStop = True
        Me.OptionButtonCarConZ.Text = "Direzione Z"
        Me.OptionButtonCarConZ.UseVisualStyleBackColor = True
        '
        'OptionButtonCarConY
        '
        Me.OptionButtonCarConY.AutoSize = True
        Me.OptionButtonCarConY.Location = New System.Drawing.Point(6, 42)
        Me.OptionButtonCarConY.Name = "OptionButtonCarConY"
        Me.OptionButtonCarConY.Size = New System.Drawing.Size(79, 17)
        Me.OptionButtonCarConY.TabIndex = 1
        Me.OptionButtonCarConY.TabStop = True
        Me.OptionButtonCarConY.Text = "Direzione Y"
        Me.OptionButtonCarConY.UseVisualStyleBackColor = True
        '
        'OptionButtonCarConX
        '
        Me.OptionButtonCarConX.AutoSize = True
        Me.OptionButtonCarConX.Location = New System.Drawing.Point(6, 19)
        Me.OptionButtonCarConX.Name = "OptionButtonCarConX"
        Me.OptionButtonCarConX.Size = New System.Drawing.Size(79, 17)
        Me.OptionButtonCarConX.TabIndex = 0
        Me.OptionButtonCarConX.TabStop = True
        Me.OptionButtonCarConX.Text = "Direzione X"
        Me.OptionButtonCarConX.UseVisualStyleBackColor = True
        '
        'ComboBoxCarConPres
        '
        Me.ComboBoxCarConPres.FormattingEnabled = True
        Me.ComboBoxCarConPres.Location = New System.Drawing.Point(128, 37)
        Me.ComboBoxCarConPres.Name = "ComboBoxCarConPres"
        Me.ComboBoxCarConPres.Size = New System.Drawing.Size(102, 21)
        Me.ComboBoxCarConPres.TabIndex = 16
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(15, 12)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(35, 13)
        Me.Label69.TabIndex = 15
        Me.Label69.Text = "Nome"
        '
        'TextBoxNomeCarCon
        '
        Me.TextBoxNomeCarCon.Location = New System.Drawing.Point(18, 37)
        Me.TextBoxNomeCarCon.Name = "TextBoxNomeCarCon"
        Me.TextBoxNomeCarCon.Size = New System.Drawing.Size(102, 20)
        Me.TextBoxNomeCarCon.TabIndex = 14
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(138, 12)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(37, 13)
        Me.Label70.TabIndex = 13
        Me.Label70.Text = "Carico"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.TabControl3)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(450, 419)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Materiali"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'TabControl3
        '
        Me.TabControl3.Controls.Add(Me.TabPage11)
        Me.TabControl3.Location = New System.Drawing.Point(19, 28)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(392, 312)
        Me.TabControl3.TabIndex = 0
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.Label274)
        Me.TabPage11.Controls.Add(Me.TextBoxDilTermica)
        Me.TabPage11.Controls.Add(Me.Label273)
        Me.TabPage11.Controls.Add(Me.RadioButtonMatPers)
        Me.TabPage11.Controls.Add(Me.RadioButtonAcciaio)
        Me.TabPage11.Controls.Add(Me.RadioButtonCalces)
        Me.TabPage11.Controls.Add(Me.Label125)
        Me.TabPage11.Controls.Add(Me.Label123)
        Me.TabPage11.Controls.Add(Me.Button7)
        Me.TabPage11.Controls.Add(Me.Button8)
        Me.TabPage11.Controls.Add(Me.TextBoxPoisson)
        Me.TabPage11.Controls.Add(Me.Label63)
        Me.TabPage11.Controls.Add(Me.TextBoxModuloE)
        Me.TabPage11.Controls.Add(Me.Label62)
        Me.TabPage11.Controls.Add(Me.TextBoxPS)
        Me.TabPage11.Controls.Add(Me.Label61)
        Me.TabPage11.Controls.Add(Me.ComboBoxMatPres)
        Me.TabPage11.Controls.Add(Me.Label59)
        Me.TabPage11.Controls.Add(Me.TextBoxNomeMat)
        Me.TabPage11.Controls.Add(Me.Label60)
        Me.TabPage11.Location = New System.Drawing.Point(4, 22)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage11.Size = New System.Drawing.Size(384, 286)
        Me.TabPage11.TabIndex = 0
        Me.TabPage11.Text = "Materiali"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'Label274
        '
        Me.Label274.AutoSize = True
        Me.Label274.Location = New System.Drawing.Point(144, 229)
        Me.Label274.Name = "Label274"
        Me.Label274.Size = New System.Drawing.Size(49, 13)
        Me.Label274.TabIndex = 49
        Me.Label274.Text = "alpha/°C"
        '
        'TextBoxDilTermica
        '
        Me.TextBoxDilTermica.Location = New System.Drawing.Point(30, 222)
        Me.TextBoxDilTermica.Name = "TextBoxDilTermica"
        Me.TextBoxDilTermica.Size = New System.Drawing.Size(102, 20)
        Me.TextBoxDilTermica.TabIndex = 48
        '
        'Label273
        '
        Me.Label273.AutoSize = True
        Me.Label273.Location = New System.Drawing.Point(27, 206)
        Me.Label273.Name = "Label273"
        Me.Label273.Size = New System.Drawing.Size(104, 13)
        Me.Label273.TabIndex = 47
        Me.Label273.Text = "Coeff. Diltaz. termica"
        '
        'RadioButtonMatPers
        '
        Me.RadioButtonMatPers.AutoSize = True
        Me.RadioButtonMatPers.Location = New System.Drawing.Point(235, 135)
        Me.RadioButtonMatPers.Name = "RadioButtonMatPers"
        Me.RadioButtonMatPers.Size = New System.Drawing.Size(93, 17)
        Me.RadioButtonMatPers.TabIndex = 46
        Me.RadioButtonMatPers.TabStop = True
        Me.RadioButtonMatPers.Text = "Personalizzato"
        Me.RadioButtonMatPers.UseVisualStyleBackColor = True
        '
        'RadioButtonAcciaio
        '
        Me.RadioButtonAcciaio.AutoSize = True
        Me.RadioButtonAcciaio.Location = New System.Drawing.Point(235, 112)
        Me.RadioButtonAcciaio.Name = "RadioButtonAcciaio"
        Me.RadioButtonAcciaio.Size = New System.Drawing.Size(60, 17)
        Me.RadioButtonAcciaio.TabIndex = 45
        Me.RadioButtonAcciaio.TabStop = True
        Me.RadioButtonAcciaio.Text = "Acciaio"
        Me.RadioButtonAcciaio.UseVisualStyleBackColor = True
        '
        'RadioButtonCalces
        '
        Me.RadioButtonCalces.AutoSize = True
        Me.RadioButtonCalces.Location = New System.Drawing.Point(235, 89)
        Me.RadioButtonCalces.Name = "RadioButtonCalces"
        Me.RadioButtonCalces.Size = New System.Drawing.Size(85, 17)
        Me.RadioButtonCalces.TabIndex = 44
        Me.RadioButtonCalces.TabStop = True
        Me.RadioButtonCalces.Text = "Calcestruzzo"
        Me.RadioButtonCalces.UseVisualStyleBackColor = True
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Location = New System.Drawing.Point(144, 134)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(45, 13)
        Me.Label125.TabIndex = 43
        Me.Label125.Text = "Kg/cmq"
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.Location = New System.Drawing.Point(144, 91)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(45, 13)
        Me.Label123.TabIndex = 42
        Me.Label123.Text = "Kg/cmc"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(186, 255)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(109, 25)
        Me.Button7.TabIndex = 41
        Me.Button7.Text = "Elimina Materiale"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(47, 255)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(109, 25)
        Me.Button8.TabIndex = 40
        Me.Button8.Text = "Salva Materiale"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'TextBoxPoisson
        '
        Me.TextBoxPoisson.Location = New System.Drawing.Point(30, 175)
        Me.TextBoxPoisson.Name = "TextBoxPoisson"
        Me.TextBoxPoisson.Size = New System.Drawing.Size(102, 20)
        Me.TextBoxPoisson.TabIndex = 13
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(27, 159)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(75, 13)
        Me.Label63.TabIndex = 12
        Me.Label63.Text = "Coeff. Poisson"
        '
        'TextBoxModuloE
        '
        Me.TextBoxModuloE.Location = New System.Drawing.Point(30, 127)
        Me.TextBoxModuloE.Name = "TextBoxModuloE"
        Me.TextBoxModuloE.Size = New System.Drawing.Size(102, 20)
        Me.TextBoxModuloE.TabIndex = 11
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(27, 111)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(52, 13)
        Me.Label62.TabIndex = 10
        Me.Label62.Text = "Modulo E"
        '
        'TextBoxPS
        '
        Me.TextBoxPS.Location = New System.Drawing.Point(30, 84)
        Me.TextBoxPS.Name = "TextBoxPS"
        Me.TextBoxPS.Size = New System.Drawing.Size(102, 20)
        Me.TextBoxPS.TabIndex = 9
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(27, 67)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(78, 13)
        Me.Label61.TabIndex = 8
        Me.Label61.Text = "Peso Specifico"
        '
        'ComboBoxMatPres
        '
        Me.ComboBoxMatPres.FormattingEnabled = True
        Me.ComboBoxMatPres.Location = New System.Drawing.Point(147, 28)
        Me.ComboBoxMatPres.Name = "ComboBoxMatPres"
        Me.ComboBoxMatPres.Size = New System.Drawing.Size(102, 21)
        Me.ComboBoxMatPres.TabIndex = 7
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(27, 12)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(35, 13)
        Me.Label59.TabIndex = 6
        Me.Label59.Text = "Nome"
        '
        'TextBoxNomeMat
        '
        Me.TextBoxNomeMat.Location = New System.Drawing.Point(30, 29)
        Me.TextBoxNomeMat.Name = "TextBoxNomeMat"
        Me.TextBoxNomeMat.Size = New System.Drawing.Size(102, 20)
        Me.TextBoxNomeMat.TabIndex = 5
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(144, 12)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(50, 13)
        Me.Label60.TabIndex = 4
        Me.Label60.Text = "Materiale"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.TabeControl2)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(450, 419)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Sezioni"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'TabeControl2
        '
        Me.TabeControl2.Controls.Add(Me.TabPage9)
        Me.TabeControl2.Controls.Add(Me.TabPage19)
        Me.TabeControl2.Controls.Add(Me.TabPage12)
        Me.TabeControl2.Controls.Add(Me.TabPage13)
        Me.TabeControl2.Controls.Add(Me.TabPage14)
        Me.TabeControl2.Controls.Add(Me.TabPage20)
        Me.TabeControl2.Controls.Add(Me.TabPage22)
        Me.TabeControl2.Controls.Add(Me.TabPage10)
        Me.TabeControl2.Location = New System.Drawing.Point(16, 19)
        Me.TabeControl2.Name = "TabeControl2"
        Me.TabeControl2.SelectedIndex = 0
        Me.TabeControl2.Size = New System.Drawing.Size(410, 348)
        Me.TabeControl2.TabIndex = 0
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.Label238)
        Me.TabPage9.Controls.Add(Me.Label239)
        Me.TabPage9.Controls.Add(Me.GroupBox26)
        Me.TabPage9.Controls.Add(Me.Label165)
        Me.TabPage9.Controls.Add(Me.Label164)
        Me.TabPage9.Controls.Add(Me.Button5)
        Me.TabPage9.Controls.Add(Me.Button6)
        Me.TabPage9.Controls.Add(Me.TextBoxAltRett)
        Me.TabPage9.Controls.Add(Me.Label57)
        Me.TabPage9.Controls.Add(Me.TextBoxBaseRett)
        Me.TabPage9.Controls.Add(Me.Label56)
        Me.TabPage9.Controls.Add(Me.ComboBoxSezPres)
        Me.TabPage9.Controls.Add(Me.Label55)
        Me.TabPage9.Controls.Add(Me.TextBoxNomeSezRett)
        Me.TabPage9.Controls.Add(Me.Label54)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(402, 322)
        Me.TabPage9.TabIndex = 0
        Me.TabPage9.Text = "Rettang"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'Label238
        '
        Me.Label238.AutoSize = True
        Me.Label238.Location = New System.Drawing.Point(133, 129)
        Me.Label238.Name = "Label238"
        Me.Label238.Size = New System.Drawing.Size(21, 13)
        Me.Label238.TabIndex = 44
        Me.Label238.Text = "cm"
        '
        'Label239
        '
        Me.Label239.AutoSize = True
        Me.Label239.Location = New System.Drawing.Point(133, 96)
        Me.Label239.Name = "Label239"
        Me.Label239.Size = New System.Drawing.Size(21, 13)
        Me.Label239.TabIndex = 43
        Me.Label239.Text = "cm"
        '
        'GroupBox26
        '
        Me.GroupBox26.Controls.Add(Me.LabelInerziaYSezRett)
        Me.GroupBox26.Controls.Add(Me.LabelInerziaZSezRett)
        Me.GroupBox26.Controls.Add(Me.LabelAreaSezRett)
        Me.GroupBox26.Controls.Add(Me.LabelInerziaXSezRett)
        Me.GroupBox26.Controls.Add(Me.Label195)
        Me.GroupBox26.Controls.Add(Me.Label196)
        Me.GroupBox26.Controls.Add(Me.Label193)
        Me.GroupBox26.Controls.Add(Me.Label194)
        Me.GroupBox26.Location = New System.Drawing.Point(145, 242)
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.Size = New System.Drawing.Size(240, 69)
        Me.GroupBox26.TabIndex = 42
        Me.GroupBox26.TabStop = False
        Me.GroupBox26.Text = "Caratteristiche (cm)"
        '
        'LabelInerziaYSezRett
        '
        Me.LabelInerziaYSezRett.AutoSize = True
        Me.LabelInerziaYSezRett.Location = New System.Drawing.Point(181, 16)
        Me.LabelInerziaYSezRett.Name = "LabelInerziaYSezRett"
        Me.LabelInerziaYSezRett.Size = New System.Drawing.Size(10, 13)
        Me.LabelInerziaYSezRett.TabIndex = 60
        Me.LabelInerziaYSezRett.Text = "-"
        '
        'LabelInerziaZSezRett
        '
        Me.LabelInerziaZSezRett.AutoSize = True
        Me.LabelInerziaZSezRett.Location = New System.Drawing.Point(181, 43)
        Me.LabelInerziaZSezRett.Name = "LabelInerziaZSezRett"
        Me.LabelInerziaZSezRett.Size = New System.Drawing.Size(10, 13)
        Me.LabelInerziaZSezRett.TabIndex = 59
        Me.LabelInerziaZSezRett.Text = "-"
        '
        'LabelAreaSezRett
        '
        Me.LabelAreaSezRett.AutoSize = True
        Me.LabelAreaSezRett.Location = New System.Drawing.Point(59, 16)
        Me.LabelAreaSezRett.Name = "LabelAreaSezRett"
        Me.LabelAreaSezRett.Size = New System.Drawing.Size(10, 13)
        Me.LabelAreaSezRett.TabIndex = 58
        Me.LabelAreaSezRett.Text = "-"
        '
        'LabelInerziaXSezRett
        '
        Me.LabelInerziaXSezRett.AutoSize = True
        Me.LabelInerziaXSezRett.Location = New System.Drawing.Point(59, 43)
        Me.LabelInerziaXSezRett.Name = "LabelInerziaXSezRett"
        Me.LabelInerziaXSezRett.Size = New System.Drawing.Size(10, 13)
        Me.LabelInerziaXSezRett.TabIndex = 57
        Me.LabelInerziaXSezRett.Text = "-"
        '
        'Label195
        '
        Me.Label195.AutoSize = True
        Me.Label195.Location = New System.Drawing.Point(127, 43)
        Me.Label195.Name = "Label195"
        Me.Label195.Size = New System.Drawing.Size(48, 13)
        Me.Label195.TabIndex = 56
        Me.Label195.Text = "Inerzia Z"
        '
        'Label196
        '
        Me.Label196.AutoSize = True
        Me.Label196.Location = New System.Drawing.Point(127, 16)
        Me.Label196.Name = "Label196"
        Me.Label196.Size = New System.Drawing.Size(48, 13)
        Me.Label196.TabIndex = 55
        Me.Label196.Text = "Inerzia Y"
        '
        'Label193
        '
        Me.Label193.AutoSize = True
        Me.Label193.Location = New System.Drawing.Point(9, 16)
        Me.Label193.Name = "Label193"
        Me.Label193.Size = New System.Drawing.Size(29, 13)
        Me.Label193.TabIndex = 54
        Me.Label193.Text = "Area"
        '
        'Label194
        '
        Me.Label194.AutoSize = True
        Me.Label194.Location = New System.Drawing.Point(9, 43)
        Me.Label194.Name = "Label194"
        Me.Label194.Size = New System.Drawing.Size(48, 13)
        Me.Label194.TabIndex = 53
        Me.Label194.Text = "Inerzia X"
        '
        'Label165
        '
        Me.Label165.AutoSize = True
        Me.Label165.Location = New System.Drawing.Point(204, 129)
        Me.Label165.Name = "Label165"
        Me.Label165.Size = New System.Drawing.Size(15, 13)
        Me.Label165.TabIndex = 41
        Me.Label165.Text = "H"
        '
        'Label164
        '
        Me.Label164.AutoSize = True
        Me.Label164.Location = New System.Drawing.Point(270, 216)
        Me.Label164.Name = "Label164"
        Me.Label164.Size = New System.Drawing.Size(14, 13)
        Me.Label164.TabIndex = 40
        Me.Label164.Text = "B"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(18, 273)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(109, 25)
        Me.Button5.TabIndex = 39
        Me.Button5.Text = "Elimina Sezione"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(18, 242)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(109, 25)
        Me.Button6.TabIndex = 38
        Me.Button6.Text = "Salva Sezione"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'TextBoxAltRett
        '
        Me.TextBoxAltRett.Location = New System.Drawing.Point(56, 129)
        Me.TextBoxAltRett.Name = "TextBoxAltRett"
        Me.TextBoxAltRett.Size = New System.Drawing.Size(71, 20)
        Me.TextBoxAltRett.TabIndex = 7
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(36, 132)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(15, 13)
        Me.Label57.TabIndex = 6
        Me.Label57.Text = "H"
        '
        'TextBoxBaseRett
        '
        Me.TextBoxBaseRett.Location = New System.Drawing.Point(56, 96)
        Me.TextBoxBaseRett.Name = "TextBoxBaseRett"
        Me.TextBoxBaseRett.Size = New System.Drawing.Size(71, 20)
        Me.TextBoxBaseRett.TabIndex = 5
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(36, 99)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(14, 13)
        Me.Label56.TabIndex = 4
        Me.Label56.Text = "B"
        '
        'ComboBoxSezPres
        '
        Me.ComboBoxSezPres.FormattingEnabled = True
        Me.ComboBoxSezPres.Location = New System.Drawing.Point(218, 20)
        Me.ComboBoxSezPres.Name = "ComboBoxSezPres"
        Me.ComboBoxSezPres.Size = New System.Drawing.Size(102, 21)
        Me.ComboBoxSezPres.TabIndex = 3
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(167, 23)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(45, 13)
        Me.Label55.TabIndex = 2
        Me.Label55.Text = "Sezione"
        '
        'TextBoxNomeSezRett
        '
        Me.TextBoxNomeSezRett.Location = New System.Drawing.Point(56, 20)
        Me.TextBoxNomeSezRett.Name = "TextBoxNomeSezRett"
        Me.TextBoxNomeSezRett.Size = New System.Drawing.Size(102, 20)
        Me.TextBoxNomeSezRett.TabIndex = 1
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(15, 22)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(35, 13)
        Me.Label54.TabIndex = 0
        Me.Label54.Text = "Nome"
        '
        'TabPage19
        '
        Me.TabPage19.Controls.Add(Me.Label6)
        Me.TabPage19.Controls.Add(Me.LabelDistBordBaricen)
        Me.TabPage19.Controls.Add(Me.Label11)
        Me.TabPage19.Controls.Add(Me.ComboBoxProfiliIPEHE)
        Me.TabPage19.Controls.Add(Me.Label126)
        Me.TabPage19.Controls.Add(Me.LabelNomeIPEHE)
        Me.TabPage19.Controls.Add(Me.Label145)
        Me.TabPage19.Controls.Add(Me.Label146)
        Me.TabPage19.Controls.Add(Me.Label147)
        Me.TabPage19.Controls.Add(Me.Label148)
        Me.TabPage19.Controls.Add(Me.Label149)
        Me.TabPage19.Controls.Add(Me.Label150)
        Me.TabPage19.Controls.Add(Me.Label151)
        Me.TabPage19.Controls.Add(Me.Label152)
        Me.TabPage19.Controls.Add(Me.LabelspessAla)
        Me.TabPage19.Controls.Add(Me.Label142)
        Me.TabPage19.Controls.Add(Me.LabelspessAnima)
        Me.TabPage19.Controls.Add(Me.Label144)
        Me.TabPage19.Controls.Add(Me.LabelBIPEHE)
        Me.TabPage19.Controls.Add(Me.Label140)
        Me.TabPage19.Controls.Add(Me.LabelHIPEHE)
        Me.TabPage19.Controls.Add(Me.Label127)
        Me.TabPage19.Controls.Add(Me.LabelIzIPEHE)
        Me.TabPage19.Controls.Add(Me.LabelIyIPEHE)
        Me.TabPage19.Controls.Add(Me.LabelIxIPEHE)
        Me.TabPage19.Controls.Add(Me.LabelAreaIPEHE)
        Me.TabPage19.Controls.Add(Me.Label133)
        Me.TabPage19.Controls.Add(Me.Label134)
        Me.TabPage19.Controls.Add(Me.Button40)
        Me.TabPage19.Controls.Add(Me.Button41)
        Me.TabPage19.Controls.Add(Me.Label135)
        Me.TabPage19.Controls.Add(Me.Label136)
        Me.TabPage19.Controls.Add(Me.ComboBoxSezPresIPEHE)
        Me.TabPage19.Controls.Add(Me.Label137)
        Me.TabPage19.Controls.Add(Me.Label138)
        Me.TabPage19.Location = New System.Drawing.Point(4, 22)
        Me.TabPage19.Name = "TabPage19"
        Me.TabPage19.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage19.Size = New System.Drawing.Size(402, 322)
        Me.TabPage19.TabIndex = 2
        Me.TabPage19.Text = "IPE/HE/UPN"
        Me.TabPage19.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(186, 161)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(23, 13)
        Me.Label6.TabIndex = 101
        Me.Label6.Text = "mm"
        '
        'LabelDistBordBaricen
        '
        Me.LabelDistBordBaricen.AutoSize = True
        Me.LabelDistBordBaricen.Location = New System.Drawing.Point(129, 158)
        Me.LabelDistBordBaricen.Name = "LabelDistBordBaricen"
        Me.LabelDistBordBaricen.Size = New System.Drawing.Size(10, 13)
        Me.LabelDistBordBaricen.TabIndex = 100
        Me.LabelDistBordBaricen.Text = "-"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(47, 158)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(20, 13)
        Me.Label11.TabIndex = 99
        Me.Label11.Text = "ym"
        '
        'ComboBoxProfiliIPEHE
        '
        Me.ComboBoxProfiliIPEHE.FormattingEnabled = True
        Me.ComboBoxProfiliIPEHE.Location = New System.Drawing.Point(284, 133)
        Me.ComboBoxProfiliIPEHE.Name = "ComboBoxProfiliIPEHE"
        Me.ComboBoxProfiliIPEHE.Size = New System.Drawing.Size(102, 21)
        Me.ComboBoxProfiliIPEHE.TabIndex = 98
        '
        'Label126
        '
        Me.Label126.AccessibleDescription = ""
        Me.Label126.AutoSize = True
        Me.Label126.Location = New System.Drawing.Point(246, 136)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(32, 13)
        Me.Label126.TabIndex = 97
        Me.Label126.Text = "Profili"
        '
        'LabelNomeIPEHE
        '
        Me.LabelNomeIPEHE.AutoSize = True
        Me.LabelNomeIPEHE.Location = New System.Drawing.Point(94, 37)
        Me.LabelNomeIPEHE.Name = "LabelNomeIPEHE"
        Me.LabelNomeIPEHE.Size = New System.Drawing.Size(10, 13)
        Me.LabelNomeIPEHE.TabIndex = 96
        Me.LabelNomeIPEHE.Text = "-"
        '
        'Label145
        '
        Me.Label145.AutoSize = True
        Me.Label145.Location = New System.Drawing.Point(186, 139)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(23, 13)
        Me.Label145.TabIndex = 95
        Me.Label145.Text = "mm"
        '
        'Label146
        '
        Me.Label146.AutoSize = True
        Me.Label146.Location = New System.Drawing.Point(186, 117)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(23, 13)
        Me.Label146.TabIndex = 94
        Me.Label146.Text = "mm"
        '
        'Label147
        '
        Me.Label147.AutoSize = True
        Me.Label147.Location = New System.Drawing.Point(186, 95)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(23, 13)
        Me.Label147.TabIndex = 93
        Me.Label147.Text = "mm"
        '
        'Label148
        '
        Me.Label148.AutoSize = True
        Me.Label148.Location = New System.Drawing.Point(186, 73)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(23, 13)
        Me.Label148.TabIndex = 92
        Me.Label148.Text = "mm"
        '
        'Label149
        '
        Me.Label149.AutoSize = True
        Me.Label149.Location = New System.Drawing.Point(185, 261)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(33, 13)
        Me.Label149.TabIndex = 91
        Me.Label149.Text = "cm^4"
        '
        'Label150
        '
        Me.Label150.AutoSize = True
        Me.Label150.Location = New System.Drawing.Point(185, 239)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(33, 13)
        Me.Label150.TabIndex = 90
        Me.Label150.Text = "cm^4"
        '
        'Label151
        '
        Me.Label151.AutoSize = True
        Me.Label151.Location = New System.Drawing.Point(185, 216)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(33, 13)
        Me.Label151.TabIndex = 89
        Me.Label151.Text = "cm^4"
        '
        'Label152
        '
        Me.Label152.AutoSize = True
        Me.Label152.Location = New System.Drawing.Point(186, 187)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(27, 13)
        Me.Label152.TabIndex = 88
        Me.Label152.Text = "cmq"
        '
        'LabelspessAla
        '
        Me.LabelspessAla.AutoSize = True
        Me.LabelspessAla.Location = New System.Drawing.Point(129, 136)
        Me.LabelspessAla.Name = "LabelspessAla"
        Me.LabelspessAla.Size = New System.Drawing.Size(10, 13)
        Me.LabelspessAla.TabIndex = 87
        Me.LabelspessAla.Text = "-"
        '
        'Label142
        '
        Me.Label142.AutoSize = True
        Me.Label142.Location = New System.Drawing.Point(47, 136)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(13, 13)
        Me.Label142.TabIndex = 86
        Me.Label142.Text = "tf"
        '
        'LabelspessAnima
        '
        Me.LabelspessAnima.AutoSize = True
        Me.LabelspessAnima.Location = New System.Drawing.Point(129, 114)
        Me.LabelspessAnima.Name = "LabelspessAnima"
        Me.LabelspessAnima.Size = New System.Drawing.Size(10, 13)
        Me.LabelspessAnima.TabIndex = 85
        Me.LabelspessAnima.Text = "-"
        '
        'Label144
        '
        Me.Label144.AutoSize = True
        Me.Label144.Location = New System.Drawing.Point(47, 114)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(18, 13)
        Me.Label144.TabIndex = 84
        Me.Label144.Text = "tw"
        '
        'LabelBIPEHE
        '
        Me.LabelBIPEHE.AutoSize = True
        Me.LabelBIPEHE.Location = New System.Drawing.Point(129, 92)
        Me.LabelBIPEHE.Name = "LabelBIPEHE"
        Me.LabelBIPEHE.Size = New System.Drawing.Size(10, 13)
        Me.LabelBIPEHE.TabIndex = 83
        Me.LabelBIPEHE.Text = "-"
        '
        'Label140
        '
        Me.Label140.AutoSize = True
        Me.Label140.Location = New System.Drawing.Point(47, 92)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(14, 13)
        Me.Label140.TabIndex = 82
        Me.Label140.Text = "B"
        '
        'LabelHIPEHE
        '
        Me.LabelHIPEHE.AutoSize = True
        Me.LabelHIPEHE.Location = New System.Drawing.Point(129, 70)
        Me.LabelHIPEHE.Name = "LabelHIPEHE"
        Me.LabelHIPEHE.Size = New System.Drawing.Size(10, 13)
        Me.LabelHIPEHE.TabIndex = 81
        Me.LabelHIPEHE.Text = "-"
        '
        'Label127
        '
        Me.Label127.AutoSize = True
        Me.Label127.Location = New System.Drawing.Point(47, 70)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(15, 13)
        Me.Label127.TabIndex = 79
        Me.Label127.Text = "H"
        '
        'LabelIzIPEHE
        '
        Me.LabelIzIPEHE.AutoSize = True
        Me.LabelIzIPEHE.Location = New System.Drawing.Point(128, 258)
        Me.LabelIzIPEHE.Name = "LabelIzIPEHE"
        Me.LabelIzIPEHE.Size = New System.Drawing.Size(10, 13)
        Me.LabelIzIPEHE.TabIndex = 78
        Me.LabelIzIPEHE.Text = "-"
        '
        'LabelIyIPEHE
        '
        Me.LabelIyIPEHE.AutoSize = True
        Me.LabelIyIPEHE.Location = New System.Drawing.Point(128, 236)
        Me.LabelIyIPEHE.Name = "LabelIyIPEHE"
        Me.LabelIyIPEHE.Size = New System.Drawing.Size(10, 13)
        Me.LabelIyIPEHE.TabIndex = 77
        Me.LabelIyIPEHE.Text = "-"
        '
        'LabelIxIPEHE
        '
        Me.LabelIxIPEHE.AutoSize = True
        Me.LabelIxIPEHE.Location = New System.Drawing.Point(128, 213)
        Me.LabelIxIPEHE.Name = "LabelIxIPEHE"
        Me.LabelIxIPEHE.Size = New System.Drawing.Size(10, 13)
        Me.LabelIxIPEHE.TabIndex = 76
        Me.LabelIxIPEHE.Text = "-"
        '
        'LabelAreaIPEHE
        '
        Me.LabelAreaIPEHE.AutoSize = True
        Me.LabelAreaIPEHE.Location = New System.Drawing.Point(129, 184)
        Me.LabelAreaIPEHE.Name = "LabelAreaIPEHE"
        Me.LabelAreaIPEHE.Size = New System.Drawing.Size(10, 13)
        Me.LabelAreaIPEHE.TabIndex = 75
        Me.LabelAreaIPEHE.Text = "-"
        '
        'Label133
        '
        Me.Label133.AutoSize = True
        Me.Label133.Location = New System.Drawing.Point(47, 184)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(29, 13)
        Me.Label133.TabIndex = 73
        Me.Label133.Text = "Area"
        '
        'Label134
        '
        Me.Label134.AutoSize = True
        Me.Label134.Location = New System.Drawing.Point(46, 258)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(48, 13)
        Me.Label134.TabIndex = 71
        Me.Label134.Text = "Inerzia Z"
        '
        'Button40
        '
        Me.Button40.Location = New System.Drawing.Point(189, 283)
        Me.Button40.Name = "Button40"
        Me.Button40.Size = New System.Drawing.Size(109, 25)
        Me.Button40.TabIndex = 70
        Me.Button40.Text = "Elimina Sezione"
        Me.Button40.UseVisualStyleBackColor = True
        '
        'Button41
        '
        Me.Button41.Location = New System.Drawing.Point(50, 283)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(109, 25)
        Me.Button41.TabIndex = 69
        Me.Button41.Text = "Salva Sezione"
        Me.Button41.UseVisualStyleBackColor = True
        '
        'Label135
        '
        Me.Label135.AutoSize = True
        Me.Label135.Location = New System.Drawing.Point(46, 236)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(48, 13)
        Me.Label135.TabIndex = 67
        Me.Label135.Text = "Inerzia Y"
        '
        'Label136
        '
        Me.Label136.AutoSize = True
        Me.Label136.Location = New System.Drawing.Point(46, 213)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(48, 13)
        Me.Label136.TabIndex = 65
        Me.Label136.Text = "Inerzia X"
        '
        'ComboBoxSezPresIPEHE
        '
        Me.ComboBoxSezPresIPEHE.FormattingEnabled = True
        Me.ComboBoxSezPresIPEHE.Location = New System.Drawing.Point(284, 34)
        Me.ComboBoxSezPresIPEHE.Name = "ComboBoxSezPresIPEHE"
        Me.ComboBoxSezPresIPEHE.Size = New System.Drawing.Size(102, 21)
        Me.ComboBoxSezPresIPEHE.TabIndex = 64
        '
        'Label137
        '
        Me.Label137.AutoSize = True
        Me.Label137.Location = New System.Drawing.Point(233, 37)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(45, 13)
        Me.Label137.TabIndex = 63
        Me.Label137.Text = "Sezione"
        '
        'Label138
        '
        Me.Label138.AutoSize = True
        Me.Label138.Location = New System.Drawing.Point(40, 37)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(35, 13)
        Me.Label138.TabIndex = 61
        Me.Label138.Text = "Nome"
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.Label242)
        Me.TabPage12.Controls.Add(Me.Label243)
        Me.TabPage12.Controls.Add(Me.Label241)
        Me.TabPage12.Controls.Add(Me.Label240)
        Me.TabPage12.Controls.Add(Me.GroupBox27)
        Me.TabPage12.Controls.Add(Me.Label169)
        Me.TabPage12.Controls.Add(Me.Label168)
        Me.TabPage12.Controls.Add(Me.Label167)
        Me.TabPage12.Controls.Add(Me.Label166)
        Me.TabPage12.Controls.Add(Me.TextBoxSpessAltTubRett)
        Me.TabPage12.Controls.Add(Me.Label155)
        Me.TabPage12.Controls.Add(Me.TextBoxSpessBaseTubRett)
        Me.TabPage12.Controls.Add(Me.Label156)
        Me.TabPage12.Controls.Add(Me.Button50)
        Me.TabPage12.Controls.Add(Me.Button51)
        Me.TabPage12.Controls.Add(Me.TextBoxAltTubRett)
        Me.TabPage12.Controls.Add(Me.Label141)
        Me.TabPage12.Controls.Add(Me.TextBoxBaseTubRett)
        Me.TabPage12.Controls.Add(Me.Label143)
        Me.TabPage12.Controls.Add(Me.ComboBoxSezPresTubRett)
        Me.TabPage12.Controls.Add(Me.Label153)
        Me.TabPage12.Controls.Add(Me.TextBoxNomeSezTubRett)
        Me.TabPage12.Controls.Add(Me.Label154)
        Me.TabPage12.Location = New System.Drawing.Point(4, 22)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Padding = New System.Windows.Forms.Padding(3)
    End Sub
End Class
End Namespace
