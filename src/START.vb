' Puts the main window and the shared structural data into a starting state.
' InizializzaControllieVariabiliForm writes default text, check states and list items into the
' controls of the single form instance PRINCIPALE, then sets SpiaInizializzaControlli. StartForm
' fills the shared Nodi, Materiali, Sezioni and Carichi arrays with one starting entry each. After
' each group of arrays it calls the matching CompilaStruttura refresh routine. It then fills the
' steel sections and the first matrix rows and sets SpiaInizializza. With Option Strict Off, the
' numeric literals assigned to Text properties are converted to strings, so 20 becomes "20".
Option Strict Off
Option Explicit On

Imports STRUCTURA.CMD.Interaction
Imports STRUCTURA.CMPL.funzioni
Imports STRUCTURA.CMPL.ModulesFunzionalita
Imports STRUCTURA.STRUTTURE
Partial Module START
    ''' <summary>
    ''' The single form instance that every control assignment in this module goes through.
    ''' </summary>
    Public PRINCIPALE As New STRUCTURA.LordaRio.Form1
    ''' <summary>
    ''' Module-level flags; they start False, and nothing in this module sets them.
    ''' </summary>
    Public SpiaCompilaSezioniIPEHE As Boolean
    Public SpiaAggiornaVincoliTrPil As Boolean
    Public SpiaLeggiLicenza As Boolean
    Public SpiascegliLingua As Boolean
    Public SpiaScalaDiagrammi As Boolean

    ''' <summary>
    ''' Resets the form's inputs, with no return value. Numbers written to Text become their string
    ''' form under Option Strict Off.
    ''' </summary>
    Public Sub InizializzaControllieVariabiliForm()

        PRINCIPALE.RadioButton1.Checked = True
        ' Called right after RadioButton1 is checked, before any of the other defaults are
        ' written.
        funzionalità.VersioneItaliana()

        ' The three drawing scales start at "20".
        PRINCIPALE.TextBoxScalaSfera.Text = 20
        PRINCIPALE.TextBoxScalaNode.Text = 20
        PRINCIPALE.TextBoxScalaElement.Text = 20

        PRINCIPALE.ComboBoxNodiCarico1.Text = ""
        PRINCIPALE.ComboBoxNodiCarico2.Text = ""
        PRINCIPALE.ComboBoxNodiCarico3.Text = ""
        PRINCIPALE.ComboBoxNodiCarico4.Text = ""
        PRINCIPALE.ComboBoxNodiCarico5.Text = ""
        PRINCIPALE.ComboBoxNodiCarico6.Text = ""

        PRINCIPALE.LabelValoreCarCon1.Text = "-"
        PRINCIPALE.LabelValoreCarCon2.Text = "-"
        PRINCIPALE.LabelValoreCarCon3.Text = "-"
        PRINCIPALE.LabelValoreCarCon4.Text = "-"
        PRINCIPALE.LabelValoreCarCon5.Text = "-"
        PRINCIPALE.LabelValoreCarCon6.Text = "-"

        PRINCIPALE.LabelNodiUMCarCon1.Text = "-"
        PRINCIPALE.LabelNodiUMCarCon2.Text = "-"
        PRINCIPALE.LabelNodiUMCarCon3.Text = "-"
        PRINCIPALE.LabelNodiUMCarCon4.Text = "-"
        PRINCIPALE.LabelNodiUMCarCon5.Text = "-"
        PRINCIPALE.LabelNodiUMCarCon6.Text = "-"

        PRINCIPALE.ComboBoxTRPilMat.Text = ""
        PRINCIPALE.ComboBoxTRPilSez.Text = ""
        PRINCIPALE.TextBoxTRPilRotTrasv.Text = ""

        ' Each of the twelve end-release boxes, the i end and the k end, starts at "1".
        PRINCIPALE.ComboBoxTRPilRigAxialXi.Text = 1
        PRINCIPALE.ComboBoxTRPilRigTaglioYi.Text = 1
        PRINCIPALE.ComboBoxTRPilRigTaglioZi.Text = 1
        PRINCIPALE.ComboBoxTRPilRigRotazXi.Text = 1
        PRINCIPALE.ComboBoxTRPilRigRotazYi.Text = 1
        PRINCIPALE.ComboBoxTRPilRigRotazZi.Text = 1

        PRINCIPALE.ComboBoxTRPilRigAxialXk.Text = 1
        PRINCIPALE.ComboBoxTRPilRigTaglioYk.Text = 1
        PRINCIPALE.ComboBoxTRPilRigTaglioZk.Text = 1
        PRINCIPALE.ComboBoxTRPilRigRotazXk.Text = 1
        PRINCIPALE.ComboBoxTRPilRigRotazYk.Text = 1
        PRINCIPALE.ComboBoxTRPilRigRotazZk.Text = 1

        PRINCIPALE.ComboBoxTRPilCar1.Text = ""
        PRINCIPALE.ComboBoxTRPilCar2.Text = ""
        PRINCIPALE.ComboBoxTRPilCar3.Text = ""
        PRINCIPALE.ComboBoxTRPilCar4.Text = ""
        PRINCIPALE.ComboBoxTRPilCar5.Text = ""
        PRINCIPALE.ComboBoxTRPilCar6.Text = ""

        PRINCIPALE.TextBoxMoltInterasTrePil1.Text = ""
        PRINCIPALE.TextBoxMoltInterasTrePil2.Text = ""
        PRINCIPALE.TextBoxMoltInterasTrePil3.Text = ""
        PRINCIPALE.TextBoxMoltInterasTrePil4.Text = ""
        PRINCIPALE.TextBoxMoltInterasTrePil5.Text = ""
        PRINCIPALE.TextBoxMoltInterasTrePil6.Text = ""

        PRINCIPALE.ComboBoxTRFMat.Text = ""
        PRINCIPALE.ComboBoxTRFSez.Text = ""
        PRINCIPALE.TextBoxTRFK.Text = ""

        ' Clearing before adding keeps a single "Incastro" entry in each list when this routine
        ' runs more than once.
        PRINCIPALE.ComboBoxTRFVincoloi.Items.Clear()
        PRINCIPALE.ComboBoxTRFVincolok.Items.Clear()
        PRINCIPALE.ComboBoxTRFVincoloi.Items.Add("Incastro")
        PRINCIPALE.ComboBoxTRFVincolok.Items.Add("Incastro")

        PRINCIPALE.ComboBoxTRFCar1.Text = ""
        PRINCIPALE.ComboBoxTRFCar2.Text = ""
        PRINCIPALE.ComboBoxTRFCar3.Text = ""
        PRINCIPALE.ComboBoxTRFCar4.Text = ""
        PRINCIPALE.ComboBoxTRFCar5.Text = ""
        PRINCIPALE.ComboBoxTRFCar6.Text = ""

        PRINCIPALE.TextBoxMoltInterasFond1.Text = ""
        PRINCIPALE.TextBoxMoltInterasFond2.Text = ""
        PRINCIPALE.TextBoxMoltInterasFond3.Text = ""
        PRINCIPALE.TextBoxMoltInterasFond4.Text = ""
        PRINCIPALE.TextBoxMoltInterasFond5.Text = ""
        PRINCIPALE.TextBoxMoltInterasFond6.Text = ""

        PRINCIPALE.RadioButtonCalces.Checked = True
        PRINCIPALE.TextBoxNomeCar.Text = ""
        PRINCIPALE.ComboBoxCarPres.Text = ""

        ' This box is set to "10" further down, so its final value is "10", not empty.
        PRINCIPALE.TextBoxScalaCarDis.Text = ""
        PRINCIPALE.OptionButtonViewCarTutti.Checked = True

        PRINCIPALE.OptionButtonCarZDis.Checked = True
        PRINCIPALE.OptionButtonCarDisPer.Checked = True
        PRINCIPALE.TextBoxCarDis.Text = ""
        PRINCIPALE.TextBoxScalaCarDis.Text = 10

        PRINCIPALE.OptionButtonCarXTer.Checked = True
        PRINCIPALE.OptionButtonCarTerPer.Checked = True
        PRINCIPALE.TextBoxCarTer.Text = ""

        PRINCIPALE.TextBoxNomeCarCon.Text = ""
        PRINCIPALE.ComboBoxCarConPres.Text = ""

        ' This box is also overwritten with "10" further down.
        PRINCIPALE.TextBoxScalaCarCon.Text = ""

        PRINCIPALE.OptionButtonCarConZ.Checked = True
        PRINCIPALE.OptionButtonCarConPer.Checked = True
        PRINCIPALE.OptionButtonViewCarTuttiConcen.Checked = True
        PRINCIPALE.TextBoxCarCon.Text = ""
        PRINCIPALE.TextBoxScalaCarCon.Text = 10

        PRINCIPALE.CombAttivaLabel.Text = ""
        ' Force diagrams (N, Ty, Tz) start at scale 100 and moment diagrams (Mx, My, Mz) at 1000.
        PRINCIPALE.TextBoxScalaDiagrN.Text = 100
        PRINCIPALE.TextBoxScalaDiagrTy.Text = 100
        PRINCIPALE.TextBoxScalaDiagrTz.Text = 100
        PRINCIPALE.TextBoxScalaDiagrMx.Text = 1000
        PRINCIPALE.TextBoxScalaDiagrMy.Text = 1000
        PRINCIPALE.TextBoxScalaDiagrMz.Text = 1000

        ' Deformed-shape scales start at 10 both in plan (XY) and along Z.
        PRINCIPALE.TextBoxScalaDeformXY.Text = 10
        PRINCIPALE.TextBoxScalaDeformZ.Text = 10


        PRINCIPALE.ComboBoxCalcCombcar.Text = ""
        PRINCIPALE.TextBoxNomeCombCar.Text = ""
        PRINCIPALE.ComboBoxCombCar.Text = ""

        ' Only the first combination row is prefilled, with "PESO PROPRIO". Rows 2 to 10 and all
        ' ten multipliers start empty.
        PRINCIPALE.ComboBoxCombCar1.Text = "PESO PROPRIO"
        PRINCIPALE.ComboBoxCombCar2.Text = ""
        PRINCIPALE.ComboBoxCombCar3.Text = ""
        PRINCIPALE.ComboBoxCombCar4.Text = ""
        PRINCIPALE.ComboBoxCombCar5.Text = ""
        PRINCIPALE.ComboBoxCombCar6.Text = ""
        PRINCIPALE.ComboBoxCombCar7.Text = ""
        PRINCIPALE.ComboBoxCombCar8.Text = ""
        PRINCIPALE.ComboBoxCombCar9.Text = ""
        PRINCIPALE.ComboBoxCombCar10.Text = ""

        PRINCIPALE.TextBoxMoltCombCar1.Text = ""
        PRINCIPALE.TextBoxMoltCombCar2.Text = ""
        PRINCIPALE.TextBoxMoltCombCar3.Text = ""
        PRINCIPALE.TextBoxMoltCombCar4.Text = ""
        PRINCIPALE.TextBoxMoltCombCar5.Text = ""
        PRINCIPALE.TextBoxMoltCombCar6.Text = ""
        PRINCIPALE.TextBoxMoltCombCar7.Text = ""
        PRINCIPALE.TextBoxMoltCombCar8.Text = ""
        PRINCIPALE.TextBoxMoltCombCar9.Text = ""
        PRINCIPALE.TextBoxMoltCombCar10.Text = ""

        ' Set last, so it becomes True only after every default above has been written.
        SpiaInizializzaControlli = True


    End Sub

    ''' <summary>
    ''' Seeds the shared arrays with starting values and refreshes the structure data after each
    ''' group.
    ''' </summary>
    Public Sub StartForm()

        Dim I1 As Integer
        Dim I2 As Integer
        Dim I3 As Integer
        Dim I4 As Integer
        Dim I5 As Double

        I4 = 1
        ' Rows run from 1 to UBound(Nodi, 1), so row 0 is left as it is, and an array with no row
        ' above 0 is skipped.
        I3 = UBound(Nodi, 1)
        I1 = I4

        ' The inner Do...Loop Until runs for columns 3, 4 and 5 and stops when I2 reaches 6.
        Do While I1 <= I3
            I2 = 3
            Do
                Nodi(I1, I2) = 0.00105
                I2 = I2 + 1
            Loop Until I2 > 5
            I1 = I1 + 1
        Loop

        I4 = 1
        I3 = UBound(Nodi, 1)
        I1 = I4

        ' Columns 6 through 11 of every row from 1 get the text "//".
        Do While I1 <= I3
            I2 = 6
            Do
                Nodi(I1, I2) = "//"
                I2 = I2 + 1
            Loop Until I2 > 11
            I1 = I1 + 1
        Loop

        Materiali(1, 1) = "CALCESTRUZZO"
        Materiali(1, 2) = "CALCESTRUZZO tipo"
        Materiali(1, 3) = 300000.0 ' MODULUS OF ELASTICITY
        Materiali(1, 4) = 0.3 ' POISSON COEFFICIENT
        ' Shear modulus G = E / (2(1 + ν)) rounded to 2 decimals: 300000 / 2.6 = 115384.615...
        ' gives 115384.62.
        I5 = Math.Round(300000.0 / (2 * (1 + 0.3)), 2)
        Materiali(1, 5) = I5            ' MODULUS OF ELASTICITY TRASVERSALE
        Materiali(1, 6) = 0.0025        ' PESO SPECIFICO
        ' The binary double nearest to 1E-05, written out in full.
        Materiali(1, 7) = 9.999999999999999E-06       ' DILATAZIONE TERMICA

        Materiali(2, 1) = "ACCIAIO"
        Materiali(2, 2) = "ACCIAIO tipo"
        Materiali(2, 3) = 2100000.0 ' MODULUS OF ELASTICITY
        Materiali(2, 4) = 0.3 ' POISSON COEFFICIENT
        ' The same formula for steel: 2100000 / 2.6 = 807692.307... gives 807692.31.
        I5 = Math.Round(2100000.0 / (2 * (1 + 0.3)), 2)
        Materiali(2, 5) = I5 ' MODULUS OF ELASTICITY TRASVERSALE
        Materiali(2, 6) = 0.00785 ' PESO SPECIFICO
        Materiali(2, 7) = 0.000012 ' DILATAZIONE TERMICA

        ' Runs only after both material rows are complete.
        CompilaStruttura.AggiornaPerMateriali()

        ' The default 30x50 rectangle. The properties that do not apply hold "////" instead of
        ' numbers.
        Sezioni(1, 1) = "RETTANGOLARE"
        Sezioni(1, 2) = "Rett 30x50"
        Sezioni(1, 3) = 30.0 ' BASE
        Sezioni(1, 4) = 50.0 ' LARGHEZZA
        Sezioni(1, 5) = "////" ' Filiforme Y
        Sezioni(1, 6) = "////" ' Filiforme Z
        Sezioni(1, 7) = "////" ' PLASTICHE
        Sezioni(1, 8) = "////" ' ASSE FORTE
        Sezioni(1, 9) = "////" ' ASSE DEBOLE
        Sezioni(1, 10) = "////" ' ASSE INCLINATO
        ' 1500 = 30 × 50.
        Sezioni(1, 11) = 1500 ' AREA
        ' 425000 is the sum of the next two values, 312500 + 112500.
        Sezioni(1, 12) = 425000.0 ' MODULO Y
        ' 312500 = 30 × 50³ / 12.
        Sezioni(1, 13) = 312500.0 ' MODULO Z
        ' 112500 = 50 × 30³ / 12.
        Sezioni(1, 14) = 112500.0 ' MODULO J TORSIONALE
        Sezioni(1, 15) = "////" ' ANGOLO ASSE INCLINATO
        ' Runs after the full section row, including column 15, is filled.
        CompilaStruttura.AggiornaPerSezioni()

        ' The starting load row fills columns 1, 2, 3 and 8; columns 4 to 7 are left as they are.
        Carichi(1, 1) = "CarZDisPer"
        Carichi(1, 2) = "Distr 200 kg/mq"
        ' -0.02 is the value stored for the load named "Distr 200 kg/mq".
        Carichi(1, 3) = -0.02
        Carichi(1, 8) = "NoMassaSismica"
        CompilaStruttura.aggiornaPerCarichi()

        '       COMPILAZIONE SPONTANEA DEI DATI IPE e HE
        CompilaSezioniAcciaio()
        '           COMPILAZIONE SPONTANEA DELLE PRIME RIGHE ELEMENTI E NODI E MND 
        InizializzaPrimaRigaMatrici()

        ' Set only after the steel sections and the first matrix rows have been filled.
        SpiaInizializza = True

    End Sub

End Module
