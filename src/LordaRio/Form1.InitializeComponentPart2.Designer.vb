Imports System.Math
Imports System.Drawing.Drawing2D
Imports Microsoft.Office.Interop
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Runtime
Imports System.Globalization.CultureInfo
Imports System.Data.SqlClient

Namespace LordaRio
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " TabPage/Menu/ToolBar "

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()

        '
        'TextBoxScalaDeformZ
        '
        Me.TextBoxScalaDeformZ.Name = "TextBoxScalaDeformZ"
        Me.TextBoxScalaDeformZ.Size = New System.Drawing.Size(38, 20)
        Me.TextBoxScalaDeformZ.TabIndex = 28

        '
        'Button61
        '
        Me.Button61.Location = New System.Drawing.Point(258, 83)
        Me.Button61.Name = "Button61"
        Me.Button61.Size = New System.Drawing.Size(114, 32)
        Me.Button61.TabIndex = 27
        Me.Button61.Text = "Elimina Deformata"
        Me.Button61.UseVisualStyleBackColor = True

        '
        'Button62
        '
        Me.Button62.Location = New System.Drawing.Point(258, 34)
        Me.Button62.Name = "Button62"
        Me.Button62.Size = New System.Drawing.Size(114, 32)
        Me.Button62.TabIndex = 26
        Me.Button62.Text = "Disegna Deformata"
        Me.Button62.UseVisualStyleBackColor = True

        '
        'Label124
        '
        Me.Label124.AutoSize = True
        Me.Label124.Location = New System.Drawing.Point(7, 34)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(54, 13)
        Me.Label124.TabIndex = 25
        Me.Label124.Text = "Scala XY:"

        '
        'Button34
        '
        Me.Button34.Location = New System.Drawing.Point(138, 83)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(114, 32)
        Me.Button34.TabIndex = 24
        Me.Button34.Text = "Elimina Spostata"
        Me.Button34.UseVisualStyleBackColor = True

        '
        'Button35
        '
        Me.Button35.Location = New System.Drawing.Point(138, 34)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(114, 32)
        Me.Button35.TabIndex = 23
        Me.Button35.Text = "Disegna Spostata"
        Me.Button35.UseVisualStyleBackColor = True

        '
        'TextBoxScalaDeformXY
        '
        Me.TextBoxScalaDeformXY.Location = New System.Drawing.Point(67, 31)
        Me.TextBoxScalaDeformXY.Name = "TextBoxScalaDeformXY"
        Me.TextBoxScalaDeformXY.Size = New System.Drawing.Size(38, 20)
        Me.TextBoxScalaDeformXY.TabIndex = 17

        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Label122)
        Me.GroupBox16.Controls.Add(Me.Label128)
        Me.GroupBox16.Controls.Add(Me.Label46)
        Me.GroupBox16.Controls.Add(Me.Label108)
        Me.GroupBox16.Controls.Add(Me.Label43)
        Me.GroupBox16.Controls.Add(Me.Label41)
        Me.GroupBox16.Controls.Add(Me.Button27)
        Me.GroupBox16.Controls.Add(Me.Button19)
        Me.GroupBox16.Controls.Add(Me.TextBoxScalaDiagrMz)
        Me.GroupBox16.Controls.Add(Me.TextBoxScalaDiagrTz)
        Me.GroupBox16.Controls.Add(Me.TextBoxScalaDiagrTy)
        Me.GroupBox16.Controls.Add(Me.TextBoxScalaDiagrMy)
        Me.GroupBox16.Controls.Add(Me.TextBoxScalaDiagrMx)
        Me.GroupBox16.Controls.Add(Me.TextBoxScalaDiagrN)
        Me.GroupBox16.Location = New System.Drawing.Point(11, 74)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(385, 124)
        Me.GroupBox16.TabIndex = 17
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Diagrammi di Sollecitazione"

        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Location = New System.Drawing.Point(249, 60)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(54, 13)
        Me.Label122.TabIndex = 30
        Me.Label122.Text = "Scala Mz:"

        '
        'Label128
        '
        Me.Label128.AutoSize = True
        Me.Label128.Location = New System.Drawing.Point(249, 38)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(52, 13)
        Me.Label128.TabIndex = 29
        Me.Label128.Text = "Scala Tz:"

        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(128, 60)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(54, 13)
        Me.Label46.TabIndex = 28
        Me.Label46.Text = "Scala My:"

        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Location = New System.Drawing.Point(128, 38)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(52, 13)
        Me.Label108.TabIndex = 27
        Me.Label108.Text = "Scala Ty:"

        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(7, 60)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(54, 13)
        Me.Label43.TabIndex = 26
        Me.Label43.Text = "Scala Mx:"

        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(7, 38)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(48, 13)
        Me.Label41.TabIndex = 25
        Me.Label41.Text = "Scala N:"

        '
        'Button27
        '
        Me.Button27.Location = New System.Drawing.Point(138, 83)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(114, 32)
        Me.Button27.TabIndex = 24
        Me.Button27.Text = "Elimina Diagrammi"
        Me.Button27.UseVisualStyleBackColor = True

        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(10, 83)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(114, 32)
        Me.Button19.TabIndex = 23
        Me.Button19.Text = "Disegna Diagrammi"
        Me.Button19.UseVisualStyleBackColor = True

        '
        'TextBoxScalaDiagrMz
        '
        Me.TextBoxScalaDiagrMz.Location = New System.Drawing.Point(312, 57)
        Me.TextBoxScalaDiagrMz.Name = "TextBoxScalaDiagrMz"
        Me.TextBoxScalaDiagrMz.Size = New System.Drawing.Size(52, 20)
        Me.TextBoxScalaDiagrMz.TabIndex = 22

        '
        'TextBoxScalaDiagrTz
        '
        Me.TextBoxScalaDiagrTz.Location = New System.Drawing.Point(312, 31)
        Me.TextBoxScalaDiagrTz.Name = "TextBoxScalaDiagrTz"
        Me.TextBoxScalaDiagrTz.Size = New System.Drawing.Size(52, 20)
        Me.TextBoxScalaDiagrTz.TabIndex = 21

        '
        'TextBoxScalaDiagrTy
        '
        Me.TextBoxScalaDiagrTy.Location = New System.Drawing.Point(191, 31)
        Me.TextBoxScalaDiagrTy.Name = "TextBoxScalaDiagrTy"
        Me.TextBoxScalaDiagrTy.Size = New System.Drawing.Size(52, 20)
        Me.TextBoxScalaDiagrTy.TabIndex = 20

        '
        'TextBoxScalaDiagrMy
        '
        Me.TextBoxScalaDiagrMy.Location = New System.Drawing.Point(191, 57)
        Me.TextBoxScalaDiagrMy.Name = "TextBoxScalaDiagrMy"
        Me.TextBoxScalaDiagrMy.Size = New System.Drawing.Size(52, 20)
        Me.TextBoxScalaDiagrMy.TabIndex = 19

        '
        'TextBoxScalaDiagrMx
        '
        Me.TextBoxScalaDiagrMx.Location = New System.Drawing.Point(70, 57)
        Me.TextBoxScalaDiagrMx.Name = "TextBoxScalaDiagrMx"
        Me.TextBoxScalaDiagrMx.Size = New System.Drawing.Size(52, 20)
        Me.TextBoxScalaDiagrMx.TabIndex = 18

        '
        'TextBoxScalaDiagrN
        '
        Me.TextBoxScalaDiagrN.Location = New System.Drawing.Point(70, 31)
        Me.TextBoxScalaDiagrN.Name = "TextBoxScalaDiagrN"
        Me.TextBoxScalaDiagrN.Size = New System.Drawing.Size(52, 20)
        Me.TextBoxScalaDiagrN.TabIndex = 17

        '
        'TabPage18
        '
        Me.TabPage18.Controls.Add(Me.Label139)
        Me.TabPage18.Controls.Add(Me.Button29)
        Me.TabPage18.Controls.Add(Me.GroupBox24)
        Me.TabPage18.Controls.Add(Me.TextBoxNumSpostModal)
        Me.TabPage18.Controls.Add(Me.GroupBox21)
        Me.TabPage18.Controls.Add(Me.TextBoxScalaDeformMdl)
        Me.TabPage18.Controls.Add(Me.Label39)
        Me.TabPage18.Controls.Add(Me.Button43)
        Me.TabPage18.Controls.Add(Me.Button42)
        Me.TabPage18.Location = New System.Drawing.Point(4, 22)
        Me.TabPage18.Name = "TabPage18"
        Me.TabPage18.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage18.Size = New System.Drawing.Size(420, 381)
        Me.TabPage18.TabIndex = 1
        Me.TabPage18.Text = "Analisi Modale"
        Me.TabPage18.UseVisualStyleBackColor = True

        '
        'Label139
        '
        Me.Label139.AutoSize = True
        Me.Label139.Location = New System.Drawing.Point(39, 146)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(67, 13)
        Me.Label139.TabIndex = 38
        Me.Label139.Text = "N° Spostate:"

        '
        'Button29
        '
        Me.Button29.Location = New System.Drawing.Point(213, 110)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(183, 23)
        Me.Button29.TabIndex = 22
        Me.Button29.Text = "Spostate modali"
        Me.Button29.UseVisualStyleBackColor = True

        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.Label257)
        Me.GroupBox24.Controls.Add(Me.Label258)
        Me.GroupBox24.Controls.Add(Me.Button45)
        Me.GroupBox24.Controls.Add(Me.ProgressBar2)
        Me.GroupBox24.Location = New System.Drawing.Point(6, 18)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(390, 87)
        Me.GroupBox24.TabIndex = 39
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Text = "Analisi Modale Completa"

        '
        'Label257
        '
        Me.Label257.AutoSize = True
        Me.Label257.Location = New System.Drawing.Point(187, 54)
        Me.Label257.Name = "Label257"
        Me.Label257.Size = New System.Drawing.Size(10, 13)
        Me.Label257.TabIndex = 29
        Me.Label257.Text = "-"

        '
        'Label258
        '
        Me.Label258.AutoSize = True
        Me.Label258.Location = New System.Drawing.Point(6, 54)
        Me.Label258.Name = "Label258"
        Me.Label258.Size = New System.Drawing.Size(162, 13)
        Me.Label258.TabIndex = 28
        Me.Label258.Text = "Combinazione di carichi ATTIVA:"

        '
        'Button45
        '
        Me.Button45.Location = New System.Drawing.Point(6, 19)
        Me.Button45.Name = "Button45"
        Me.Button45.Size = New System.Drawing.Size(172, 23)
        Me.Button45.TabIndex = 26
        Me.Button45.Text = "Analisi Modale"
        Me.Button45.UseVisualStyleBackColor = True

        '
        'ProgressBar2
        '
        Me.ProgressBar2.Location = New System.Drawing.Point(201, 19)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(183, 23)
        Me.ProgressBar2.TabIndex = 20

        '
        'TextBoxNumSpostModal
        '
        Me.TextBoxNumSpostModal.Location = New System.Drawing.Point(113, 139)
        Me.TextBoxNumSpostModal.Name = "TextBoxNumSpostModal"
        Me.TextBoxNumSpostModal.Size = New System.Drawing.Size(38, 20)
        Me.TextBoxNumSpostModal.TabIndex = 37

        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.Label129)
        Me.GroupBox21.Controls.Add(Me.Button48)
        Me.GroupBox21.Controls.Add(Me.Label131)
        Me.GroupBox21.Enabled = False
        Me.GroupBox21.Location = New System.Drawing.Point(6, 195)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(390, 54)
        Me.GroupBox21.TabIndex = 36
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "Masse Modali eccitate"

        '
        'Label129
        '
        Me.Label129.AutoSize = True
        Me.Label129.Location = New System.Drawing.Point(61, 27)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(131, 13)
        Me.Label129.TabIndex = 30
        Me.Label129.Text = "Modi con massa>85% ---->"

        '
        'Button48
        '
        Me.Button48.Location = New System.Drawing.Point(251, 17)
        Me.Button48.Name = "Button48"
        Me.Button48.Size = New System.Drawing.Size(127, 33)
        Me.Button48.TabIndex = 34
        Me.Button48.Text = "Massa partecipante"
        Me.Button48.UseVisualStyleBackColor = True

        '
        'Label131
        '
        Me.Label131.AutoSize = True
        Me.Label131.Location = New System.Drawing.Point(198, 27)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(10, 13)
        Me.Label131.TabIndex = 33
        Me.Label131.Text = "-"

        '
        'TextBoxScalaDeformMdl
        '
        Me.TextBoxScalaDeformMdl.Location = New System.Drawing.Point(110, 113)
        Me.TextBoxScalaDeformMdl.Name = "TextBoxScalaDeformMdl"
        Me.TextBoxScalaDeformMdl.Size = New System.Drawing.Size(41, 20)
        Me.TextBoxScalaDeformMdl.TabIndex = 23

        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(69, 120)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(37, 13)
        Me.Label39.TabIndex = 27
        Me.Label39.Text = "Scala:"

        '
        'Button43
        '
        Me.Button43.Location = New System.Drawing.Point(213, 137)
        Me.Button43.Name = "Button43"
        Me.Button43.Size = New System.Drawing.Size(183, 23)
        Me.Button43.TabIndex = 24
        Me.Button43.Text = "Elimina spostate Modali"
        Me.Button43.UseVisualStyleBackColor = True

        '
        'Button42
        '
        Me.Button42.Enabled = False
        Me.Button42.Location = New System.Drawing.Point(213, 166)
        Me.Button42.Name = "Button42"
        Me.Button42.Size = New System.Drawing.Size(183, 23)
        Me.Button42.TabIndex = 21
        Me.Button42.Text = "Esporta Valori in Excel "
        Me.Button42.UseVisualStyleBackColor = True

        '
        'TabPage23
        '
        Me.TabPage23.Controls.Add(Me.ComboBoxCalcCombcar)
        Me.TabPage23.Controls.Add(Me.Label229)
        Me.TabPage23.Controls.Add(Me.GroupBox33)
        Me.TabPage23.Location = New System.Drawing.Point(4, 22)
        Me.TabPage23.Name = "TabPage23"
        Me.TabPage23.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage23.Size = New System.Drawing.Size(420, 381)
        Me.TabPage23.TabIndex = 2
        Me.TabPage23.Text = "Comb. di carichi"
        Me.TabPage23.UseVisualStyleBackColor = True

        '
        'ComboBoxCalcCombcar
        '
        Me.ComboBoxCalcCombcar.FormattingEnabled = True
        Me.ComboBoxCalcCombcar.Location = New System.Drawing.Point(174, 9)
        Me.ComboBoxCalcCombcar.Name = "ComboBoxCalcCombcar"
        Me.ComboBoxCalcCombcar.Size = New System.Drawing.Size(236, 21)
        Me.ComboBoxCalcCombcar.TabIndex = 110

        '
        'Label229
        '
        Me.Label229.AutoSize = True
        Me.Label229.Location = New System.Drawing.Point(12, 9)
        Me.Label229.Name = "Label229"
        Me.Label229.Size = New System.Drawing.Size(145, 13)
        Me.Label229.TabIndex = 109
        Me.Label229.Text = "Combinazione di carico attiva"

        '
        'GroupBox33
        '
        Me.GroupBox33.Controls.Add(Me.ButtonViewComboLoads)
        Me.GroupBox33.Controls.Add(Me.Button46)
        Me.GroupBox33.Controls.Add(Me.Label263)
        Me.GroupBox33.Controls.Add(Me.Label264)
        Me.GroupBox33.Controls.Add(Me.TextBoxMoltCombCar10)
        Me.GroupBox33.Controls.Add(Me.TextBoxMoltCombCar9)
        Me.GroupBox33.Controls.Add(Me.Label265)
        Me.GroupBox33.Controls.Add(Me.Label266)
        Me.GroupBox33.Controls.Add(Me.ComboBoxCombCar10)
        Me.GroupBox33.Controls.Add(Me.ComboBoxCombCar9)
        Me.GroupBox33.Controls.Add(Me.Label259)
        Me.GroupBox33.Controls.Add(Me.Label260)
        Me.GroupBox33.Controls.Add(Me.TextBoxMoltCombCar8)
        Me.GroupBox33.Controls.Add(Me.TextBoxMoltCombCar7)
        Me.GroupBox33.Controls.Add(Me.Label261)
        Me.GroupBox33.Controls.Add(Me.Label262)
        Me.GroupBox33.Controls.Add(Me.ComboBoxCombCar8)
        Me.GroupBox33.Controls.Add(Me.ComboBoxCombCar7)
        Me.GroupBox33.Controls.Add(Me.TextBoxNomeCombCar)
        Me.GroupBox33.Controls.Add(Me.Label226)
        Me.GroupBox33.Controls.Add(Me.Label225)
        Me.GroupBox33.Controls.Add(Me.Label227)
        Me.GroupBox33.Controls.Add(Me.ComboBoxCombCar)
        Me.GroupBox33.Controls.Add(Me.Label228)
        Me.GroupBox33.Controls.Add(Me.Button64)
        Me.GroupBox33.Controls.Add(Me.Label223)
        Me.GroupBox33.Controls.Add(Me.Button63)
        Me.GroupBox33.Controls.Add(Me.Label224)
        Me.GroupBox33.Controls.Add(Me.Label201)
        Me.GroupBox33.Controls.Add(Me.Label222)
        Me.GroupBox33.Controls.Add(Me.Label132)
        Me.GroupBox33.Controls.Add(Me.Label221)
        Me.GroupBox33.Controls.Add(Me.Label217)
        Me.GroupBox33.Controls.Add(Me.TextBoxMoltCombCar6)
        Me.GroupBox33.Controls.Add(Me.Label218)
        Me.GroupBox33.Controls.Add(Me.TextBoxMoltCombCar5)
        Me.GroupBox33.Controls.Add(Me.Label219)
        Me.GroupBox33.Controls.Add(Me.TextBoxMoltCombCar4)
        Me.GroupBox33.Controls.Add(Me.Label220)
        Me.GroupBox33.Controls.Add(Me.TextBoxMoltCombCar3)
        Me.GroupBox33.Controls.Add(Me.ComboBoxCombCar1)
        Me.GroupBox33.Controls.Add(Me.TextBoxMoltCombCar2)
        Me.GroupBox33.Controls.Add(Me.ComboBoxCombCar2)
        Me.GroupBox33.Controls.Add(Me.TextBoxMoltCombCar1)
        Me.GroupBox33.Controls.Add(Me.ComboBoxCombCar3)
        Me.GroupBox33.Controls.Add(Me.ComboBoxCombCar6)
        Me.GroupBox33.Controls.Add(Me.ComboBoxCombCar4)
        Me.GroupBox33.Controls.Add(Me.ComboBoxCombCar5)
        Me.GroupBox33.Location = New System.Drawing.Point(6, 28)
        Me.GroupBox33.Name = "GroupBox33"
        Me.GroupBox33.Size = New System.Drawing.Size(404, 350)
        Me.GroupBox33.TabIndex = 107
        Me.GroupBox33.TabStop = False
        Me.GroupBox33.Text = "Combinazioni di Carichi"

        '
        'ButtonViewComboLoads
        '
        Me.ButtonViewComboLoads.Location = New System.Drawing.Point(212, 310)
        Me.ButtonViewComboLoads.Name = "ButtonViewComboLoads"
        Me.ButtonViewComboLoads.Size = New System.Drawing.Size(108, 34)
        Me.ButtonViewComboLoads.TabIndex = 121
        Me.ButtonViewComboLoads.Text = "View Comb Loads"
        Me.ButtonViewComboLoads.UseVisualStyleBackColor = True

        '
        'Button46
        '
        Me.Button46.Location = New System.Drawing.Point(326, 310)
        Me.Button46.Name = "Button46"
        Me.Button46.Size = New System.Drawing.Size(58, 34)
        Me.Button46.TabIndex = 122
        Me.Button46.Text = "No View"
        Me.Button46.UseVisualStyleBackColor = True

        '
        'Label263
        '
        Me.Label263.AutoSize = True
        Me.Label263.Location = New System.Drawing.Point(234, 288)
        Me.Label263.Name = "Label263"
        Me.Label263.Size = New System.Drawing.Size(75, 13)
        Me.Label263.TabIndex = 120
        Me.Label263.Text = "->    Fatt. Molt."

        '
        'Label264
        '
        Me.Label264.AutoSize = True
        Me.Label264.Location = New System.Drawing.Point(234, 262)
        Me.Label264.Name = "Label264"
        Me.Label264.Size = New System.Drawing.Size(75, 13)
        Me.Label264.TabIndex = 119
        Me.Label264.Text = "->    Fatt. Molt."

        '
        'TextBoxMoltCombCar10
        '
        Me.TextBoxMoltCombCar10.Location = New System.Drawing.Point(317, 282)
        Me.TextBoxMoltCombCar10.Name = "TextBoxMoltCombCar10"
        Me.TextBoxMoltCombCar10.Size = New System.Drawing.Size(51, 20)
        Me.TextBoxMoltCombCar10.TabIndex = 118

        '
        'TextBoxMoltCombCar9
        '
        Me.TextBoxMoltCombCar9.Location = New System.Drawing.Point(317, 256)
        Me.TextBoxMoltCombCar9.Name = "TextBoxMoltCombCar9"
        Me.TextBoxMoltCombCar9.Size = New System.Drawing.Size(51, 20)
        Me.TextBoxMoltCombCar9.TabIndex = 117

        '
        'Label265
        '
        Me.Label265.AutoSize = True
        Me.Label265.Location = New System.Drawing.Point(6, 263)
        Me.Label265.Name = "Label265"
        Me.Label265.Size = New System.Drawing.Size(75, 13)
        Me.Label265.TabIndex = 113
        Me.Label265.Text = "Carico/Load 9"

        '
        'Label266
        '
        Me.Label266.AutoSize = True
        Me.Label266.Location = New System.Drawing.Point(5, 289)
        Me.Label266.Name = "Label266"
        Me.Label266.Size = New System.Drawing.Size(81, 13)
        Me.Label266.TabIndex = 114
        Me.Label266.Text = "Carico/Load 10"

        '
        'ComboBoxCombCar10
        '
        Me.ComboBoxCombCar10.FormattingEnabled = True
        Me.ComboBoxCombCar10.Location = New System.Drawing.Point(101, 283)
        Me.ComboBoxCombCar10.Name = "ComboBoxCombCar10"
        Me.ComboBoxCombCar10.Size = New System.Drawing.Size(127, 21)
        Me.ComboBoxCombCar10.TabIndex = 116

        '
        'ComboBoxCombCar9
        '
        Me.ComboBoxCombCar9.FormattingEnabled = True
        Me.ComboBoxCombCar9.Location = New System.Drawing.Point(101, 256)
        Me.ComboBoxCombCar9.Name = "ComboBoxCombCar9"
        Me.ComboBoxCombCar9.Size = New System.Drawing.Size(127, 21)
        Me.ComboBoxCombCar9.TabIndex = 115

        '
        'Label259
        '
        Me.Label259.AutoSize = True
        Me.Label259.Location = New System.Drawing.Point(234, 236)
        Me.Label259.Name = "Label259"
        Me.Label259.Size = New System.Drawing.Size(75, 13)
        Me.Label259.TabIndex = 112
        Me.Label259.Text = "->    Fatt. Molt."

        '
        'Label260
        '
        Me.Label260.AutoSize = True
        Me.Label260.Location = New System.Drawing.Point(234, 210)
        Me.Label260.Name = "Label260"
        Me.Label260.Size = New System.Drawing.Size(75, 13)
        Me.Label260.TabIndex = 111
        Me.Label260.Text = "->    Fatt. Molt."

        '
        'TextBoxMoltCombCar8
        '
        Me.TextBoxMoltCombCar8.Location = New System.Drawing.Point(317, 230)
        Me.TextBoxMoltCombCar8.Name = "TextBoxMoltCombCar8"
        Me.TextBoxMoltCombCar8.Size = New System.Drawing.Size(51, 20)
        Me.TextBoxMoltCombCar8.TabIndex = 110

        '
        'TextBoxMoltCombCar7
        '
        Me.TextBoxMoltCombCar7.Location = New System.Drawing.Point(317, 204)
        Me.TextBoxMoltCombCar7.Name = "TextBoxMoltCombCar7"
        Me.TextBoxMoltCombCar7.Size = New System.Drawing.Size(51, 20)
        Me.TextBoxMoltCombCar7.TabIndex = 109

        '
        'Label261
        '
        Me.Label261.AutoSize = True
        Me.Label261.Location = New System.Drawing.Point(6, 211)
        Me.Label261.Name = "Label261"
        Me.Label261.Size = New System.Drawing.Size(75, 13)
        Me.Label261.TabIndex = 105
        Me.Label261.Text = "Carico/Load 7"

        '
        'Label262
        '
        Me.Label262.AutoSize = True
        Me.Label262.Location = New System.Drawing.Point(5, 237)
        Me.Label262.Name = "Label262"
        Me.Label262.Size = New System.Drawing.Size(75, 13)
        Me.Label262.TabIndex = 106
        Me.Label262.Text = "Carico/Load 8"

        '
        'ComboBoxCombCar8
        '
        Me.ComboBoxCombCar8.FormattingEnabled = True
        Me.ComboBoxCombCar8.Location = New System.Drawing.Point(101, 231)
        Me.ComboBoxCombCar8.Name = "ComboBoxCombCar8"
        Me.ComboBoxCombCar8.Size = New System.Drawing.Size(127, 21)
        Me.ComboBoxCombCar8.TabIndex = 108

        '
        'ComboBoxCombCar7
        '
        Me.ComboBoxCombCar7.FormattingEnabled = True
        Me.ComboBoxCombCar7.Location = New System.Drawing.Point(101, 204)
        Me.ComboBoxCombCar7.Name = "ComboBoxCombCar7"
        Me.ComboBoxCombCar7.Size = New System.Drawing.Size(127, 21)
        Me.ComboBoxCombCar7.TabIndex = 107

        '
        'TextBoxNomeCombCar
        '
        Me.TextBoxNomeCombCar.Location = New System.Drawing.Point(45, 17)
        Me.TextBoxNomeCombCar.Name = "TextBoxNomeCombCar"
        Me.TextBoxNomeCombCar.Size = New System.Drawing.Size(102, 20)
        Me.TextBoxNomeCombCar.TabIndex = 62

        '
        'Label226
        '
        Me.Label226.AutoSize = True
        Me.Label226.Location = New System.Drawing.Point(4, 19)
        Me.Label226.Name = "Label226"
        Me.Label226.Size = New System.Drawing.Size(35, 13)
        Me.Label226.TabIndex = 61
        Me.Label226.Text = "Nome"

        '
        'Label225
        '
        Me.Label225.AutoSize = True
        Me.Label225.Location = New System.Drawing.Point(172, 19)
        Me.Label225.Name = "Label225"
        Me.Label225.Size = New System.Drawing.Size(73, 13)
        Me.Label225.TabIndex = 63
        Me.Label225.Text = "Combinazione"

        '
        'Label227
        '
        Me.Label227.AutoSize = True
        Me.Label227.Location = New System.Drawing.Point(235, 182)
        Me.Label227.Name = "Label227"
        Me.Label227.Size = New System.Drawing.Size(75, 13)
        Me.Label227.TabIndex = 104
        Me.Label227.Text = "->    Fatt. Molt."

        '
        'ComboBoxCombCar
        '
        Me.ComboBoxCombCar.FormattingEnabled = True
        Me.ComboBoxCombCar.Location = New System.Drawing.Point(254, 16)
        Me.ComboBoxCombCar.Name = "ComboBoxCombCar"
        Me.ComboBoxCombCar.Size = New System.Drawing.Size(114, 21)
        Me.ComboBoxCombCar.TabIndex = 64

        '
        'Label228
        '
        Me.Label228.AutoSize = True
        Me.Label228.Location = New System.Drawing.Point(235, 156)
        Me.Label228.Name = "Label228"
        Me.Label228.Size = New System.Drawing.Size(75, 13)
        Me.Label228.TabIndex = 103
        Me.Label228.Text = "->    Fatt. Molt."

        '
        'Button64
        '
        Me.Button64.Location = New System.Drawing.Point(6, 310)
        Me.Button64.Name = "Button64"
        Me.Button64.Size = New System.Drawing.Size(80, 34)
        Me.Button64.TabIndex = 69
        Me.Button64.Text = "Save Comb Loads"
        Me.Button64.UseVisualStyleBackColor = True

        '
        'Label223
        '
        Me.Label223.AutoSize = True
        Me.Label223.Location = New System.Drawing.Point(235, 129)
        Me.Label223.Name = "Label223"
        Me.Label223.Size = New System.Drawing.Size(75, 13)
        Me.Label223.TabIndex = 102
        Me.Label223.Text = "->    Fatt. Molt."

        '
        'Button63
        '
        Me.Button63.Location = New System.Drawing.Point(92, 310)
        Me.Button63.Name = "Button63"
        Me.Button63.Size = New System.Drawing.Size(90, 34)
        Me.Button63.TabIndex = 70
        Me.Button63.Text = "Erase Combo Loads"
        Me.Button63.UseVisualStyleBackColor = True

        '
        'Label224
        '
        Me.Label224.AutoSize = True
        Me.Label224.Location = New System.Drawing.Point(235, 103)
        Me.Label224.Name = "Label224"
        Me.Label224.Size = New System.Drawing.Size(75, 13)
        Me.Label224.TabIndex = 101
        Me.Label224.Text = "->    Fatt. Molt."

        '
        'Label201
        '
        Me.Label201.AutoSize = True
        Me.Label201.Location = New System.Drawing.Point(6, 53)
        Me.Label201.Name = "Label201"
        Me.Label201.Size = New System.Drawing.Size(75, 13)
        Me.Label201.TabIndex = 79
        Me.Label201.Text = "Carico/Load 1"

        '
        'Label222
        '
        Me.Label222.AutoSize = True
        Me.Label222.Location = New System.Drawing.Point(235, 75)
        Me.Label222.Name = "Label222"
        Me.Label222.Size = New System.Drawing.Size(75, 13)
        Me.Label222.TabIndex = 100
        Me.Label222.Text = "->    Fatt. Molt."

        '
        'Label132
        '
        Me.Label132.AutoSize = True
        Me.Label132.Location = New System.Drawing.Point(6, 79)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(75, 13)
        Me.Label132.TabIndex = 81
        Me.Label132.Text = "Carico/Load 2"

        '
        'Label221
        '
        Me.Label221.AutoSize = True
        Me.Label221.Location = New System.Drawing.Point(235, 49)
        Me.Label221.Name = "Label221"
        Me.Label221.Size = New System.Drawing.Size(75, 13)
        Me.Label221.TabIndex = 99
        Me.Label221.Text = "->    Fatt. Molt."

        '
        'Label217
        '
        Me.Label217.AutoSize = True
        Me.Label217.Location = New System.Drawing.Point(6, 105)
        Me.Label217.Name = "Label217"
        Me.Label217.Size = New System.Drawing.Size(75, 13)
        Me.Label217.TabIndex = 82
        Me.Label217.Text = "Carico/Load 3"

        '
        'TextBoxMoltCombCar6
        '
        Me.TextBoxMoltCombCar6.Location = New System.Drawing.Point(318, 176)
        Me.TextBoxMoltCombCar6.Name = "TextBoxMoltCombCar6"
        Me.TextBoxMoltCombCar6.Size = New System.Drawing.Size(51, 20)
        Me.TextBoxMoltCombCar6.TabIndex = 98

        '
        'Label218
        '
        Me.Label218.AutoSize = True
        Me.Label218.Location = New System.Drawing.Point(7, 131)
        Me.Label218.Name = "Label218"
        Me.Label218.Size = New System.Drawing.Size(75, 13)
        Me.Label218.TabIndex = 83
        Me.Label218.Text = "Carico/Load 4"

        '
        'TextBoxMoltCombCar5
        '
        Me.TextBoxMoltCombCar5.Location = New System.Drawing.Point(318, 150)
        Me.TextBoxMoltCombCar5.Name = "TextBoxMoltCombCar5"
        Me.TextBoxMoltCombCar5.Size = New System.Drawing.Size(51, 20)
        Me.TextBoxMoltCombCar5.TabIndex = 97

        '
        'Label219
        '
        Me.Label219.AutoSize = True
        Me.Label219.Location = New System.Drawing.Point(7, 157)
        Me.Label219.Name = "Label219"
        Me.Label219.Size = New System.Drawing.Size(75, 13)
        Me.Label219.TabIndex = 84
        Me.Label219.Text = "Carico/Load 5"

        '
        'TextBoxMoltCombCar4
        '
        Me.TextBoxMoltCombCar4.Location = New System.Drawing.Point(318, 124)
        Me.TextBoxMoltCombCar4.Name = "TextBoxMoltCombCar4"
        Me.TextBoxMoltCombCar4.Size = New System.Drawing.Size(51, 20)
        Me.TextBoxMoltCombCar4.TabIndex = 96

        '
        'Label220
        '
        Me.Label220.AutoSize = True
        Me.Label220.Location = New System.Drawing.Point(6, 183)
        Me.Label220.Name = "Label220"
        Me.Label220.Size = New System.Drawing.Size(75, 13)
        Me.Label220.TabIndex = 86
        Me.Label220.Text = "Carico/Load 6"

        '
        'TextBoxMoltCombCar3
        '
        Me.TextBoxMoltCombCar3.Location = New System.Drawing.Point(318, 98)
        Me.TextBoxMoltCombCar3.Name = "TextBoxMoltCombCar3"
        Me.TextBoxMoltCombCar3.Size = New System.Drawing.Size(51, 20)
        Me.TextBoxMoltCombCar3.TabIndex = 95

        '
        'ComboBoxCombCar1
        '
        Me.ComboBoxCombCar1.Enabled = False
        Me.ComboBoxCombCar1.FormattingEnabled = True
        Me.ComboBoxCombCar1.Location = New System.Drawing.Point(102, 43)
        Me.ComboBoxCombCar1.Name = "ComboBoxCombCar1"
        Me.ComboBoxCombCar1.Size = New System.Drawing.Size(127, 21)
        Me.ComboBoxCombCar1.TabIndex = 87

        '
        'TextBoxMoltCombCar2
        '
        Me.TextBoxMoltCombCar2.Location = New System.Drawing.Point(318, 72)
        Me.TextBoxMoltCombCar2.Name = "TextBoxMoltCombCar2"
        Me.TextBoxMoltCombCar2.Size = New System.Drawing.Size(51, 20)
        Me.TextBoxMoltCombCar2.TabIndex = 94

        '
        'ComboBoxCombCar2
        '
        Me.ComboBoxCombCar2.FormattingEnabled = True
        Me.ComboBoxCombCar2.Location = New System.Drawing.Point(102, 69)
        Me.ComboBoxCombCar2.Name = "ComboBoxCombCar2"
        Me.ComboBoxCombCar2.Size = New System.Drawing.Size(127, 21)
        Me.ComboBoxCombCar2.TabIndex = 88

        '
        'TextBoxMoltCombCar1
        '
        Me.TextBoxMoltCombCar1.Location = New System.Drawing.Point(318, 46)
        Me.TextBoxMoltCombCar1.Name = "TextBoxMoltCombCar1"
        Me.TextBoxMoltCombCar1.Size = New System.Drawing.Size(51, 20)
        Me.TextBoxMoltCombCar1.TabIndex = 93

        '
        'ComboBoxCombCar3
        '
        Me.ComboBoxCombCar3.FormattingEnabled = True
        Me.ComboBoxCombCar3.Location = New System.Drawing.Point(102, 96)
        Me.ComboBoxCombCar3.Name = "ComboBoxCombCar3"
        Me.ComboBoxCombCar3.Size = New System.Drawing.Size(127, 21)
        Me.ComboBoxCombCar3.TabIndex = 89

        '
        'ComboBoxCombCar6
        '
        Me.ComboBoxCombCar6.FormattingEnabled = True
        Me.ComboBoxCombCar6.Location = New System.Drawing.Point(102, 177)
        Me.ComboBoxCombCar6.Name = "ComboBoxCombCar6"
        Me.ComboBoxCombCar6.Size = New System.Drawing.Size(127, 21)
        Me.ComboBoxCombCar6.TabIndex = 92

        '
        'ComboBoxCombCar4
        '
        Me.ComboBoxCombCar4.FormattingEnabled = True
        Me.ComboBoxCombCar4.Location = New System.Drawing.Point(102, 123)
        Me.ComboBoxCombCar4.Name = "ComboBoxCombCar4"
        Me.ComboBoxCombCar4.Size = New System.Drawing.Size(127, 21)
        Me.ComboBoxCombCar4.TabIndex = 90

        '
        'ComboBoxCombCar5
        '
        Me.ComboBoxCombCar5.FormattingEnabled = True
        Me.ComboBoxCombCar5.Location = New System.Drawing.Point(102, 150)
        Me.ComboBoxCombCar5.Name = "ComboBoxCombCar5"
        Me.ComboBoxCombCar5.Size = New System.Drawing.Size(127, 21)
        Me.ComboBoxCombCar5.TabIndex = 91

        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.TabControl4)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(450, 419)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "Carichi"
        Me.TabPage7.UseVisualStyleBackColor = True

        '
        'TabControl4
        '
        Me.TabControl4.Controls.Add(Me.TabPage15)
        Me.TabControl4.Controls.Add(Me.TabPage16)
        Me.TabControl4.Location = New System.Drawing.Point(18, 20)
        Me.TabControl4.Name = "TabControl4"
        Me.TabControl4.SelectedIndex = 0
        Me.TabControl4.Size = New System.Drawing.Size(414, 399)
        Me.TabControl4.TabIndex = 0

        '
        'TabPage15
        '
        Me.TabPage15.Controls.Add(Me.GroupBox22)
        Me.TabPage15.Controls.Add(Me.GroupBox7)
        Me.TabPage15.Controls.Add(Me.GroupBox4)
        Me.TabPage15.Controls.Add(Me.ComboBoxCarPres)
        Me.TabPage15.Controls.Add(Me.Label64)
        Me.TabPage15.Controls.Add(Me.TextBoxNomeCar)
        Me.TabPage15.Controls.Add(Me.Label65)
        Me.TabPage15.Location = New System.Drawing.Point(4, 22)
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage15.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage15.Size = New System.Drawing.Size(406, 373)
        Me.TabPage15.TabIndex = 0
        Me.TabPage15.Text = "Distribuiti"
        Me.TabPage15.UseVisualStyleBackColor = True

        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.OptionButtonViewCarSolo)
        Me.GroupBox22.Controls.Add(Me.OptionButtonViewCarTutti)
        Me.GroupBox22.Controls.Add(Me.Button36)
        Me.GroupBox22.Controls.Add(Me.TextBoxScalaCarDis)
        Me.GroupBox22.Controls.Add(Me.Button37)
        Me.GroupBox22.Controls.Add(Me.Label118)
        Me.GroupBox22.Location = New System.Drawing.Point(18, 44)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(369, 63)
        Me.GroupBox22.TabIndex = 18
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "Visualizza Carichi"

        '
        'OptionButtonViewCarSolo
        '
        Me.OptionButtonViewCarSolo.AutoSize = True
        Me.OptionButtonViewCarSolo.Location = New System.Drawing.Point(15, 43)
        Me.OptionButtonViewCarSolo.Name = "OptionButtonViewCarSolo"
        Me.OptionButtonViewCarSolo.Size = New System.Drawing.Size(135, 17)
        Me.OptionButtonViewCarSolo.TabIndex = 19
        Me.OptionButtonViewCarSolo.TabStop = True
        Me.OptionButtonViewCarSolo.Text = "Solo Carico selezionato"
        Me.OptionButtonViewCarSolo.UseVisualStyleBackColor = True

        '
        'OptionButtonViewCarTutti
        '
        Me.OptionButtonViewCarTutti.AutoSize = True
        Me.OptionButtonViewCarTutti.Location = New System.Drawing.Point(15, 20)
        Me.OptionButtonViewCarTutti.Name = "OptionButtonViewCarTutti"
        Me.OptionButtonViewCarTutti.Size = New System.Drawing.Size(131, 17)
        Me.OptionButtonViewCarTutti.TabIndex = 18
        Me.OptionButtonViewCarTutti.TabStop = True
        Me.OptionButtonViewCarTutti.Text = "Tutti i Carichi Distribuiti"
        Me.OptionButtonViewCarTutti.UseVisualStyleBackColor = True

        '
        'Button36
        '
        Me.Button36.Location = New System.Drawing.Point(191, 9)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(111, 22)
        Me.Button36.TabIndex = 14
        Me.Button36.Text = "Visualizza Carichi"
        Me.Button36.UseVisualStyleBackColor = True

        '
        'TextBoxScalaCarDis
        '
        Me.TextBoxScalaCarDis.Location = New System.Drawing.Point(308, 37)
        Me.TextBoxScalaCarDis.Name = "TextBoxScalaCarDis"
        Me.TextBoxScalaCarDis.Size = New System.Drawing.Size(47, 20)
        Me.TextBoxScalaCarDis.TabIndex = 17

        '
        'Button37
        '
        Me.Button37.Location = New System.Drawing.Point(191, 37)
        Me.Button37.Name = "Button37"
        Me.Button37.Size = New System.Drawing.Size(111, 22)
        Me.Button37.TabIndex = 15
        Me.Button37.Text = "Non visualizza"
        Me.Button37.UseVisualStyleBackColor = True

        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Location = New System.Drawing.Point(310, 18)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(37, 13)
        Me.Label118.TabIndex = 16
        Me.Label118.Text = "Scala:"

        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Button11)
        Me.GroupBox7.Controls.Add(Me.Button12)
        Me.GroupBox7.Controls.Add(Me.GroupBox8)
        Me.GroupBox7.Controls.Add(Me.GroupBox9)
        Me.GroupBox7.Controls.Add(Me.Label67)
        Me.GroupBox7.Controls.Add(Me.TextBoxCarTer)
        Me.GroupBox7.Location = New System.Drawing.Point(18, 247)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(370, 117)
        Me.GroupBox7.TabIndex = 13
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Termico"

        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(265, 86)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(94, 22)
        Me.Button11.TabIndex = 18
        Me.Button11.Text = "Elimina Carico"
        Me.Button11.UseVisualStyleBackColor = True

        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(265, 58)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(94, 22)
        Me.Button12.TabIndex = 17
        Me.Button12.Text = "Salva Carico"
        Me.Button12.UseVisualStyleBackColor = True

        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.OptionButtonCarTerAcc)
        Me.GroupBox8.Controls.Add(Me.OptionButtonCarTerVar)
        Me.GroupBox8.Controls.Add(Me.OptionButtonCarTerPer)
        Me.GroupBox8.Location = New System.Drawing.Point(141, 19)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(115, 93)
        Me.GroupBox8.TabIndex = 16
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Categoria"

        '
        'OptionButtonCarTerAcc
        '
        Me.OptionButtonCarTerAcc.AutoSize = True
        Me.OptionButtonCarTerAcc.Location = New System.Drawing.Point(6, 65)
        Me.OptionButtonCarTerAcc.Name = "OptionButtonCarTerAcc"
        Me.OptionButtonCarTerAcc.Size = New System.Drawing.Size(81, 17)
        Me.OptionButtonCarTerAcc.TabIndex = 2
        Me.OptionButtonCarTerAcc.TabStop = True
        Me.OptionButtonCarTerAcc.Text = "Accidentale"
        Me.OptionButtonCarTerAcc.UseVisualStyleBackColor = True

        '
        'OptionButtonCarTerVar
        '
        Me.OptionButtonCarTerVar.AutoSize = True
        Me.OptionButtonCarTerVar.Location = New System.Drawing.Point(6, 42)
        Me.OptionButtonCarTerVar.Name = "OptionButtonCarTerVar"
        Me.OptionButtonCarTerVar.Size = New System.Drawing.Size(65, 17)
        Me.OptionButtonCarTerVar.TabIndex = 1
        Me.OptionButtonCarTerVar.TabStop = True
        Me.OptionButtonCarTerVar.Text = "Variabile"
        Me.OptionButtonCarTerVar.UseVisualStyleBackColor = True

        '
        'OptionButtonCarTerPer
        '
        Me.OptionButtonCarTerPer.AutoSize = True
        Me.OptionButtonCarTerPer.Location = New System.Drawing.Point(6, 19)
        Me.OptionButtonCarTerPer.Name = "OptionButtonCarTerPer"
        Me.OptionButtonCarTerPer.Size = New System.Drawing.Size(82, 17)
        Me.OptionButtonCarTerPer.TabIndex = 0
        Me.OptionButtonCarTerPer.TabStop = True
        Me.OptionButtonCarTerPer.Text = "Permanente"
        Me.OptionButtonCarTerPer.UseVisualStyleBackColor = True

        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.RadioButton6)
        Me.GroupBox9.Controls.Add(Me.RadioButton7)
        Me.GroupBox9.Controls.Add(Me.OptionButtonCarXTer)
        Me.GroupBox9.Location = New System.Drawing.Point(15, 19)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(115, 93)
        Me.GroupBox9.TabIndex = 15
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Tipo"

        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Enabled = False
        Me.RadioButton6.Location = New System.Drawing.Point(6, 65)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton6.TabIndex = 2
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.UseVisualStyleBackColor = True

        '
        'RadioButton7
        '
        Me.RadioButton7.AutoSize = True
        Me.RadioButton7.Enabled = False
        Me.RadioButton7.Location = New System.Drawing.Point(6, 42)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton7.TabIndex = 1
        Me.RadioButton7.TabStop = True
        Me.RadioButton7.UseVisualStyleBackColor = True

        '
        'OptionButtonCarXTer
        '
        Me.OptionButtonCarXTer.AutoSize = True
        Me.OptionButtonCarXTer.Location = New System.Drawing.Point(6, 19)
        Me.OptionButtonCarXTer.Name = "OptionButtonCarXTer"
        Me.OptionButtonCarXTer.Size = New System.Drawing.Size(54, 17)
        Me.OptionButtonCarXTer.TabIndex = 0
        Me.OptionButtonCarXTer.TabStop = True
        Me.OptionButtonCarXTer.Text = "Linear"
        Me.OptionButtonCarXTer.UseVisualStyleBackColor = True

        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(269, 16)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(54, 13)
        Me.Label67.TabIndex = 12
        Me.Label67.Text = "Valore  °C"

        '
        'TextBoxCarTer
        '
        Me.TextBoxCarTer.Location = New System.Drawing.Point(265, 35)
        Me.TextBoxCarTer.Name = "TextBoxCarTer"
        Me.TextBoxCarTer.Size = New System.Drawing.Size(68, 20)
        Me.TextBoxCarTer.TabIndex = 11

        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.CheckBoxCarMassaSism)
        Me.GroupBox4.Controls.Add(Me.Button10)
        Me.GroupBox4.Controls.Add(Me.Button9)
        Me.GroupBox4.Controls.Add(Me.Label66)
        Me.GroupBox4.Controls.Add(Me.TextBoxCarDis)
        Me.GroupBox4.Controls.Add(Me.GroupBox6)
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Location = New System.Drawing.Point(18, 107)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(370, 134)
        Me.GroupBox4.TabIndex = 12
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Distribuito -Rif. Locale"

        '
        'CheckBoxCarMassaSism
        '
        Me.CheckBoxCarMassaSism.AutoSize = True
        Me.CheckBoxCarMassaSism.Location = New System.Drawing.Point(16, 117)
        Me.CheckBoxCarMassaSism.Name = "CheckBoxCarMassaSism"
        Me.CheckBoxCarMassaSism.Size = New System.Drawing.Size(146, 17)
        Me.CheckBoxCarMassaSism.TabIndex = 15
        Me.CheckBoxCarMassaSism.Text = "Considera Massa Sismica"
        Me.CheckBoxCarMassaSism.UseVisualStyleBackColor = True

        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(265, 94)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(94, 22)
        Me.Button10.TabIndex = 14
        Me.Button10.Text = "Elimina Carico"
        Me.Button10.UseVisualStyleBackColor = True

        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(265, 66)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(94, 22)
        Me.Button9.TabIndex = 13
        Me.Button9.Text = "Salva Carico"
        Me.Button9.UseVisualStyleBackColor = True

        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(262, 16)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(77, 13)
        Me.Label66.TabIndex = 12
        Me.Label66.Text = "Valore kg/cmq"

        '
        'TextBoxCarDis
        '
        Me.TextBoxCarDis.Location = New System.Drawing.Point(265, 37)
        Me.TextBoxCarDis.Name = "TextBoxCarDis"
        Me.TextBoxCarDis.Size = New System.Drawing.Size(68, 20)
        Me.TextBoxCarDis.TabIndex = 11

        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.OptionButtonCarDisAcc)
        Me.GroupBox6.Controls.Add(Me.OptionButtonCarDisVar)
        Me.GroupBox6.Controls.Add(Me.OptionButtonCarDisPer)
        Me.GroupBox6.Location = New System.Drawing.Point(141, 19)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(115, 93)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Categoria"

        '
        'OptionButtonCarDisAcc
        '
        Me.OptionButtonCarDisAcc.AutoSize = True
        Me.OptionButtonCarDisAcc.Location = New System.Drawing.Point(6, 65)
        Me.OptionButtonCarDisAcc.Name = "OptionButtonCarDisAcc"
        Me.OptionButtonCarDisAcc.Size = New System.Drawing.Size(81, 17)
        Me.OptionButtonCarDisAcc.TabIndex = 2
        Me.OptionButtonCarDisAcc.TabStop = True
        Me.OptionButtonCarDisAcc.Text = "Accidentale"
        Me.OptionButtonCarDisAcc.UseVisualStyleBackColor = True

        '
        'OptionButtonCarDisVar
        '
        Me.OptionButtonCarDisVar.AutoSize = True
        Me.OptionButtonCarDisVar.Location = New System.Drawing.Point(6, 42)
        Me.OptionButtonCarDisVar.Name = "OptionButtonCarDisVar"
        Me.OptionButtonCarDisVar.Size = New System.Drawing.Size(65, 17)
        Me.OptionButtonCarDisVar.TabIndex = 1
        Me.OptionButtonCarDisVar.TabStop = True
        Me.OptionButtonCarDisVar.Text = "Variabile"
        Me.OptionButtonCarDisVar.UseVisualStyleBackColor = True

        '
        'OptionButtonCarDisPer
        '
        Me.OptionButtonCarDisPer.AutoSize = True
        Me.OptionButtonCarDisPer.Location = New System.Drawing.Point(6, 19)
        Me.OptionButtonCarDisPer.Name = "OptionButtonCarDisPer"
        Me.OptionButtonCarDisPer.Size = New System.Drawing.Size(82, 17)
        Me.OptionButtonCarDisPer.TabIndex = 0
        Me.OptionButtonCarDisPer.TabStop = True
        Me.OptionButtonCarDisPer.Text = "Permanente"
        Me.OptionButtonCarDisPer.UseVisualStyleBackColor = True

        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.OptionButtonCarZDis)
        Me.GroupBox5.Controls.Add(Me.OptionButtonCarYDis)
        Me.GroupBox5.Controls.Add(Me.OptionButtonCarXDis)
        Me.GroupBox5.Location = New System.Drawing.Point(15, 19)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(115, 93)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Tipo"

        '
        'OptionButtonCarZDis
        '
        Me.OptionButtonCarZDis.AutoSize = True
        Me.OptionButtonCarZDis.Location = New System.Drawing.Point(6, 65)
        Me.OptionButtonCarZDis.Name = "OptionButtonCarZDis"

    End Sub

#End Region

End Class
End Namespace
