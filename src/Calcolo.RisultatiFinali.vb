' Builds, for every element, a row of twelve end values in RisultatiSollecitazioni under the load
' combination chosen on the main form. For each element it looks up section and material data,
' picks a stiffness routine by element type, and builds a 12×12 block rotation matrix from the end
' coordinates and an angle. It multiplies the six AusilioDefGlob values of each end node by that
' matrix and then by the stiffness matrix, and adds a load vector built from the element's
' factored loads. All data comes through module-level arrays, which must be filled, AusilioDefGlob
' included, before this runs.
Imports Microsoft.Office.Interop
Imports System.Math

Partial Module Calcolo

    Sub RisultatiFinali()


        Dim AltezzaEl, BaseEl, CopriferroEl, AreaEl As Double
        Dim AreaRinfInf As Double
        Dim i, j, k, kk As Integer
        Dim Vrs1, Vrs2 As Integer

        Dim RGNOD, RGNODLoc As Integer

        Dim VCTCarichioccasionali(12) As Object
        Dim VCTdepositoaux(12) As Object
        Dim VCTCarichiElem(12) As Object
        Dim VCTCarichiAllaEstremitadelleAsteGlob(12) As Object
        Dim VCTCarichiNodalidaElementiGlob(12) As Object
        Dim MTRRGDZLoc(12, 12) As Object
        Dim RGDZGlob(12, 12) As Object
        Dim TRINVF(12, 12) As Object
        Dim Vrs10, Asta As Integer

        Dim ALEM, BATM As Double
        Dim EEEE, FIK, FCK, FYK As Double
        Dim TAMEGL, QMEGL, TNEGL, QNEGL, TOMEGL, QOMEGL As Double
        Dim LX1EGL, LX2EGL, PGG As Double
        Dim SININC, SINOUT, COSINC, COSENO, SINROT, COSROT As Double
        Dim ParEl1, ParEl2, ParEl3, ParEl4, ParEl5, ParEl6, ParEl7, ParEl8, ParEl9, ParEl10, ParEl11, ParEl12 As Double
        Dim PNMIN As Double
        Dim FattPer As Single
        Dim Ii, Vrs5, Asta16, Vrs8, Cmb As Integer
        Dim NdMax, ElMax, CrMax, KR, NL As Integer
        Dim Vrs4 As Object
        Dim CzMax As Boolean
        Dim Asta01 As String

        Dim CarX, CarY, CarZ As Single

        ' Progress is set to 70 here, raised to 100 once every element is done, and reset to 0
        ' after the closing message.
        PRINCIPALE.ProgressBar1.Value = 70

        ' Each of these three scans stops at the first row whose column 1 compares equal to
        ' Nothing, so the counter ends one past the last filled row, or at UBound + 1 if no row is
        ' empty. Example: nodes in rows 1 to 8 with row 9 empty give NdMax = 9 and KR = 8.
        For NdMax = 1 To UBound(NodiGlob)
            If NodiGlob(NdMax, 1) = Nothing Then
                Exit For
            End If
        Next


        For ElMax = 1 To UBound(MatriceElementiGlob)
            If MatriceElementiGlob(ElMax, 1) = Nothing Then
                Exit For
            End If
        Next

        ' CrMax is used later as CrMax - 1, the count of filled load rows searched for each load
        ' slot.
        For CrMax = 1 To UBound(Carichi)
            If Carichi(CrMax, 1) = Nothing Then
                Exit For
            End If
        Next

        KR = NdMax - 1
        NL = ElMax - 1

        ' ReDim without Preserve drops earlier results; each element fills columns 1 to 16 of its
        ' row, and columns 17 to 20 are left untouched here.
        ReDim RisultatiSollecitazioni(NL, 20)

        Vrs10 = 6 * KR
        For Asta = 1 To NL

            Vrs2 = MatriceElementiGlob(Asta, 30)
            BATM = MatriceElementiGlob(Asta, 14)
            ' The Winkler constant of a foundation piece, as CalcoloStatico reads it for the solve.
            FattPer = MatriceElementiGlob(Asta, 29)
            ' Section data come from the first Sezioni row whose column 2 matches the element's
            ' column 15. With no match, these locals keep the previous element's values, since
            ' they are declared outside the element loop.
            For Vrs1 = 1 To UBound(Sezioni)
                If Sezioni(Vrs1, 2) = MatriceElementiGlob(Asta, 15) Then
                    AreaRinfInf = Sezioni(Vrs1, 3)
                    BaseEl = Sezioni(Vrs1, 11)
                    AltezzaEl = Sezioni(Vrs1, 12)
                    CopriferroEl = Sezioni(Vrs1, 13)
                    AreaEl = Sezioni(Vrs1, 14)
                    Exit For
                End If
            Next


            ' The material is matched on element column 16. PNMIN is Materiali column 6 times the
            ' section base, e.g. 25 × 0.3 = 7.5.
            For Vrs1 = 1 To UBound(Materiali)
                If Materiali(Vrs1, 2) = MatriceElementiGlob(Asta, 16) Then
                    FCK = Materiali(Vrs1, 3)
                    FYK = Materiali(Vrs1, 5)
                    EEEE = Materiali(Vrs1, 7)
                    PNMIN = Materiali(Vrs1, 6) * BaseEl
                    Exit For
                End If
            Next

            ' Every combination row whose name equals the combo box text multiplies PNMIN by its
            ' column 4, so a factor of 1.3 turns 7.5 into 9.75. If no row matches, PNMIN stays
            ' unscaled.
            For Cmb = 1 To UBound(Combinazioni)
                If PRINCIPALE.ComboBoxCalcCombcar.Text = Combinazioni(Cmb, 2) Then
                    PNMIN = PNMIN * Combinazioni(Cmb, 4)
                End If
            Next

            Asta01 = MatriceElementiGlob(Asta, 2)


            ' FIK is passed to the stiffness routines; with height 0.5 and base 0.3 it is 40 ×
            ' 0.25 / 0.0081 ≈ 1234.6.
            FIK = (40 * (AltezzaEl ^ 2)) / (BaseEl ^ 4)

            ParEl1 = MatriceElementiGlob(Asta, 38)
            ParEl2 = MatriceElementiGlob(Asta, 39)
            ParEl3 = MatriceElementiGlob(Asta, 40)
            ParEl4 = MatriceElementiGlob(Asta, 41)
            ParEl5 = MatriceElementiGlob(Asta, 42)
            ParEl6 = MatriceElementiGlob(Asta, 43)
            ' Columns 47–49 go to ParEl7–9 and columns 44–46 to ParEl10–12, so the parameter order
            ' is not the column order.
            ParEl7 = MatriceElementiGlob(Asta, 47)
            ParEl8 = MatriceElementiGlob(Asta, 48)
            ParEl9 = MatriceElementiGlob(Asta, 49)
            ParEl10 = MatriceElementiGlob(Asta, 44)
            ParEl11 = MatriceElementiGlob(Asta, 45)
            ParEl12 = MatriceElementiGlob(Asta, 46)

            ' Element type in column 2 selects the stiffness routine; TRF and TRFc call the same
            ' foundation routine with the same arguments. Any other type leaves RGDZGlob holding
            ' the previous element's matrix.
            If Asta01 = "Tr e Pil" Then
                RGDZGlob = MatriceRigidezzaGeneral3(BATM, FYK, FCK, BaseEl, AltezzaEl, CopriferroEl, AreaEl, FIK, ParEl1, ParEl2, ParEl3, ParEl4, ParEl5, ParEl6, ParEl7, ParEl8, ParEl9, ParEl10, ParEl11, ParEl12)
            End If

            If Asta01 = "TRF" Then
                RGDZGlob = MatriceRigidezzaFondazioni(BATM, FYK, FCK, AreaRinfInf, FattPer, BaseEl, AltezzaEl, CopriferroEl, AreaEl, FIK)
            End If

            If Asta01 = "TRFc" Then
                RGDZGlob = MatriceRigidezzaFondazioni(BATM, FYK, FCK, AreaRinfInf, FattPer, BaseEl, AltezzaEl, CopriferroEl, AreaEl, FIK)
            End If
            ' Columns 8–10 and 11–13 are the coordinates of the two ends. The differences dx =
            ' col11 − col8, dy = col12 − col9 and dz = col13 − col10 give the length L and the
            ' horizontal projection h.
            TAMEGL = MatriceElementiGlob(Asta, 8)
            QMEGL = MatriceElementiGlob(Asta, 9)
            TNEGL = MatriceElementiGlob(Asta, 10)
            QNEGL = MatriceElementiGlob(Asta, 11)
            TOMEGL = MatriceElementiGlob(Asta, 12)
            QOMEGL = MatriceElementiGlob(Asta, 13)
            PGG = 3.14159265358979

            LX1EGL = MatriceElementiGlob(Asta, 28)
            ' Column 28 is an angle in degrees, converted to radians: 90 gives π/2, so SINROT = 1
            ' and COSROT ≈ 0.
            LX2EGL = (LX1EGL * PGG) / 180

            SINROT = Sin(LX2EGL)

            ' COSINC = −dz/L and SININC = h/L, so SININC is never negative. A vertical element
            ' rising 3 gives COSINC = −1 and SININC = 0; a horizontal one along x gives COSINC = 0
            ' and SININC = 1. If both ends coincide, L is 0 and the Double divisions give NaN
            ' instead of raising.
            COSINC = -(QOMEGL - TNEGL) / Sqrt((QNEGL - TAMEGL) ^ 2 + (TOMEGL - QMEGL) ^ 2 + (QOMEGL - TNEGL) ^ 2)

            ' For a vertical element h is 0, so SINOUT = 0 and COSENO = 1 are set directly instead
            ' of dividing 0 by 0; otherwise they are dy/h and dx/h.
            If TOMEGL = QMEGL And QNEGL = TAMEGL Then
                SINOUT = 0
            Else
                SINOUT = (TOMEGL - QMEGL) / Sqrt((QNEGL - TAMEGL) ^ 2 + (TOMEGL - QMEGL) ^ 2)
            End If

            COSROT = Cos(LX2EGL)

            SININC = Sqrt((QNEGL - TAMEGL) ^ 2 + (TOMEGL - QMEGL) ^ 2) / Sqrt((QNEGL - TAMEGL) ^ 2 + (TOMEGL - QMEGL) ^ 2 + (QOMEGL - TNEGL) ^ 2)

            If TOMEGL = QMEGL And QNEGL = TAMEGL Then
                COSENO = 1
            Else
                COSENO = (QNEGL - TAMEGL) / Sqrt((QNEGL - TAMEGL) ^ 2 + (TOMEGL - QMEGL) ^ 2)
            End If

            'Funzioni trigonometriche nel caso di elementi inclinati (a mo' di library)

            'funzioni trigonometriche elementi non orizzontali
            For kk = 1 To 12
                ' All 144 entries are zeroed so that the off-diagonal 3×3 blocks hold 0 before the
                ' four diagonal blocks are written.
                For k = 1 To 12
                    TRINVF(kk, k) = 0
                Next
            Next

            ' Row 1 works out to the unit axis (dx/L, dy/L, dz/L), since COSENO·SININC = dx/h ·
            ' h/L. Rows 2 and 3 are the two cross directions turned by the rotation angle.
            TRINVF(1, 1) = COSENO * SININC
            TRINVF(1, 2) = SINOUT * SININC
            TRINVF(1, 3) = -COSINC
            TRINVF(2, 1) = COSENO * COSINC * SINROT - SINOUT * COSROT
            TRINVF(2, 2) = SINOUT * COSINC * SINROT + COSENO * COSROT
            TRINVF(2, 3) = SININC * SINROT
            TRINVF(3, 1) = COSENO * COSINC * COSROT + SINOUT * SINROT
            TRINVF(3, 2) = SINOUT * COSINC * COSROT - COSENO * SINROT
            TRINVF(3, 3) = SININC * COSROT

            ' Copies the first 3×3 block into diagonal blocks 2 to 4 (rows and columns 4–6, 7–9,
            ' 10–12); e.g. kk = 2, k = 0, i = 1 writes entry (10, 11) from (1, 2).
            For kk = 0 To 2
                For k = 0 To 2
                    For i = 0 To 2
                        TRINVF(4 + kk * 3 + k, 4 + kk * 3 + i) = TRINVF(1 + k, 1 + i)
                    Next
                Next
            Next


            ' Columns 4 and 6 hold the start and end node numbers. Each node owns six consecutive
            ' rows of AusilioDefGlob, 6n − 5 to 6n, so node 3 supplies column 2 of rows 13 to 18.
            Vrs5 = MatriceElementiGlob(Asta, 4)
            Asta16 = MatriceElementiGlob(Asta, 6)
            For i = 0 To 5
                VCTCarichioccasionali(1 + i) = AusilioDefGlob(6 * Vrs5 - 5 + i, 2)
                VCTCarichioccasionali(7 + i) = AusilioDefGlob(6 * Asta16 - 5 + i, 2)
            Next



            'PASSA DA SISTEMA LOCALE IN MTRRGDZ A SISTEMA GLOBALE

            For Vrs2 = 1 To 12
                ' The accumulators are reset because these arrays persist across elements; without
                ' the reset, each element would add onto the previous element's sums.
                VCTdepositoaux(Vrs2) = 0
            Next

            For i = 1 To 12
                For Vrs2 = 1 To 12
                    VCTdepositoaux(i) = VCTdepositoaux(i) + ((TRINVF(i, Vrs2) * VCTCarichioccasionali(Vrs2)))
                Next
            Next

            'PASSA DA SISTEMA LOCALE IN MTRRGDZLoc a sistema globale

            For Vrs2 = 1 To 12
                VCTCarichiElem(Vrs2) = 0
            Next

            ' Multiplies the stiffness matrix by the transformed vector, giving twelve end values
            ' that come from the stored node values.
            For Vrs2 = 1 To 12 'righe di RGDZGloc (tutte)
                For i = 1 To 12 'Colonne di RGDZGlob(tutte)
                    VCTCarichiElem(Vrs2) = VCTCarichiElem(Vrs2) + RGDZGlob(Vrs2, i) * VCTdepositoaux(i)
                Next
            Next

            CarX = 0
            CarY = 0
            CarZ = 0
            Vrs4 = 0
            ' Columns 17–22 are six load slots that each name a load. A slot's multiplier sits in
            ' column Ii + 14, so slot 17 uses column 31.
            For Ii = 17 To 22
                ALEM = 0

                For Vrs8 = 1 To CrMax - 1
                    If MatriceElementiGlob(Asta, Ii) = Carichi(Vrs8, 2) Then
                        ' In the chosen combination, odd columns 5 to 21 name loads and the next
                        ' column holds their factor. ALEM becomes that factor times the slot
                        ' multiplier. If the combination does not list the load, ALEM stays 0 and
                        ' the load adds nothing.
                        For Cmb = 1 To UBound(Combinazioni)
                            If PRINCIPALE.ComboBoxCalcCombcar.Text = Combinazioni(Cmb, 2) Then
                                For j = 5 To 21
                                    CzMax = j = 5 Or j = 7 Or j = 9 Or j = 11 Or j = 13 Or j = 15 Or j = 17 Or j = 19 Or j = 21
                                    If CzMax Then
                                        If Carichi(Vrs8, 2) = Combinazioni(Cmb, j) Then
                                            ALEM = Combinazioni(Cmb, j + 1) * MatriceElementiGlob(Asta, Ii + 14)
                                        End If
                                    End If
                                Next
                            End If
                        Next

                        'Trascuro i carichi sull'asta e metto qui le forze, ricordando che devono apparire solo una volta in uno dei due nodi, per non ottenere raddoppi se compaiono in entrambi
                        If Left(Carichi(Vrs8, 1), 7) = "CarXTer" Then Vrs4 = Vrs4 + FCK * BaseEl * EEEE * Carichi(Vrs8, 3) * ALEM : GoTo Ian1
                        ' The first seven characters of the load's column 1 choose its target:
                        ' CarXTer adds to Vrs4, scaled by FCK, base and EEEE, and the Dis kinds
                        ' add to CarX, CarY or CarZ. Each of these jumps to Ian1, so a slot
                        ' contributes at most one load; a matching load of another kind lets the
                        ' search continue.
                        If Left(Carichi(Vrs8, 1), 7) = "CarXDis" Then CarX = CarX + Carichi(Vrs8, 3) * ALEM : GoTo Ian1
                        If Left(Carichi(Vrs8, 1), 7) = "CarYDis" Then CarY = CarY + Carichi(Vrs8, 3) * ALEM : GoTo Ian1
                        If Left(Carichi(Vrs8, 1), 7) = "CarZDis" Then CarZ = CarZ + Carichi(Vrs8, 3) * ALEM : GoTo Ian1
                    End If

                Next

' Ian1 sits just before the slot loop's Next, so the jump moves on to the next slot rather than
' leaving the element.
Ian1:
            Next

            'RIFERIMENTO NODI, SE OK,ALLORA SOLO SECONDO ORDINE MECCANICO
            For Vrs1 = 1 To UBound(NodiGlob)
                ' Start and end nodes are looked up across all NodiGlob rows: NodoBloc gives 0 and
                ' NodoLib gives 1. A node that is not found, or has another type, keeps the flag
                ' left by the previous element.
                If MatriceElementiGlob(Asta, 4) = NodiGlob(Vrs1, 1) Then 'controlla se è 1°elemento della matrice elementi e 1°vett NodiGlob
                    If NodiGlob(Vrs1, 2) = "NodoBloc" Then
                        RGNOD = 0
                    ElseIf NodiGlob(Vrs1, 2) = "NodoLib" Then
                        RGNOD = 1
                    End If
                End If

                If MatriceElementiGlob(Asta, 6) = NodiGlob(Vrs1, 1) Then
                    If NodiGlob(Vrs1, 2) = "NodoBloc" Then
                        RGNODLoc = 0
                    ElseIf NodiGlob(Vrs1, 2) = "NodoLib" Then
                        RGNODLoc = 1
                    End If
                End If
            Next

            ' Only the Tr e Pil routine receives the ParEl values and the two node flags; the
            ' foundation types get only the geometry and the summed loads.
            If Asta01 = "Tr e Pil" Then
                VCTCarichiAllaEstremitadelleAsteGlob = VettoreCarichiGeneral3(BATM, CarX, CarY, CarZ, PNMIN, Vrs4, COSINC, SININC, SINROT, COSROT, ParEl1, ParEl2, ParEl3, ParEl4, ParEl5, ParEl6, ParEl7, ParEl8, ParEl9, ParEl10, ParEl11, ParEl12, RGNOD, RGNODLoc)
            End If
            If Asta01 = "TRF" Then
                VCTCarichiAllaEstremitadelleAsteGlob = VettoreCarichiIncInc(BATM, CarX, CarY, CarZ, PNMIN, Vrs4, COSINC, SININC, SINROT, COSROT)
            End If

            If Asta01 = "TRFc" Then
                VCTCarichiAllaEstremitadelleAsteGlob = VettoreCarichiIncInc(BATM, CarX, CarY, CarZ, PNMIN, Vrs4, COSINC, SININC, SINROT, COSROT)
            End If

            'SOMMA VETTORE CARICHI ALL'ESTREMITA' E NODALI
            For i = 1 To 12
                ' The final end values are the element's load vector plus the
                ' stiffness-times-displacement term, added entry by entry.
                VCTCarichiNodalidaElementiGlob(i) = VCTCarichiAllaEstremitadelleAsteGlob(i) + VCTCarichiElem(i)
            Next

            'ESTRAE VALORI A PARTIRE DALLA RIGIDEZZA CINEMATICA E DAL VETTORE DEI CARICHI
            RisultatiSollecitazioni(Asta, 1) = MatriceElementiGlob(Asta, 1)
            ' Columns 1 and 2 copy element columns 1 and 3, columns 3 and 4 hold the start and end
            ' node numbers, and columns 5–16 hold the twelve summed values in order.
            RisultatiSollecitazioni(Asta, 2) = MatriceElementiGlob(Asta, 3)
            RisultatiSollecitazioni(Asta, 3) = MatriceElementiGlob(Asta, 4)
            RisultatiSollecitazioni(Asta, 4) = MatriceElementiGlob(Asta, 6)
            RisultatiSollecitazioni(Asta, 5) = VCTCarichiNodalidaElementiGlob(1)
            RisultatiSollecitazioni(Asta, 6) = VCTCarichiNodalidaElementiGlob(2)
            RisultatiSollecitazioni(Asta, 7) = VCTCarichiNodalidaElementiGlob(3)
            RisultatiSollecitazioni(Asta, 8) = VCTCarichiNodalidaElementiGlob(4)
            RisultatiSollecitazioni(Asta, 9) = VCTCarichiNodalidaElementiGlob(5)
            RisultatiSollecitazioni(Asta, 10) = VCTCarichiNodalidaElementiGlob(6)
            RisultatiSollecitazioni(Asta, 11) = VCTCarichiNodalidaElementiGlob(7)
            RisultatiSollecitazioni(Asta, 12) = VCTCarichiNodalidaElementiGlob(8)
            RisultatiSollecitazioni(Asta, 13) = VCTCarichiNodalidaElementiGlob(9)
            RisultatiSollecitazioni(Asta, 14) = VCTCarichiNodalidaElementiGlob(10)
            RisultatiSollecitazioni(Asta, 15) = VCTCarichiNodalidaElementiGlob(11)
            RisultatiSollecitazioni(Asta, 16) = VCTCarichiNodalidaElementiGlob(12)

        Next

        PRINCIPALE.ProgressBar1.Value = 100

        ' RadioButton1 selects the Italian message. MsgBox is modal, so the bar returns to 0 only
        ' after the user closes it.
        If PRINCIPALE.RadioButton1.Checked Then
            MsgBox("Calcolo Statico effettuato")
        Else
            MsgBox("Static Calculation performed")

        End If
        PRINCIPALE.ProgressBar1.Value = 0


    End Sub
End Module
