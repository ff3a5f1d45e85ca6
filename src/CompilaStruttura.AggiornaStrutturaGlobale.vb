Imports System.Math

Partial Module CompilaStruttura




    Public Sub AggiornaStrutturaGlobale()
        'Libera l'array globale e lo ricompone aggiornato.

        Dim nz, nx, nk, j, i, J2, k2, i2, j3, h, np, nz2, nk2, nd As Integer
        Dim fattore As Double
        Dim Ximin1, Ximin2, Ximin3, Ximax1, Ximax2, Ximax3 As Double
        Dim nEl, Nnodi As Integer
        Dim NdsPil As Integer


        ''''QUESTA ROUTINE DI AGGIORNAMENTO FUNZIONA A PATTO CHE IN OGNI TRMO RELATIVO A TRAVI, SUL PRIMO PIANO
        ''''E POI SUGLI ALTRI PER PRIMA SIA SEMPRE POSTA LA TRAVE PIU' BASSA DELL'EDIFICIO.Cio' serve ad evitare 
        ''''l'introduzione di nodi fasulli sugli elementi colonna,quando poi succede che si hanno travi ad altimetrie
        ''''differenti scegliendole a parita' di X,Y,Z.Inoltre la scelta tra nodi esistenti,da associare agli estremi degli elementi colonna
        ''''non è univoco come io pensavo(o volevo con la metodologia semplice che ho approntato)e pare che
        ''''dipenda da quale nodo e quale trave viene preso in esame per trasformare un elemento TRM in protoelemento TRF 


        'Scopre l'Ubound di un'array contando DAL BASSO l'ultimo elemento non vuoto della prima colonna
        For nx = 1 To UBound(Nodi)
            ' nx stops at the first row with an empty ID, so the nodes are rows 1 to nx - 1. If no
            ' row is empty, nx is UBound + 1.
            If Nodi(nx, 1) = Nothing Then Exit For
        Next

        If nx = 1 Or MatriceTRePIL(1, 1) = Nothing Then
            MsgBox("Nessuna struttura da aggiornare")
            Exit Sub
        End If

        'Ricompone numerico il campo N° degli N nodi Travi+Vertice
        For nz = 1 To nx - 1
            ' IDs are rewritten as row numbers, so a node's number equals its row in Nodi and
            ' NodiGlob.
            Nodi(nz, 1) = nz
        Next

        ''''''''''''''''''''''''Innesco la Matrice dei Nodi Globali.


        'Azzera i campi della matrice dei Nodi Globali
        For nz = 1 To nx - 1
            For nk = 1 To 30
                NodiGlob(nz, nk) = 0.0
            Next
        Next


        'Ripulismo certi campi della matrice DEI NODI Globali
        For nz = nx To UBound(NodiGlob)
            For nk = 1 To 30
                NodiGlob(nz, nk) = Nothing
                If nk = 3 Or nk = 4 Or nk = 5 Then
                    NodiGlob(nz, nk) = 0.00105
                End If
            Next
        Next

        'Liberiamo la Matrice dei nodi dai carichi agli stessi direttamente applicati e ricominciamo da zero ad assegnarli
        'dalla matrice "Carichi"

        For nz = 1 To nx - 1
            ' Load columns are cleared before accumulating, so running the update again does not
            ' add the same loads twice.
            Nodi(nz, 12) = 0
            Nodi(nz, 13) = 0
            Nodi(nz, 14) = 0
            Nodi(nz, 15) = 0
            Nodi(nz, 16) = 0
            Nodi(nz, 17) = 0

            ' A node refers to a load by holding its ID in one of columns 6 to 11. Only the first
            ' matching Carichi row per column is applied.
            For nk = 6 To 11
                For j = 1 To UBound(Carichi)
                    If Nodi(nz, nk) = Carichi(j, 2) Then
                        'con la combinazione scelta e "nk" scelgo i carichi da assegnare alla Mtrx. Dei Nodi Globali
                        For i = 1 To UBound(Calcolo.Combinazioni)
                            ' The combination is picked by matching the text selected in the combo
                            ' box against column 2.
                            If START.PRINCIPALE.ComboBoxCalcCombcar.Text = Calcolo.Combinazioni(i, 2) Then
                                For i2 = 3 To 22
                                    ' Odd columns 3 to 21 of a combination row hold load IDs, each
                                    ' followed by its coefficient in the next column, so there are
                                    ' at most 10 pairs per combination.
                                    If i2 = 3 Or i2 = 5 Or i2 = 7 Or i2 = 9 Or i2 = 11 Or i2 = 13 Or i2 = 15 Or i2 = 17 Or i2 = 19 Or i2 = 21 Then

                                        'Devo vedere se il coeff. di combinaz. della corrente riga ricorre per lo stesso 'P.ID' della Combinaz.scelta
                                        'ovviamente se esiste col valore del Carico della riga corrente lo prendo per buono,altrimenti è Null
                                        If Carichi(j, 2) = Calcolo.Combinazioni(i, i2) Then
                                            fattore = Calcolo.Combinazioni(i, i2 + 1)
                                            ' The jump leaves both loops at the first matching
                                            ' load ID. When the chosen combination lists the ID
                                            ' nowhere, fattore is 0 and the load adds nothing.
                                            GoTo FattoreTrovato
                                        Else
                                            fattore = 0
                                        End If
                                    End If
                                Next

                            End If
                        Next
FattoreTrovato:

                        ' The first 7 characters of the load name pick the target column: Con goes
                        ' to forces 12 to 14, Mom to moments 15 to 17. For example, a 10 load with
                        ' coefficient 1.5 adds 15.
                        If Left(Carichi(j, 1), 7) = "CarConX" Then Nodi(nz, 12) = Nodi(nz, 12) + (Carichi(j, 3) * fattore)
                        If Left(Carichi(j, 1), 7) = "CarConY" Then Nodi(nz, 13) = Nodi(nz, 13) + (Carichi(j, 3) * fattore)
                        If Left(Carichi(j, 1), 7) = "CarConZ" Then Nodi(nz, 14) = Nodi(nz, 14) + (Carichi(j, 3) * fattore)

                        If Left(Carichi(j, 1), 7) = "CarMomX" Then Nodi(nz, 15) = Nodi(nz, 15) + (Carichi(j, 3) * fattore)
                        If Left(Carichi(j, 1), 7) = "CarMomY" Then Nodi(nz, 16) = Nodi(nz, 16) + (Carichi(j, 3) * fattore)
                        If Left(Carichi(j, 1), 7) = "CarMomZ" Then Nodi(nz, 17) = Nodi(nz, 17) + (Carichi(j, 3) * fattore)
                        Exit For
                    End If
                Next
            Next

        Next


        'Compone la matrice Globale dei NODI TRAVI E VERTICI

        For nz = 1 To nx - 1
            For nk = 1 To 30
                ' Nodi must be at least 30 columns wide for this copy.
                NodiGlob(nz, nk) = Nodi(nz, nk)
            Next
        Next


        'Singole Travi e relative discretizzazioni

        Nnodi = nx

        For np = 1 To UBound(MatriceTRePIL)
            If MatriceTRePIL(np, 1) = Nothing Then Exit For
        Next

        For nz = 1 To np - 1              'Rende numerico il contenuto del campo n°
            MatriceTRePIL(nz, 1) = nz
        Next

        For nz = 1 To np - 1

            'Inizializza i valori iniziali e finali della correntre Trave tipo TRM
            Ximin1 = MatriceTRePIL(nz, 8)       'trave
            Ximin2 = MatriceTRePIL(nz, 9)
            Ximin3 = MatriceTRePIL(nz, 10)
            Ximax1 = MatriceTRePIL(nz, 11)
            Ximax2 = MatriceTRePIL(nz, 12)
            Ximax3 = MatriceTRePIL(nz, 13)


            For nd = 1 To nx - 1
                ' If no node matches an end, nd or nz2 ends at nx and the routine stops.
                ' Elements before this one have already received their node numbers.
                If Nodi(nd, 3) = Ximin1 And Nodi(nd, 4) = Ximin2 And Nodi(nd, 5) = Ximin3 Then Exit For
            Next

            For nz2 = 1 To nx - 1
                If Nodi(nz2, 3) = Ximax1 And Nodi(nz2, 4) = Ximax2 And Nodi(nz2, 5) = Ximax3 Then Exit For
            Next

            If nd = nx Or nz2 = nx Then
                MsgBox("L'elemento di coordinate:" & vbCrLf & "Xi=" & Ximin1 & ", Yi=" & Ximin2 _
                & ", Zi=" & Ximin3 & vbCrLf & "Xk=" & Ximax1 & ", Yk=" & Ximax2 & ", Zk= " & Ximax3 _
                & vbCrLf & " non ha nodi agli estremi.La struttura non è stata aggiornata.")
                Exit Sub
            End If

            ' Columns 4 and 6 hold the start and end node numbers.
            MatriceTRePIL(nz, 4) = (Nodi(nd, 1))
            MatriceTRePIL(nz, 6) = (Nodi(nz2, 1))

        Next


        ' nx is reused here as a column counter; the node count survives in Nnodi.
        For nz = 1 To UBound(MatriceElementiGlob)
            For nx = 1 To 50
                MatriceElementiGlob(nz, nx) = Nothing
            Next
        Next

        For nz = 1 To np - 1

            'Inizializza i valori iniziali e finali della correntre Trave tipo TRF

            If MatriceTRePIL(nz, 2) = "Tr e Pil" Then
                nEl = nEl + 1
                MatriceElementiGlob(nEl, 1) = nEl

                For nk = 2 To 50
                    MatriceElementiGlob(nEl, nk) = MatriceTRePIL(nz, nk)
                Next
            End If

            If MatriceTRePIL(nz, 2) = "TRF" Then

                Ximin1 = MatriceTRePIL(nz, 8)       'trave
                Ximin2 = MatriceTRePIL(nz, 9)
                Ximin3 = MatriceTRePIL(nz, 10)
                Ximax1 = MatriceTRePIL(nz, 11)
                Ximax2 = MatriceTRePIL(nz, 12)
                Ximax3 = MatriceTRePIL(nz, 13)
                'Assegna il num. dei protoelementi che formeranno la TRF
                'per campionare la trave a 3 direzioni di carico
                NdsPil = MatriceTRePIL(nz, 30)

                ' Create the intermediate nodes of the TRF and add them to NodiGlob
                For nk2 = 1 To NdsPil - 1
                    J2 = Nnodi + nk2 - 1

                    ' Assign global node data to the matrix
                    NodiGlob(J2, 1) = J2                           ' Node ID
                    NodiGlob(J2, 2) = "NodoFond"                   ' Node Type

                    ' Calculate interpolated coordinates for each node and assign to NodiGlob
                    NodiGlob(J2, 3) = Round(Ximin1 + ((Ximax1 - Ximin1) * nk2 / NdsPil), 2)   ' Interpolated X coordinate
                    NodiGlob(J2, 4) = Round(Ximin2 + ((Ximax2 - Ximin2) * nk2 / NdsPil), 2)   ' Interpolated Y coordinate
                    NodiGlob(J2, 5) = Round(Ximin3 + ((Ximax3 - Ximin3) * nk2 / NdsPil), 2)   ' Interpolated Z coordinate

                    ' Initialize the restraint properties of the node in NodiGlob with '//' for undefined values
                    For k2 = 6 To 11
                        NodiGlob(J2, k2) = "//"                    ' Initializing properties as '//' (or undefined)
                    Next k2

                    ' Initialize all load values (Car.X, Car.Y, Car.Z, Mom.X, Mom.Y, Mom.Z) for the node in NodiGlob to 0
                    For k2 = 12 To 17
                        NodiGlob(J2, k2) = 0.0                    ' Setting load properties to 0
                    Next k2
                Next nk2

                ' Update Nnodi to the node after the last one created
                Nnodi = Nnodi + Max(NdsPil - 1, 0)

                ' Clear the ID field of the next node of NodiGlob
                NodiGlob(Nnodi, 1) = Nothing

                ' Loop from 0 to NdsPil-1 to assign the protoelements of the TRF to MatriceElementiGlob
                For nk2 = 0 To NdsPil - 1
                    J2 = np + nk2

                    ' Increment the element index
                    nEl = nEl + 1

                    ' Assign element type ID
                    MatriceElementiGlob(nEl, 1) = nEl

                    ' Assign element type to the first node, "TRF" for global properties, "TRFc" for protoelements defining the TRF
                    If nk2 = 0 Then
                        ' The first sub-element keeps the original type, so the beam as a whole
                        ' can still be found; the rest are marked TRFc.
                        MatriceElementiGlob(nEl, 2) = MatriceTRePIL(nz, 2)
                    Else
                        MatriceElementiGlob(nEl, 2) = "TRFc"
                    End If

                    ' Assign element property
                    MatriceElementiGlob(nEl, 3) = MatriceTRePIL(nz, 3)

                    ' Assign coordinates to the first node of the element
                    MatriceElementiGlob(nEl, 8) = Round(Ximin1 + (((Ximax1 - Ximin1) * nk2) / NdsPil), 2)
                    MatriceElementiGlob(nEl, 9) = Round(Ximin2 + (((Ximax2 - Ximin2) * nk2) / NdsPil), 2)
                    MatriceElementiGlob(nEl, 10) = Round(Ximin3 + (((Ximax3 - Ximin3) * nk2) / NdsPil), 2)

                    ' Assign coordinates to the last node of the element
                    MatriceElementiGlob(nEl, 11) = Round(Ximin1 + (((Ximax1 - Ximin1) * (nk2 + 1)) / NdsPil), 2)
                    MatriceElementiGlob(nEl, 12) = Round(Ximin2 + (((Ximax2 - Ximin2) * (nk2 + 1)) / NdsPil), 2)
                    MatriceElementiGlob(nEl, 13) = Round(Ximin3 + (((Ximax3 - Ximin3) * (nk2 + 1)) / NdsPil), 2)

                    ' Check for matching node coordinates to assign node number for the first node
                    For j3 = 1 To Nnodi  ' Loop through all updated nodes in NodiGlob
                        ' Matching uses exact equality with no tolerance. Ends at nk2 = 0 and nk2
                        ' = NdsPil fall on the beam ends, so those must equal an existing node's
                        ' stored coordinates.
                        If (MatriceElementiGlob(nEl, 8) = NodiGlob(j3, 3) And
                            MatriceElementiGlob(nEl, 9) = NodiGlob(j3, 4) And
                            MatriceElementiGlob(nEl, 10) = NodiGlob(j3, 5)) Then    ' Check coordinates for the first node

                            MatriceElementiGlob(nEl, 4) = NodiGlob(j3, 1)    ' Assign the node number to the first node
                            Exit For                                          ' Exit loop when a matching node is found
                        End If
                    Next

                    ' Assign the special connection type "Incastro" to the first node
                    MatriceElementiGlob(nEl, 5) = "Incastro"

                    ' Loop through all updated nodes in NodiGlob up to index Nnodi to find the matching node for the last node
                    For j3 = 1 To Nnodi
                        If (MatriceElementiGlob(nEl, 11) = NodiGlob(j3, 3) And
                            MatriceElementiGlob(nEl, 12) = NodiGlob(j3, 4) And
                            MatriceElementiGlob(nEl, 13) = NodiGlob(j3, 5)) Then   ' Check coordinates for the last node

                            MatriceElementiGlob(nEl, 6) = NodiGlob(j3, 1)    ' Assign the node number to the last node
                            Exit For                                          ' Exit loop when a matching node is found
                        End If
                    Next

                    ' Assign the special connection type "Incastro" to the last node
                    MatriceElementiGlob(nEl, 7) = "Incastro"

                    ' Assign the load data for the element
                    MatriceElementiGlob(nEl, 14) = MatriceTRePIL(nz, 14) / NdsPil  ' Divide the load by the number of protoelements
                    MatriceElementiGlob(nEl, 15) = MatriceTRePIL(nz, 15)           ' Assign the second load value
                    MatriceElementiGlob(nEl, 16) = MatriceTRePIL(nz, 16)           ' Assign the third load value

                    ' Assign the carichi information (columns 17 to 22) from MatriceTRePIL to MatriceElementiGlob
                    For j3 = 1 To 6  ' Loop through columns 17 to 22
                        ' Only loads whose name has Dis or Ter at characters 5 to 7 are carried to
                        ' every sub-element. A non-matching Carichi row writes "//", so the column
                        ' keeps the last value written.
                        For h = 1 To UBound(Carichi)  ' Loop through all loads in the Carichi array
                            If MatriceTRePIL(nz, 16 + j3) = Carichi(h, 2) Then     ' Match the load ID
                                'these carichi are distributed axial loads resp. two sided occurring in MatriceTrePil with verse of deformation
                                'so deformation is invariant and must be assigned to every relevant protoelement
                                If Mid(Carichi(h, 1), 5, 3) = "Dis" Or Mid(Carichi(h, 1), 5, 3) = "Ter" Then
                                    MatriceElementiGlob(nEl, 16 + j3) = MatriceTRePIL(nz, 16 + j3) 'these carichi are distributed axial loads resp. two
                                End If
                                Exit For                                            ' Exit loop when a match is found
                            Else
                                MatriceElementiGlob(nEl, 16 + j3) = "//"          ' If no match, assign '//' to indicate undefined
                            End If
                        Next
                    Next

                    ' Assign the ID values from the original data for specific fields (28, 29, 30)
                    MatriceElementiGlob(nEl, 28) = MatriceTRePIL(nz, 28)
                    MatriceElementiGlob(nEl, 29) = MatriceTRePIL(nz, 29)
                    MatriceElementiGlob(nEl, 30) = MatriceTRePIL(nz, 30)

                    ' Assign the load multipliers (columns 31 to 36) that go with the loads of columns 17 to 22
                    For j3 = 31 To 36
                        MatriceElementiGlob(nEl, j3) = MatriceTRePIL(nz, j3)
                    Next
                Next nk2
            End If
        Next

        ' Marks the model as updated and any previous analysis results as out of date.
        SpiaAggiorna = True
        SpiaCalcolo = False
    End Sub

End Module
