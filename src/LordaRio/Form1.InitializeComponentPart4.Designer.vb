Imports System.Drawing.Drawing2D
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Imports System.Windows.Forms
Imports System.Drawing

Namespace LordaRio
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Codice generato da Progettazione Windows Form "

    'Richiesto da Progettazione Windows Form
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
        TabPage12.Size = New System.Drawing.Size(402, 322)
        Me.TabPage12.TabIndex = 3
        Me.TabPage12.Text = "Tubo Rett"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'Label242
        '
        Me.Label242.AutoSize = True
        Me.Label242.Location = New System.Drawing.Point(137, 214)
        Me.Label242.Name = "Label242"
        Me.Label242.Size = New System.Drawing.Size(21, 13)
        Me.Label242.TabIndex = 62
        Me.Label242.Text = "cm"
        '
        'Label243
        '
        Me.Label243.AutoSize = True
        Me.Label243.Location = New System.Drawing.Point(137, 181)
        Me.Label243.Name = "Label243"
        Me.Label243.Size = New System.Drawing.Size(21, 13)
        Me.Label243.TabIndex = 61
        Me.Label243.Text = "cm"
        '
        'Label241
        '
        Me.Label241.AutoSize = True
        Me.Label241.Location = New System.Drawing.Point(137, 139)
        Me.Label241.Name = "Label241"
        Me.Label241.Size = New System.Drawing.Size(21, 13)
        Me.Label241.TabIndex = 60
        Me.Label241.Text = "cm"
        '
        'Label240
        '
        Me.Label240.AutoSize = True
        Me.Label240.Location = New System.Drawing.Point(137, 106)
        Me.Label240.Name = "Label240"
        Me.Label240.Size = New System.Drawing.Size(21, 13)
        Me.Label240.TabIndex = 59
        Me.Label240.Text = "cm"
        '
        'GroupBox27
        '
        Me.GroupBox27.Controls.Add(Me.LabelInerziaYSezTubRett)
        Me.GroupBox27.Controls.Add(Me.LabelInerziaZSezTubRett)
        Me.GroupBox27.Controls.Add(Me.LabelAreaSezTubRett)
        Me.GroupBox27.Controls.Add(Me.LabelInerziaXSezTubRett)
        Me.GroupBox27.Controls.Add(Me.Label197)
        Me.GroupBox27.Controls.Add(Me.Label198)
        Me.GroupBox27.Controls.Add(Me.Label199)
        Me.GroupBox27.Controls.Add(Me.Label200)
        Me.GroupBox27.Location = New System.Drawing.Point(147, 247)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Size = New System.Drawing.Size(240, 69)
        Me.GroupBox27.TabIndex = 58
        Me.GroupBox27.TabStop = False
        Me.GroupBox27.Text = "Caratteristiche (cm)"
        '
        'LabelInerziaYSezTubRett
        '
        Me.LabelInerziaYSezTubRett.AutoSize = True
        Me.LabelInerziaYSezTubRett.Location = New System.Drawing.Point(182, 16)
        Me.LabelInerziaYSezTubRett.Name = "LabelInerziaYSezTubRett"
        Me.LabelInerziaYSezTubRett.Size = New System.Drawing.Size(10, 13)
        Me.LabelInerziaYSezTubRett.TabIndex = 60
        Me.LabelInerziaYSezTubRett.Text = "-"
        '
        'LabelInerziaZSezTubRett
        '
        Me.LabelInerziaZSezTubRett.AutoSize = True
        Me.LabelInerziaZSezTubRett.Location = New System.Drawing.Point(182, 43)
        Me.LabelInerziaZSezTubRett.Name = "LabelInerziaZSezTubRett"
        Me.LabelInerziaZSezTubRett.Size = New System.Drawing.Size(10, 13)
        Me.LabelInerziaZSezTubRett.TabIndex = 59
        Me.LabelInerziaZSezTubRett.Text = "-"
        '
        'LabelAreaSezTubRett
        '
        Me.LabelAreaSezTubRett.AutoSize = True
        Me.LabelAreaSezTubRett.Location = New System.Drawing.Point(66, 14)
        Me.LabelAreaSezTubRett.Name = "LabelAreaSezTubRett"
        Me.LabelAreaSezTubRett.Size = New System.Drawing.Size(10, 13)
        Me.LabelAreaSezTubRett.TabIndex = 58
        Me.LabelAreaSezTubRett.Text = "-"
        '
        'LabelInerziaXSezTubRett
        '
        Me.LabelInerziaXSezTubRett.AutoSize = True
        Me.LabelInerziaXSezTubRett.Location = New System.Drawing.Point(66, 41)
        Me.LabelInerziaXSezTubRett.Name = "LabelInerziaXSezTubRett"
        Me.LabelInerziaXSezTubRett.Size = New System.Drawing.Size(10, 13)
        Me.LabelInerziaXSezTubRett.TabIndex = 57
        Me.LabelInerziaXSezTubRett.Text = "-"
        '
        'Label197
        '
        Me.Label197.AutoSize = True
        Me.Label197.Location = New System.Drawing.Point(127, 43)
        Me.Label197.Name = "Label197"
        Me.Label197.Size = New System.Drawing.Size(48, 13)
        Me.Label197.TabIndex = 56
        Me.Label197.Text = "Inerzia Z"
        '
        'Label198
        '
        Me.Label198.AutoSize = True
        Me.Label198.Location = New System.Drawing.Point(127, 16)
        Me.Label198.Name = "Label198"
        Me.Label198.Size = New System.Drawing.Size(48, 13)
        Me.Label198.TabIndex = 55
        Me.Label198.Text = "Inerzia Y"
        '
        'Label199
        '
        Me.Label199.AutoSize = True
        Me.Label199.Location = New System.Drawing.Point(9, 16)
        Me.Label199.Name = "Label199"
        Me.Label199.Size = New System.Drawing.Size(29, 13)
        Me.Label199.TabIndex = 54
        Me.Label199.Text = "Area"
        '
        'Label200
        '
        Me.Label200.AutoSize = True
        Me.Label200.Location = New System.Drawing.Point(9, 43)
        Me.Label200.Name = "Label200"
        Me.Label200.Size = New System.Drawing.Size(48, 13)
        Me.Label200.TabIndex = 53
        Me.Label200.Text = "Inerzia X"
        '
        'Label169
        '
        Me.Label169.AutoSize = True
        Me.Label169.Location = New System.Drawing.Point(287, 89)
        Me.Label169.Name = "Label169"
        Me.Label169.Size = New System.Drawing.Size(20, 13)
        Me.Label169.TabIndex = 57
        Me.Label169.Text = "Sb"
        '
        'Label168
        '
        Me.Label168.AutoSize = True
        Me.Label168.Location = New System.Drawing.Point(254, 161)
        Me.Label168.Name = "Label168"
        Me.Label168.Size = New System.Drawing.Size(20, 13)
        Me.Label168.TabIndex = 56
        Me.Label168.Text = "Sh"
        '
        'Label167
        '
        Me.Label167.AutoSize = True
        Me.Label167.Location = New System.Drawing.Point(213, 128)
        Me.Label167.Name = "Label167"
        Me.Label167.Size = New System.Drawing.Size(15, 13)
        Me.Label167.TabIndex = 55
        Me.Label167.Text = "H"
        '
        'Label166
        '
        Me.Label166.AutoSize = True
        Me.Label166.Location = New System.Drawing.Point(276, 221)
        Me.Label166.Name = "Label166"
        Me.Label166.Size = New System.Drawing.Size(14, 13)
        Me.Label166.TabIndex = 54
        Me.Label166.Text = "B"
        '
        'TextBoxSpessAltTubRett
        '
        Me.TextBoxSpessAltTubRett.Location = New System.Drawing.Point(66, 214)
        Me.TextBoxSpessAltTubRett.Name = "TextBoxSpessAltTubRett"
        Me.TextBoxSpessAltTubRett.Size = New System.Drawing.Size(61, 20)
        Me.TextBoxSpessAltTubRett.TabIndex = 53
        '
        'Label155
        '
        Me.Label155.AutoSize = True
        Me.Label155.Location = New System.Drawing.Point(28, 214)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.Size(20, 13)
        Me.Label155.TabIndex = 52
        Me.Label155.Text = "Sh"
        '
        'TextBoxSpessBaseTubRett
        '
        Me.TextBoxSpessBaseTubRett.Location = New System.Drawing.Point(66, 181)
        Me.TextBoxSpessBaseTubRett.Name = "TextBoxSpessBaseTubRett"
        Me.TextBoxSpessBaseTubRett.Size = New System.Drawing.Size(61, 20)
        Me.TextBoxSpessBaseTubRett.TabIndex = 51
        '
        'Label156
        '
        Me.Label156.AutoSize = True
        Me.Label156.Location = New System.Drawing.Point(28, 181)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.Size(20, 13)
        Me.Label156.TabIndex = 50
        Me.Label156.Text = "Sb"
        '
        'Button50
        '
        Me.Button50.Location = New System.Drawing.Point(18, 286)
        Me.Button50.Name = "Button50"
        Me.Button50.Size = New System.Drawing.Size(109, 25)
        Me.Button50.TabIndex = 49
        Me.Button50.Text = "Elimina Sezione"
        Me.Button50.UseVisualStyleBackColor = True
        '
        'Button51
        '
        Me.Button51.Location = New System.Drawing.Point(18, 255)
        Me.Button51.Name = "Button51"
        Me.Button51.Size = New System.Drawing.Size(109, 25)
        Me.Button51.TabIndex = 48
        Me.Button51.Text = "Salva Sezione"
        Me.Button51.UseVisualStyleBackColor = True
        '
        'TextBoxAltTubRett
        '
        Me.TextBoxAltTubRett.Location = New System.Drawing.Point(66, 139)
        Me.TextBoxAltTubRett.Name = "TextBoxAltTubRett"
        Me.TextBoxAltTubRett.Size = New System.Drawing.Size(61, 20)
        Me.TextBoxAltTubRett.TabIndex = 47
        '
        'Label141
        '
        Me.Label141.AutoSize = True
        Me.Label141.Location = New System.Drawing.Point(28, 139)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(15, 13)
        Me.Label141.TabIndex = 46
        Me.Label141.Text = "H"
        '
        'TextBoxBaseTubRett
        '
        Me.TextBoxBaseTubRett.Location = New System.Drawing.Point(66, 106)
        Me.TextBoxBaseTubRett.Name = "TextBoxBaseTubRett"
        Me.TextBoxBaseTubRett.Size = New System.Drawing.Size(61, 20)
        Me.TextBoxBaseTubRett.TabIndex = 45
        '
        'Label143
        '
        Me.Label143.AutoSize = True
        Me.Label143.Location = New System.Drawing.Point(28, 106)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(14, 13)
        Me.Label143.TabIndex = 44
        Me.Label143.Text = "B"
        '
        'ComboBoxSezPresTubRett
        '
        Me.ComboBoxSezPresTubRett.FormattingEnabled = True
        Me.ComboBoxSezPresTubRett.Location = New System.Drawing.Point(228, 30)
        Me.ComboBoxSezPresTubRett.Name = "ComboBoxSezPresTubRett"
        Me.ComboBoxSezPresTubRett.Size = New System.Drawing.Size(102, 21)
        Me.ComboBoxSezPresTubRett.TabIndex = 43
        '
        'Label153
        '
        Me.Label153.AutoSize = True
        Me.Label153.Location = New System.Drawing.Point(177, 33)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(45, 13)
        Me.Label153.TabIndex = 42
        Me.Label153.Text = "Sezione"
        '
        'TextBoxNomeSezTubRett
        '
        Me.TextBoxNomeSezTubRett.Location = New System.Drawing.Point(66, 30)
        Me.TextBoxNomeSezTubRett.Name = "TextBoxNomeSezTubRett"
        Me.TextBoxNomeSezTubRett.Size = New System.Drawing.Size(102, 20)
        Me.TextBoxNomeSezTubRett.TabIndex = 41
        '
        'Label154
        '
        Me.Label154.AutoSize = True
        Me.Label154.Location = New System.Drawing.Point(25, 32)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(35, 13)
        Me.Label154.TabIndex = 40
        Me.Label154.Text = "Nome"
        '
        'TabPage13
        '
        Me.TabPage13.Controls.Add(Me.Label245)
        Me.TabPage13.Controls.Add(Me.GroupBox28)
        Me.TabPage13.Controls.Add(Me.Label170)
        Me.TabPage13.Controls.Add(Me.Button52)
        Me.TabPage13.Controls.Add(Me.Button53)
        Me.TabPage13.Controls.Add(Me.TextBoxDiamCirc)
        Me.TabPage13.Controls.Add(Me.Label160)
        Me.TabPage13.Controls.Add(Me.ComboBoxSezPresCirc)
        Me.TabPage13.Controls.Add(Me.Label161)
        Me.TabPage13.Controls.Add(Me.TextBoxNomeSezCirc)
        Me.TabPage13.Controls.Add(Me.Label162)
        Me.TabPage13.Location = New System.Drawing.Point(4, 22)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Size = New System.Drawing.Size(402, 322)
        Me.TabPage13.TabIndex = 4
        Me.TabPage13.Text = "Circolare"
        Me.TabPage13.UseVisualStyleBackColor = True
        '
        'Label245
        '
        Me.Label245.AutoSize = True
        Me.Label245.Location = New System.Drawing.Point(123, 144)
        Me.Label245.Name = "Label245"
        Me.Label245.Size = New System.Drawing.Size(21, 13)
        Me.Label245.TabIndex = 66
        Me.Label245.Text = "cm"
        '
        'GroupBox28
        '
        Me.GroupBox28.Controls.Add(Me.LabelInerziaYSezCirc)
        Me.GroupBox28.Controls.Add(Me.LabelInerziaZSezCirc)
        Me.GroupBox28.Controls.Add(Me.LabelAreaSezCirc)
        Me.GroupBox28.Controls.Add(Me.LabelInerziaXSezCirc)
        Me.GroupBox28.Controls.Add(Me.Label2343)
        Me.GroupBox28.Controls.Add(Me.Label202)
        Me.GroupBox28.Controls.Add(Me.Label203)
        Me.GroupBox28.Controls.Add(Me.Label204)
        Me.GroupBox28.Location = New System.Drawing.Point(141, 249)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(240, 69)
        Me.GroupBox28.TabIndex = 65
        Me.GroupBox28.TabStop = False
        Me.GroupBox28.Text = "Caratteristiche (cm)"
        '
        'LabelInerziaYSezCirc
        '
        Me.LabelInerziaYSezCirc.AutoSize = True
        Me.LabelInerziaYSezCirc.Location = New System.Drawing.Point(181, 16)
        Me.LabelInerziaYSezCirc.Name = "LabelInerziaYSezCirc"
        Me.LabelInerziaYSezCirc.Size = New System.Drawing.Size(10, 13)
        Me.LabelInerziaYSezCirc.TabIndex = 60
        Me.LabelInerziaYSezCirc.Text = "-"
        '
        'LabelInerziaZSezCirc
        '
        Me.LabelInerziaZSezCirc.AutoSize = True
        Me.LabelInerziaZSezCirc.Location = New System.Drawing.Point(181, 43)
        Me.LabelInerziaZSezCirc.Name = "LabelInerziaZSezCirc"
        Me.LabelInerziaZSezCirc.Size = New System.Drawing.Size(10, 13)
        Me.LabelInerziaZSezCirc.TabIndex = 59
        Me.LabelInerziaZSezCirc.Text = "-"
        '
        'LabelAreaSezCirc
        '
        Me.LabelAreaSezCirc.AutoSize = True
        Me.LabelAreaSezCirc.Location = New System.Drawing.Point(63, 16)
        Me.LabelAreaSezCirc.Name = "LabelAreaSezCirc"
        Me.LabelAreaSezCirc.Size = New System.Drawing.Size(10, 13)
        Me.LabelAreaSezCirc.TabIndex = 58
        Me.LabelAreaSezCirc.Text = "-"
        '
        'LabelInerziaXSezCirc
        '
        Me.LabelInerziaXSezCirc.AutoSize = True
        Me.LabelInerziaXSezCirc.Location = New System.Drawing.Point(63, 43)
        Me.LabelInerziaXSezCirc.Name = "LabelInerziaXSezCirc"
        Me.LabelInerziaXSezCirc.Size = New System.Drawing.Size(10, 13)
        Me.LabelInerziaXSezCirc.TabIndex = 57
        Me.LabelInerziaXSezCirc.Text = "-"
        '
        'Label2343
        '
        Me.Label2343.AutoSize = True
        Me.Label2343.Location = New System.Drawing.Point(127, 43)
        Me.Label2343.Name = "Label2343"
        Me.Label2343.Size = New System.Drawing.Size(48, 13)
        Me.Label2343.TabIndex = 56
        Me.Label2343.Text = "Inerzia Z"
        '
        'Label202
        '
        Me.Label202.AutoSize = True
        Me.Label202.Location = New System.Drawing.Point(127, 16)
        Me.Label202.Name = "Label202"
        Me.Label202.Size = New System.Drawing.Size(48, 13)
        Me.Label202.TabIndex = 55
        Me.Label202.Text = "Inerzia Y"
        '
        'Label203
        '
        Me.Label203.AutoSize = True
        Me.Label203.Location = New System.Drawing.Point(9, 16)
        Me.Label203.Name = "Label203"
        Me.Label203.Size = New System.Drawing.Size(29, 13)
        Me.Label203.TabIndex = 54
        Me.Label203.Text = "Area"
        '
        'Label204
        '
        Me.Label204.AutoSize = True
        Me.Label204.Location = New System.Drawing.Point(9, 43)
        Me.Label204.Name = "Label204"
        Me.Label204.Size = New System.Drawing.Size(48, 13)
        Me.Label204.TabIndex = 53
        Me.Label204.Text = "Inerzia X"
        '
        'Label170
        '
        Me.Label170.AutoSize = True
        Me.Label170.Location = New System.Drawing.Point(277, 220)
        Me.Label170.Name = "Label170"
        Me.Label170.Size = New System.Drawing.Size(49, 13)
        Me.Label170.TabIndex = 64
        Me.Label170.Text = "Diametro"
        '
        'Button52
        '
        Me.Button52.Location = New System.Drawing.Point(14, 281)
        Me.Button52.Name = "Button52"
        Me.Button52.Size = New System.Drawing.Size(109, 25)
        Me.Button52.TabIndex = 63
        Me.Button52.Text = "Elimina Sezione"
        Me.Button52.UseVisualStyleBackColor = True
        '
        'Button53
        '
        Me.Button53.Location = New System.Drawing.Point(14, 250)
        Me.Button53.Name = "Button53"
        Me.Button53.Size = New System.Drawing.Size(109, 25)
        Me.Button53.TabIndex = 62
        Me.Button53.Text = "Salva Sezione"
        Me.Button53.UseVisualStyleBackColor = True
        '
        'TextBoxDiamCirc
        '
        Me.TextBoxDiamCirc.Location = New System.Drawing.Point(66, 141)
        Me.TextBoxDiamCirc.Name = "TextBoxDiamCirc"
        Me.TextBoxDiamCirc.Size = New System.Drawing.Size(51, 20)
        Me.TextBoxDiamCirc.TabIndex = 59
        '
        'Label160
        '
        Me.Label160.AutoSize = True
        Me.Label160.Location = New System.Drawing.Point(11, 144)
        Me.Label160.Name = "Label160"
        Me.Label160.Size = New System.Drawing.Size(49, 13)
        Me.Label160.TabIndex = 58
        Me.Label160.Text = "Diametro"
        '
        'ComboBoxSezPresCirc
        '
        Me.ComboBoxSezPresCirc.FormattingEnabled = True
        Me.ComboBoxSezPresCirc.Location = New System.Drawing.Point(243, 43)
        Me.ComboBoxSezPresCirc.Name = "ComboBoxSezPresCirc"
        Me.ComboBoxSezPresCirc.Size = New System.Drawing.Size(102, 21)
        Me.ComboBoxSezPresCirc.TabIndex = 57
        '
        'Label161
        '
        Me.Label161.AutoSize = True
        Me.Label161.Location = New System.Drawing.Point(180, 49)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(45, 13)
        Me.Label161.TabIndex = 56
        Me.Label161.Text = "Sezione"
        '
        'TextBoxNomeSezCirc
        '
        Me.TextBoxNomeSezCirc.Location = New System.Drawing.Point(66, 44)
        Me.TextBoxNomeSezCirc.Name = "TextBoxNomeSezCirc"
        Me.TextBoxNomeSezCirc.Size = New System.Drawing.Size(102, 20)
        Me.TextBoxNomeSezCirc.TabIndex = 55
        '
        'Label162
        '
        Me.Label162.AutoSize = True
        Me.Label162.Location = New System.Drawing.Point(25, 49)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(35, 13)
        Me.Label162.TabIndex = 54
        Me.Label162.Text = "Nome"
        '
        'TabPage14
        '
        Me.TabPage14.Controls.Add(Me.Label244)
        Me.TabPage14.Controls.Add(Me.Label246)
        Me.TabPage14.Controls.Add(Me.GroupBox29)
        Me.TabPage14.Controls.Add(Me.Label172)
        Me.TabPage14.Controls.Add(Me.Label171)
        Me.TabPage14.Controls.Add(Me.TextBoxSpessTubCirc)
        Me.TabPage14.Controls.Add(Me.Label163)
        Me.TabPage14.Controls.Add(Me.Button54)
        Me.TabPage14.Controls.Add(Me.Button55)
        Me.TabPage14.Controls.Add(Me.TextBoxDiamTubCirc)
        Me.TabPage14.Controls.Add(Me.Label157)
        Me.TabPage14.Controls.Add(Me.ComboBoxSezPresTubCirc)
        Me.TabPage14.Controls.Add(Me.Label158)
        Me.TabPage14.Controls.Add(Me.TextBoxNomeSezTubCirc)
        Me.TabPage14.Controls.Add(Me.Label159)
        Me.TabPage14.Location = New System.Drawing.Point(4, 22)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Size = New System.Drawing.Size(402, 322)
        Me.TabPage14.TabIndex = 5
        Me.TabPage14.Text = "Tubo Circ"
        Me.TabPage14.UseVisualStyleBackColor = True
        '
        'Label244
        '
        Me.Label244.AutoSize = True
        Me.Label244.Location = New System.Drawing.Point(137, 185)
        Me.Label244.Name = "Label244"
        Me.Label244.Size = New System.Drawing.Size(21, 13)
        Me.Label244.TabIndex = 78
        Me.Label244.Text = "cm"
        '
        'Label246
        '
        Me.Label246.AutoSize = True
        Me.Label246.Location = New System.Drawing.Point(138, 145)
        Me.Label246.Name = "Label246"
        Me.Label246.Size = New System.Drawing.Size(21, 13)
        Me.Label246.TabIndex = 77
        Me.Label246.Text = "cm"
        '
        'GroupBox29
        '
        Me.GroupBox29.Controls.Add(Me.LabelInerziaYSezTubCirc)
        Me.GroupBox29.Controls.Add(Me.LabelInerziaZSezTubCirc)
        Me.GroupBox29.Controls.Add(Me.LabelAreaSezTubCirc)
        Me.GroupBox29.Controls.Add(Me.LabelInerziaXSezTubCirc)
        Me.GroupBox29.Controls.Add(Me.Label205)
        Me.GroupBox29.Controls.Add(Me.Label206)
        Me.GroupBox29.Controls.Add(Me.Label207)
        Me.GroupBox29.Controls.Add(Me.Label208)
        Me.GroupBox29.Location = New System.Drawing.Point(141, 249)
        Me.GroupBox29.Name = "GroupBox29"
        Me.GroupBox29.Size = New System.Drawing.Size(240, 69)
        Me.GroupBox29.TabIndex = 76
        Me.GroupBox29.TabStop = False
        Me.GroupBox29.Text = "Caratteristiche (cm)"
        '
        'LabelInerziaYSezTubCirc
        '
        Me.LabelInerziaYSezTubCirc.AutoSize = True
        Me.LabelInerziaYSezTubCirc.Location = New System.Drawing.Point(181, 17)
        Me.LabelInerziaYSezTubCirc.Name = "LabelInerziaYSezTubCirc"
        Me.LabelInerziaYSezTubCirc.Size = New System.Drawing.Size(10, 13)
        Me.LabelInerziaYSezTubCirc.TabIndex = 60
        Me.LabelInerziaYSezTubCirc.Text = "-"
        '
        'LabelInerziaZSezTubCirc
        '
        Me.LabelInerziaZSezTubCirc.AutoSize = True
        Me.LabelInerziaZSezTubCirc.Location = New System.Drawing.Point(181, 44)
        Me.LabelInerziaZSezTubCirc.Name = "LabelInerziaZSezTubCirc"
        Me.LabelInerziaZSezTubCirc.Size = New System.Drawing.Size(10, 13)
        Me.LabelInerziaZSezTubCirc.TabIndex = 59
        Me.LabelInerziaZSezTubCirc.Text = "-"
        '
        'LabelAreaSezTubCirc
        '
        Me.LabelAreaSezTubCirc.AutoSize = True
        Me.LabelAreaSezTubCirc.Location = New System.Drawing.Point(63, 17)
        Me.LabelAreaSezTubCirc.Name = "LabelAreaSezTubCirc"
        Me.LabelAreaSezTubCirc.Size = New System.Drawing.Size(10, 13)
        Me.LabelAreaSezTubCirc.TabIndex = 58
        Me.LabelAreaSezTubCirc.Text = "-"
        '
        'LabelInerziaXSezTubCirc
        '
        Me.LabelInerziaXSezTubCirc.AutoSize = True
        Me.LabelInerziaXSezTubCirc.Location = New System.Drawing.Point(63, 44)
        Me.LabelInerziaXSezTubCirc.Name = "LabelInerziaXSezTubCirc"
        Me.LabelInerziaXSezTubCirc.Size = New System.Drawing.Size(10, 13)
        Me.LabelInerziaXSezTubCirc.TabIndex = 57
        Me.LabelInerziaXSezTubCirc.Text = "-"
        '
        'Label205
        '
        Me.Label205.AutoSize = True
        Me.Label205.Location = New System.Drawing.Point(127, 43)
        Me.Label205.Name = "Label205"
        Me.Label205.Size = New System.Drawing.Size(48, 13)
        Me.Label205.TabIndex = 56
        Me.Label205.Text = "Inerzia Z"
        '
        'Label206
        '
        Me.Label206.AutoSize = True
        Me.Label206.Location = New System.Drawing.Point(127, 16)
        Me.Label206.Name = "Label206"
        Me.Label206.Size = New System.Drawing.Size(48, 13)
        Me.Label206.TabIndex = 55
        Me.Label206.Text = "Inerzia Y"
        '
        'Label207
        '
        Me.Label207.AutoSize = True
        Me.Label207.Location = New System.Drawing.Point(9, 16)
        Me.Label207.Name = "Label207"
        Me.Label207.Size = New System.Drawing.Size(29, 13)
        Me.Label207.TabIndex = 54
        Me.Label207.Text = "Area"
        '
        'Label208
        '
        Me.Label208.AutoSize = True
        Me.Label208.Location = New System.Drawing.Point(9, 43)
        Me.Label208.Name = "Label208"
        Me.Label208.Size = New System.Drawing.Size(48, 13)
        Me.Label208.TabIndex = 53
        Me.Label208.Text = "Inerzia X"
        '
        'Label172
        '
        Me.Label172.AutoSize = True
        Me.Label172.Location = New System.Drawing.Point(288, 96)
        Me.Label172.Name = "Label172"
        Me.Label172.Size = New System.Drawing.Size(20, 13)
        Me.Label172.TabIndex = 75
        Me.Label172.Text = "Sp"
        '
        'Label171
        '
        Me.Label171.AutoSize = True
        Me.Label171.Location = New System.Drawing.Point(277, 218)
        Me.Label171.Name = "Label171"
        Me.Label171.Size = New System.Drawing.Size(49, 13)
        Me.Label171.TabIndex = 74
        Me.Label171.Text = "Diametro"
        '
        'TextBoxSpessTubCirc
        '
        Me.TextBoxSpessTubCirc.Location = New System.Drawing.Point(66, 182)
        Me.TextBoxSpessTubCirc.Name = "TextBoxSpessTubCirc"
        Me.TextBoxSpessTubCirc.Size = New System.Drawing.Size(65, 20)
        Me.TextBoxSpessTubCirc.TabIndex = 73
        '
        'Label163
        '
        Me.Label163.AutoSize = True
        Me.Label163.Location = New System.Drawing.Point(34, 185)
        Me.Label163.Name = "Label163"
        Me.Label163.Size = New System.Drawing.Size(20, 13)
        Me.Label163.TabIndex = 72
        Me.Label163.Text = "Sp"
        '
        'Button54
        '
        Me.Button54.Location = New System.Drawing.Point(8, 285)
        Me.Button54.Name = "Button54"
        Me.Button54.Size = New System.Drawing.Size(109, 25)
        Me.Button54.TabIndex = 71
        Me.Button54.Text = "Elimina Sezione"
        Me.Button54.UseVisualStyleBackColor = True
        '
        'Button55
        '
        Me.Button55.Location = New System.Drawing.Point(8, 254)
        Me.Button55.Name = "Button55"
        Me.Button55.Size = New System.Drawing.Size(109, 25)
        Me.Button55.TabIndex = 70
        Me.Button55.Text = "Salva Sezione"
        Me.Button55.UseVisualStyleBackColor = True
        '
        'TextBoxDiamTubCirc
        '
        Me.TextBoxDiamTubCirc.Location = New System.Drawing.Point(66, 142)
        Me.TextBoxDiamTubCirc.Name = "TextBoxDiamTubCirc"
        Me.TextBoxDiamTubCirc.Size = New System.Drawing.Size(65, 20)
        Me.TextBoxDiamTubCirc.TabIndex = 69
        '
        'Label157
        '
        Me.Label157.AutoSize = True
        Me.Label157.Location = New System.Drawing.Point(11, 145)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(49, 13)
        Me.Label157.TabIndex = 68
        Me.Label157.Text = "Diametro"
        '
        'ComboBoxSezPresTubCirc
        '
        Me.ComboBoxSezPresTubCirc.FormattingEnabled = True
        Me.ComboBoxSezPresTubCirc.Location = New System.Drawing.Point(259, 32)
        Me.ComboBoxSezPresTubCirc.Name = "ComboBoxSezPresTubCirc"
        Me.ComboBoxSezPresTubCirc.Size = New System.Drawing.Size(102, 21)
        Me.ComboBoxSezPresTubCirc.TabIndex = 67
        '
        'Label158
        '
        Me.Label158.AutoSize = True
        Me.Label158.Location = New System.Drawing.Point(208, 35)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(45, 13)
        Me.Label158.TabIndex = 66
        Me.Label158.Text = "Sezione"
        '
        'TextBoxNomeSezTubCirc
        '
        Me.TextBoxNomeSezTubCirc.Location = New System.Drawing.Point(75, 32)
        Me.TextBoxNomeSezTubCirc.Name = "TextBoxNomeSezTubCirc"
        Me.TextBoxNomeSezTubCirc.Size = New System.Drawing.Size(102, 20)
        Me.TextBoxNomeSezTubCirc.TabIndex = 65
        '
        'Label159
        '
        Me.Label159.AutoSize = True
        Me.Label159.Location = New System.Drawing.Point(34, 34)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(35, 13)
        Me.Label159.TabIndex = 64
        Me.Label159.Text = "Nome"
        '
        'TabPage20
        '
        Me.TabPage20.Controls.Add(Me.Label249)
        Me.TabPage20.Controls.Add(Me.Label250)
        Me.TabPage20.Controls.Add(Me.Label247)
        Me.TabPage20.Controls.Add(Me.Label248)
        Me.TabPage20.Controls.Add(Me.GroupBox30)
        Me.TabPage20.Controls.Add(Me.Button56)
        Me.TabPage20.Controls.Add(Me.Button57)
        Me.TabPage20.Controls.Add(Me.Label173)
        Me.TabPage20.Controls.Add(Me.Label174)
        Me.TabPage20.Controls.Add(Me.Label175)
        Me.TabPage20.Controls.Add(Me.Label176)
        Me.TabPage20.Controls.Add(Me.TextBoxSpessAltT)
        Me.TabPage20.Controls.Add(Me.Label177)
        Me.TabPage20.Controls.Add(Me.TextBoxSpessBaseT)
        Me.TabPage20.Controls.Add(Me.Label178)
        Me.TabPage20.Controls.Add(Me.TextBoxAltT)
        Me.TabPage20.Controls.Add(Me.Label179)
        Me.TabPage20.Controls.Add(Me.TextBoxBaseT)
        Me.TabPage20.Controls.Add(Me.Label180)
        Me.TabPage20.Controls.Add(Me.ComboBoxSezPresT)
        Me.TabPage20.Controls.Add(Me.Label181)
        Me.TabPage20.Controls.Add(Me.TextBoxNomeSezT)
        Me.TabPage20.Controls.Add(Me.Label182)
        Me.TabPage20.Location = New System.Drawing.Point(4, 22)
        Me.TabPage20.Name = "TabPage20"
        Me.TabPage20.Size = New System.Drawing.Size(402, 322)
        Me.TabPage20.TabIndex = 6
        Me.TabPage20.Text = "   T"
        Me.TabPage20.UseVisualStyleBackColor = True
        '
        'Label249
        '
        Me.Label249.AutoSize = True
        Me.Label249.Location = New System.Drawing.Point(132, 214)
        Me.Label249.Name = "Label249"
        Me.Label249.Size = New System.Drawing.Size(21, 13)
        Me.Label249.TabIndex = 80
        Me.Label249.Text = "cm"
        '
        'Label250
        '
        Me.Label250.AutoSize = True
        Me.Label250.Location = New System.Drawing.Point(132, 181)
        Me.Label250.Name = "Label250"
        Me.Label250.Size = New System.Drawing.Size(21, 13)
        Me.Label250.TabIndex = 79
        Me.Label250.Text = "cm"
        '
        'Label247
        '
        Me.Label247.AutoSize = True
        Me.Label247.Location = New System.Drawing.Point(132, 139)
        Me.Label247.Name = "Label247"
        Me.Label247.Size = New System.Drawing.Size(21, 13)
        Me.Label247.TabIndex = 78
        Me.Label247.Text = "cm"
        '
        'Label248
        '
        Me.Label248.AutoSize = True
        Me.Label248.Location = New System.Drawing.Point(132, 106)
        Me.Label248.Name = "Label248"
        Me.Label248.Size = New System.Drawing.Size(21, 13)
        Me.Label248.TabIndex = 77
        Me.Label248.Text = "cm"
        '
        'GroupBox30
        '
        Me.GroupBox30.Controls.Add(Me.LabelInerziaYSezT)
        Me.GroupBox30.Controls.Add(Me.LabelInerziaZSezT)
        Me.GroupBox30.Controls.Add(Me.LabelAreaSezT)
        Me.GroupBox30.Controls.Add(Me.LabelInerziaXSezT)
        Me.GroupBox30.Controls.Add(Me.Label209)
        Me.GroupBox30.Controls.Add(Me.Label210)
        Me.GroupBox30.Controls.Add(Me.Label211)
        Me.GroupBox30.Controls.Add(Me.Label212)
        Me.GroupBox30.Location = New System.Drawing.Point(145, 241)
        Me.GroupBox30.Name = "GroupBox30"
        Me.GroupBox30.Size = New System.Drawing.Size(240, 69)
        Me.GroupBox30.TabIndex = 76
        Me.GroupBox30.TabStop = False
        Me.GroupBox30.Text = "Caratteristiche (cm)"
        '
        'LabelInerziaYSezT
        '
        Me.LabelInerziaYSezT.AutoSize = True
        Me.LabelInerziaYSezT.Location = New System.Drawing.Point(181, 16)
        Me.LabelInerziaYSezT.Name = "LabelInerziaYSezT"
        Me.LabelInerziaYSezT.Size = New System.Drawing.Size(10, 13)
        Me.LabelInerziaYSezT.TabIndex = 62
        Me.LabelInerziaYSezT.Text = "-"
        '
        'LabelInerziaZSezT
        '
        Me.LabelInerziaZSezT.AutoSize = True
        Me.LabelInerziaZSezT.Location = New System.Drawing.Point(181, 43)
        Me.LabelInerziaZSezT.Name = "LabelInerziaZSezT"
        Me.LabelInerziaZSezT.Size = New System.Drawing.Size(10, 13)
        Me.LabelInerziaZSezT.TabIndex = 61
        Me.LabelInerziaZSezT.Text = "-"
        '
        'LabelAreaSezT
        '
        Me.LabelAreaSezT.AutoSize = True
        Me.LabelAreaSezT.Location = New System.Drawing.Point(70, 16)
        Me.LabelAreaSezT.Name = "LabelAreaSezT"
        Me.LabelAreaSezT.Size = New System.Drawing.Size(10, 13)
        Me.LabelAreaSezT.TabIndex = 60
        Me.LabelAreaSezT.Text = "-"
        '
        'LabelInerziaXSezT
        '
        Me.LabelInerziaXSezT.AutoSize = True
        Me.LabelInerziaXSezT.Location = New System.Drawing.Point(70, 43)
        Me.LabelInerziaXSezT.Name = "LabelInerziaXSezT"
        Me.LabelInerziaXSezT.Size = New System.Drawing.Size(10, 13)
        Me.LabelInerziaXSezT.TabIndex = 59
        Me.LabelInerziaXSezT.Text = "-"
        '
        'Label209
        '
        Me.Label209.AutoSize = True
        Me.Label209.Location = New System.Drawing.Point(127, 43)
        Me.Label209.Name = "Label209"
        Me.Label209.Size = New System.Drawing.Size(48, 13)
        Me.Label209.TabIndex = 56
        Me.Label209.Text = "Inerzia Z"
        '
        'Label210
        '
        Me.Label210.AutoSize = True
        Me.Label210.Location = New System.Drawing.Point(127, 16)
        Me.Label210.Name = "Label210"
        Me.Label210.Size = New System.Drawing.Size(48, 13)
        Me.Label210.TabIndex = 55
        Me.Label210.Text = "Inerzia Y"
        '
        'Label211
        '
        Me.Label211.AutoSize = True
        Me.Label211.Location = New System.Drawing.Point(9, 16)
        Me.Label211.Name = "Label211"
        Me.Label211.Size = New System.Drawing.Size(29, 13)
        Me.Label211.TabIndex = 54
        Me.Label211.Text = "Area"
        '
        'Label212
        '
        Me.Label212.AutoSize = True
        Me.Label212.Location = New System.Drawing.Point(9, 43)
        Me.Label212.Name = "Label212"
        Me.Label212.Size = New System.Drawing.Size(48, 13)
        Me.Label212.TabIndex = 53
        Me.Label212.Text = "Inerzia X"
        '
        'Button56
        '
        Me.Button56.Location = New System.Drawing.Point(8, 285)
        Me.Button56.Name = "Button56"
        Me.Button56.Size = New System.Drawing.Size(109, 25)
        Me.Button56.TabIndex = 75
        Me.Button56.Text = "Elimina Sezione"
        Me.Button56.UseVisualStyleBackColor = True
        '
        'Button57
        '
        Me.Button57.Location = New System.Drawing.Point(8, 254)
        Me.Button57.Name = "Button57"
        Me.Button57.Size = New System.Drawing.Size(109, 25)
        Me.Button57.TabIndex = 74
        Me.Button57.Text = "Salva Sezione"
        Me.Button57.UseVisualStyleBackColor = True
        '
        'Label173
        '
        Me.Label173.AutoSize = True
        Me.Label173.Location = New System.Drawing.Point(291, 94)
        Me.Label173.Name = "Label173"
        Me.Label173.Size = New System.Drawing.Size(20, 13)
        Me.Label173.TabIndex = 73
        Me.Label173.Text = "Sb"
        '
        'Label174
        '
        Me.Label174.AutoSize = True
        Me.Label174.Location = New System.Drawing.Point(254, 169)
        Me.Label174.Name = "Label174"
        Me.Label174.Size = New System.Drawing.Size(20, 13)
        Me.Label174.TabIndex = 72
        Me.Label174.Text = "Sh"
        '
        'Label175
        '
        Me.Label175.AutoSize = True
        Me.Label175.Location = New System.Drawing.Point(204, 142)
        Me.Label175.Name = "Label175"
        Me.Label175.Size = New System.Drawing.Size(15, 13)
        Me.Label175.TabIndex = 71
        Me.Label175.Text = "H"
        '
        'Label176
        '
        Me.Label176.AutoSize = True
        Me.Label176.Location = New System.Drawing.Point(276, 57)
        Me.Label176.Name = "Label176"
        Me.Label176.Size = New System.Drawing.Size(14, 13)
        Me.Label176.TabIndex = 70
        Me.Label176.Text = "B"
        '
        'TextBoxSpessAltT
        '
        Me.TextBoxSpessAltT.Location = New System.Drawing.Point(67, 214)
        Me.TextBoxSpessAltT.Name = "TextBoxSpessAltT"
        Me.TextBoxSpessAltT.Size = New System.Drawing.Size(59, 20)
        Me.TextBoxSpessAltT.TabIndex = 69
        '
        'Label177
        '
        Me.Label177.AutoSize = True
        Me.Label177.Location = New System.Drawing.Point(29, 214)
        Me.Label177.Name = "Label177"
        Me.Label177.Size = New System.Drawing.Size(20, 13)
        Me.Label177.TabIndex = 68
        Me.Label177.Text = "Sh"
        '
        'TextBoxSpessBaseT
        '
        Me.TextBoxSpessBaseT.Location = New System.Drawing.Point(67, 181)
        Me.TextBoxSpessBaseT.Name = "TextBoxSpessBaseT"
        Me.TextBoxSpessBaseT.Size = New System.Drawing.Size(59, 20)
        Me.TextBoxSpessBaseT.TabIndex = 67
        '
        'Label178
        '
        Me.Label178.AutoSize = True
        Me.Label178.Location = New System.Drawing.Point(29, 181)
        Me.Label178.Name = "Label178"
        Me.Label178.Size = New System.Drawing.Size(20, 13)
        Me.Label178.TabIndex = 66
        Me.Label178.Text = "Sb"
        '
        'TextBoxAltT
        '
        Me.TextBoxAltT.Location = New System.Drawing.Point(67, 139)
        Me.TextBoxAltT.Name = "TextBoxAltT"
        Me.TextBoxAltT.Size = New System.Drawing.Size(59, 20)
        Me.TextBoxAltT.TabIndex = 65
        '
        'Label179
        '
        Me.Label179.AutoSize = True
        Me.Label179.Location = New System.Drawing.Point(32, 146)
        Me.Label179.Name = "Label179"
        Me.Label179.Size = New System.Drawing.Size(15, 13)
        Me.Label179.TabIndex = 64
        Me.Label179.Text = "H"
        '
        'TextBoxBaseT
        '
        Me.TextBoxBaseT.Location = New System.Drawing.Point(67, 106)
        Me.TextBoxBaseT.Name = "TextBoxBaseT"
        Me.TextBoxBaseT.Size = New System.Drawing.Size(59, 20)
        Me.TextBoxBaseT.TabIndex = 63
        '
        'Label180
        '
        Me.Label180.AutoSize = True
        Me.Label180.Location = New System.Drawing.Point(32, 113)
        Me.Label180.Name = "Label180"
        Me.Label180.Size = New System.Drawing.Size(14, 13)
        Me.Label180.TabIndex = 62
        Me.Label180.Text = "B"
        '
        'ComboBoxSezPresT
        '
        Me.ComboBoxSezPresT.FormattingEnabled = True
        Me.ComboBoxSezPresT.Location = New System.Drawing.Point(235, 22)
        Me.ComboBoxSezPresT.Name = "ComboBoxSezPresT"
        Me.ComboBoxSezPresT.Size = New System.Drawing.Size(102, 21)
        Me.ComboBoxSezPresT.TabIndex = 61
        '
        'Label181
        '
        Me.Label181.AutoSize = True
        Me.Label181.Location = New System.Drawing.Point(184, 25)
        Me.Label181.Name = "Label181"
        Me.Label181.Size = New System.Drawing.Size(45, 13)
        Me.Label181.TabIndex = 60
        Me.Label181.Text = "Sezione"
        '
        'TextBoxNomeSezT
        '
        Me.TextBoxNomeSezT.Location = New System.Drawing.Point(73, 22)
        Me.TextBoxNomeSezT.Name = "TextBoxNomeSezT"
        Me.TextBoxNomeSezT.Size = New System.Drawing.Size(102, 20)
        Me.TextBoxNomeSezT.TabIndex = 59
        '
        'Label182
        '
        Me.Label182.AutoSize = True
        Me.Label182.Location = New System.Drawing.Point(32, 24)
        Me.Label182.Name = "Label182"
        Me.Label182.Size = New System.Drawing.Size(35, 13)
        Me.Label182.TabIndex = 58
        Me.Label182.Text = "Nome"
        '
        'TabPage22
        '
        Me.TabPage22.Controls.Add(Me.Label253)
        Me.TabPage22.Controls.Add(Me.Label254)
        Me.TabPage22.Controls.Add(Me.Label251)
        Me.TabPage22.Controls.Add(Me.Label252)
        Me.TabPage22.Controls.Add(Me.GroupBox31)
        Me.TabPage22.Controls.Add(Me.Button58)
        Me.TabPage22.Controls.Add(Me.Button59)
        Me.TabPage22.Controls.Add(Me.Label183)
        Me.TabPage22.Controls.Add(Me.Label184)
        Me.TabPage22.Controls.Add(Me.Label185)
        Me.TabPage22.Controls.Add(Me.Label186)
        Me.TabPage22.Controls.Add(Me.TextBoxSpessAltL)
        Me.TabPage22.Controls.Add(Me.Label187)
        Me.TabPage22.Controls.Add(Me.TextBoxSpessBaseL)
        Me.TabPage22.Controls.Add(Me.Label188)
        Me.TabPage22.Controls.Add(Me.TextBoxAltL)
        Me.TabPage22.Controls.Add(Me.Label189)
        Me.TabPage22.Controls.Add(Me.TextBoxBaseL)
        Me.TabPage22.Controls.Add(Me.Label190)
        Me.TabPage22.Controls.Add(Me.ComboBoxSezPresL)
        Me.TabPage22.Controls.Add(Me.Label191)
        Me.TabPage22.Controls.Add(Me.TextBoxNomeSezL)
        Me.TabPage22.Controls.Add(Me.Label192)
        Me.TabPage22.Location = New System.Drawing.Point(4, 22)
        Me.TabPage22.Name = "TabPage22"
        Me.TabPage22.Size = New System.Drawing.Size(402, 322)
        Me.TabPage22.TabIndex = 7
        Me.TabPage22.Text = "   L"
        Me.TabPage22.UseVisualStyleBackColor = True
        '
        'Label253
        '
        Me.Label253.AutoSize = True
        Me.Label253.Location = New System.Drawing.Point(136, 193)
        Me.Label253.Name = "Label253"
        Me.Label253.Size = New System.Drawing.Size(21, 13)
        Me.Label253.TabIndex = 98
        Me.Label253.Text = "cm"
        '
        'Label254
        '
        Me.Label254.AutoSize = True
        Me.Label254.Location = New System.Drawing.Point(136, 160)
        Me.Label254.Name = "Label254"
        Me.Label254.Size = New System.Drawing.Size(21, 13)
        Me.Label254.TabIndex = 97
        Me.Label254.Text = "cm"
        '
        'Label251
        '
        Me.Label251.AutoSize = True
        Me.Label251.Location = New System.Drawing.Point(136, 118)
        Me.Label251.Name = "Label251"
        Me.Label251.Size = New System.Drawing.Size(21, 13)
        Me.Label251.TabIndex = 96
        Me.Label251.Text = "cm"
        '
        'Label252
        '
        Me.Label252.AutoSize = True
        Me.Label252.Location = New System.Drawing.Point(136, 85)
        Me.Label252.Name = "Label252"
        Me.Label252.Size = New System.Drawing.Size(21, 13)
        Me.Label252.TabIndex = 95
        Me.Label252.Text = "cm"
        '
        'GroupBox31
        '
        Me.GroupBox31.Controls.Add(Me.LabelInerziaYSezL)
        Me.GroupBox31.Controls.Add(Me.LabelInerziaZSezL)
        Me.GroupBox31.Controls.Add(Me.LabelAreaSezL)
        Me.GroupBox31.Controls.Add(Me.LabelInerziaXSezL)
        Me.GroupBox31.Controls.Add(Me.Label213)
        Me.GroupBox31.Controls.Add(Me.Label214)
        Me.GroupBox31.Controls.Add(Me.Label215)
        Me.GroupBox31.Controls.Add(Me.Label216)
        Me.GroupBox31.Location = New System.Drawing.Point(148, 248)
        Me.GroupBox31.Name = "GroupBox31"
        Me.GroupBox31.Size = New System.Drawing.Size(240, 69)
        Me.GroupBox31.TabIndex = 94
        Me.GroupBox31.TabStop = False
        Me.GroupBox31.Text = "Caratteristiche (cm)"
        '
        'LabelInerziaYSezL
        '
        Me.LabelInerziaYSezL.AutoSize = True
        Me.LabelInerziaYSezL.Location = New System.Drawing.Point(181, 16)
        Me.LabelInerziaYSezL.Name = "LabelInerziaYSezL"
        Me.LabelInerziaYSezL.Size = New System.Drawing.Size(10, 13)
        Me.LabelInerziaYSezL.TabIndex = 64
        Me.LabelInerziaYSezL.Text = "-"
        '
        'LabelInerziaZSezL
        '
        Me.LabelInerziaZSezL.AutoSize = True
        Me.LabelInerziaZSezL.Location = New System.Drawing.Point(181, 43)
        Me.LabelInerziaZSezL.Name = "LabelInerziaZSezL"
        Me.LabelInerziaZSezL.Size = New System.Drawing.Size(10, 13)
        Me.LabelInerziaZSezL.TabIndex = 63
        Me.LabelInerziaZSezL.Text = "-"
        '
        'LabelAreaSezL
        '
        Me.LabelAreaSezL.AutoSize = True
        Me.LabelAreaSezL.Location = New System.Drawing.Point(69, 16)
        Me.LabelAreaSezL.Name = "LabelAreaSezL"
        Me.LabelAreaSezL.Size = New System.Drawing.Size(10, 13)
        Me.LabelAreaSezL.TabIndex = 62
        Me.LabelAreaSezL.Text = "-"
        '
        'LabelInerziaXSezL
        '
        Me.LabelInerziaXSezL.AutoSize = True
        Me.LabelInerziaXSezL.Location = New System.Drawing.Point(69, 43)
        Me.LabelInerziaXSezL.Name = "LabelInerziaXSezL"
        Me.LabelInerziaXSezL.Size = New System.Drawing.Size(10, 13)
        Me.LabelInerziaXSezL.TabIndex = 61
        Me.LabelInerziaXSezL.Text = "-"
        '
        'Label213
        '
        Me.Label213.AutoSize = True
        Me.Label213.Location = New System.Drawing.Point(127, 43)
        Me.Label213.Name = "Label213"
        Me.Label213.Size = New System.Drawing.Size(48, 13)
        Me.Label213.TabIndex = 56
        Me.Label213.Text = "Inerzia Z"
        '
        'Label214
        '
        Me.Label214.AutoSize = True
        Me.Label214.Location = New System.Drawing.Point(127, 16)
        Me.Label214.Name = "Label214"
        Me.Label214.Size = New System.Drawing.Size(48, 13)
        Me.Label214.TabIndex = 55
        Me.Label214.Text = "Inerzia Y"
        '
        'Label215
        '
        Me.Label215.AutoSize = True
        Me.Label215.Location = New System.Drawing.Point(9, 16)
        Me.Label215.Name = "Label215"
        Me.Label215.Size = New System.Drawing.Size(29, 13)
        Me.Label215.TabIndex = 54
        Me.Label215.Text = "Area"
        '
        'Label216
        '
        Me.Label216.AutoSize = True
        Me.Label216.Location = New System.Drawing.Point(9, 43)
        Me.Label216.Name = "Label216"
        Me.Label216.Size = New System.Drawing.Size(48, 13)
        Me.Label216.TabIndex = 53
        Me.Label216.Text = "Inerzia X"
        '
        'Button58
        '
        Me.Button58.Location = New System.Drawing.Point(21, 292)
        Me.Button58.Name = "Button58"
        Me.Button58.Size = New System.Drawing.Size(109, 25)
        Me.Button58.TabIndex = 93
        Me.Button58.Text = "Elimina Sezione"
        Me.Button58.UseVisualStyleBackColor = True
        '
        'Button59
        '
        Me.Button59.Location = New System.Drawing.Point(21, 261)
        Me.Button59.Name = "Button59"
        Me.Button59.Size = New System.Drawing.Size(109, 25)
        Me.Button59.TabIndex = 92
        Me.Button59.Text = "Salva Sezione"
        Me.Button59.UseVisualStyleBackColor = True
        '
        'Label183
        '
        Me.Label183.AutoSize = True
        Me.Label183.Location = New System.Drawing.Point(306, 181)
        Me.Label183.Name = "Label183"
        Me.Label183.Size = New System.Drawing.Size(20, 13)
        Me.Label183.TabIndex = 91
        Me.Label183.Text = "Sb"
        '
        'Label184
        '
        Me.Label184.AutoSize = True
        Me.Label184.Location = New System.Drawing.Point(256, 169)
        Me.Label184.Name = "Label184"
        Me.Label184.Size = New System.Drawing.Size(20, 13)
        Me.Label184.TabIndex = 90
        Me.Label184.Text = "Sh"
        '
        'Label185
        '
        Me.Label185.AutoSize = True
        Me.Label185.Location = New System.Drawing.Point(204, 143)
        Me.Label185.Name = "Label185"
        Me.Label185.Size = New System.Drawing.Size(15, 13)
        Me.Label185.TabIndex = 89
        Me.Label185.Text = "H"
        '
        'Label186
        '
        Me.Label186.AutoSize = True
        Me.Label186.Location = New System.Drawing.Point(272, 222)
        Me.Label186.Name = "Label186"
        Me.Label186.Size = New System.Drawing.Size(14, 13)
        Me.Label186.TabIndex = 88
        Me.Label186.Text = "B"
        '
        'TextBoxSpessAltL
        '
        Me.TextBoxSpessAltL.Location = New System.Drawing.Point(69, 193)
        Me.TextBoxSpessAltL.Name = "TextBoxSpessAltL"
        Me.TextBoxSpessAltL.Size = New System.Drawing.Size(61, 20)
        Me.TextBoxSpessAltL.TabIndex = 87
        '
        'Label187
        '
        Me.Label187.AutoSize = True
        Me.Label187.Location = New System.Drawing.Point(31, 193)
        Me.Label187.Name = "Label187"
        Me.Label187.Size = New System.Drawing.Size(20, 13)
        Me.Label187.TabIndex = 86
        Me.Label187.Text = "Sh"
        '
        'TextBoxSpessBaseL
        '
        Me.TextBoxSpessBaseL.Location = New System.Drawing.Point(69, 160)
        Me.TextBoxSpessBaseL.Name = "TextBoxSpessBaseL"
        Me.TextBoxSpessBaseL.Size = New System.Drawing.Size(61, 20)
        Me.TextBoxSpessBaseL.TabIndex = 85
        '
        'Label188
        '
        Me.Label188.AutoSize = True
        Me.Label188.Location = New System.Drawing.Point(31, 160)
        Me.Label188.Name = "Label188"
        Me.Label188.Size = New System.Drawing.Size(20, 13)
        Me.Label188.TabIndex = 84
        Me.Label188.Text = "Sb"
        '
        'TextBoxAltL
        '
        Me.TextBoxAltL.Location = New System.Drawing.Point(69, 118)
        Me.TextBoxAltL.Name = "TextBoxAltL"
        Me.TextBoxAltL.Size = New System.Drawing.Size(61, 20)
        Me.TextBoxAltL.TabIndex = 83
        '
        'Label189
        '
        Me.Label189.AutoSize = True
        Me.Label189.Location = New System.Drawing.Point(18, 118)
        Me.Label189.Name = "Label189"
        Me.Label189.Size = New System.Drawing.Size(15, 13)
        Me.Label189.TabIndex = 82
        Me.Label189.Text = "H"
    End Sub

#End Region

End Class
End Namespace
