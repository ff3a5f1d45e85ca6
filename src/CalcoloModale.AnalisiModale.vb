' Builds a modal model of the frame held in module-level arrays, analyses it, and shows the
' results in the active AutoCAD drawing. AggiornaStrutturaGlobalexModale copies element rows typed
' "Tr e Pil" and the nodes they use into MatriceTRePILMdl and NodiMdl, then renumbers the nodes.
' CalcoloxMATGLOBModaleMASSGlob reads those arrays to assemble the stiffness matrix and a lumped
' diagonal mass matrix, and forms the inverse mass times the stiffness. The eigen results in
' Autovalori and Autovettori are sorted by RiordinoAutovalorieAutovettori, drawn by
' SpostataModale, removed from the drawing by EliminaSpostataModale, and turned into X
' participating masses by CalcoloMassaModalePartecipante2. SpiaAggiornaMdl,
' SpiaCalcoloxMATGLOBModaleMASSGlob and its Velox twin record which steps are current, and the
' later routines check them before they run.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.GraphicsInterface
Imports Autodesk.AutoCAD.ApplicationServices.Application
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports Autodesk.AutoCAD.Colors
Imports System.Math

Partial Module CalcoloModale


    ''' <summary>
    ''' Rebuilds MatriceTRePILMdl and NodiMdl from MatriceTRePIL and Nodi. It keeps only rows typed
    ''' "Tr e Pil" and the nodes they touch, renumbers the nodes so that node K is NodiMdl row K,
    ''' and writes those numbers into element columns 4 and 6. On success it sets SpiaAggiornaMdl
    ''' and clears SpiaCalcoloxMATGLOBModaleMASSGlob, so the matrices must be rebuilt before any
    ''' mode is drawn.
    ''' </summary>
    Sub AggiornaStrutturaGlobalexModale()
        '______________________________________________________________________________________________________________________________________
        '            'Aggiorna Struttura Globale x Modifiche                                                                               '
        '______________________________________________________________________________________________________________________________________
        'Modulo che Consente di aggiornare la struttura globale visualizzata.
        'Potrebbe essere necessario salvare i dati definitivi prima di modificare 
        '10/01/2015
        'Verificato OK 10/01/2015 %%%%%%%%
        Dim Spia As Boolean
        'Inizzializzo Spia
        Dim Spia2 As Boolean
        Dim Spia3 As Boolean
        Dim Numeln As Integer
        Dim Num As Integer
        Dim CtrNodMdl As Integer
        Dim CtrEleMdl As Integer


        Dim K As Integer
        Dim L As Integer
        Dim Xi As Double
        Dim Yi As Double
        Dim Zi As Double
        Dim Xj As Double
        Dim Yj As Double
        Dim Zj As Double


        'Verifiche Preliminari
        ''***************************************************************************************************
        Spia = Nodi(1, 1) = Nothing
        ' Spia and Spia2 are True when row 1 of Nodi or of MatriceTRePIL has Nothing in column 1.
        ' Either case stops the update before any model array is touched.
        Spia2 = MatriceTRePIL(1, 1) = Nothing
        If Spia = True Or Spia2 = True Then
            MsgBox("Nessuna struttura da aggiornare")
            Exit Sub
        End If
        '****************************************************************************************************
        '******
        ' Identificazione dimensione(N°Righe) della matrice Nodi
        Numeln = 1
        ' The scan stops at the first row whose column 1 is Nothing, so K ends one past the last
        ' used row, or at UBound + 1 when every row is used. Numeln is therefore the count of used
        ' rows plus one.
        For K = 1 To UBound(Nodi, 1)
            Spia = Nodi(K, 1) = Nothing
            If Spia = True Then
                Exit For
            End If
        Next
        Numeln = K


        'Identificazione dimensione(N°Righe) del vettore Travi e pilastri
        Spia = False
        Num = 1
        ' The same scan on MatriceTRePIL gives Num, one past the last used element row, which is
        ' why the copy loop below runs to Num - 1.
        For K = 1 To UBound(MatriceTRePIL, 1)
            Spia = MatriceTRePIL(K, 1) = Nothing
            If Spia = True Then
                Exit For
            End If
        Next
        Num = K
        '************


        '*****graficamente si modificano solo Nodi e Travi Pilastri 13/09/2013 VERIFICATO OK 
        'Preparazione Matrice TRe ePIl
        Spia = False

        ' K becomes the first unused row of the old model. Rows 1 to K are cleared so that no
        ' element from an earlier update survives past the new, possibly shorter, list.
        For K = 1 To UBound(MatriceTRePILMdl, 1)
            Spia = MatriceTRePILMdl(K, 1) = Nothing
            If Spia = True Then
                Exit For
            End If
        Next
        'Resetto Matrice
        For L = 1 To K
            For C = 1 To 50
                MatriceTRePILMdl(L, C) = vbNullString
            Next
        Next

        'Preparazione Matrice Nodi 
        '********************************************************************
        'Resetto Matrice Nodi
        'Identificazione dimensione(N°Righe) del vettore Nodi
        For K = 1 To UBound(NodiMdl, 1)
            Spia = NodiMdl(K, 1) = Nothing
            If Spia = True Then
                Exit For
            End If
        Next
        ' Clears NodiMdl rows 1 to K over columns 1-30. The later scan for the first unused row
        ' then sees only nodes copied in this call.
        For L = 1 To K
            For C = 1 To 30
                NodiMdl(L, C) = vbNullString
            Next
        Next
        '***********************************************************************
        'Copia della Matrice Travi e Pilastri dalla Variabile Globale alla Variabile Modello
        'Resetto Contatore
        Dim CtrTrPlMdl As Integer
        'Copio Matrice Travi e Pilastri 
        For K = 1 To num - 1


            ' Only rows typed "Tr e Pil" are copied, packed into consecutive rows from 1, so an
            ' element's model row can differ from its global row. For example, global rows 1 and 3
            ' with this type become model rows 1 and 2.
            If MatriceTRePIL(K, 2) = "Tr e Pil" Then
                CtrTrPlMdl = CtrTrPlMdl + 1
                'Graficamente copio solo le travi e pilastri 
                For C = 1 To 50


                    MatriceTRePILMdl(CtrTrPlMdl, C) = MatriceTRePIL(K, C)
                Next
            End If

        Next


        ' CtrEleMdl is one past the last copied element. It bounds the support matching below and
        ' is later reused as the element loop variable.
        CtrEleMdl = CtrTrPlMdl + 1


        'Il numero di elementi rimane inalterato se ho Elementi Nodi fondazione 
        '*************************************************************************************************************
        'Preparazione Matrice NoDI GLOBALE

        Dim CtrNodFond As Integer

        For K = 1 To Numeln
            ' Free nodes ("NodoLib") are copied unconditionally, in the order they appear in Nodi.
            If Nodi(K, 2) = "NodoLib" Then
                CtrNodFond = CtrNodFond + 1
                For C = 1 To 30
                    NodiMdl(CtrNodFond, C) = Nodi(K, C)
                Next
            End If

            If Nodi(K, 2) = "NodoFond" Or Nodi(K, 2) = "NodoBloc" Then
                For L = 1 To CtrEleMdl
                    If Nodi(K, 3) = MatriceTRePILMdl(L, 8) And
                        Nodi(K, 4) = MatriceTRePILMdl(L, 9) And
                        Nodi(K, 5) = MatriceTRePILMdl(L, 10) Or
                     Nodi(K, 3) = MatriceTRePILMdl(L, 11) And
                        Nodi(K, 4) = MatriceTRePILMdl(L, 12) And
                        Nodi(K, 5) = MatriceTRePILMdl(L, 13) Then
                        ' Spia3 is written on every pass, so after the loop it shows only whether
                        ' a match was found. It is False after Exit For at a match, and True when
                        ' the last element fails.
                        Spia3 = False
                        Exit For
                    Else
                        Spia3 = True
                    End If
                Next

                If Spia3 = False Then
                    CtrNodFond = CtrNodFond + 1
                    For C = 1 To 30
                        NodiMdl(CtrNodFond, C) = Nodi(K, C)
                    Next
                    ' Every kept support becomes NodoBloc with columns 20-25 at 0.
                    ' CalcoloxMATGLOBModaleMASSGlob then locks all six of its DOFs.
                    NodiMdl(CtrNodFond, 2) = "NodoBloc"
                    For C = 0 To 5
                        NodiMdl(CtrNodFond, 20 + C) = 0
                    Next
                End If
            End If

        Next
        '*************************************************************************************************************

        'Ripristino CtrNodMdl (Contatore Nodi definitivo) ripristinando l'indice dal primo valore nullo
        For K = 1 To UBound(NodiMdl, 1)
            ' CtrNodMdl becomes the first unused row of NodiMdl, one past the last copied node. It
            ' bounds the endpoint searches below.
            Spia = NodiMdl(K, 1) = Nothing
            If Spia = True Then
                Exit For
            End If
        Next
        CtrNodMdl = K
        'Resetto i contatori dei nodi Globali modello
        For L = 1 To K - 1
            ' Each node number is rewritten to equal its row index, and the DOF numbering in
            ' CalcoloxMATGLOBModaleMASSGlob and SpostataModale depends on this. For example, kept
            ' nodes with old numbers 4, 9 and 12 become 1, 2 and 3.
            NodiMdl(L, 1) = L
        Next

        '**************************************************************************************************



        '******************************************FINE*******************************************


        '&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&


        '*********************************************************************************************************
        Dim CtrNodI As Integer
        Dim CtrNodJ As Integer

        'Sistemo i nodi I e J globali modificati
        For CtrEleMdl = 1 To CtrTrPlMdl
            Xi = MatriceTRePILMdl(CtrEleMdl, 8)
            Yi = MatriceTRePILMdl(CtrEleMdl, 9)
            Zi = MatriceTRePILMdl(CtrEleMdl, 10)

            Xj = MatriceTRePILMdl(CtrEleMdl, 11)
            Yj = MatriceTRePILMdl(CtrEleMdl, 12)
            Zj = MatriceTRePILMdl(CtrEleMdl, 13)

            ' When no row matches, the loop runs out and leaves CtrNodI at CtrNodMdl + 1, which is
            ' the case tested below. The same holds for CtrNodJ.
            For CtrNodI = 1 To CtrNodMdl
                If NodiMdl(CtrNodI, 3) = Xi And NodiMdl(CtrNodI, 4) = Yi And NodiMdl(CtrNodI, 5) = Zi Then
                    Exit For
                End If
            Next

            For CtrNodJ = 1 To CtrNodMdl
                If NodiMdl(CtrNodJ, 3) = Xj And NodiMdl(CtrNodJ, 4) = Yj And NodiMdl(CtrNodJ, 5) = Zj Then
                    Exit For
                End If
            Next

            If CtrNodI = CtrNodMdl + 1 Or CtrNodJ = CtrNodMdl + 1 Then

                ' The message labels the J end coordinates as Xk, Yk and Zk.
                MsgBox("L'elemento di coordinate:" & vbCrLf & "Xi=" & Xi & ", Yi=" & Yi & ", Zi=" & Zi & vbCrLf & "Xk=" & Xj & ", Yk=" & Yj & ", Zk= " & Zj & vbCrLf & " non ha nodi agli estremi.La struttura non è stata aggiornata.")
                ' Elements already processed keep their new node numbers, and SpiaAggiornaMdl is
                ' left unchanged. The previous analysis no longer fits them.
                SpiaCalcoloxMATGLOBModaleMASSGlob = False
                Exit Sub

            End If

            MatriceTRePILMdl(CtrEleMdl, 4) = NodiMdl(CtrNodI, 1)
            MatriceTRePILMdl(CtrEleMdl, 6) = NodiMdl(CtrNodJ, 1)

        Next
        ' Reached only when every element found both of its end nodes.
        SpiaAggiornaMdl = True
        '*********************************************************************************************************
        SpiaCalcoloxMATGLOBModaleMASSGlob = False
    End Sub

    ''' <summary>
    ''' Assembles the global stiffness MATGLOBMdl and the diagonal mass MassGlob for the model
    ''' arrays, with 6 DOFs per node. It then locks the DOFs of "NodoBloc" nodes and forms
    ''' MassGlobinvxMATGLOBMdl, the inverse mass times the stiffness.
    ''' AggiornaStrutturaGlobalexModale must run first, because this routine relies on packed
    ''' element rows and on node numbers that equal NodiMdl rows. On completion it sets
    ''' SpiaCalcoloxMATGLOBModaleMASSGlob.
    ''' </summary>
    Sub CalcoloxMATGLOBModaleMASSGlob()
        '******************************************************************************************************
        'Calcola la Matrice di Rigidezza Globale e la Matrice delle Masse del Modello
        Dim CtrNod As Integer
        Dim CtrEle As Integer
        Dim CtrCar As Integer
        Dim NumNodi As Integer
        Dim NumEle As Integer
        Dim NumGdl As Integer
        Dim Riga As Integer
        Dim Colonna As Integer
        Dim Elm As Integer
        Dim Nod As Integer
        Dim Pos As Integer
        Dim CtrComb As Integer
        Dim PresCar As Integer
        Dim ColCar As Integer
        Dim ColComb As Integer
        Dim Blk As Integer
        Dim Rg As Integer
        Dim Cl As Integer
        Dim Kk As Integer
        Dim Gdl As Integer
        Dim Vin As Integer
        Dim NodoI As Integer
        Dim NodoJ As Integer

        Dim Lungh As Double
        Dim DatoSez As Double
        Dim Area As Double
        Dim InerX As Double
        Dim InerY As Double
        Dim InerZ As Double
        Dim ModE As Double
        Dim ModG As Double
        Dim PesoLin As Double
        Dim FattTaglio As Double
        Dim Svinc1 As Double
        Dim Svinc2 As Double
        Dim Svinc3 As Double
        Dim Svinc4 As Double
        Dim Svinc5 As Double
        Dim Svinc6 As Double
        Dim TipoElm As String

        Dim Xi As Double
        Dim Yi As Double
        Dim Zi As Double
        Dim Xj As Double
        Dim Yj As Double
        Dim Zj As Double
        Dim PiGreco As Double
        Dim AngDeg As Double
        Dim AngRad As Double
        Dim SenAlfa As Double
        Dim CosAlfa As Double
        Dim Cx As Double
        Dim Cy As Double
        Dim Cz As Double
        Dim Cxy As Double

        Dim CarX As Single
        Dim CarY As Single
        Dim CarZ As Single
        Dim CarElm As Double
        Dim MassI As Double
        Dim MassJ As Double

        Dim MatRgdzLoc(12, 12) As Object
        Dim MatT(12, 12) As Object
        Dim MatTt(12, 12) As Object
        Dim MatKT(12, 12) As Object
        Dim MatRgdzGlob(12, 12) As Object
        Dim VetAus() As Object

        'Verifiche Preliminari
        If MatriceTRePIL(1, 1) = Nothing Then
            ' The guard reads the global MatriceTRePIL, not the model copy, so an empty global
            ' list stops the routine even when model rows exist.
            MsgBox(" Nessuna struttura da calcolare")
            Exit Sub
        End If

        'Identificazione N° Nodi
        For CtrNod = 1 To UBound(NodiMdl, 1)
            ' CtrNod and CtrEle end at the first unused row, one past the counts; NumNodi and
            ' NumEle below subtract that one.
            If NodiMdl(CtrNod, 1) = Nothing Then
                Exit For
            End If
        Next
        'Identificazione N° Travi e Pilastri
        For CtrEle = 1 To UBound(MatriceTRePILMdl, 1)
            If MatriceTRePILMdl(CtrEle, 1) = Nothing Then
                Exit For
            End If
        Next

        ' With at most 50 nodes, NumGdl is at most 6 x 50 = 300, so the dense matrices built below
        ' are at most 300 by 300. On the early exit no flag and no matrix changes.
        impedimento50nodi = 1
        If CtrNod - 1 > 50 Then
            impedimento50nodi = 0
            Exit Sub
        End If

        'Identificazione N° Carichi
        For CtrCar = 1 To UBound(Carichi, 1)
            ' CtrCar is one past the last used load row, and the load search below runs to CtrCar
            ' - 1.
            If Carichi(CtrCar, 1) = Nothing Then
                Exit For
            End If
        Next

        NumNodi = CtrNod - 1
        NumEle = CtrEle - 1
        ' Six DOFs per node; for example, 12 nodes give 72 global DOFs.
        NumGdl = 6 * NumNodi
        ' The arrays are sized 0 to NumGdl and used from index 1, so row and column 0 stay unused.
        ' ReDim discards earlier contents, including the previous MassGlobinvxMATGLOBMdl that the
        ' final loop adds into.
        ReDim AusilioDefGlobMdl(NumGdl, 2)
        ReDim MATGLOBMdl(NumGdl, NumGdl)
        ReDim VetAus(NumGdl)
        ReDim MassGlobinvxMATGLOBMdl(NumGdl, NumGdl)
        ReDim MassGlob(NumGdl, NumGdl)

        ' Object elements are Nothing after ReDim. Both matrices are set to 0.0 so that the
        ' assembly below adds to numbers.
        For Riga = 1 To NumGdl
            For Colonna = 1 To NumGdl
                MATGLOBMdl(Riga, Colonna) = 0.0
                MassGlob(Riga, Colonna) = 0.0
            Next
        Next

        ' MassaTotale collects only the mass that lands on nodes that are not blocked; see the
        ' three cases at the end of the element loop.
        MassaTotale = 0

        ' One pass per element does the following: find the section and material, build the 12x12
        ' local stiffness, rotate it to global axes, collect the seismic loads, then add the
        ' stiffness and lumped masses into the global matrices.
        For Elm = 1 To NumEle
            Lungh = MatriceTRePILMdl(Elm, 14)

            'Dati Sezione
            For Pos = 1 To UBound(Sezioni, 1)
                ' Finds the section by the name in element column 15. With no match, DatoSez, Area
                ' and the inertias keep the previous element's values, or zero for the first
                ' element, because they are declared outside the loop.
                If Sezioni(Pos, 2) = MatriceTRePILMdl(Elm, 15) Then
                    DatoSez = Sezioni(Pos, 3)
                    Area = Sezioni(Pos, 11)
                    InerX = Sezioni(Pos, 12)
                    InerY = Sezioni(Pos, 13)
                    InerZ = Sezioni(Pos, 14)
                    Exit For
                End If
            Next

            'Dati Materiale
            For Pos = 1 To UBound(Materiali, 1)
                ' Finds the material by the name in element column 16. PesoLin is column 6 times
                ' the section Area, a per-length value that later becomes lumped mass. As with the
                ' section, a name with no match keeps the previous values.
                If Materiali(Pos, 2) = MatriceTRePILMdl(Elm, 16) Then
                    ModE = Materiali(Pos, 3)
                    ModG = Materiali(Pos, 5)
                    PesoLin = Materiali(Pos, 6) * Area
                    Exit For
                End If
            Next

            'Coefficiente della combinazione scelta
            For CtrComb = 1 To UBound(Calcolo.Combinazioni, 1)
                ' Each Combinazioni row whose column 2 equals the combination chosen in
                ' ComboBoxCalcCombcar multiplies PesoLin by its column 4. Two matching rows apply
                ' both factors, and no match leaves PesoLin unscaled.
                If START.PRINCIPALE.ComboBoxCalcCombcar.Text = Calcolo.Combinazioni(CtrComb, 2) Then
                    PesoLin = PesoLin * Calcolo.Combinazioni(CtrComb, 4)
                End If
            Next

            TipoElm = MatriceTRePILMdl(Elm, 2)
            ' FattTaglio depends only on InerX and Area. It is passed to MatriceRigidezzaGeneral2
            ' together with the six release values from columns 41-46.
            FattTaglio = 40 * InerX ^ 2 / Area ^ 4
            Svinc1 = MatriceTRePILMdl(Elm, 41)
            Svinc2 = MatriceTRePILMdl(Elm, 42)
            Svinc3 = MatriceTRePILMdl(Elm, 43)
            Svinc4 = MatriceTRePILMdl(Elm, 44)
            Svinc5 = MatriceTRePILMdl(Elm, 45)
            Svinc6 = MatriceTRePILMdl(Elm, 46)

            'Matrice di Rigidezza Locale
            If TipoElm = "Tr e Pil" Then
                ' Every row copied by AggiornaStrutturaGlobalexModale has this type, so for a
                ' model built there the local matrix is rebuilt for each element. For any other
                ' type, the previous element's matrix would stay in MatRgdzLoc.
                MatRgdzLoc = MatriceRigidezzaVettoreCarichi.MatriceRigidezzaGeneral2(Lungh, ModG, ModE, Area, InerX, InerY, InerZ, FattTaglio, Svinc1, Svinc2, Svinc3, Svinc4, Svinc5, Svinc6)
            End If

            Xi = MatriceTRePILMdl(Elm, 8)
            Yi = MatriceTRePILMdl(Elm, 9)
            Zi = MatriceTRePILMdl(Elm, 10)
            Xj = MatriceTRePILMdl(Elm, 11)
            Yj = MatriceTRePILMdl(Elm, 12)
            Zj = MatriceTRePILMdl(Elm, 13)

            'Coseni direttori e rotazione della sezione
            PiGreco = 3.14159265358979
            ' Column 28 holds the section's rotation about the element axis, in degrees. It enters
            ' the transformation only through SenAlfa and CosAlfa.
            AngDeg = MatriceTRePILMdl(Elm, 28)
            AngRad = AngDeg * PiGreco / 180
            SenAlfa = Sin(AngRad)
            ' Cz is minus the Z component of the unit axis, Cxy is the share of the length that
            ' lies in the XY plane, and Cx and Cy are the unit direction of the horizontal
            ' projection. A vertical element has no horizontal projection, so Cx = 1 and Cy = 0
            ' are used to avoid dividing by zero.
            Cz = -(Zj - Zi) / Sqrt((Xj - Xi) ^ 2 + (Yj - Yi) ^ 2 + (Zj - Zi) ^ 2)
            If Yj = Yi And Xj = Xi Then
                Cy = 0
            Else
                Cy = (Yj - Yi) / Sqrt((Xj - Xi) ^ 2 + (Yj - Yi) ^ 2)
            End If
            CosAlfa = Cos(AngRad)
            Cxy = Sqrt((Xj - Xi) ^ 2 + (Yj - Yi) ^ 2) / Sqrt((Xj - Xi) ^ 2 + (Yj - Yi) ^ 2 + (Zj - Zi) ^ 2)
            If Yj = Yi And Xj = Xi Then
                Cx = 1
            Else
                Cx = (Xj - Xi) / Sqrt((Xj - Xi) ^ 2 + (Yj - Yi) ^ 2)
            End If

            'Matrice di Trasformazione
            For Rg = 1 To 12
                For Cl = 1 To 12
                    MatT(Rg, Cl) = 0
                Next
            Next
            ' Rows 1-3 form the 3x3 rotation from global to local axes, and row 1 lies along the
            ' element. A beam from (0,0,0) to (400,0,0) with angle 0 gives Cx = 1, Cy = 0, Cz = 0
            ' and Cxy = 1, so the block is the identity. A column from (0,0,0) to (0,0,300) gives
            ' Cz = -1 and Cxy = 0, so row 1 is (0, 0, 1).
            MatT(1, 1) = Cx * Cxy
            MatT(1, 2) = Cy * Cxy
            MatT(1, 3) = -Cz
            MatT(2, 1) = Cx * Cz * SenAlfa - Cy * CosAlfa
            MatT(2, 2) = Cy * Cz * SenAlfa + Cx * CosAlfa
            MatT(2, 3) = Cxy * SenAlfa
            MatT(3, 1) = Cx * Cz * CosAlfa + Cy * SenAlfa
            MatT(3, 2) = Cy * Cz * CosAlfa - Cx * SenAlfa
            MatT(3, 3) = Cxy * CosAlfa
            ' The same 3x3 block is copied onto the diagonal at rows 4-6, 7-9 and 10-12, so that
            ' translations and rotations at both ends rotate alike. Every other entry stays 0.
            For Blk = 0 To 2
                For Rg = 0 To 2
                    For Cl = 0 To 2
                        MatT(4 + Blk * 3 + Rg, 4 + Blk * 3 + Cl) = MatT(1 + Rg, 1 + Cl)
                    Next
                Next
            Next

            'Trasposta della Matrice di Trasformazione
            For Rg = 1 To 12
                For Cl = 1 To 12
                    MatTt(Rg, Cl) = MatT(Cl, Rg)
                Next
            Next

            'Prodotto K x T
            For Rg = 1 To 12
                For Cl = 1 To 12
                    MatKT(Rg, Cl) = 0
                Next
            Next
            For Rg = 1 To 12
                For Cl = 1 To 12
                    For Kk = 1 To 12
                        MatKT(Rg, Cl) = MatKT(Rg, Cl) + MatRgdzLoc(Rg, Kk) * MatT(Kk, Cl)
                    Next
                Next
            Next

            'Prodotto Tt x K x T
            For Rg = 1 To 12
                For Cl = 1 To 12
                    MatRgdzGlob(Rg, Cl) = 0
                Next
            Next
            For Rg = 1 To 12
                For Cl = 1 To 12
                    For Kk = 1 To 12
                        MatRgdzGlob(Rg, Cl) = MatRgdzGlob(Rg, Cl) + MatTt(Rg, Kk) * MatKT(Kk, Cl)
                    Next
                Next
            Next

            'Carichi che diventano Massa Sismica
            CarX = 0
            CarY = 0
            CarZ = 0
            ' Element columns 17-22 can name up to six loads. For each one, the Carichi row with
            ' the same name in column 2 is found, and CarElm becomes the paired combination factor
            ' times MatriceElementiGlob column ColCar + 14, that is, columns 31-36.
            For ColCar = 17 To 22
                ' CarElm is reset for each load column, so a load absent from the chosen
                ' combination adds 0.
                CarElm = 0
                For PresCar = 1 To CtrCar - 1
                    If MatriceTRePILMdl(Elm, ColCar) = Carichi(PresCar, 2) Then
                        For CtrComb = 1 To UBound(Calcolo.Combinazioni, 1)
                            If START.PRINCIPALE.ComboBoxCalcCombcar.Text = Calcolo.Combinazioni(CtrComb, 2) Then
                                ' In the chosen combination row, odd columns 5-21 hold load names
                                ' and the next column holds each one's factor. A later match
                                ' overwrites CarElm from an earlier one.
                                For ColComb = 5 To 21
                                    If ColComb = 5 Or ColComb = 7 Or ColComb = 9 Or ColComb = 11 Or ColComb = 13 Or ColComb = 15 Or ColComb = 17 Or ColComb = 19 Or ColComb = 21 Then
                                        If Carichi(PresCar, 2) = Calcolo.Combinazioni(CtrComb, ColComb) Then
                                            CarElm = Calcolo.Combinazioni(CtrComb, ColComb + 1) * MatriceElementiGlob(Elm, ColCar + 14)
                                        End If
                                    End If
                                Next
                            End If
                        Next

                        ' Only distributed Y or Z loads marked "YesMassaSismica" in column 8
                        ' become mass. The magnitude of column 3 is used, so the sign of the load
                        ' does not matter. Exit For ends the Carichi search once the load is
                        ' counted; otherwise the search goes on to later rows with the same name.
                        If Left(Carichi(PresCar, 1), 7) = "CarYDis" Then
                            If Carichi(PresCar, 8) = "YesMassaSismica" Then
                                CarY = CarY + Abs(Carichi(PresCar, 3)) * CarElm
                                Exit For
                            End If
                        End If
                        If Left(Carichi(PresCar, 1), 7) = "CarZDis" Then
                            If Carichi(PresCar, 8) = "YesMassaSismica" Then
                                CarZ = CarZ + Abs(Carichi(PresCar, 3)) * CarElm
                                Exit For
                            End If
                        End If
                    End If
                Next
            Next

            'Assemblaggio Matrice di Rigidezza Globale
            NodoI = MatriceTRePILMdl(Elm, 4)
            NodoJ = MatriceTRePILMdl(Elm, 6)
            For Rg = 0 To 5
                For Cl = 0 To 5
                    ' Component Rg of node N (0-2 translations, 3-5 rotations) is global DOF
                    ' 6*N-5+Rg. For example, node 3 uses rows 13-18. This relies on node numbers
                    ' equalling NodiMdl row indices, as AggiornaStrutturaGlobalexModale sets them.
                    MATGLOBMdl(6 * NodoI - 5 + Rg, 6 * NodoI - 5 + Cl) = MATGLOBMdl(6 * NodoI - 5 + Rg, 6 * NodoI - 5 + Cl) + MatRgdzGlob(1 + Rg, 1 + Cl)
                    MATGLOBMdl(6 * NodoI - 5 + Rg, 6 * NodoJ - 5 + Cl) = MATGLOBMdl(6 * NodoI - 5 + Rg, 6 * NodoJ - 5 + Cl) + MatRgdzGlob(1 + Rg, 7 + Cl)
                    MATGLOBMdl(6 * NodoJ - 5 + Rg, 6 * NodoI - 5 + Cl) = MATGLOBMdl(6 * NodoJ - 5 + Rg, 6 * NodoI - 5 + Cl) + MatRgdzGlob(7 + Rg, 1 + Cl)
                    MATGLOBMdl(6 * NodoJ - 5 + Rg, 6 * NodoJ - 5 + Cl) = MATGLOBMdl(6 * NodoJ - 5 + Rg, 6 * NodoJ - 5 + Cl) + MatRgdzGlob(7 + Rg, 7 + Cl)
                Next
            Next

            'Assemblaggio Matrice delle Masse
            NodoI = MatriceTRePILMdl(Elm, 4)
            NodoJ = MatriceTRePILMdl(Elm, 6)
            For Rg = 0 To 5
                For Cl = 0 To 5
                    ' Each translational diagonal entry at either end gets half the element's
                    ' PesoLin plus half its seismic load, both times Lungh and divided by 981. For
                    ' example, PesoLin 2, CarY + CarZ = 1 and Lungh 300 give 2 x 300 / 2 / 981 + 1
                    ' x 300 / 2 / 981 ≈ 0.459 per translation at each end. Off-diagonal terms stay
                    ' 0, which keeps MassGlob diagonal.
                    If Rg = 0 And Cl = 0 Or Rg = 1 And Cl = 1 Or Rg = 2 And Cl = 2 Then
                        MassGlob(6 * NodoI - 5 + Rg, 6 * NodoI - 5 + Cl) = MassGlob(6 * NodoI - 5 + Rg, 6 * NodoI - 5 + Cl) + PesoLin * Lungh / 2 / 981
                        MassGlob(6 * NodoJ - 5 + Rg, 6 * NodoJ - 5 + Cl) = MassGlob(6 * NodoJ - 5 + Rg, 6 * NodoJ - 5 + Cl) + PesoLin * Lungh / 2 / 981
                        MassGlob(6 * NodoI - 5 + Rg, 6 * NodoI - 5 + Cl) = MassGlob(6 * NodoI - 5 + Rg, 6 * NodoI - 5 + Cl) + (CarY + CarZ) * Lungh / 2 / 981
                        MassGlob(6 * NodoJ - 5 + Rg, 6 * NodoJ - 5 + Cl) = MassGlob(6 * NodoJ - 5 + Rg, 6 * NodoJ - 5 + Cl) + (CarY + CarZ) * Lungh / 2 / 981
                    ElseIf Rg = 3 And Cl = 3 Or Rg = 4 And Cl = 4 Or Rg = 5 And Cl = 5 Then
                        ' Rotational entries are set, not added, to 0.1, so a node shared by
                        ' several elements still holds 0.1 on each of its three rotations.
                        MassGlob(6 * NodoI - 5 + Rg, 6 * NodoI - 5 + Cl) = 0.1
                        MassGlob(6 * NodoJ - 5 + Rg, 6 * NodoJ - 5 + Cl) = 0.1
                    End If
                Next
            Next

            'Massa Totale
            If NodiMdl(NodoI, 2) = "NodoBloc" And NodiMdl(NodoJ, 2) <> "NodoBloc" Then
                MassaTotale += PesoLin * Lungh / 981 / 2
                MassaTotale += (CarY + CarZ) * Lungh / 981 / 2
            ElseIf NodiMdl(NodoI, 2) <> "NodoBloc" And NodiMdl(NodoJ, 2) = "NodoBloc" Then
                MassaTotale += PesoLin * Lungh / 981 / 2
                MassaTotale += (CarY + CarZ) * Lungh / 981 / 2
            ElseIf NodiMdl(NodoI, 2) <> "NodoBloc" And NodiMdl(NodoJ, 2) <> "NodoBloc" Then
                MassaTotale += PesoLin * Lungh / 981
                MassaTotale += (CarY + CarZ) * Lungh / 981
            End If
        Next

        'Masse dei Nodi Bloccati
        For Elm = 1 To NumEle
            NodoI = MatriceTRePILMdl(Elm, 4)
            NodoJ = MatriceTRePILMdl(Elm, 6)
            MassI = MassGlob(6 * NodoI - 5, 6 * NodoI - 5)
            MassJ = MassGlob(6 * NodoJ - 5, 6 * NodoJ - 5)
            If NodiMdl(NodoI, 2) = "NodoBloc" Then
                For Rg = 0 To 5
                    For Cl = 0 To 5
                        If Rg = 0 And Cl = 0 Or Rg = 1 And Cl = 1 Or Rg = 2 And Cl = 2 Or Rg = 3 And Cl = 3 Or Rg = 4 And Cl = 4 Or Rg = 5 And Cl = 5 Then
                            MassGlob(6 * NodoI - 5 + Rg, 6 * NodoI - 5 + Cl) = 1.0E-18
                        End If
                    Next
                Next
            End If
            If NodiMdl(NodoJ, 2) = "NodoBloc" Then
                For Rg = 0 To 5
                    MassGlob(6 * NodoJ - 5 + Rg, 6 * NodoJ - 5 + Rg) = 1.0E-18
                Next
            End If
        Next

        'Vincoli dei Nodi Bloccati
        For Nod = 1 To NumNodi
            If NodiMdl(Nod, 2) = "NodoBloc" Then
                NodoI = NodiMdl(Nod, 1)
                ' The clearing repeats for each global DOF Gdl, zeroing one cell of the locked row
                ' and one of the locked column on each pass.
                For Gdl = 1 To NumGdl
                    For Rg = 0 To 5
                        If NodiMdl(Nod, 20 + Rg) = 1 Then
                        Else
                            MATGLOBMdl(6 * NodoI - 5 + Rg, Gdl) = 0.0
                            MATGLOBMdl(Gdl, 6 * NodoI - 5 + Rg) = 0.0
                            VetAus(6 * NodoI - 5 + Rg) = 0.0
                        End If
                    Next
                Next
                ' The diagonal is set back to 1 after the clearing, so the locked row is not all
                ' zeros.
                For Vin = 0 To 5
                    If NodiMdl(Nod, 20 + Vin) = 1 Then
                    Else
                        MATGLOBMdl(6 * NodoI - 5 + Vin, 6 * NodoI - 5 + Vin) = 1.0
                    End If
                Next
            End If
        Next

        'Inversa della Matrice delle Masse
        ReDim MassGlobinv(NumGdl, NumGdl)
        ' MassGlob is diagonal, so its inverse is the reciprocal of each diagonal term, and the
        ' off-diagonal cells of MassGlobinv stay Nothing. For example, a free translation with
        ' mass 0.459 gives about 2.18, and a blocked DOF with 1.0E-18 gives 1.0E18.
        For Riga = 1 To NumGdl
            For Colonna = 1 To NumGdl
                If Riga = Colonna Then
                    MassGlobinv(Riga, Colonna) = 1 / MassGlob(Riga, Colonna)
                End If
            Next
        Next

        spiaMatGlobMdl_Labile = False
        If spiaMatGlobMdl_Labile Then
            SpiaCalcoloxMATGLOBModaleMASSGlob = False
        Else
            ' Because the inverse is diagonal, row r of the product is row r of MATGLOBMdl scaled
            ' by MassGlobinv(r, r). The eigenvalues of this matrix match those of the stiffness
            ' taken against the mass.
            For Riga = 1 To NumGdl
                For Colonna = 1 To NumGdl
                    MassGlobinvxMATGLOBMdl(Riga, Colonna) = MassGlobinvxMATGLOBMdl(Riga, Colonna) + MassGlobinv(Riga, Riga) * MATGLOBMdl(Riga, Colonna)
                Next
            Next
            ' SpostataModale requires this flag. EliminaSpostataModale and CalcoloMassaModalePartecipante2 accept either this
            ' flag or the Velox one.
            SpiaCalcoloxMATGLOBModaleMASSGlob = True
            SpiaCalcoloxMATGLOBModaleMASSGlobVelox = False
        End If
    End Sub

    ''' <summary>
    ''' Draws the deformed shape of each requested mode as lines on a layer named "SpostataModale"
    ''' plus the mode number, after clearing such layers 1-100 left from earlier runs. Each element
    ''' becomes one straight segment between its end points, shifted by the scaled translational
    ''' components of that mode's eigenvector column.
    ''' </summary>
    Sub SpostataModale()
        '******************************************************************************************************
        'Disegna lo Spostamento deformato del telaio e aggiunge elementi Layer Spostamenti
        'Disegna lo spostamento Modale Numero Definito..
        '06/02/2015
        'VERIFICATO OK 06/02/2015 

        ''***********************************
        'Verifica che la struttura sia stata analizzata
        If SpiaCalcoloxMATGLOBModaleMASSGlob = False Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox(" La Struttura deve essere prima analizzata")
            Else
                MsgBox(" Structure must first be calculated.")

            End If
            Exit Sub
        End If


        ' An empty scale box is filled with 100, which is then used.
        If START.PRINCIPALE.TextBoxScalaDeformMdl.Text = "" Then
            START.PRINCIPALE.TextBoxScalaDeformMdl.Text = 100
        End If

        ' RadioButton1 selects Italian messages; otherwise the messages are in English.
        If IsNumeric(START.PRINCIPALE.TextBoxScalaDeformMdl.Text) = False Then
            If START.PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox("Inserire Valori di scala come valore numerici.")
            Else
                MsgBox("Enter a scale factor  as numeric value.")
            End If
            Exit Sub
        End If


        Dim Spia As Boolean
        Dim K As Integer
        Dim j As Integer
        Dim l As Integer
        Dim CtrNodBloc As Integer
        Dim CtrModSpos As Integer
        Dim PresModSpo As Integer
        Dim PresElm As Integer
        Dim N1 As Integer
        Dim N2 As Integer
        Dim XI As Double
        Dim YI As Double
        Dim ZI As Double
        Dim XJ As Double
        Dim YJ As Double
        Dim ZJ As Double
        Dim Scala As Double
        Dim DX1 As Double
        Dim DY1 As Double
        Dim DZ1 As Double
        Dim DX2 As Double
        Dim DY2 As Double
        Dim DZ2 As Double
        Dim X1 As Double
        Dim Y1 As Double
        Dim Z1 As Double
        Dim X2 As Double
        Dim Y2 As Double
        Dim Z2 As Double

        ' A comma is refused because Val, which reads the scale below, accepts only the period as
        ' decimal separator and stops reading at a comma.
        For I = 1 To Len(START.PRINCIPALE.TextBoxScalaDeformMdl.Text)
            If Mid(START.PRINCIPALE.TextBoxScalaDeformMdl.Text, I, 1) = "," Then
                If START.PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox("Usare il punto come separatore decimale di scala.")
                Else
                    MsgBox("Enter point as scale decimal separator.")
                End If
                Exit Sub


            End If
        Next

        ' An empty mode count defaults to NumSpostate. A count above NumSpostate is refused,
        ' because only that many eigenvector columns are treated as computed.
        If START.PRINCIPALE.TextBoxNumSpostModal.Text = "" Then
            START.PRINCIPALE.TextBoxNumSpostModal.Text = NumSpostate
        End If

        If IsNumeric(START.PRINCIPALE.TextBoxNumSpostModal.Text) = False Then
            MsgBox("Inserire Numero di spostate Modali come valore numerici interi")
            Exit Sub
        End If
        If START.PRINCIPALE.TextBoxNumSpostModal.Text > NumSpostate Then
            MsgBox("Si possono visualizzare massimo " & NumSpostate & " spostate (prima calcolate)." & vbCrLf & "Rilanciare Analisi Modale con il corretto numero di spostate.")
            Exit Sub
        End If


        ''***********************************
        '    'Tolgo le spostate Modali Esistenti()
        Dim doc As Document = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
        Dim db As Database = doc.Database
        Dim CtrModSpo As Integer
        ' Clears layers SpostataModale1 to SpostataModale100: it erases their entities, then
        ' purges and erases each layer, with one transaction per layer number.
        For CtrModSpo = 1 To 100
            Using AccendiLay As Transaction = db.TransactionManager.StartTransaction()
                Dim bt As BlockTable = DirectCast(AccendiLay.GetObject(db.BlockTableId, OpenMode.ForRead), BlockTable)
                ' Get the block table record (not opened for write)
                Dim btr As BlockTableRecord = DirectCast(AccendiLay.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForRead), BlockTableRecord)

                For Each ID As ObjectId In btr
                    Try
                        ' Each model-space entity is opened for write in order to read its layer.
                        ' A failure there only shows a message, and the scan goes on.
                        Dim ent As Entity = DirectCast(AccendiLay.GetObject(ID, OpenMode.ForWrite), Entity)
                        If ent.Layer = "SpostataModale" & "" & CtrModSpo & "" Then
                            ent.Erase()
                        End If
                    Catch
                        MsgBox("Problema con i layers!!")
                    End Try
                Next

                '******************************************************

                Dim lt As LayerTable = DirectCast(AccendiLay.GetObject(db.LayerTableId, OpenMode.ForRead), LayerTable)

                Dim lt2 As LayerTable = DirectCast(AccendiLay.GetObject(db.LayerTableId, OpenMode.ForRead), LayerTable)

                Dim pslayer As String = "SpostataModale" & "" & CtrModSpo & ""


                If lt2.Has(pslayer) Then
                    Dim psset As ObjectIdCollection = New ObjectIdCollection()
                    psset.Add(lt2(pslayer))
                    ' Purge removes from psset any id that is still referenced, so the count is 1
                    ' only when nothing uses the layer and the layer can be erased.
                    db.Purge(psset)

                    'Immediately erase it
                    If (psset.Count > 0) Then
                        Dim psltr As LayerTableRecord = AccendiLay.GetObject(psset(0), OpenMode.ForWrite)
                        Try
                            psltr.Erase(True)
                            ' The entity erasures above persist only if this Commit runs. When the
                            ' layer is absent or still referenced, disposing the transaction at
                            ' End Using aborts them.
                            AccendiLay.Commit()
                        Catch ex As Exception
                            Autodesk.AutoCAD.ApplicationServices.Core.Application.ShowAlertDialog("Error:\n" + ex.Message)
                        End Try
                    End If
                End If

            End Using
        Next

        '*****************************************************
        'Controllo tutti i nodi fondazione(Nodi Bloc) siano stati calcolati  
        '&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&
        'Identificazione dimensione(N°Nodi Globali) del vettore Nodi 
        For K = 1 To UBound(NodiMdl, 1)
            Spia = NodiMdl(K, 1) = Nothing
            If Spia = True Then
                Exit For
            End If
        Next
        'Verifica n° Travi Pilastri
        For j = 1 To UBound(MatriceTRePILMdl, 1)
            Spia = MatriceTRePILMdl(j, 1) = Nothing
            If Spia = True Then
                Exit For
            End If
        Next
        'Verifita Nodi Bloc
        CtrNodBloc = 0

        ' K and j come from the two scans above and are one past the last used node and element
        ' rows. Only nodes typed "NodoBloc" are counted here.
        For l = 1 To K - 1
            If NodiMdl(l, 2) = "NodoBloc" Then
                CtrNodBloc = CtrNodBloc + 1
            End If
        Next

        ' The cap is 6 modes per node that is not blocked. For example, 10 nodes with 2 blocked
        ' allow (10 - 2) x 6 = 48 modes.
        If START.PRINCIPALE.TextBoxNumSpostModal.Text > ((K - 1 - CtrNodBloc) * 6) Then
            MsgBox("Si possono visualizzare " & ((K - 1 - CtrNodBloc) * 6) & " spostate")
            Exit Sub
        End If


        ' Mode PresModSpo is column PresModSpo of Autovettori. CtrModSpos advances in step with it
        ' and gives the layer its number.
        For PresModSpo = 1 To START.PRINCIPALE.TextBoxNumSpostModal.Text
            CtrModSpos = CtrModSpos + 1


            For PresElm = 1 To j - 1

                'traccio lo Spostamento
                N1 = MatriceTRePILMdl(PresElm, 4)
                N2 = MatriceTRePILMdl(PresElm, 6)

                XI = MatriceTRePILMdl(PresElm, 8)
                YI = MatriceTRePILMdl(PresElm, 9)
                ZI = MatriceTRePILMdl(PresElm, 10)

                XJ = MatriceTRePILMdl(PresElm, 11)
                YJ = MatriceTRePILMdl(PresElm, 12)
                ZJ = MatriceTRePILMdl(PresElm, 13)

                Scala = Val(START.PRINCIPALE.TextBoxScalaDeformMdl.Text)

                ' Rows 6N-5 to 6N-3 of the column are the X, Y and Z translations of node N, and
                ' rotations are not drawn. For example, N1 = 3 reads rows 13, 14 and 15, each
                ' multiplied by Scala.
                DX1 = Autovettori(6 * N1 - 5, PresModSpo) * Scala
                DY1 = Autovettori(6 * N1 - 5 + 1, PresModSpo) * Scala
                DZ1 = Autovettori(6 * N1 - 5 + 2, PresModSpo) * Scala

                DX2 = Autovettori(6 * N2 - 5, PresModSpo) * Scala
                DY2 = Autovettori(6 * N2 - 5 + 1, PresModSpo) * Scala
                DZ2 = Autovettori(6 * N2 - 5 + 2, PresModSpo) * Scala

                X1 = XI + DX1
                Y1 = YI + DY1
                Z1 = ZI + DZ1

                X2 = XJ + DX2
                Y2 = YJ + DY2
                Z2 = ZJ + DZ2

                '******************************************************

                Using AccendiLay As Transaction = db.TransactionManager.StartTransaction()
                    ' The mode's layer is created on first use; later elements of the same mode
                    ' find it and skip the creation.
                    Dim lt As LayerTable = DirectCast(AccendiLay.GetObject(db.LayerTableId, OpenMode.ForRead), LayerTable)

                    ' Check that the layer exists
                    If Not lt.Has("SpostataModale" & "" & CtrModSpos & "") Then
                        lt.UpgradeOpen()
                        ' Create the NEW "SpostataModale"
                        Dim acLyrTblRec As LayerTableRecord = New LayerTableRecord()
                        ' Assign the Name to the LayerTableRecord
                        acLyrTblRec.Name = "SpostataModale" & "" & CtrModSpos & ""
                        ' Add the New layer to the Layer table
                        lt.Add(acLyrTblRec)
                        AccendiLay.AddNewlyCreatedDBObject(acLyrTblRec, True)
                    End If
                    AccendiLay.Commit()
                End Using
                '******************************************************

                ' Start and end points of the line
                Dim ps As New Point3d(X1, Y1, Z1)
                Dim acLineEx As Point3d = New Point3d(X2, Y2, Z2)
                ' Start a transaction

                Using AccendiLay As Transaction = db.TransactionManager.StartTransaction()
                    Dim lt As LayerTable = DirectCast(AccendiLay.GetObject(db.LayerTableId, OpenMode.ForRead), LayerTable)
                    Dim s As String = "SpostataModale" & "" & CtrModSpos & ""
                    ' The line goes on the mode's layer because that layer is made current, and
                    ' the current layer is set back to "0" before the transaction ends.
                    db.Clayer() = lt(s)

                    ' Open the Block table record Model space for write
                    Dim bt As BlockTable = DirectCast(AccendiLay.GetObject(db.BlockTableId, OpenMode.ForRead), BlockTable)
                    Dim btr As BlockTableRecord = DirectCast(AccendiLay.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForWrite), BlockTableRecord)

                    ' Create a line with start and end points
                    Dim acLine As Line = New Line(ps, acLineEx)
                    acLine.SetDatabaseDefaults()
                    ' Color index 3 is set on each line itself, so the layer's color does not
                    ' apply.
                    acLine.ColorIndex = 3

                    ' Add the new object to the block table record and the transaction
                    btr.AppendEntity(acLine)
                    AccendiLay.AddNewlyCreatedDBObject(acLine, True)
                    ' Save the new object to the database
                    AccendiLay.Commit()
                    s = "0"
                    db.Clayer() = lt(s)
                End Using


            Next
        Next
        ' Regen refreshes the view once, after all modes are drawn.
        Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.Regen()
        '&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&
    End Sub
    ''' <summary>
    ''' Erases every model-space entity on a layer whose name starts with "SpostataModale", then
    ''' purges and erases the numbered layers up to a bound. Without a current analysis it asks the
    ''' user first, and only a Yes goes on.
    ''' </summary>
    Sub EliminaSpostataModale()
        'Modulo che elimina le Spostate Modali Dal Disegno 
        'Verificato OK 11/02/2015

        Dim F As Object
        Dim B As String
        Dim A As String
        Dim Response As Object
        Dim doc As Document = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
        Dim db As Database = doc.Database

        If SpiaCalcoloxMATGLOBModaleMASSGlob = False And SpiaCalcoloxMATGLOBModaleMASSGlobVelox = False Then
            A = "Non ci sono spostate modali aggiornate da eliminare. Eliminare quelle visibili?"
            F = 20 + 256
            B = "ATTENZIONE"
            Response = MsgBox(A, F, B)
            ' Yes jumps to label 1, just before End If, and removal continues. Any other answer
            ' leaves the drawing untouched.
            If Response = vbYes Then
                GoTo 1
            Else    ' Evalua se utente ha scelto Ok.
                Exit Sub
            End If
1:
        End If


        Dim ctrlay As Integer
        ctrlay = 34

        '&&&&&&&&&&&&&&&&&&&&&&&&
        'LAYER PER SPOSTATE
        '&&&&&&&&&&&&&&&&&&&&&&&&

        'ELIMINO LAYER CON LE LINEE DELLO SPOSTAMENTO DISEGNATO 
        '****************************

        '***********************************
        'Tolgo le spostate Modali Esistenti()


        'Verifica che ci sia la matrice Autovettori (ossia una struttura vinvovlata in analisi Modale)
        Dim UBoundAutovett As Integer
        ' The layer loop runs up to the row count of Autovettori, or to 50 when Autovettori has
        ' never been set. Layers numbered above that bound are left in place.
        If Autovettori Is Nothing Then

            UBoundAutovett = 50

        Else
            UBoundAutovett = UBound(Autovettori, 1)
        End If


        Using AccendiLay As Transaction = db.TransactionManager.StartTransaction()
            Dim bt As BlockTable = DirectCast(AccendiLay.GetObject(db.BlockTableId, OpenMode.ForRead), BlockTable)
            ' Get the block table record (not opened for write)
            Dim btr As BlockTableRecord = DirectCast(AccendiLay.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForRead), BlockTableRecord)

            For Each ID As ObjectId In btr
                Try
                    Dim ent As Entity = DirectCast(AccendiLay.GetObject(ID, OpenMode.ForWrite), Entity)
                    ' The 14-character prefix test catches the lines of every mode layer in one
                    ' pass, whatever the number. This transaction commits unconditionally, so
                    ' these erasures persist even when no layer is purged later.
                    If Microsoft.VisualBasic.Left(ent.Layer, 14) = "SpostataModale" Then
                        ent.Erase()
                    End If
                Catch
                    MsgBox("Problema con i layers!!")
                End Try
            Next

            '******************************************************
            AccendiLay.Commit()
        End Using

        For CtrModSpos = 1 To UBoundAutovett
            Using AccendiLay As Transaction = db.TransactionManager.StartTransaction()
                Dim lt As LayerTable = DirectCast(AccendiLay.GetObject(db.LayerTableId, OpenMode.ForRead), LayerTable)

                Dim lt2 As LayerTable = DirectCast(AccendiLay.GetObject(db.LayerTableId, OpenMode.ForRead), LayerTable)

                Dim pslayer As String = "SpostataModale" & "" & CtrModSpos & ""


                If lt2.Has(pslayer) Then
                    Dim psset As ObjectIdCollection = New ObjectIdCollection()
                    psset.Add(lt2(pslayer))
                    ' As in SpostataModale, Purge keeps the id only when nothing references the
                    ' layer, and only then is the layer erased and the transaction committed.
                    db.Purge(psset)

                    'Immediately erase it
                    If (psset.Count > 0) Then
                        Dim psltr As LayerTableRecord = AccendiLay.GetObject(psset(0), OpenMode.ForWrite)
                        Try
                            psltr.Erase(True)
                            AccendiLay.Commit()
                        Catch ex As Exception
                            Autodesk.AutoCAD.ApplicationServices.Core.Application.ShowAlertDialog("Error:\n" + ex.Message)
                        End Try
                    End If
                End If

            End Using
        Next

        'Rigenera il disegno
        Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.Regen()
    End Sub

    ''' <summary>
    ''' For each mode, computes the participating mass along global X and stores it in
    ''' MassaPartecipante. It then reports how many leading modes reach 85% of the summed
    ''' participating mass and shows that count in Label131. It runs once either analysis flag is
    ''' set.
    ''' </summary>
    Sub CalcoloMassaModalePartecipante2()
        Dim MassaSismicaEffettiva As Double
        Dim MassEfftvafraieModiChiest As Double


        Dim CtrBocc As Integer
        Dim CtrPresModSpost As Integer
        Dim UboundVetMassPartecip As Integer
        Dim Gamma() As Double
        Dim Autovsq() As Double
        Dim MXVk() As Double
        Dim AutovsqxMXVk() As Double
        Dim MXAutovsq() As Double
        Dim PhiesseTC() As Double
        Dim SommaAutovsq As Double
        Dim MassGamma As Double
        Dim NumSpostXAnalModSpettr As Integer
        Dim CtrColMass As Integer

        Dim PresenzaDatoMusDCostante As Single

        If SpiaCalcoloxMATGLOBModaleMASSGlob = False And SpiaCalcoloxMATGLOBModaleMASSGlobVelox = False Then
            MsgBox("Lanciare Analisi Modale")
            Exit Sub
        End If

        'Masse Modali Partecipanti formula
        'M_(i,eff)= ∑_(j=1)^N_subs-gl▒〖m_(ij,eff) 〗= L_i^2/(T_i* ω_i^2 )
        'L_i=∑_(j=1)^N_subs ∑_(k=1)^N_subs▒〖L_ik= ∑_(j=1)^N_subs ∑_(k=1)^N_subs▒〖m_(kj) Ψ_ij* Ψ_ik (set di colonne di Ψ relative al pezzo  di struttura) 〗 〗


        '____________________________________________
        'formule Principale
        'M_(i,eff)= ∑_(j=1)^N_subs▒〖m_(ij,eff) 〗= L_i^2/(T_i* ω_i^2 )

        '___________________________________________


        'Stima Modi Partecipanti
        UboundVetMassPartecip = UBound(MassGlob)
        ' UBound of MassGlob's first dimension is NumGdl, so there is one entry per DOF. Mode
        ' PresMod is column PresMod of Autovettori, so that array needs at least NumGdl columns.
        ReDim MassaPartecipante(UboundVetMassPartecip)
        ReDim Gamma(UboundVetMassPartecip)


        For PresMod = 1 To UboundVetMassPartecip

            ' The work vectors are recreated for each mode, so sums from the previous mode do not
            ' carry over.
            ReDim Autovsq(UboundVetMassPartecip)
            ReDim MXVk(UboundVetMassPartecip)
            ReDim AutovsqxMXVk(UboundVetMassPartecip)
            ReDim MXAutovsq(UboundVetMassPartecip)
            ReDim PhiesseTC(UboundVetMassPartecip)

            SommaAutovsq = 0
            MassGamma = 0
            ' The stride of 6 DOFs per node is set only when SpiaCalcoloxMATGLOBModaleMASSGlob is True.
            If SpiaCalcoloxMATGLOBModaleMASSGlob = True Then
                '>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
                'cambiare questo inserendo lo stesso numero di modi come nodi liberi(6x NodiLiberi)
                'se la prima matrice e solo di spostamento in direzione X
                NumSpostXAnalModSpettr = 6
            End If
            '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<
            For CtrModSpos = 1 To UboundVetMassPartecip
                Autovsq(CtrModSpos) = Autovettori(CtrModSpos, PresMod)
                PhiesseTC(CtrModSpos) = 0
            Next

            'Vettore di influenza in direzione X
            For CtrBocc = 1 To (UboundVetMassPartecip / NumSpostXAnalModSpettr)
                PhiesseTC(6 * CtrBocc - 5) = 1
            Next

            For CtrModSpos = 1 To UboundVetMassPartecip
                'vect_ris_spo_rdz = (K*y_j)/(Wn_j^2)
                'modo_j_esima_Massa partecipante=(L_(j-esimo)/(a*Wn_j^2))^2
                'Gamma_(j-esimo)_massa partecip=(Matrice_Massa x Vettore_Autovalori)/coeff_accel_ass_terreno
                For CtrColMass = 1 To UboundVetMassPartecip
                    ' AutovsqxMXVk(r) sums M(r, c) times the squared mode term, and MXVk is M
                    ' times the mode shape. With a diagonal MassGlob these reduce to M(r, r)
                    ' phi(r)^2 and M(r, r) phi(r).
                    AutovsqxMXVk(CtrModSpos) = AutovsqxMXVk(CtrModSpos) + MassGlob(CtrModSpos, CtrColMass) * Autovsq(CtrColMass) ^ 2
                    MXVk(CtrModSpos) = MXVk(CtrModSpos) + MassGlob(CtrModSpos, CtrColMass) * Autovsq(CtrColMass)
                Next
                ' Keeps only the X translations, so MXAutovsq holds the terms of phi' M r, where r
                ' is the influence vector.
                MXAutovsq(CtrModSpos) = MXVk(CtrModSpos) * PhiesseTC(CtrModSpos)
            Next

            '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<
            ' The modal mass takes all six DOFs of each node, the rotations (mass 0.1) too.
            For CtrBocc = 1 To (UboundVetMassPartecip / NumSpostXAnalModSpettr)
                ' The sums give SommaAutovsq, the generalized mass phi' M phi, and MassGamma, the
                ' excitation term phi' M r.
                For PresModSpo = 0 To 5
                    SommaAutovsq = SommaAutovsq + AutovsqxMXVk(6 * CtrBocc - (6 - 1) + PresModSpo)
                    MassGamma = MassGamma + MXAutovsq(6 * CtrBocc - (6 - 1) + PresModSpo)

                Next
            Next
            '&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&
            Gamma(PresMod) = MassGamma / SommaAutovsq
            ' Gamma is MassGamma / SommaAutovsq. It is replaced by 0 when the generalized mass is
            ' 0, because Double 0/0 gives NaN rather than an error. The participating mass is
            ' Gamma^2 x SommaAutovsq. Example: one node with X mass 2 and mode component 0.5 only
            ' gives SommaAutovsq = 0.5, MassGamma = 1, Gamma = 2, and mass 4 x 0.5 = 2, the whole
            ' X mass.
            If SommaAutovsq = 0 Then
                Gamma(PresMod) = 0
            End If
            '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<
            MassaPartecipante(PresMod) = Gamma(PresMod) ^ 2 * SommaAutovsq

            '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<
        Next

        '>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
        '>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
        'Verifico se ho totalizzato piú dell'85% della massa attivata
        '>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
        'AVVERTO L'UTENTEè STATO RAGGIUNTO L0'85%
        PresenzaDatoMusDCostante = 0
        ' Shares are taken relative to the sum of the participating masses over all modes, not
        ' relative to MassaTotale.
        For CtrPresModSpost = 1 To UboundVetMassPartecip
            MassaSismicaEffettiva = MassaSismicaEffettiva + MassaPartecipante(CtrPresModSpost)
        Next

        For CtrPresModSpost = 1 To UboundVetMassPartecip
            If PresenzaDatoMusDCostante = 0 Then
                ' The share accumulates in mode order. The first mode count to reach 0.85 is shown
                ' once and written to Label131, and then the routine ends. For example, masses 50,
                ' 30, 15 and 5 give cumulative shares 0.50, 0.80 and 0.95, so 3 modes. If the
                ' share never reaches 0.85, nothing is shown.
                MassEfftvafraieModiChiest = MassEfftvafraieModiChiest + MassaPartecipante(CtrPresModSpost) / MassaSismicaEffettiva
                If MassEfftvafraieModiChiest >= 0.85 Then
                    MsgBox("La precentuale dell'85% di massa attivata viene raggiunta con i primi " & CtrPresModSpost & " modi")
                    PresenzaDatoMusDCostante = 1
                End If

            End If
            If MassEfftvafraieModiChiest >= 0.85 Then
                START.PRINCIPALE.Label131.Text = CtrPresModSpost

                Exit Sub
            End If
        Next
        '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<
        '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<
    End Sub

    ''' <summary>
    ''' Sorts the eigenvalues in column 2 of Autovalori into ascending order for the first NumSpost
    ''' positions, where NumSpost is read from TextBoxNumSpostModal. The eigenvector columns are
    ''' swapped along with them, so each eigenvalue keeps its mode shape.
    ''' </summary>
    Sub RiordinoAutovalorieAutovettori()
        'Subroutine che Permette di riordinare una Struttura che Lavora
        'con Autovalori e Autovettori Scambiandoli fra loro in base ad 
        'autovalori crescenti 
        'Da lanciare dopo riordino sismico

        'Variabili Aux
        Dim vettral As Double
        Dim VetScambio() As Double

        ReDim VetScambio(UBound(Autovalori, 1))
        Dim NumSpost As Integer
        NumSpost = START.PRINCIPALE.TextBoxNumSpostModal.Text
        Dim UboundAutVal As Integer
        UboundAutVal = UBound(Autovalori, 1)
        Dim MaxVal As Double

        'Cerco il Maxima Autovalore Calcolato Attuale
        MaxVal = Autovalori(1, 2)
        ' For each K, every later L with a smaller value is swapped in, so after pass K position K
        ' holds the smallest remaining value. Positions past NumSpost stay unordered. For example,
        ' values 9, 4 and 7 with NumSpost = 1 end as 4, 9 and 7.
        For K = 1 To NumSpost
            For L = K + 1 To UboundAutVal
                If Autovalori(L, 2) < Autovalori(K, 2) Then
                    vettral = Autovalori(K, 2)

                    ' Only column 2 is exchanged; the other Autovalori columns stay in their rows.
                    Autovalori(K, 2) = Autovalori(L, 2)
                    Autovalori(L, 2) = vettral

                    'Riscambio Gli Autovettori
                    For C = 1 To UBound(Autovalori, 1)
                        VetScambio(C) = Autovettori(C, K)
                        Autovettori(C, K) = Autovettori(C, L)
                        Autovettori(C, L) = VetScambio(C)
                    Next
                    '**********************************************************
                End If
            Next

        Next
    End Sub


End Module
