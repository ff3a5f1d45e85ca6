' Runs a linear static analysis of a 3D frame for the load combination selected in the main
' window. It first checks that a structure exists, that the combination exists and is up to date,
' and that at least one node is constrained. Then, for each element, it builds a 12x12 stiffness
' matrix and a load vector in local axes and rotates them into global axes. These are added into
' the global stiffness matrix MATGLOB and the global load vector, with six degrees of freedom per
' node. Constrained degrees of freedom are then imposed, and the system is solved by Gaussian
' elimination. The displacements are stored in column 2 of AusilioDefGlob before RisultatiFinali
' runs and SpiaCalcolo is set.
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Math
Imports Microsoft.Office.Interop.Excel

Partial Module Calcolo

    Public Sub CalcoloStatico()


        ' Each validation failure shows its message in Italian or English, depending on
        ' RadioButton1, and leaves the sub without touching the global matrices.
        If MatriceTRePIL(1, 1) = Nothing Then
            If PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox(" Nessuna struttura da calcolare")
            Else
                MsgBox(" No Structure to calculate")
            End If

            Exit Sub
        End If
        If PRINCIPALE.ComboBoxCalcCombcar.Text = "" Then
            If PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Attivare una combinazione di carico esistente nel relativo pannello 'Combinazioni di Carico'.")
            Else
                MsgBox("Activate a correct load combination in  Load Case Panel.")
            End If

            Exit Sub
        End If
        Dim nrcmbz As Integer

        ' The search falls through to UBound+1 when no row of Combinazioni has the selected name
        ' in column 2, and that value is the signal tested below.
        For nrcmbz = 1 To UBound(Combinazioni)
            If PRINCIPALE.ComboBoxCalcCombcar.Text = Combinazioni(nrcmbz, 2) Then Exit For

        Next nrcmbz
        If nrcmbz = UBound(Combinazioni) + 1 Then
            If PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Attivare una combinazione di carico esistente nel relativo pannello 'Combinazioni di Carico'.")
            Else
                MsgBox("Activate a correct load combination in  Load Case Panel.")
            End If

            Exit Sub
        End If


        ' AggiornaStrutturaGlobale must run before SpiaAggiorna is read and before NodiGlob,
        ' MatriceElementiGlob and Carichi are counted, since those arrays are the input to
        ' everything that follows.
        AggiornaStrutturaGlobale()
        Dim tnod, tele As Integer
        Dim z, ze, zc, zv As Integer


        If SpiaAggiorna = False Then

            If PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox(" Aggiornare la Struttura da calcolare.")
            Else
                MsgBox(" Update Structure to calculate.")
            End If

            Exit Sub
        End If

        PRINCIPALE.ProgressBar1.Value = 10

        ' Node, element and load counts are the index of the first row whose column 1 is Nothing,
        ' minus one, so these arrays must be filled without gaps.
        For z = 1 To UBound(NodiGlob)
            If NodiGlob(z, 1) = Nothing Then Exit For
        Next
        tnod = z - 1

        ' This limit is checked before any allocation. A structure of 50 nodes gives a 300x300
        ' system.
        If tnod > 50 Then

            MsgBox(" Si possono calcolare strutture con un massimo di 50 nodi compresi quelli per le suddivisioni delle travi di fondazione.")
            PRINCIPALE.ProgressBar1.Value = 0
            Exit Sub
        End If

        For ze = 1 To UBound(MatriceElementiGlob)
            If MatriceElementiGlob(ze, 1) = Nothing Then Exit For
        Next
        tele = ze - 1
        ' zc is left one past the last load, and the load loop below therefore runs to zc - 1.
        For zc = 1 To UBound(Carichi)
            If Carichi(zc, 1) = Nothing Then Exit For
        Next
        PRINCIPALE.ProgressBar1.Value = 20

        ' Node n owns global equations 6n-5 to 6n. For example, node 3 owns rows 13 to 18. Node
        ' numbers must lie in 1..tnod to fit these arrays.
        Dim tgdlc As Integer = 6 * tnod

        For zv = 1 To tnod
            ' At least one node typed "NodoBloc" or "NodoFond" is required. Without one, the
            ' structure is not externally constrained and the sub stops.
            If NodiGlob(zv, 2) = "NodoBloc" Or NodiGlob(zv, 2) = "NodoFond" Then Exit For
        Next
        If zv = tnod + 1 Then
            If PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("La struttura non è vincolata esternamente")
            Else
                MsgBox(" The structure is not externally constrained")
            End If

            Exit Sub
        End If

        ReDim AusilioDefGlob(tgdlc, 2)
        ReDim MATGLOB(tgdlc, tgdlc)
        Dim VETGLOB(tgdlc) As Object


        For n = 1 To tgdlc
            For m = 1 To tgdlc
                MATGLOB(n, m) = 0.0#
                For k = 1 To 2
                    AusilioDefGlob(n, k) = 0.0#
                Next k
            Next m
        Next n

        Dim nrcarn As Integer
        Dim poscar As Integer
        Dim dimens1 As Single
        Dim modcalc As String
        Dim area As Double
        Dim altezzatrf, areatrf, JxTrf, JyTrf, isezTrf As Double
        Dim lung, coeffpoi, JJY As Double
        Dim modelast As Double
        Dim rgdznull(12, 12) As Object
        Dim rgdznullNEW(12, 12) As Object
        Dim MTRRGD(12, 12) As Object
        Dim Multi(12, 12) As Object
        Dim Multi1(12, 12) As Object
        Dim VttCrch(12) As Object
        Dim VttCrchGlob(12) As Object
        Dim cosz As Double
        Dim sinz As Double
        Dim Dirmod As Double
        Dim Multcombcar As Double
        Dim F1, F2, F3, bmodul, R50, R60 As Double
        Dim Xi, Yi, Zi, Xj, Yj, Zj As Double
        Dim PsvLibNodoI, PsvLibNodoJ As Double
        Dim NodoLibI, NodoLibJ As Integer
        Dim respostraspostaabaricentro As Double
        Dim fon(5) As Double
        Dim NTeffetDelSole As Object
        Dim CarDisX, CarDisY, CarDisZ As Single
        ' Each element goes through section and material lookup, local stiffness, rotation, load
        ' collection and assembly, in that order.
        For y = 1 To tele
            nrcarn = MatriceElementiGlob(y, 30)
            dimens1 = MatriceElementiGlob(y, 29)
            lung = MatriceElementiGlob(y, 14)

            ' The section is matched by the name in element column 15. If no row matches, the
            ' values from the previous element stay in use.
            For w = 1 To UBound(Sezioni)
                If Sezioni(w, 2) = MatriceElementiGlob(y, 15) Then
                    isezTrf = Sezioni(w, 3)
                    altezzatrf = Sezioni(w, 11)
                    areatrf = Sezioni(w, 12)
                    JxTrf = Sezioni(w, 13)
                    JyTrf = Sezioni(w, 14)
                    Exit For
                End If
            Next
            For w = 1 To UBound(Materiali)
                If Materiali(w, 2) = MatriceElementiGlob(y, 16) Then
                    modelast = Materiali(w, 3)
                    Dirmod = Materiali(w, 5)
                    coeffpoi = Materiali(w, 7)
                    ' This area value is a material column multiplied by section column 11, and it
                    ' is passed to the load-vector routines below.
                    area = Materiali(w, 6) * altezzatrf
                    Exit For
                End If
            Next

            For w = 1 To UBound(Combinazioni)
                ' Every combination row whose name matches multiplies area by its column 4, so a
                ' repeated name would apply the factor more than once.
                If PRINCIPALE.ComboBoxCalcCombcar.Text = Combinazioni(w, 2) Then area = area * Combinazioni(w, 4)
            Next w
            modcalc = MatriceElementiGlob(y, 2)
            ' JJY is derived only from section columns 12 and 11 and is passed to every stiffness
            ' routine.
            JJY = 40 * areatrf ^ 2 / altezzatrf ^ 4

            F1 = MatriceElementiGlob(y, 38)
            F2 = MatriceElementiGlob(y, 39)
            bmodul = MatriceElementiGlob(y, 40)
            R50 = MatriceElementiGlob(y, 41)
            R60 = MatriceElementiGlob(y, 42)
            F3 = MatriceElementiGlob(y, 43)
            PsvLibNodoI = MatriceElementiGlob(y, 47)
            PsvLibNodoJ = MatriceElementiGlob(y, 48)
            respostraspostaabaricentro = MatriceElementiGlob(y, 49)
            fon(1) = MatriceElementiGlob(y, 44)
            fon(2) = MatriceElementiGlob(y, 45)
            fon(3) = MatriceElementiGlob(y, 46)

            ' modcalc picks the stiffness routine. "TRF" and "TRFc" share one routine, and "Tr e
            ' Pil" uses the general one with the extra element parameters read above.
            If modcalc = "Tr e Pil" Then
                rgdznull = MatriceRigidezzaGeneral3(lung, Dirmod, modelast, altezzatrf, areatrf, JxTrf, JyTrf, JJY, F1, F2, bmodul, R50, R60, F3, PsvLibNodoI, PsvLibNodoJ, respostraspostaabaricentro, fon(1), fon(2), fon(3))
            End If
            If modcalc = "TRF" Then
                rgdznull = MatriceRigidezzaFondazioni(lung, Dirmod, modelast, isezTrf, dimens1, altezzatrf, areatrf, JxTrf, JyTrf, JJY)
            End If
            If modcalc = "TRFc" Then
                rgdznull = MatriceRigidezzaFondazioni(lung, Dirmod, modelast, isezTrf, dimens1, altezzatrf, areatrf, JxTrf, JyTrf, JJY)
            End If

            Xi = MatriceElementiGlob(y, 8)
            Yi = MatriceElementiGlob(y, 9)
            Zi = MatriceElementiGlob(y, 10)
            Xj = MatriceElementiGlob(y, 11)
            Yj = MatriceElementiGlob(y, 12)
            Zj = MatriceElementiGlob(y, 13)
            Dim alph As Double = 3.14159265358979


            Dim rtaz As Double = MatriceElementiGlob(y, 28)
            ' rtaz is the element's rotation about its own axis in degrees. Here it becomes
            ' radians for seno and cosz.
            Dim be As Double = rtaz * alph / 180
            Dim seno As Double = Sin(be)
            ' coseno is minus the z direction cosine of the element, and sinz below is the ratio
            ' of horizontal projection to full length.
            Dim coseno As Double = -(Zj - Zi) / Math.Sqrt((Xj - Xi) ^ 2 + (Yj - Yi) ^ 2 + (Zj - Zi) ^ 2)
            Dim strext As Double
            Dim srt0 As Double

            ' For a vertical element the horizontal projection is zero. srt0 = 0 and strext = 1
            ' then avoid a division by zero and fix the orientation of the other local axes.
            If Yj = Yi And Xj = Xi Then
                srt0 = 0
            Else
                srt0 = (Yj - Yi) / Math.Sqrt((Xj - Xi) ^ 2 + (Yj - Yi) ^ 2)
            End If


            cosz = Math.Cos(be)
            sinz = Math.Sqrt((Xj - Xi) ^ 2 + (Yj - Yi) ^ 2) / Math.Sqrt((Xj - Xi) ^ 2 + (Yj - Yi) ^ 2 + (Zj - Zi) ^ 2)

            If Yj = Yi And Xj = Xi Then
                strext = 1
            Else
                strext = (Xj - Xi) / Math.Sqrt((Xj - Xi) ^ 2 + (Yj - Yi) ^ 2)
            End If


            For n = 1 To 12
                For m = 1 To 12
                    rgdznullNEW(n, m) = 0
                Next m
            Next n

            ' These nine terms form the 3x3 rotation R. For an element along global X with rtaz =
            ' 0: sinz = 1, coseno = 0, strext = 1, srt0 = 0, cosz = 1, seno = 0, so R is the
            ' identity.
            rgdznullNEW(1, 1) = strext * sinz
            rgdznullNEW(1, 2) = srt0 * sinz
            rgdznullNEW(1, 3) = -coseno
            rgdznullNEW(2, 1) = strext * coseno * seno - srt0 * cosz
            rgdznullNEW(2, 2) = srt0 * coseno * seno + strext * cosz
            rgdznullNEW(2, 3) = sinz * seno

            rgdznullNEW(3, 1) = strext * coseno * cosz + srt0 * seno
            rgdznullNEW(3, 2) = srt0 * coseno * cosz - strext * seno
            rgdznullNEW(3, 3) = sinz * cosz


            ' R is copied to the three remaining diagonal 3x3 blocks, rows 4 to 12, so that
            ' translations and rotations at both ends turn by the same matrix T.
            For n = 0 To 2
                For m = 0 To 2
                    For k = 0 To 2
                        rgdznullNEW(4 + n * 3 + m, 4 + n * 3 + k) = rgdznullNEW(1 + m, 1 + k)
                    Next k
                Next m
            Next n
            'Matrice di rotazione assi locali nel sistema globale

            'Trasposta della Matrice di rotazione assi locali nel sistema globale
            For m = 1 To 12
                ' MTRRGD holds the transpose of T, which is needed for both the stiffness and the
                ' load transformation.
                For k = 1 To 12
                    MTRRGD(m, k) = rgdznullNEW(k, m)
                Next k
            Next m
            'molitpe tecnica
            For m = 1 To 12
                For k = 1 To 12
                    Multi(m, k) = 0
                Next k
            Next m
            ' Multi = K_local * T, and the next product gives Multi1 = T^T * K_local * T, the
            ' element stiffness in global axes.
            For m = 1 To 12
                For k = 1 To 12
                    For n = 1 To 12
                        Multi(m, k) = Multi(m, k) + rgdznull(m, n) * rgdznullNEW(n, k)
                    Next n
                Next k
            Next m
            For m = 1 To 12
                For k = 1 To 12
                    Multi1(m, k) = 0
                Next k
            Next m
            For m = 1 To 12
                For k = 1 To 12
                    For n = 1 To 12
                        Multi1(m, k) = Multi1(m, k) + MTRRGD(m, n) * Multi(n, k)
                    Next n
                Next k
            Next m

            ' The distributed load totals and the axial term are reset for each element, so loads
            ' never carry over between elements.
            CarDisX = 0
            CarDisY = 0
            CarDisZ = 0
            NTeffetDelSole = 0
            ' Element columns 17 to 22 hold up to six load names. Columns 31 to 36, found as
            ' poscar + 14, hold a factor for each.
            For poscar = 17 To 22
                Multcombcar = 0
                For ic = 1 To zc - 1
                    If MatriceElementiGlob(y, poscar) = Carichi(ic, 2) Then
                        For w = 1 To UBound(Combinazioni)
                            If PRINCIPALE.ComboBoxCalcCombcar.Text = Combinazioni(w, 2) Then
                                ' The selected combination stores load name and factor pairs in
                                ' columns 5/6 up to 21/22. A load missing from the combination
                                ' keeps Multcombcar = 0 and adds nothing.
                                For m = 5 To 21
                                    If m = 5 Or m = 7 Or m = 9 Or m = 11 Or m = 13 Or m = 15 Or m = 17 Or m = 19 Or m = 21 Then
                                        If Carichi(ic, 2) = Combinazioni(w, m) Then Multcombcar = Combinazioni(w, m + 1) * MatriceElementiGlob(y, poscar + 14)
                                    End If
                                Next m
                            End If
                        Next w
                        ' The first seven characters of the load's column 1 decide where its value
                        ' goes. Exit For stops at the first matching load entry of a known kind.
                        If Left(Carichi(ic, 1), 7) = "CarXTer" Then
                            ' The axial term is the product of the elastic modulus, section column
                            ' 11, material column 7, the load value and the combination factor.
                            NTeffetDelSole = NTeffetDelSole + modelast * altezzatrf * coeffpoi * Carichi(ic, 3) * Multcombcar
                            Exit For
                        End If
                        If Left(Carichi(ic, 1), 7) = "CarXDis" Then
                            CarDisX = CarDisX + Carichi(ic, 3) * Multcombcar
                            Exit For
                        End If
                        If Left(Carichi(ic, 1), 7) = "CarYDis" Then
                            CarDisY = CarDisY + Carichi(ic, 3) * Multcombcar
                            Exit For
                        End If
                        If Left(Carichi(ic, 1), 7) = "CarZDis" Then
                            CarDisZ = CarDisZ + Carichi(ic, 3) * Multcombcar
                            Exit For
                        End If
                    End If
                Next ic
            Next poscar

            ' The end flags are 0 for "NodoBloc" and 1 for "NodoLib". Any other node type leaves
            ' the value set for an earlier element.
            For nd = 1 To UBound(NodiGlob)
                If MatriceElementiGlob(y, 4) = NodiGlob(nd, 1) Then
                    If NodiGlob(nd, 2) = "NodoBloc" Then
                        NodoLibI = 0
                    ElseIf NodiGlob(nd, 2) = "NodoLib" Then
                        NodoLibI = 1
                    End If
                End If
                If MatriceElementiGlob(y, 6) = NodiGlob(nd, 1) Then
                    If NodiGlob(nd, 2) = "NodoBloc" Then
                        NodoLibJ = 0
                    ElseIf NodiGlob(nd, 2) = "NodoLib" Then
                        NodoLibJ = 1
                    End If
                End If
            Next nd

            ' The load-vector routine follows the same modcalc choice as the stiffness routine.
            ' Only "Tr e Pil" receives the end flags and extra parameters.
            If modcalc = "Tr e Pil" Then
                VttCrch = VettoreCarichiGeneral3(lung, CarDisX, CarDisY, CarDisZ, area, NTeffetDelSole, coseno, sinz, seno, cosz, F1, F2, bmodul, R50, R60, F3, PsvLibNodoI, PsvLibNodoJ, respostraspostaabaricentro, fon(1), fon(2), fon(3), NodoLibI, NodoLibJ)
            End If
            If modcalc = "TRF" Then
                VttCrch = VettoreCarichiIncInc(lung, CarDisX, CarDisY, CarDisZ, area, NTeffetDelSole, coseno, sinz, seno, cosz)
            End If
            If modcalc = "TRFc" Then
                VttCrch = VettoreCarichiIncInc(lung, CarDisX, CarDisY, CarDisZ, area, NTeffetDelSole, coseno, sinz, seno, cosz)
            End If

            For m = 1 To 12
                VttCrchGlob(m) = 0
            Next m
            ' The local load vector goes to global axes as T^T * f, using the same transpose as
            ' the stiffness.
            For m = 1 To 12
                For k = 1 To 12
                    VttCrchGlob(m) = VttCrchGlob(m) + MTRRGD(m, k) * VttCrch(k)
                Next k
            Next m

            PRINCIPALE.ProgressBar1.Value = 40

            Dim nye As Integer = MatriceElementiGlob(y, 4)
            Dim nye1 As Integer = MatriceElementiGlob(y, 6)
            For m = 0 To 5
                For l = 0 To 5
                    MATGLOB(6 * nye - 5 + m, 6 * nye - 5 + l) = MATGLOB(6 * nye - 5 + m, 6 * nye - 5 + l) + Multi1(1 + m, 1 + l)
                    MATGLOB(6 * nye - 5 + m, 6 * nye1 - 5 + l) = MATGLOB(6 * nye - 5 + m, 6 * nye1 - 5 + l) + Multi1(1 + m, 7 + l)
                    MATGLOB(6 * nye1 - 5 + m, 6 * nye - 5 + l) = MATGLOB(6 * nye1 - 5 + m, 6 * nye - 5 + l) + Multi1(7 + m, 1 + l)
                    MATGLOB(6 * nye1 - 5 + m, 6 * nye1 - 5 + l) = MATGLOB(6 * nye1 - 5 + m, 6 * nye1 - 5 + l) + Multi1(7 + m, 7 + l)

                Next l
            Next m
            Dim nye11 As Integer = MatriceElementiGlob(y, 4)
            Dim nye12 As Integer = MatriceElementiGlob(y, 6)
            For m = 0 To 5
                VETGLOB(6 * nye11 - 5 + m) = VETGLOB(6 * nye11 - 5 + m) + VttCrchGlob(1 + m)

                VETGLOB(6 * nye12 - 5 + m) = VETGLOB(6 * nye12 - 5 + m) + VttCrchGlob(7 + m)

            Next m

        Next y

        ' The assembled element vector is negated, which turns equivalent end forces into nodal
        ' loads. Nodal loads from NodiGlob columns 12 to 17 are then added for each of the six
        ' degrees of freedom.
        For zz = 1 To tnod
            Dim nrnd As Integer = NodiGlob(zz, 1)
            For m = 0 To 5
                VETGLOB(6 * nrnd - 5 + m) = -VETGLOB(6 * nrnd - 5 + m) + NodiGlob(zz, 12 + m)
            Next m
        Next zz

        PRINCIPALE.ProgressBar1.Value = 50

        Dim varC As Integer


        ' Constraints are imposed by zeroing the row, column and right-hand side of each fixed
        ' degree of freedom and setting its diagonal to 1, which forces a zero displacement there.
        For n = 1 To tnod
            If NodiGlob(n, 2) = "NodoFond" Then
                Dim nn As Integer = NodiGlob(n, 1)
                ' For "NodoFond" nodes, offsets 2, 3 and 4 stay free and offsets 0, 1 and 5 are
                ' fixed.
                For m = 1 To tgdlc
                    For k = 0 To 5
                        If k = 2 Or k = 3 Or k = 4 Then
                        Else
                            MATGLOB(6 * nn - 5 + k, m) = 0.0#
                            MATGLOB(m, 6 * nn - 5 + k) = 0.0#
                            VETGLOB(6 * nn - 5 + k) = 0.0#
                        End If
                    Next k
                Next m
                For k = 0 To 5
                    If k = 2 Or k = 3 Or k = 4 Then
                    Else
                        MATGLOB(6 * nn - 5 + k, 6 * nn - 5 + k) = 1.0#
                    End If
                Next k
            End If
            If NodiGlob(n, 2) = "NodoBloc" Then
                Dim nn1 As Integer = NodiGlob(n, 1)
                For m = 1 To tgdlc
                    For k = 0 To 5
                        ' For "NodoBloc" nodes, each offset k is free only when NodiGlob column 20
                        ' + k equals 1. Every other value fixes it.
                        If NodiGlob(n, 20 + k) = 1 Then
                        Else
                            MATGLOB(6 * nn1 - 5 + k, m) = 0.0#
                            MATGLOB(m, 6 * nn1 - 5 + k) = 0.0#
                            VETGLOB(6 * nn1 - 5 + k) = 0.0#
                        End If
                    Next k
                Next m
                For k = 0 To 5
                    If NodiGlob(n, 20 + k) = 1 Then
                    Else
                        MATGLOB(6 * nn1 - 5 + k, 6 * nn1 - 5 + k) = 1.0#
                    End If
                Next k
            End If
        Next n
        PRINCIPALE.ProgressBar1.Value = 60

        ' The system is copied into Double arrays a and b, so MATGLOB and VETGLOB keep the
        ' assembled values.
        varC = tgdlc
        Dim a(varC, varC) As Double
        Dim b(varC) As Double
        Dim x(varC) As Double
        For n = 1 To varC
            For m = 1 To varC
                a(n, m) = MATGLOB(n, m)
            Next m
            b(n) = VETGLOB(n)
        Next n

        ' Gaussian elimination with partial pivoting: for each column k, the row with the largest
        ' absolute entry from k down is swapped into row k.
        For k = 1 To varC - 1
            Dim maxi As Double = Abs(a(k, k))
            Dim kmax As Integer = k
            For i = k + 1 To varC
                If Abs(a(i, k)) > maxi Then
                    maxi = Abs(a(i, k))
                    kmax = i
                End If
            Next i
            ' A best pivot below 1e-300 means the system is singular, which here is reported as a
            ' structure that is a mechanism.
            If maxi < 1.0E-300 Then

                If PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("La struttura è labile")
                Else
                    MsgBox("The structure is unstable")
                End If

                ' Leaving here skips RisultatiFinali, so SpiaCalcolo is not set and no displacements are
                ' stored.
                Exit Sub

            ElseIf kmax <> k Then
                ' The whole row is swapped together with its right-hand side, so the equations
                ' stay paired.
                Dim sup As Double
                For j = 1 To varC
                    sup = a(kmax, j)
                    a(kmax, j) = a(k, j)
                    a(k, j) = sup
                Next j
                sup = b(kmax)
                b(kmax) = b(k)
                b(k) = sup
            End If
            ' Rows below k are reduced by mult = a(i,k)/pivot. After the loop, a is upper
            ' triangular.
            Dim pivot = a(k, k)
            For i = k + 1 To varC
                Dim mult As Double = a(i, k) / pivot
                For j = k To varC
                    a(i, j) = a(i, j) - mult * a(k, j)
                Next j
                b(i) = b(i) - mult * b(k)
            Next i
        Next k
        ' The last diagonal entry is never examined as a pivot inside the loop, so it gets its own
        ' singularity check.
        If Abs(a(varC, varC)) < 1.0E-300 Then
            If PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("La struttura è labile")
            Else
                MsgBox("The structure is unstable")
            End If
            Exit Sub
        End If
        ' Back substitution runs from the last equation upward. Each x(i) uses the values already
        ' found for x(i+1) to x(varC).
        x(varC) = b(varC) / a(varC, varC)
        For i = varC - 1 To 1 Step -1
            Dim sommax As Double = 0
            For j = i + 1 To varC
                sommax = sommax + a(i, j) * x(j)
            Next j
            x(i) = (b(i) - sommax) / a(i, i)
        Next i
        ' Only column 2 of AusilioDefGlob receives the displacements. Column 1 keeps the zeros set
        ' at allocation.
        For m = 1 To varC
            AusilioDefGlob(m, 2) = x(m)
        Next m

        ' RisultatiFinali runs only after AusilioDefGlob holds this solve's displacements.
        RisultatiFinali()

        ' SpiaCalcolo becomes True only when the solve completes. Every earlier exit leaves it
        ' unchanged.
        SpiaCalcolo = True

    End Sub

End Module
