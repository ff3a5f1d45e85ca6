' Refreshes the drop-down lists on the main form START.PRINCIPALE from the module's tables of
' loads, combinations, sections and materials. Each routine finds how many rows are filled by
' scanning for the first row with an empty key column. It then clears its lists and refills them
' with the names in column 2 of the filled rows. The tables are only read, and clearing first
' keeps repeated calls from piling up duplicate entries. aggiornaPerCarichi ends by calling
' AggiornaPerCombinazioni, because the combination lists also show load names.
Option Strict Off
Option Explicit On

Imports System.Math
Imports Autodesk.AutoCAD
Imports Microsoft.Office.Interop

Partial Module CompilaStruttura

    ''' <summary>
    ''' Sorts loads by the prefix of their type code in column 1. Codes starting CarXDis, CarYDis,
    ''' CarZDis or CarXTer go to ComboBoxCarPres and the TRPil/TRF lists, and codes starting CarCon
    ''' or CarMom go to ComboBoxCarConPres and the six ComboBoxNodiCarico lists. A code with any
    ''' other prefix appears in none of these lists. Finally it calls AggiornaPerCombinazioni.
    ''' </summary>
    Public Sub aggiornaPerCarichi()

        'AGGIORNO I CARICHI

        Dim j, i As Integer
        ' Leaves i on the first row with an empty type code. If no row is empty, the loop runs out
        ' with i = UBound + 1, so the loops below still cover every row. Example: with rows 1 to 3
        ' filled, i stops at 4.
        For i = 1 To UBound(Carichi, 1)
            If Carichi(i, 1) = "" Then Exit For
        Next i
        START.PRINCIPALE.ComboBoxCarPres.Items.Clear()
        START.PRINCIPALE.ComboBoxTRPilCar1.Items.Clear()
        START.PRINCIPALE.ComboBoxTRPilCar2.Items.Clear()
        START.PRINCIPALE.ComboBoxTRPilCar3.Items.Clear()
        START.PRINCIPALE.ComboBoxTRPilCar4.Items.Clear()
        START.PRINCIPALE.ComboBoxTRPilCar5.Items.Clear()
        START.PRINCIPALE.ComboBoxTRPilCar6.Items.Clear()
        START.PRINCIPALE.ComboBoxTRFCar1.Items.Clear()
        START.PRINCIPALE.ComboBoxTRFCar2.Items.Clear()
        START.PRINCIPALE.ComboBoxTRFCar3.Items.Clear()
        START.PRINCIPALE.ComboBoxTRFCar4.Items.Clear()
        START.PRINCIPALE.ComboBoxTRFCar5.Items.Clear()
        START.PRINCIPALE.ComboBoxTRFCar6.Items.Clear()
        ' Runs up to row i - 1, the last filled row; row i, when it exists, is empty, so
        ' nothing would be added from it.
        For j = 1 To i - 1
            ' Left compares only the first 7 characters, so any code with one of these prefixes
            ' matches whatever follows it. A code shorter than 7 characters cannot match.
            If Left(Carichi(j, 1), 7) = "CarXDis" Or Left(Carichi(j, 1), 7) = "CarYDis" Or Left(Carichi(j, 1), 7) = "CarZDis" Or Left(Carichi(j, 1), 7) = "CarXTer" Then
                START.PRINCIPALE.ComboBoxCarPres.Items.Add(Carichi(j, 2))
                START.PRINCIPALE.ComboBoxTRPilCar1.Items.Add(Carichi(j, 2))
                START.PRINCIPALE.ComboBoxTRPilCar2.Items.Add(Carichi(j, 2))
                START.PRINCIPALE.ComboBoxTRPilCar3.Items.Add(Carichi(j, 2))
                START.PRINCIPALE.ComboBoxTRPilCar4.Items.Add(Carichi(j, 2))
                START.PRINCIPALE.ComboBoxTRPilCar5.Items.Add(Carichi(j, 2))
                START.PRINCIPALE.ComboBoxTRPilCar6.Items.Add(Carichi(j, 2))
                START.PRINCIPALE.ComboBoxTRFCar1.Items.Add(Carichi(j, 2))
                START.PRINCIPALE.ComboBoxTRFCar2.Items.Add(Carichi(j, 2))
                START.PRINCIPALE.ComboBoxTRFCar3.Items.Add(Carichi(j, 2))
                START.PRINCIPALE.ComboBoxTRFCar4.Items.Add(Carichi(j, 2))
                START.PRINCIPALE.ComboBoxTRFCar5.Items.Add(Carichi(j, 2))
                START.PRINCIPALE.ComboBoxTRFCar6.Items.Add(Carichi(j, 2))
            End If
        Next j
        START.PRINCIPALE.ComboBoxCarConPres.Items.Clear()
        START.PRINCIPALE.ComboBoxNodiCarico1.Items.Clear()
        START.PRINCIPALE.ComboBoxNodiCarico2.Items.Clear()
        START.PRINCIPALE.ComboBoxNodiCarico3.Items.Clear()
        START.PRINCIPALE.ComboBoxNodiCarico4.Items.Clear()
        START.PRINCIPALE.ComboBoxNodiCarico5.Items.Clear()
        START.PRINCIPALE.ComboBoxNodiCarico6.Items.Clear()
        For j = 1 To i - 1
            ' These 6-character prefixes differ from the first 6 characters of the prefixes tested
            ' above, so no load can land in both groups of lists.
            If Left(Carichi(j, 1), 6) = "CarCon" Or Left(Carichi(j, 1), 6) = "CarMom" Then
                START.PRINCIPALE.ComboBoxCarConPres.Items.Add(Carichi(j, 2))
                START.PRINCIPALE.ComboBoxNodiCarico1.Items.Add(Carichi(j, 2))
                START.PRINCIPALE.ComboBoxNodiCarico2.Items.Add(Carichi(j, 2))
                START.PRINCIPALE.ComboBoxNodiCarico3.Items.Add(Carichi(j, 2))
                START.PRINCIPALE.ComboBoxNodiCarico4.Items.Add(Carichi(j, 2))
                START.PRINCIPALE.ComboBoxNodiCarico5.Items.Add(Carichi(j, 2))
                START.PRINCIPALE.ComboBoxNodiCarico6.Items.Add(Carichi(j, 2))
            End If
        Next j

        'AGGIORNO LE COMBINAZIONI

        AggiornaPerCombinazioni()


    End Sub

    ''' <summary>
    ''' Fills ComboBoxCombCar2 to ComboBoxCombCar10 with every load name, with no filter on type
    ''' code. It fills the two combination lists from column 2 of Calcolo.Combinazioni. It rescans
    ''' Carichi itself, so it can be called on its own after the combinations change.
    ''' </summary>
    Public Sub AggiornaPerCombinazioni()

        Dim j, i, Ncomb As Integer
        For i = 1 To UBound(Carichi, 1)
            If Carichi(i, 1) = "" Then Exit For
        Next i

        START.PRINCIPALE.ComboBoxCombCar2.Items.Clear()
        START.PRINCIPALE.ComboBoxCombCar3.Items.Clear()
        START.PRINCIPALE.ComboBoxCombCar4.Items.Clear()
        START.PRINCIPALE.ComboBoxCombCar5.Items.Clear()
        START.PRINCIPALE.ComboBoxCombCar6.Items.Clear()
        START.PRINCIPALE.ComboBoxCombCar7.Items.Clear()
        START.PRINCIPALE.ComboBoxCombCar8.Items.Clear()
        START.PRINCIPALE.ComboBoxCombCar9.Items.Clear()
        START.PRINCIPALE.ComboBoxCombCar10.Items.Clear()

        For j = 1 To i - 1
            START.PRINCIPALE.ComboBoxCombCar2.Items.Add(Carichi(j, 2))
            START.PRINCIPALE.ComboBoxCombCar3.Items.Add(Carichi(j, 2))
            START.PRINCIPALE.ComboBoxCombCar4.Items.Add(Carichi(j, 2))
            START.PRINCIPALE.ComboBoxCombCar5.Items.Add(Carichi(j, 2))
            START.PRINCIPALE.ComboBoxCombCar6.Items.Add(Carichi(j, 2))
            START.PRINCIPALE.ComboBoxCombCar7.Items.Add(Carichi(j, 2))
            START.PRINCIPALE.ComboBoxCombCar8.Items.Add(Carichi(j, 2))
            START.PRINCIPALE.ComboBoxCombCar9.Items.Add(Carichi(j, 2))
            START.PRINCIPALE.ComboBoxCombCar10.Items.Add(Carichi(j, 2))
        Next j

        ' Unlike the other tables, the end of the combinations is found on the name column 2, not
        ' column 1. Ncomb holds the first empty row, and rows 1 to Ncomb - 1 are listed. Example:
        ' names in rows 1 and 2 give Ncomb = 3.
        For j = 1 To UBound(Calcolo.Combinazioni, 1)
            If Calcolo.Combinazioni(j, 2) = "" Then
                Ncomb = j
                Exit For
            End If
        Next j
        START.PRINCIPALE.ComboBoxCombCar.Items.Clear()
        START.PRINCIPALE.ComboBoxCalcCombcar.Items.Clear()
        For j = 1 To Ncomb - 1
            START.PRINCIPALE.ComboBoxCombCar.Items.Add(Calcolo.Combinazioni(j, 2))
            START.PRINCIPALE.ComboBoxCalcCombcar.Items.Add(Calcolo.Combinazioni(j, 2))
        Next j

    End Sub

    ''' <summary>
    ''' Adds each section to the list for its type code in column 1. Every section, whatever its
    ''' type, also goes to ComboBoxTRPilSez and ComboBoxTRFSez.
    ''' </summary>
    Public Sub AggiornaPerSezioni()

        Dim j, i, Nsez As Integer
        START.PRINCIPALE.ComboBoxSezPres.Items.Clear()
        START.PRINCIPALE.ComboBoxSezPresIPEHE.Items.Clear()
        START.PRINCIPALE.ComboBoxSezPresTubRett.Items.Clear()
        START.PRINCIPALE.ComboBoxSezPresCirc.Items.Clear()
        START.PRINCIPALE.ComboBoxSezPresTubCirc.Items.Clear()
        START.PRINCIPALE.ComboBoxSezPresT.Items.Clear()
        START.PRINCIPALE.ComboBoxSezPresL.Items.Clear()
        START.PRINCIPALE.ComboBoxSezPresPers.Items.Clear()
        START.PRINCIPALE.ComboBoxTRPilSez.Items.Clear()
        START.PRINCIPALE.ComboBoxTRFSez.Items.Clear()
        For i = 1 To UBound(Sezioni, 1)
            If Sezioni(i, 1) = "" Then
                Nsez = i
                Exit For
            End If
        Next i

        For j = 1 To Nsez - 1
            If Sezioni(j, 1) = "RETTANGOLARE" Then START.PRINCIPALE.ComboBoxSezPres.Items.Add(Sezioni(j, 2))
            ' Profile families are matched on their first two characters only, so any code
            ' beginning HE, IP or UP goes to the same list. The other types need an exact match of
            ' the whole code.
            If Left(Sezioni(j, 1), 2) = "HE" Or Left(Sezioni(j, 1), 2) = "IP" Or Left(Sezioni(j, 1), 2) = "UP" Then
                START.PRINCIPALE.ComboBoxSezPresIPEHE.Items.Add(Sezioni(j, 2))
            End If
            If Sezioni(j, 1) = "TUBORETTANGOLARE" Then START.PRINCIPALE.ComboBoxSezPresTubRett.Items.Add(Sezioni(j, 2))
            If Sezioni(j, 1) = "CIRCOLARE" Then START.PRINCIPALE.ComboBoxSezPresCirc.Items.Add(Sezioni(j, 2))
            If Sezioni(j, 1) = "TUBOCIRCOLARE" Then START.PRINCIPALE.ComboBoxSezPresTubCirc.Items.Add(Sezioni(j, 2))
            If Sezioni(j, 1) = "TI" Then START.PRINCIPALE.ComboBoxSezPresT.Items.Add(Sezioni(j, 2))
            If Sezioni(j, 1) = "ELLE" Then START.PRINCIPALE.ComboBoxSezPresL.Items.Add(Sezioni(j, 2))
            If Sezioni(j, 1) = "PERSONALIZZATA" Then START.PRINCIPALE.ComboBoxSezPresPers.Items.Add(Sezioni(j, 2))
            START.PRINCIPALE.ComboBoxTRPilSez.Items.Add(Sezioni(j, 2))
            START.PRINCIPALE.ComboBoxTRFSez.Items.Add(Sezioni(j, 2))
        Next j

    End Sub

    ''' <summary>
    ''' Lists each material name from column 2 in the three material lists. The table ends at the
    ''' first row whose column 1 equals Nothing, stored in Nmat, so rows 1 to Nmat - 1 are listed.
    ''' </summary>
    Public Sub AggiornaPerMateriali()

        Dim j, i, Nmat As Integer
        START.PRINCIPALE.ComboBoxMatPres.Items.Clear()
        START.PRINCIPALE.ComboBoxTRPilMat.Items.Clear()
        START.PRINCIPALE.ComboBoxTRFMat.Items.Clear()

        For i = 1 To UBound(Materiali, 1)
            ' With Option Strict Off this comparison compiles whatever the element type of
            ' Materiali. This test on column 1 plays the same role as the empty-string tests used
            ' for the other tables.
            If Materiali(i, 1) = Nothing Then
                Nmat = i
                Exit For
            End If
        Next i
        For j = 1 To Nmat - 1
            START.PRINCIPALE.ComboBoxMatPres.Items.Add(Materiali(j, 2))
            START.PRINCIPALE.ComboBoxTRPilMat.Items.Add(Materiali(j, 2))
            START.PRINCIPALE.ComboBoxTRFMat.Items.Add(Materiali(j, 2))
        Next j

    End Sub


End Module
