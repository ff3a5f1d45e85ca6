Imports System.Data.OleDb
Imports System.Math
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Namespace LordaRio
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.NascondiButton = New System.Windows.Forms.Button()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.TabControl5 = New System.Windows.Forms.TabControl()
        Me.TabPage17 = New System.Windows.Forms.TabPage()
        Me.CombAttivaLabel = New System.Windows.Forms.Label()
        Me.Label255 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.TextBoxScalaDeformZ = New System.Windows.Forms.TextBox()
        Me.Button61 = New System.Windows.Forms.Button()
        Me.Button62 = New System.Windows.Forms.Button()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.Button35 = New System.Windows.Forms.Button()
        Me.TextBoxScalaDeformXY = New System.Windows.Forms.TextBox()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.TextBoxScalaDiagrMz = New System.Windows.Forms.TextBox()
        Me.TextBoxScalaDiagrTz = New System.Windows.Forms.TextBox()
        Me.TextBoxScalaDiagrTy = New System.Windows.Forms.TextBox()
        Me.TextBoxScalaDiagrMy = New System.Windows.Forms.TextBox()
        Me.TextBoxScalaDiagrMx = New System.Windows.Forms.TextBox()
        Me.TextBoxScalaDiagrN = New System.Windows.Forms.TextBox()
        Me.TabPage18 = New System.Windows.Forms.TabPage()
        Me.Label139 = New System.Windows.Forms.Label()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.GroupBox24 = New System.Windows.Forms.GroupBox()
        Me.Label257 = New System.Windows.Forms.Label()
        Me.Label258 = New System.Windows.Forms.Label()
        Me.Button45 = New System.Windows.Forms.Button()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        Me.TextBoxNumSpostModal = New System.Windows.Forms.TextBox()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.Button48 = New System.Windows.Forms.Button()
        Me.Label131 = New System.Windows.Forms.Label()
        Me.TextBoxScalaDeformMdl = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Button43 = New System.Windows.Forms.Button()
        Me.Button42 = New System.Windows.Forms.Button()
        Me.TabPage23 = New System.Windows.Forms.TabPage()
        Me.ComboBoxCalcCombcar = New System.Windows.Forms.ComboBox()
        Me.Label229 = New System.Windows.Forms.Label()
        Me.GroupBox33 = New System.Windows.Forms.GroupBox()
        Me.ButtonViewComboLoads = New System.Windows.Forms.Button()
        Me.Button46 = New System.Windows.Forms.Button()
        Me.Label263 = New System.Windows.Forms.Label()
        Me.Label264 = New System.Windows.Forms.Label()
        Me.TextBoxMoltCombCar10 = New System.Windows.Forms.TextBox()
        Me.TextBoxMoltCombCar9 = New System.Windows.Forms.TextBox()
        Me.Label265 = New System.Windows.Forms.Label()
        Me.Label266 = New System.Windows.Forms.Label()
        Me.ComboBoxCombCar10 = New System.Windows.Forms.ComboBox()
        Me.ComboBoxCombCar9 = New System.Windows.Forms.ComboBox()
        Me.Label259 = New System.Windows.Forms.Label()
        Me.Label260 = New System.Windows.Forms.Label()
        Me.TextBoxMoltCombCar8 = New System.Windows.Forms.TextBox()
        Me.TextBoxMoltCombCar7 = New System.Windows.Forms.TextBox()
        Me.Label261 = New System.Windows.Forms.Label()
        Me.Label262 = New System.Windows.Forms.Label()
        Me.ComboBoxCombCar8 = New System.Windows.Forms.ComboBox()
        Me.ComboBoxCombCar7 = New System.Windows.Forms.ComboBox()
        Me.TextBoxNomeCombCar = New System.Windows.Forms.TextBox()
        Me.Label226 = New System.Windows.Forms.Label()
        Me.Label225 = New System.Windows.Forms.Label()
        Me.Label227 = New System.Windows.Forms.Label()
        Me.ComboBoxCombCar = New System.Windows.Forms.ComboBox()
        Me.Label228 = New System.Windows.Forms.Label()
        Me.Button64 = New System.Windows.Forms.Button()
        Me.Label223 = New System.Windows.Forms.Label()
        Me.Button63 = New System.Windows.Forms.Button()
        Me.Label224 = New System.Windows.Forms.Label()
        Me.Label201 = New System.Windows.Forms.Label()
        Me.Label222 = New System.Windows.Forms.Label()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.Label221 = New System.Windows.Forms.Label()
        Me.Label217 = New System.Windows.Forms.Label()
        Me.TextBoxMoltCombCar6 = New System.Windows.Forms.TextBox()
        Me.Label218 = New System.Windows.Forms.Label()
        Me.TextBoxMoltCombCar5 = New System.Windows.Forms.TextBox()
        Me.Label219 = New System.Windows.Forms.Label()
        Me.TextBoxMoltCombCar4 = New System.Windows.Forms.TextBox()
        Me.Label220 = New System.Windows.Forms.Label()
        Me.TextBoxMoltCombCar3 = New System.Windows.Forms.TextBox()
        Me.ComboBoxCombCar1 = New System.Windows.Forms.ComboBox()
        Me.TextBoxMoltCombCar2 = New System.Windows.Forms.TextBox()
        Me.ComboBoxCombCar2 = New System.Windows.Forms.ComboBox()
        Me.TextBoxMoltCombCar1 = New System.Windows.Forms.TextBox()
        Me.ComboBoxCombCar3 = New System.Windows.Forms.ComboBox()
        Me.ComboBoxCombCar6 = New System.Windows.Forms.ComboBox()
        Me.ComboBoxCombCar4 = New System.Windows.Forms.ComboBox()
        Me.ComboBoxCombCar5 = New System.Windows.Forms.ComboBox()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.TabControl4 = New System.Windows.Forms.TabControl()
        Me.TabPage15 = New System.Windows.Forms.TabPage()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.OptionButtonViewCarSolo = New System.Windows.Forms.RadioButton()
        Me.OptionButtonViewCarTutti = New System.Windows.Forms.RadioButton()
        Me.Button36 = New System.Windows.Forms.Button()
        Me.TextBoxScalaCarDis = New System.Windows.Forms.TextBox()
        Me.Button37 = New System.Windows.Forms.Button()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.OptionButtonCarTerAcc = New System.Windows.Forms.RadioButton()
        Me.OptionButtonCarTerVar = New System.Windows.Forms.RadioButton()
        Me.OptionButtonCarTerPer = New System.Windows.Forms.RadioButton()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.OptionButtonCarXTer = New System.Windows.Forms.RadioButton()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.TextBoxCarTer = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxCarMassaSism = New System.Windows.Forms.CheckBox()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.TextBoxCarDis = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.OptionButtonCarDisAcc = New System.Windows.Forms.RadioButton()
        Me.OptionButtonCarDisVar = New System.Windows.Forms.RadioButton()
        Me.OptionButtonCarDisPer = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.OptionButtonCarZDis = New System.Windows.Forms.RadioButton()
        Me.OptionButtonCarYDis = New System.Windows.Forms.RadioButton()
        Me.OptionButtonCarXDis = New System.Windows.Forms.RadioButton()
        Me.ComboBoxCarPres = New System.Windows.Forms.ComboBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.TextBoxNomeCar = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.TabPage16 = New System.Windows.Forms.TabPage()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.OptionButtonViewCarSoloConcen = New System.Windows.Forms.RadioButton()
        Me.TextBoxScalaCarCon = New System.Windows.Forms.TextBox()
        Me.OptionButtonViewCarTuttiConcen = New System.Windows.Forms.RadioButton()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Button39 = New System.Windows.Forms.Button()
        Me.Button38 = New System.Windows.Forms.Button()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.TextBoxCarCon = New System.Windows.Forms.TextBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.OptionButtonCarConAcc = New System.Windows.Forms.RadioButton()
        Me.OptionButtonCarConVar = New System.Windows.Forms.RadioButton()
        Me.OptionButtonCarConPer = New System.Windows.Forms.RadioButton()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.OptionButtonCarMomZ = New System.Windows.Forms.RadioButton()
        Me.OptionButtonCarMomY = New System.Windows.Forms.RadioButton()
        Me.OptionButtonCarMomX = New System.Windows.Forms.RadioButton()
        Me.OptionButtonCarConZ = New System.Windows.Forms.RadioButton()
        Me.OptionButtonCarConY = New System.Windows.Forms.RadioButton()
        Me.OptionButtonCarConX = New System.Windows.Forms.RadioButton()
        Me.ComboBoxCarConPres = New System.Windows.Forms.ComboBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.TextBoxNomeCarCon = New System.Windows.Forms.TextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.Label274 = New System.Windows.Forms.Label()
        Me.TextBoxDilTermica = New System.Windows.Forms.TextBox()
        Me.Label273 = New System.Windows.Forms.Label()
        Me.RadioButtonMatPers = New System.Windows.Forms.RadioButton()
        Me.RadioButtonAcciaio = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCalces = New System.Windows.Forms.RadioButton()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.TextBoxPoisson = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.TextBoxModuloE = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.TextBoxPS = New System.Windows.Forms.TextBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.ComboBoxMatPres = New System.Windows.Forms.ComboBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.TextBoxNomeMat = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.TabeControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.Label238 = New System.Windows.Forms.Label()
        Me.Label239 = New System.Windows.Forms.Label()
        Me.GroupBox26 = New System.Windows.Forms.GroupBox()
        Me.LabelInerziaYSezRett = New System.Windows.Forms.Label()
        Me.LabelInerziaZSezRett = New System.Windows.Forms.Label()
        Me.LabelAreaSezRett = New System.Windows.Forms.Label()
        Me.LabelInerziaXSezRett = New System.Windows.Forms.Label()
        Me.Label195 = New System.Windows.Forms.Label()
        Me.Label196 = New System.Windows.Forms.Label()
        Me.Label193 = New System.Windows.Forms.Label()
        Me.Label194 = New System.Windows.Forms.Label()
        Me.Label165 = New System.Windows.Forms.Label()
        Me.Label164 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.TextBoxAltRett = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.TextBoxBaseRett = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.ComboBoxSezPres = New System.Windows.Forms.ComboBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.TextBoxNomeSezRett = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.TabPage19 = New System.Windows.Forms.TabPage()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LabelDistBordBaricen = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ComboBoxProfiliIPEHE = New System.Windows.Forms.ComboBox()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.LabelNomeIPEHE = New System.Windows.Forms.Label()
        Me.Label145 = New System.Windows.Forms.Label()
        Me.Label146 = New System.Windows.Forms.Label()
        Me.Label147 = New System.Windows.Forms.Label()
        Me.Label148 = New System.Windows.Forms.Label()
        Me.Label149 = New System.Windows.Forms.Label()
        Me.Label150 = New System.Windows.Forms.Label()
        Me.Label151 = New System.Windows.Forms.Label()
        Me.Label152 = New System.Windows.Forms.Label()
        Me.LabelspessAla = New System.Windows.Forms.Label()
        Me.Label142 = New System.Windows.Forms.Label()
        Me.LabelspessAnima = New System.Windows.Forms.Label()
        Me.Label144 = New System.Windows.Forms.Label()
        Me.LabelBIPEHE = New System.Windows.Forms.Label()
        Me.Label140 = New System.Windows.Forms.Label()
        Me.LabelHIPEHE = New System.Windows.Forms.Label()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.LabelIzIPEHE = New System.Windows.Forms.Label()
        Me.LabelIyIPEHE = New System.Windows.Forms.Label()
        Me.LabelIxIPEHE = New System.Windows.Forms.Label()
        Me.LabelAreaIPEHE = New System.Windows.Forms.Label()
        Me.Label133 = New System.Windows.Forms.Label()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.Button40 = New System.Windows.Forms.Button()
        Me.Button41 = New System.Windows.Forms.Button()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.Label136 = New System.Windows.Forms.Label()
        Me.ComboBoxSezPresIPEHE = New System.Windows.Forms.ComboBox()
        Me.Label137 = New System.Windows.Forms.Label()
        Me.Label138 = New System.Windows.Forms.Label()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.Label242 = New System.Windows.Forms.Label()
        Me.Label243 = New System.Windows.Forms.Label()
        Me.Label241 = New System.Windows.Forms.Label()
        Me.Label240 = New System.Windows.Forms.Label()
        Me.GroupBox27 = New System.Windows.Forms.GroupBox()
        Me.LabelInerziaYSezTubRett = New System.Windows.Forms.Label()
        Me.LabelInerziaZSezTubRett = New System.Windows.Forms.Label()
        Me.LabelAreaSezTubRett = New System.Windows.Forms.Label()
        Me.LabelInerziaXSezTubRett = New System.Windows.Forms.Label()
        Me.Label197 = New System.Windows.Forms.Label()
        Me.Label198 = New System.Windows.Forms.Label()
        Me.Label199 = New System.Windows.Forms.Label()
        Me.Label200 = New System.Windows.Forms.Label()
        Me.Label169 = New System.Windows.Forms.Label()
        Me.Label168 = New System.Windows.Forms.Label()
        Me.Label167 = New System.Windows.Forms.Label()
        Me.Label166 = New System.Windows.Forms.Label()
        Me.TextBoxSpessAltTubRett = New System.Windows.Forms.TextBox()
        Me.Label155 = New System.Windows.Forms.Label()
        Me.TextBoxSpessBaseTubRett = New System.Windows.Forms.TextBox()
        Me.Label156 = New System.Windows.Forms.Label()
        Me.Button50 = New System.Windows.Forms.Button()
        Me.Button51 = New System.Windows.Forms.Button()
        Me.TextBoxAltTubRett = New System.Windows.Forms.TextBox()
        Me.Label141 = New System.Windows.Forms.Label()
        Me.TextBoxBaseTubRett = New System.Windows.Forms.TextBox()
        Me.Label143 = New System.Windows.Forms.Label()
        Me.ComboBoxSezPresTubRett = New System.Windows.Forms.ComboBox()
        Me.Label153 = New System.Windows.Forms.Label()
        Me.TextBoxNomeSezTubRett = New System.Windows.Forms.TextBox()
        Me.Label154 = New System.Windows.Forms.Label()
        Me.TabPage13 = New System.Windows.Forms.TabPage()
        Me.Label245 = New System.Windows.Forms.Label()
        Me.GroupBox28 = New System.Windows.Forms.GroupBox()
        Me.LabelInerziaYSezCirc = New System.Windows.Forms.Label()
        Me.LabelInerziaZSezCirc = New System.Windows.Forms.Label()
        Me.LabelAreaSezCirc = New System.Windows.Forms.Label()
        Me.LabelInerziaXSezCirc = New System.Windows.Forms.Label()
        Me.Label2343 = New System.Windows.Forms.Label()
        Me.Label202 = New System.Windows.Forms.Label()
        Me.Label203 = New System.Windows.Forms.Label()
        Me.Label204 = New System.Windows.Forms.Label()
        Me.Label170 = New System.Windows.Forms.Label()
        Me.Button52 = New System.Windows.Forms.Button()
        Me.Button53 = New System.Windows.Forms.Button()
        Me.TextBoxDiamCirc = New System.Windows.Forms.TextBox()
        Me.Label160 = New System.Windows.Forms.Label()
        Me.ComboBoxSezPresCirc = New System.Windows.Forms.ComboBox()
        Me.Label161 = New System.Windows.Forms.Label()
        Me.TextBoxNomeSezCirc = New System.Windows.Forms.TextBox()
        Me.Label162 = New System.Windows.Forms.Label()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me.Label244 = New System.Windows.Forms.Label()
        Me.Label246 = New System.Windows.Forms.Label()
        Me.GroupBox29 = New System.Windows.Forms.GroupBox()
        Me.LabelInerziaYSezTubCirc = New System.Windows.Forms.Label()
        Me.LabelInerziaZSezTubCirc = New System.Windows.Forms.Label()
        Me.LabelAreaSezTubCirc = New System.Windows.Forms.Label()
        Me.LabelInerziaXSezTubCirc = New System.Windows.Forms.Label()
        Me.Label205 = New System.Windows.Forms.Label()
        Me.Label206 = New System.Windows.Forms.Label()
        Me.Label207 = New System.Windows.Forms.Label()
        Me.Label208 = New System.Windows.Forms.Label()
        Me.Label172 = New System.Windows.Forms.Label()
        Me.Label171 = New System.Windows.Forms.Label()
        Me.TextBoxSpessTubCirc = New System.Windows.Forms.TextBox()
        Me.Label163 = New System.Windows.Forms.Label()
        Me.Button54 = New System.Windows.Forms.Button()
        Me.Button55 = New System.Windows.Forms.Button()
        Me.TextBoxDiamTubCirc = New System.Windows.Forms.TextBox()
        Me.Label157 = New System.Windows.Forms.Label()
        Me.ComboBoxSezPresTubCirc = New System.Windows.Forms.ComboBox()
        Me.Label158 = New System.Windows.Forms.Label()
        Me.TextBoxNomeSezTubCirc = New System.Windows.Forms.TextBox()
        Me.Label159 = New System.Windows.Forms.Label()
        Me.TabPage20 = New System.Windows.Forms.TabPage()
        Me.Label249 = New System.Windows.Forms.Label()
        Me.Label250 = New System.Windows.Forms.Label()
        Me.Label247 = New System.Windows.Forms.Label()
        Me.Label248 = New System.Windows.Forms.Label()
        Me.GroupBox30 = New System.Windows.Forms.GroupBox()
        Me.LabelInerziaYSezT = New System.Windows.Forms.Label()
        Me.LabelInerziaZSezT = New System.Windows.Forms.Label()
        Me.LabelAreaSezT = New System.Windows.Forms.Label()
        Me.LabelInerziaXSezT = New System.Windows.Forms.Label()
        Me.Label209 = New System.Windows.Forms.Label()
        Me.Label210 = New System.Windows.Forms.Label()
        Me.Label211 = New System.Windows.Forms.Label()
        Me.Label212 = New System.Windows.Forms.Label()
        Me.Button56 = New System.Windows.Forms.Button()
        Me.Button57 = New System.Windows.Forms.Button()
        Me.Label173 = New System.Windows.Forms.Label()
        Me.Label174 = New System.Windows.Forms.Label()
        Me.Label175 = New System.Windows.Forms.Label()
        Me.Label176 = New System.Windows.Forms.Label()
        Me.TextBoxSpessAltT = New System.Windows.Forms.TextBox()
        Me.Label177 = New System.Windows.Forms.Label()
        Me.TextBoxSpessBaseT = New System.Windows.Forms.TextBox()
        Me.Label178 = New System.Windows.Forms.Label()
        Me.TextBoxAltT = New System.Windows.Forms.TextBox()
        Me.Label179 = New System.Windows.Forms.Label()
        Me.TextBoxBaseT = New System.Windows.Forms.TextBox()
        Me.Label180 = New System.Windows.Forms.Label()
        Me.ComboBoxSezPresT = New System.Windows.Forms.ComboBox()
        Me.Label181 = New System.Windows.Forms.Label()
        Me.TextBoxNomeSezT = New System.Windows.Forms.TextBox()
        Me.Label182 = New System.Windows.Forms.Label()
        Me.TabPage22 = New System.Windows.Forms.TabPage()
        Me.Label253 = New System.Windows.Forms.Label()
        Me.Label254 = New System.Windows.Forms.Label()
        Me.Label251 = New System.Windows.Forms.Label()
        Me.Label252 = New System.Windows.Forms.Label()
        Me.GroupBox31 = New System.Windows.Forms.GroupBox()
        Me.LabelInerziaYSezL = New System.Windows.Forms.Label()
        Me.LabelInerziaZSezL = New System.Windows.Forms.Label()
        Me.LabelAreaSezL = New System.Windows.Forms.Label()
        Me.LabelInerziaXSezL = New System.Windows.Forms.Label()
        Me.Label213 = New System.Windows.Forms.Label()
        Me.Label214 = New System.Windows.Forms.Label()
        Me.Label215 = New System.Windows.Forms.Label()
        Me.Label216 = New System.Windows.Forms.Label()
        Me.Button58 = New System.Windows.Forms.Button()
        Me.Button59 = New System.Windows.Forms.Button()
        Me.Label183 = New System.Windows.Forms.Label()
        Me.Label184 = New System.Windows.Forms.Label()
        Me.Label185 = New System.Windows.Forms.Label()
        Me.Label186 = New System.Windows.Forms.Label()
        Me.TextBoxSpessAltL = New System.Windows.Forms.TextBox()
        Me.Label187 = New System.Windows.Forms.Label()
        Me.TextBoxSpessBaseL = New System.Windows.Forms.TextBox()
        Me.Label188 = New System.Windows.Forms.Label()
        Me.TextBoxAltL = New System.Windows.Forms.TextBox()
        Me.Label189 = New System.Windows.Forms.Label()
        Me.TextBoxBaseL = New System.Windows.Forms.TextBox()
        Me.Label190 = New System.Windows.Forms.Label()
        Me.ComboBoxSezPresL = New System.Windows.Forms.ComboBox()
        Me.Label191 = New System.Windows.Forms.Label()
        Me.TextBoxNomeSezL = New System.Windows.Forms.TextBox()
        Me.Label192 = New System.Windows.Forms.Label()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.TextBoxImprontaFond = New System.Windows.Forms.TextBox()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.TextBoxAreaSezPers = New System.Windows.Forms.TextBox()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.TextBoxInerziaZPers = New System.Windows.Forms.TextBox()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.TextBoxInerziaYPers = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TextBoxInerziaXPers = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.ComboBoxSezPresPers = New System.Windows.Forms.ComboBox()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.TextBoxNomeSezPers = New System.Windows.Forms.TextBox()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.TextBoxTRFNsudd = New System.Windows.Forms.TextBox()
        Me.TextBoxTRFK = New System.Windows.Forms.TextBox()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.TextBoxMoltInterasFond6 = New System.Windows.Forms.TextBox()
        Me.TextBoxMoltInterasFond5 = New System.Windows.Forms.TextBox()
        Me.TextBoxMoltInterasFond4 = New System.Windows.Forms.TextBox()
        Me.Label233 = New System.Windows.Forms.Label()
        Me.TextBoxMoltInterasFond3 = New System.Windows.Forms.TextBox()
        Me.TextBoxMoltInterasFond2 = New System.Windows.Forms.TextBox()
        Me.TextBoxMoltInterasFond1 = New System.Windows.Forms.TextBox()
        Me.Label232 = New System.Windows.Forms.Label()
        Me.ComboBoxTRFCar3 = New System.Windows.Forms.ComboBox()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.ComboBoxTRFCar6 = New System.Windows.Forms.ComboBox()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.ComboBoxTRFCar2 = New System.Windows.Forms.ComboBox()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.ComboBoxTRFCar5 = New System.Windows.Forms.ComboBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.ComboBoxTRFCar1 = New System.Windows.Forms.ComboBox()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.ComboBoxTRFCar4 = New System.Windows.Forms.ComboBox()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.LabelTRFZk = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.LabelTRFYk = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.LabelTRFXk = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.ComboBoxTRFVincolok = New System.Windows.Forms.ComboBox()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.LabelTRFIndicek = New System.Windows.Forms.Label()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.LabelTRFZi = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.LabelTRFYi = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.LabelTRFXi = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.ComboBoxTRFVincoloi = New System.Windows.Forms.ComboBox()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.LabelTRFIndicei = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.ComboBoxTRFSez = New System.Windows.Forms.ComboBox()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.ComboBoxTRFMat = New System.Windows.Forms.ComboBox()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label256 = New System.Windows.Forms.Label()
        Me.Label267 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextBoxMoltInterasTrePil6 = New System.Windows.Forms.TextBox()
        Me.TextBoxMoltInterasTrePil5 = New System.Windows.Forms.TextBox()
        Me.TextBoxMoltInterasTrePil4 = New System.Windows.Forms.TextBox()
        Me.TextBoxMoltInterasTrePil3 = New System.Windows.Forms.TextBox()
        Me.TextBoxMoltInterasTrePil2 = New System.Windows.Forms.TextBox()
        Me.TextBoxMoltInterasTrePil1 = New System.Windows.Forms.TextBox()
        Me.Label231 = New System.Windows.Forms.Label()
        Me.ComboBoxTRPilCar3 = New System.Windows.Forms.ComboBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.ComboBoxTRPilCar6 = New System.Windows.Forms.ComboBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.ComboBoxTRPilCar2 = New System.Windows.Forms.ComboBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.ComboBoxTRPilCar5 = New System.Windows.Forms.ComboBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.ComboBoxTRPilCar1 = New System.Windows.Forms.ComboBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.ComboBoxTRPilCar4 = New System.Windows.Forms.ComboBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ComboBoxTRPilRigTaglioZk = New System.Windows.Forms.ComboBox()
        Me.Label270 = New System.Windows.Forms.Label()
        Me.ComboBoxTRPilRigTaglioYk = New System.Windows.Forms.ComboBox()
        Me.Label271 = New System.Windows.Forms.Label()
        Me.ComboBoxTRPilRigAxialXk = New System.Windows.Forms.ComboBox()
        Me.Label272 = New System.Windows.Forms.Label()
        Me.ComboBoxTRPilRigRotazZk = New System.Windows.Forms.ComboBox()
        Me.Label237 = New System.Windows.Forms.Label()
        Me.ComboBoxTRPilRigRotazYk = New System.Windows.Forms.ComboBox()
        Me.Label236 = New System.Windows.Forms.Label()
        Me.LabelTRPilZk = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.LabelTRPilYk = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.LabelTRPilXk = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.ComboBoxTRPilRigRotazXk = New System.Windows.Forms.ComboBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.LabelTRPilIndicek = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ComboBoxTRPilRigTaglioZi = New System.Windows.Forms.ComboBox()
        Me.Label230 = New System.Windows.Forms.Label()
        Me.ComboBoxTRPilRigTaglioYi = New System.Windows.Forms.ComboBox()
        Me.Label268 = New System.Windows.Forms.Label()
        Me.ComboBoxTRPilRigAxialXi = New System.Windows.Forms.ComboBox()
        Me.Label269 = New System.Windows.Forms.Label()
        Me.ComboBoxTRPilRigRotazZi = New System.Windows.Forms.ComboBox()
        Me.Label235 = New System.Windows.Forms.Label()
        Me.ComboBoxTRPilRigRotazYi = New System.Windows.Forms.ComboBox()
        Me.Label234 = New System.Windows.Forms.Label()
        Me.LabelTRPilZi = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.LabelTRPilYi = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.LabelTRPilXi = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.ComboBoxTRPilRigRotazXi = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.LabelTRPilIndicei = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.TextBoxTRPilRotTrasv = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.ComboBoxTRPilSez = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.ComboBoxTRPilMat = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBoxSvincoli = New System.Windows.Forms.GroupBox()
        Me.CheckButtonRotazZ = New System.Windows.Forms.CheckBox()
        Me.CheckButtonRotazY = New System.Windows.Forms.CheckBox()
        Me.CheckButtonRotazX = New System.Windows.Forms.CheckBox()
        Me.CheckButtonSpostZ = New System.Windows.Forms.CheckBox()
        Me.CheckButtonSpostY = New System.Windows.Forms.CheckBox()
        Me.CheckButtonSpostX = New System.Windows.Forms.CheckBox()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.OptionButtonNodiLib = New System.Windows.Forms.RadioButton()
        Me.OptionButtonNodiBloc = New System.Windows.Forms.RadioButton()
        Me.OptionButtonNodiFond = New System.Windows.Forms.RadioButton()
        Me.LabelIndiceNodi = New System.Windows.Forms.Label()
        Me.ButtonEliminaNodo = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.LabelNodiUMCarCon6 = New System.Windows.Forms.Label()
        Me.LabelValoreCarCon6 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.ComboBoxNodiCarico6 = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.LabelNodiUMCarCon5 = New System.Windows.Forms.Label()
        Me.LabelValoreCarCon5 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ComboBoxNodiCarico5 = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.LabelNodiUMCarCon4 = New System.Windows.Forms.Label()
        Me.LabelValoreCarCon4 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBoxNodiCarico4 = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.LabelNodiUMCarCon3 = New System.Windows.Forms.Label()
        Me.LabelValoreCarCon3 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ComboBoxNodiCarico3 = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.LabelNodiUMCarCon2 = New System.Windows.Forms.Label()
        Me.LabelValoreCarCon2 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ComboBoxNodiCarico2 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.LabelNodiUMCarCon1 = New System.Windows.Forms.Label()
        Me.LabelValoreCarCon1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboBoxNodiCarico1 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox25 = New System.Windows.Forms.GroupBox()
        Me.TextBoxScalaElement = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBoxScalaNode = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.GroupBox32 = New System.Windows.Forms.GroupBox()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.Button60 = New System.Windows.Forms.Button()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.TextBoxScalaSfera = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.RadioButtonVisNodiElem = New System.Windows.Forms.RadioButton()
        Me.RadioButtonVisElem = New System.Windows.Forms.RadioButton()
        Me.RadioButtonVisNodi = New System.Windows.Forms.RadioButton()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.NuovoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ApriToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SalvaToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.StampaToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.TagliaToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CopiaToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.IncollaToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.TabPage8.SuspendLayout()
        Me.TabControl5.SuspendLayout()
        Me.TabPage17.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.TabPage18.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.TabPage23.SuspendLayout()
        Me.GroupBox33.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabControl4.SuspendLayout()
        Me.TabPage15.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabPage16.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabeControl2.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.GroupBox26.SuspendLayout()
        Me.TabPage19.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        Me.TabPage13.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
        Me.TabPage14.SuspendLayout()
        Me.GroupBox29.SuspendLayout()
        Me.TabPage20.SuspendLayout()
        Me.GroupBox30.SuspendLayout()
        Me.TabPage22.SuspendLayout()
        Me.GroupBox31.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBoxSvincoli.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.GroupBox32.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'NascondiButton
        '
        Me.NascondiButton.CausesValidation = False
        Me.NascondiButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.NascondiButton.Location = New System.Drawing.Point(304, 26)
        Me.NascondiButton.Name = "NascondiButton"
        Me.NascondiButton.Size = New System.Drawing.Size(166, 20)
        Me.NascondiButton.TabIndex = 1
        Me.NascondiButton.Text = "Nascondi STRUCTURA"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(6, 25)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(36, 13)
        Me.Label88.TabIndex = 10
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(75, 25)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(10, 13)
        Me.Label87.TabIndex = 11
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(6, 49)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(42, 13)
        Me.Label86.TabIndex = 12
        '
        'ComboBox8
        '
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Location = New System.Drawing.Point(64, 46)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(107, 21)
        Me.ComboBox8.TabIndex = 13
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(6, 74)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(68, 13)
        Me.Label85.TabIndex = 14
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(91, 74)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(45, 13)
        Me.Label84.TabIndex = 15
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(6, 96)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(68, 13)
        Me.Label83.TabIndex = 16
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(91, 96)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(45, 13)
        Me.Label82.TabIndex = 17
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(6, 121)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(68, 13)
        Me.Label81.TabIndex = 18
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(91, 121)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(45, 13)
        Me.Label80.TabIndex = 19
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(6, 25)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(36, 13)
        Me.Label79.TabIndex = 10
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(75, 25)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(10, 13)
        Me.Label78.TabIndex = 11
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(6, 49)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(42, 13)
        Me.Label77.TabIndex = 12
        '
        'ComboBox7
        '
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Location = New System.Drawing.Point(64, 46)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(107, 21)
        Me.ComboBox7.TabIndex = 13
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(6, 74)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(68, 13)
        Me.Label76.TabIndex = 14
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(94, 74)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(45, 13)
        Me.Label75.TabIndex = 15
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(6, 96)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(68, 13)
        Me.Label74.TabIndex = 16
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(94, 96)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(45, 13)
        Me.Label73.TabIndex = 17
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(6, 121)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(68, 13)
        Me.Label72.TabIndex = 18
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(94, 121)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(45, 13)
        Me.Label71.TabIndex = 19
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(195, 27)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(46, 13)
        Me.Label24.TabIndex = 12
        '
        'ComboBox6
        '
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Location = New System.Drawing.Point(253, 24)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(107, 21)
        Me.ComboBox6.TabIndex = 13
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(6, 27)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(46, 13)
        Me.Label20.TabIndex = 14
        '
        'ComboBox5
        '
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Location = New System.Drawing.Point(64, 24)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(107, 21)
        Me.ComboBox5.TabIndex = 15
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(195, 56)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(46, 13)
        Me.Label16.TabIndex = 16
        '
        'ComboBox4
        '
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Location = New System.Drawing.Point(253, 53)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(107, 21)
        Me.ComboBox4.TabIndex = 17
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 56)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(46, 13)
        Me.Label12.TabIndex = 18
        '
        'ComboBox3
        '
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(64, 53)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(107, 21)
        Me.ComboBox3.TabIndex = 19
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(195, 85)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(46, 13)
        Me.Label8.TabIndex = 20
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(253, 82)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(107, 21)
        Me.ComboBox2.TabIndex = 21
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 85)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 13)
        Me.Label5.TabIndex = 22
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(64, 82)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(107, 21)
        Me.ComboBox1.TabIndex = 23
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(243, 533)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(119, 30)
        Me.Button16.TabIndex = 3
        Me.Button16.Text = "Richiama Elemento"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(368, 503)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(121, 28)
        Me.Button21.TabIndex = 4
        Me.Button21.Text = "Struttura 3D"
        Me.Button21.UseVisualStyleBackColor = True
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(368, 533)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(121, 30)
        Me.Button22.TabIndex = 5
        Me.Button22.Text = "Elimina Struttura 3D"
        Me.Button22.UseVisualStyleBackColor = True
        '
        'Button23
        '
        Me.Button23.Location = New System.Drawing.Point(12, 503)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(102, 28)
        Me.Button23.TabIndex = 6
        Me.Button23.Text = "Numera Aste"
        Me.Button23.UseVisualStyleBackColor = True
        '
        'Button24
        '
        Me.Button24.Location = New System.Drawing.Point(12, 533)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(102, 30)
        Me.Button24.TabIndex = 7
        Me.Button24.Text = "Elimina Testo Aste"
        Me.Button24.UseVisualStyleBackColor = True
        '
        'Button25
        '
        Me.Button25.Location = New System.Drawing.Point(120, 533)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(117, 30)
        Me.Button25.TabIndex = 9
        Me.Button25.Text = "Elimina Testo Nodi"
        Me.Button25.UseVisualStyleBackColor = True
        '
        'Button26
        '
        Me.Button26.Location = New System.Drawing.Point(120, 503)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(117, 28)
        Me.Button26.TabIndex = 8
        Me.Button26.Text = "Numera Nodi"
        Me.Button26.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(243, 503)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(119, 28)
        Me.Button17.TabIndex = 6
        Me.Button17.Text = "Aggiorna Struttura"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.TabControl5)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(450, 419)
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Text = "Calcolo"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'TabControl5
        '
        Me.TabControl5.Controls.Add(Me.TabPage17)
        Me.TabControl5.Controls.Add(Me.TabPage18)
        Me.TabControl5.Controls.Add(Me.TabPage23)
        Me.TabControl5.Location = New System.Drawing.Point(16, 6)
        Me.TabControl5.Name = "TabControl5"
        Me.TabControl5.SelectedIndex = 0
        Me.TabControl5.Size = New System.Drawing.Size(428, 407)
        Me.TabControl5.TabIndex = 19
        '
        'TabPage17
        '
        Me.TabPage17.Controls.Add(Me.CombAttivaLabel)
        Me.TabPage17.Controls.Add(Me.Label255)
        Me.TabPage17.Controls.Add(Me.ProgressBar1)
        Me.TabPage17.Controls.Add(Me.Button18)
        Me.TabPage17.Controls.Add(Me.GroupBox17)
        Me.TabPage17.Controls.Add(Me.GroupBox16)
        Me.TabPage17.Location = New System.Drawing.Point(4, 22)
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage17.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage17.Size = New System.Drawing.Size(420, 381)
        Me.TabPage17.TabIndex = 0
        Me.TabPage17.Text = "Calcolo Statico"
        Me.TabPage17.UseVisualStyleBackColor = True
        '
        'CombAttivaLabel
        '
        Me.CombAttivaLabel.AutoSize = True
        Me.CombAttivaLabel.Location = New System.Drawing.Point(199, 58)
        Me.CombAttivaLabel.Name = "CombAttivaLabel"
        Me.CombAttivaLabel.Size = New System.Drawing.Size(10, 13)
        Me.CombAttivaLabel.TabIndex = 27
        Me.CombAttivaLabel.Text = "-"
        '
        'Label255
        '
        Me.Label255.AutoSize = True
        Me.Label255.Location = New System.Drawing.Point(18, 58)
        Me.Label255.Name = "Label255"
        Me.Label255.Size = New System.Drawing.Size(162, 13)
        Me.Label255.TabIndex = 26
        Me.Label255.Text = "Combinazione di carichi ATTIVA:"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(167, 18)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(216, 23)
        Me.ProgressBar1.TabIndex = 19
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(21, 9)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(114, 32)
        Me.Button18.TabIndex = 7
        Me.Button18.Text = "Calcolo"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.Label130)
        Me.GroupBox17.Controls.Add(Me.TextBoxScalaDeformZ)
        Me.GroupBox17.Controls.Add(Me.Button61)
        Me.GroupBox17.Controls.Add(Me.Button62)
        Me.GroupBox17.Controls.Add(Me.Label124)
        Me.GroupBox17.Controls.Add(Me.Button34)
        Me.GroupBox17.Controls.Add(Me.Button35)
        Me.GroupBox17.Controls.Add(Me.TextBoxScalaDeformXY)
        Me.GroupBox17.Location = New System.Drawing.Point(11, 205)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(385, 124)
        Me.GroupBox17.TabIndex = 18
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Spostata"
        '
        'Label130
        '
        Me.Label130.AutoSize = True
        Me.Label130.Location = New System.Drawing.Point(7, 64)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(47, 13)
        Me.Label130.TabIndex = 29
        Me.Label130.Text = "Scala Z:"
        '
        'TextBoxScalaDeformZ
        '
        Me.TextBoxScalaDeformZ.Location = New System.Drawing.Point(67, 61)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
    End Sub
End Class
End Namespace
