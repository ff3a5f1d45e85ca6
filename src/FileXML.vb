''' <summary>
''' Saves the structural model held in the shared arrays (MatriceTRePIL, Nodi, Sezioni, Materiali,
''' Carichi and Calcolo.Combinazioni) to an XML file through a DataSet, and loads such a file back
''' into the same arrays. CreaFileXML builds one DataTable per array, copies each used row, encodes
''' zero or unset fields as "/" or "////", and writes everything with DataSet.WriteXml. ApriFileXML
''' clears the arrays, rebuilds the same tables and columns, reads the file and turns those markers
''' back into numbers or Nothing. The two subs share only that layout: DataTable column N holds
''' array column N, and table row A holds array row A, with row 0 an empty placeholder that neither
''' side fills. A column added or moved must change both subs and the array sizes together. Saving
''' requires CompilaStruttura.SpiaAggiorna to be True, and loading sets it back to False.
''' </summary>
Module FileXML
    ''' <summary>
    ''' Module-level path. Inside both subs the parameter Nomefile has the same name, since VB
    ''' ignores case, so it shadows this field and the path passed in is the one used.
    ''' </summary>
    Public NomeFile As String
    ''' <summary>
    ''' Refuses to save unless the structure has been updated. It then fills one DataTable per
    ''' shared array, row by row, and writes the whole DataSet to Nomefile. Only rows before the
    ''' first empty one are written, and numeric zeros in selected columns become "/", which
    ''' ApriFileXML turns back into 0.
    ''' </summary>
    Sub CreaFileXML(ByVal Nomefile As String)
        ' When SpiaAggiorna is False nothing is written, and the user only gets a message in the
        ' language chosen by RadioButton1. ApriFileXML leaves this flag False after a load, so a
        ' freshly loaded model cannot be saved until other code sets it True.
        If CompilaStruttura.SpiaAggiorna = False Then
            If PRINCIPALE.RadioButton1.Checked = True Then
                MsgBox(" aggiornare la Struttura da salvare.")
            Else
                MsgBox(" Update Structure for Save project.")
            End If
        Else
            ' This is only a warning. When SpiaElementoCapovolto is set, the save still goes ahead
            ' once the message is closed.
            If CompilaStruttura.SpiaElementoCapovolto Then
                If PRINCIPALE.RadioButton1.Checked = True Then
                    MsgBox(" Uno o più elementi verticali nel modello DWG sono stati ridisegnati. " & vbCrLf & " Si consiglia di salvare il file DWG per mantenere coerente il file XML che si sta salvando.")
                Else
                    MsgBox(" One o more vertical elements in DWG Model  have been redesigned. " & vbCrLf & " Reccomend save DWG file to maintain a consistent XML file for saving.")
                End If
            End If

            Dim PrimaColonna, VuotoBool As Boolean
            ' DataSetName becomes the root element name written by WriteXml, and ApriFileXML sets
            ' the same name before reading.
            Dim MyDataSet As New DataSet()
            MyDataSet.DataSetName = "DataSetStructura"
            ''Creazione Tabella per la matrice Trepil
            MyDataSet.Tables.Add("TbMatriceTRePil")
            MyDataSet.Tables.Add("TbSezioni")
            MyDataSet.Tables.Add("TbSezioniAcciaio")
            MyDataSet.Tables.Add("TbMateriali")
            MyDataSet.Tables.Add("TbCarichi")
            MyDataSet.Tables.Add("TbNodi")
            ' TbSezioniAcciaio, TbNodiGlob and TbMatriceElementiGlob get no columns or rows in
            ' this sub, so they carry no data in the file. ApriFileXML adds the same nine tables.
            MyDataSet.Tables.Add("TbNodiGlob")
            MyDataSet.Tables.Add("TbMatriceElementiGlob")
            MyDataSet.Tables.Add("TbCombinazioniCarichi")
            '' GENERAZIONE MATRICE

            'Creazione delle colonne per ion file XML
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("PrimaColonna")
            ' Column position is the contract: PrimaColonna is 0, Indice is 1, and so on up to
            ' Vuoto24 at 50. That makes 51 columns, matching C(50) and the 0..50 range read back.
            ' Columns.Add with only a name creates String columns, so every value is stored and
            ' written as text.
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Indice")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Gruppo")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Layer")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Indice_i")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Vincolo_i")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Indice_k")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Vincolo_k")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Xi")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Yi")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Zi")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Xk")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Yk")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Zk")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Luce")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Sezione")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Materiale")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Carico1")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Carico2")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Carico3")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Carico4")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Carico5")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Carico6")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Vuoto")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Vuoto1")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Vuoto2")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Vuoto3")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Colore")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Rot.Trasv")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Kwinkler")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Num.Sudd.")

            ' Molt1..Molt6 sit at positions 31-36 and are among the numeric columns written as "/"
            ' when zero. Vuoto11 at 37 is copied as it is.
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Molt1")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Molt2")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Molt3")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Molt4")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Molt5")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Molt6")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Vuoto11")
            ' The twelve Rig* columns occupy 38-49 and are also written as "/" when zero. Vuoto24
            ' at 50 is the last index the row buffer C reaches.
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("RigAxialXi")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("RigShearYi")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("RigShearZi")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("RigRotXi")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("RigRotYi")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("RigRotZi")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("RigRotXk")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("RigRotYk")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("RigRotZk")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("RigAxialXk")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("RigShearYk")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("RigShearZk")
            MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Vuoto24")

            Dim ConTrePil As Integer
            ConTrePil = 1
            'Trovo l'indice di riga dell'ultimo elemento utile
            For ConTrePil = 1 To UBound(MatriceTRePIL, 1)
                ' The scan ends at the first row whose column 1 compares equal to Nothing. If no
                ' row is empty, the loop runs out and ConTrePil ends at UBound + 1. Either way
                ' ConTrePil - 1 is the last row written. For example, rows 1-3 used and row 4
                ' empty gives ConTrePil = 4, so table rows 0-3 are written.
                If MatriceTRePIL(ConTrePil, 1) = Nothing Then Exit For
            Next ConTrePil

            ' One buffer serves every row. For rows 1 and above, each of the 51 slots is
            ' reassigned before Rows.Add, so no value carries over from the previous element.
            Dim C(50) As Object
            Dim B, A, U As Integer
            ' A starts at 0, so the table also gets a row for array row 0. With an empty model,
            ' where row 1 is already empty, only that row is written.
            For A = 0 To ConTrePil - 1
                ' Row 0 is never filled. C is still all Nothing on the first pass, so an empty
                ' placeholder row is added. This lines table row A up with MatriceTRePIL row A,
                ' which ApriFileXML relies on when it skips row 0.
                If A = 0 Then GoTo ProssimoTrePil
                For B = 0 To 50
                    ' These columns are numeric: coordinates and Luce (8-14), Molt1..Molt6 (31-36)
                    ' and the twelve Rig* columns (38-49). A zero here is written as "/", which
                    ' ApriFileXML reads back as 0. This list must stay identical to the one in
                    ' ApriFileXML.
                    If B = 8 Or B = 9 Or B = 10 Or B = 11 Or B = 12 Or B = 13 Or
                    B = 14 Or B = 31 Or B = 32 Or B = 33 Or B = 34 Or
                    B = 35 Or B = 36 Or B = 38 Or B = 39 Or B = 40 Or
                    B = 41 Or B = 42 Or B = 43 Or B = 44 Or B = 45 Or
                    B = 46 Or B = 47 Or B = 48 Or B = 49 Then
                        ' Both a Double 0.0 and an Integer 0 count as zero. The GoTo jumps
                        ' straight to Next B, so the raw value does not overwrite the marker.
                        If MatriceTRePIL(A, B) = 0.0 Or MatriceTRePIL(A, B) = 0 Then C(B) = "/" : GoTo ProssimoCampoTrePil
                    ElseIf B = 28 Then ' trave e pilastro di solaio
                        ' Column 28 is compared as text: only the string "0.0" becomes "////".
                        ' ApriFileXML turns "////" in this column into the Double 0.0, so the
                        ' loaded value is a number even though the saved one was a string.
                        If MatriceTRePIL(A, B) = "0.0" Then
                            C(B) = "////" : GoTo ProssimoCampoTrePil
                        End If
                    ElseIf B = 29 Or B = 30 Then 'arco
                        ' Columns 29 and 30 are written as "////" when they hold Nothing, and
                        ' ApriFileXML restores Nothing from that marker, so the unset state
                        ' survives the round trip.
                        If MatriceTRePIL(A, B) = Nothing Then C(B) = "////" : GoTo ProssimoCampoTrePil
                    ElseIf B = 29 Or B = 30 Then 'trave d'angolo
                        If MatriceTRePIL(A, B) = Nothing Then C(B) = "////" : GoTo ProssimoCampoTrePil
                    End If
                    ' All other columns, including non-zero values in the numeric ones, go into
                    ' the row unchanged, and the String column keeps their text form.
                    C(B) = MatriceTRePIL(A, B)
ProssimoCampoTrePil:
                Next B
ProssimoTrePil:
                ' Rows.Add takes the array as the row's values in column order. An array longer
                ' than the 51 columns would throw, so C and the column list must grow together.
                MyDataSet.Tables("TbMatriceTRePil").Rows.Add(C)
            Next A


            'riempimento della tabella 'NODI'
            Dim StopItems, ConClmn, ConRow As Integer


            ' Node layout has 31 columns, 0..30, mirrored by D(30). Xp/Yp/Zp are 3-5,
            ' Carico1..Carico6 are 6-11, SomCx..SomMz are 12-17 and the six Svinc* columns are
            ' 20-25.
            MyDataSet.Tables("TbNodi").Columns.Add("PrimaColonna")
            MyDataSet.Tables("TbNodi").Columns.Add("Indice")
            MyDataSet.Tables("TbNodi").Columns.Add("Codice")
            MyDataSet.Tables("TbNodi").Columns.Add("Xp")
            MyDataSet.Tables("TbNodi").Columns.Add("Yp")
            MyDataSet.Tables("TbNodi").Columns.Add("Zp")
            MyDataSet.Tables("TbNodi").Columns.Add("Carico1")
            MyDataSet.Tables("TbNodi").Columns.Add("Carico2")
            MyDataSet.Tables("TbNodi").Columns.Add("Carico3")
            MyDataSet.Tables("TbNodi").Columns.Add("Carico4")
            MyDataSet.Tables("TbNodi").Columns.Add("Carico5")
            MyDataSet.Tables("TbNodi").Columns.Add("Carico6")
            MyDataSet.Tables("TbNodi").Columns.Add("SomCx")
            MyDataSet.Tables("TbNodi").Columns.Add("SomCy")
            MyDataSet.Tables("TbNodi").Columns.Add("SomCz")
            MyDataSet.Tables("TbNodi").Columns.Add("SomMx")
            MyDataSet.Tables("TbNodi").Columns.Add("SomMy")
            MyDataSet.Tables("TbNodi").Columns.Add("SomMz")
            MyDataSet.Tables("TbNodi").Columns.Add("Vuoto1")
            MyDataSet.Tables("TbNodi").Columns.Add("Vuoto2")
            MyDataSet.Tables("TbNodi").Columns.Add("SvincSpostX")
            MyDataSet.Tables("TbNodi").Columns.Add("SvincSpostY")
            MyDataSet.Tables("TbNodi").Columns.Add("SvincSpostZ")
            MyDataSet.Tables("TbNodi").Columns.Add("SvincRotazX")
            MyDataSet.Tables("TbNodi").Columns.Add("SvincRotazY")
            MyDataSet.Tables("TbNodi").Columns.Add("SvincRotazZ")
            MyDataSet.Tables("TbNodi").Columns.Add("Vuoto3")
            MyDataSet.Tables("TbNodi").Columns.Add("Vuoto4")
            MyDataSet.Tables("TbNodi").Columns.Add("Vuoto5")
            MyDataSet.Tables("TbNodi").Columns.Add("Vuoto6")
            MyDataSet.Tables("TbNodi").Columns.Add("Vuoto7")

            'Trovo l'indice di riga dell'ultimo elemento utile

            For ConClmn = 1 To UBound(Nodi, 1)
                ' This is the same end-of-data scan as for the elements. ConClmn ends on the first
                ' node row whose column 1 compares equal to Nothing, or on UBound + 1 when every
                ' row is used.
                If Nodi(ConClmn, 1) = Nothing Then Exit For
            Next ConClmn
            ' Fresh buffer, all Nothing, so node row 0 is written as an empty placeholder like
            ' element row 0.
            Dim D(30) As Object
            For A = 0 To ConClmn - 1
                If A = 0 Then GoTo ProssimoNodo
                For B = 0 To 30
                    ' Index (1), coordinates (3-5), the Som* columns (12-17) and the Svinc*
                    ' columns (20-25) are written as "/" when zero. On load, 20-25 are decoded to
                    ' Integer and 3-5 and 12-17 to Double.
                    If B = 1 Or B = 3 Or B = 4 Or B = 5 Or B = 12 Or
                    B = 13 Or B = 14 Or B = 15 Or B = 16 Or B = 17 Or
                    B = 20 Or B = 21 Or B = 22 Or B = 23 Or B = 24 Or
                    B = 25 Then
                        ' The 0.00105 that ApriFileXML seeds into cleared rows is non-zero, so it
                        ' is copied as it is rather than turned into "/".
                        If Nodi(A, B) = 0.0 Or Nodi(A, B) = 0 Then D(B) = "/" : GoTo ProssimoCampoNodo
                    End If
                    ' Every other node field, such as Codice at 2 or the loads at 6-11, is stored
                    ' unchanged.
                    D(B) = Nodi(A, B)

ProssimoCampoNodo:
                Next B
ProssimoNodo:
                ' Adds the 31 values as one row, with row 0 going in as the empty placeholder.
                MyDataSet.Tables("TbNodi").Rows.Add(D)
            Next A


            ''INSERIMENTO ARRAY SEZIONI NEL FILE XML
            MyDataSet.Tables("TbSezioni").Columns.Add("PrimaColonna")
            ' Sections have 21 columns, 0..20, matching G(20). The size and inertia fields B..ym
            ' are 3-15, and ApriFileXML rounds exactly those to two decimals.
            MyDataSet.Tables("TbSezioni").Columns.Add("Nome")
            MyDataSet.Tables("TbSezioni").Columns.Add("NomePers.")
            MyDataSet.Tables("TbSezioni").Columns.Add("B")
            MyDataSet.Tables("TbSezioni").Columns.Add("H")
            MyDataSet.Tables("TbSezioni").Columns.Add("B1")
            MyDataSet.Tables("TbSezioni").Columns.Add("H1")
            MyDataSet.Tables("TbSezioni").Columns.Add("D1")
            MyDataSet.Tables("TbSezioni").Columns.Add("D2")
            MyDataSet.Tables("TbSezioni").Columns.Add("Sp1")
            MyDataSet.Tables("TbSezioni").Columns.Add("Sp2")
            MyDataSet.Tables("TbSezioni").Columns.Add("Area")
            MyDataSet.Tables("TbSezioni").Columns.Add("Ix")
            MyDataSet.Tables("TbSezioni").Columns.Add("Iy")
            MyDataSet.Tables("TbSezioni").Columns.Add("Iz")
            MyDataSet.Tables("TbSezioni").Columns.Add("ym")
            MyDataSet.Tables("TbSezioni").Columns.Add("Vuoto2")
            MyDataSet.Tables("TbSezioni").Columns.Add("Vuoto3")
            MyDataSet.Tables("TbSezioni").Columns.Add("Vuoto4")
            MyDataSet.Tables("TbSezioni").Columns.Add("Vuoto5")
            MyDataSet.Tables("TbSezioni").Columns.Add("Vuoto6")

            'Trovo l'indice di riga dell'ultimo elemento utile
            Dim conSezioni As Integer
            ' conSezioni becomes the first section row whose column 1 compares equal to Nothing,
            ' or UBound + 1 if none does.
            For conSezioni = 1 To UBound(Sezioni, 1)
                If Sezioni(conSezioni, 1) = Nothing Then Exit For
            Next conSezioni

            ' Fresh buffer, so section row 0 is an empty placeholder row.
            Dim G(20) As Object
            For A = 0 To conSezioni - 1
                If A = 0 Then GoTo ProssimoSezione
                For B = 0 To 20

                    ' Sections are copied with no zero marker. A 0 is saved as its own text, and a
                    ' "////" string already in Sezioni is saved unchanged and kept as a string on
                    ' load.
                    G(B) = Sezioni(A, B)

                Next B
ProssimoSezione:
                ' One row per section, indexed like Sezioni.
                MyDataSet.Tables("TbSezioni").Rows.Add(G)
            Next A

            ''INSERIMENTO ARRAY MATERIALI NEL FILE XML
            MyDataSet.Tables("TbMateriali").Columns.Add("PrimaColonna")
            ' Materials have 21 columns, 0..20, matching F(20). E, Poisson, G, PS and Dil.Term.
            ' are 3-7, and the rest are Vuoto columns.
            MyDataSet.Tables("TbMateriali").Columns.Add("Nome")
            MyDataSet.Tables("TbMateriali").Columns.Add("NomePers.")
            MyDataSet.Tables("TbMateriali").Columns.Add("E")
            MyDataSet.Tables("TbMateriali").Columns.Add("Poisson")
            MyDataSet.Tables("TbMateriali").Columns.Add("G")
            MyDataSet.Tables("TbMateriali").Columns.Add("PS")
            MyDataSet.Tables("TbMateriali").Columns.Add("Dil.Term.")
            MyDataSet.Tables("TbMateriali").Columns.Add("Vuoto2")
            MyDataSet.Tables("TbMateriali").Columns.Add("Vuoto3")
            MyDataSet.Tables("TbMateriali").Columns.Add("Vuoto4")
            MyDataSet.Tables("TbMateriali").Columns.Add("Vuoto5")
            MyDataSet.Tables("TbMateriali").Columns.Add("Vuoto6")
            MyDataSet.Tables("TbMateriali").Columns.Add("Vuoto7")
            MyDataSet.Tables("TbMateriali").Columns.Add("Vuoto8")
            MyDataSet.Tables("TbMateriali").Columns.Add("Vuoto9")
            MyDataSet.Tables("TbMateriali").Columns.Add("Vuoto10")
            MyDataSet.Tables("TbMateriali").Columns.Add("Vuoto11")
            MyDataSet.Tables("TbMateriali").Columns.Add("Vuoto12")
            MyDataSet.Tables("TbMateriali").Columns.Add("Vuoto13")
            MyDataSet.Tables("TbMateriali").Columns.Add("Vuoto14")

            'Trovo l'indice di riga dell'ultimo elemento utile
            Dim conMateriali As Integer
            ' Same stop rule on column 1 as the other arrays.
            For conMateriali = 1 To UBound(Materiali, 1)
                If Materiali(conMateriali, 1) = Nothing Then Exit For
            Next conMateriali

            ' Fresh buffer, so material row 0 is written empty.
            Dim F(20) As Object
            For A = 0 To conMateriali - 1
                If A = 0 Then GoTo ProssimoMateriale
                For B = 0 To 20

                    ' Materials, like loads and combinations below, are copied raw. ApriFileXML
                    ' assigns the text read back without conversion, except for the combination
                    ' factors.
                    F(B) = Materiali(A, B)

                Next B
ProssimoMateriale:
                ' Row 0 is the placeholder, and later rows match Materiali row by row.
                MyDataSet.Tables("TbMateriali").Rows.Add(F)
            Next A

            ''INSERIMENTO ARRAY CARICHI NEL FILE XML
            'dichiarazione delle colonne del tabella dei carichi
            MyDataSet.Tables("TbCarichi").Columns.Add("PrimaColonna")
            ' Loads have 21 columns, 0..20, matching E(20). Valore, dxi, dxk and the two thermal
            ' fields are 3-7.
            MyDataSet.Tables("TbCarichi").Columns.Add("Codice")
            MyDataSet.Tables("TbCarichi").Columns.Add("NomePers.")
            MyDataSet.Tables("TbCarichi").Columns.Add("Valore")
            MyDataSet.Tables("TbCarichi").Columns.Add("dxi")
            MyDataSet.Tables("TbCarichi").Columns.Add("dxk")
            MyDataSet.Tables("TbCarichi").Columns.Add("Term.Trasv.")
            MyDataSet.Tables("TbCarichi").Columns.Add("Term.Long.")
            MyDataSet.Tables("TbCarichi").Columns.Add("Vuoto1")
            MyDataSet.Tables("TbCarichi").Columns.Add("Vuoto2")
            MyDataSet.Tables("TbCarichi").Columns.Add("Vuoto3")
            MyDataSet.Tables("TbCarichi").Columns.Add("Vuoto4")
            MyDataSet.Tables("TbCarichi").Columns.Add("Vuoto5")
            MyDataSet.Tables("TbCarichi").Columns.Add("Vuoto6")
            MyDataSet.Tables("TbCarichi").Columns.Add("Vuoto7")
            MyDataSet.Tables("TbCarichi").Columns.Add("Vuoto8")
            MyDataSet.Tables("TbCarichi").Columns.Add("Vuoto9")
            MyDataSet.Tables("TbCarichi").Columns.Add("Vuoto10")
            MyDataSet.Tables("TbCarichi").Columns.Add("Vuoto11")
            MyDataSet.Tables("TbCarichi").Columns.Add("Vuoto12")
            MyDataSet.Tables("TbCarichi").Columns.Add("Vuoto13")

            'Trovo l'indice di riga dell'ultimo elemento utile
            Dim conCarichi As Integer
            ' Same stop rule on column 1.
            For conCarichi = 1 To UBound(Carichi, 1)
                If Carichi(conCarichi, 1) = Nothing Then Exit For
            Next conCarichi

            ' Fresh buffer, so load row 0 is written empty.
            Dim E(20) As Object
            For A = 0 To conCarichi - 1
                If A = 0 Then GoTo ProssimoCarico
                For B = 0 To 20
                    ' Raw copy with no "/" marker, so a zero reaches the file as its own text.
                    E(B) = Carichi(A, B)

                Next B
ProssimoCarico:
                ' Row A of TbCarichi stays aligned with Carichi row A.
                MyDataSet.Tables("TbCarichi").Rows.Add(E)
            Next A

            ''TABELLA DELLE COMBINAZIONI DI CARICHI

            'dichiarazione delle colonne del tabella delle combinazioni
            MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("PrimaColonna")
            ' Combinations have 23 columns, 0..22, matching H(22): Combinazione is 1 and NomePers.
            ' is 2. Then come ten pairs, each load at an odd index (3, 5, ..., 21) with its factor
            ' at the next even index (4, 6, ..., 22). ApriFileXML depends on that pairing.
            MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("Combinazione")
            MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("NomePers.")
            MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("Carico 1")
            MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("FattMolt 1")
            MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("Carico 2")
            MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("FattMolt 2")
            MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("Carico 3")
            MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("FattMolt 3")
            MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("Carico 4")
            MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("FattMolt 4")
            MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("Carico 5")
            MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("FattMolt 5")
            MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("Carico 6")
            MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("FattMolt 6")
            MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("Carico 7")
            MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("FattMolt 7")
            MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("Carico 8")
            MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("FattMolt 8")
            MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("Carico 9")
            MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("FattMolt 9")
            MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("Carico 10")
            MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("FattMolt 10")

            'Trovo l'indice di riga dell'ultimo elemento utile
            Dim conCombinazioni As Integer
            ' The scan reads Calcolo.Combinazioni and uses the same stop rule on column 1.
            For conCombinazioni = 1 To UBound(Calcolo.Combinazioni, 1)
                If Calcolo.Combinazioni(conCombinazioni, 1) = Nothing Then Exit For
            Next conCombinazioni

            ' Fresh 23-slot buffer, so combination row 0 is written empty.
            Dim H(22) As Object
            For A = 0 To conCombinazioni - 1
                If A = 0 Then GoTo ProssimaCombinazione
                For B = 0 To 22
                    ' Copied unchanged, including any "/" stored in a load slot. On load, a "/" in
                    ' load slot B - 1 tells ApriFileXML not to convert factor B to a number.
                    H(B) = Calcolo.Combinazioni(A, B)
                Next B
ProssimaCombinazione:
                ' Adds the combination row, keeping the row index equal to the array index.
                MyDataSet.Tables("TbCombinazioniCarichi").Rows.Add(H)
            Next A

            ' Writes all nine tables under the DataSetStructura root. Null cells, such as every
            ' cell of the placeholder rows, are left out of the row elements. No schema is
            ' written, so the reader must rebuild the columns itself.
            MyDataSet.WriteXml(Nomefile)
        End If

    End Sub
    ''' <summary>
    ''' Loads a file written by CreaFileXML. It clears the target arrays, recreates the same tables
    ''' and columns, reads the XML, then decodes row by row into the arrays, skipping row 0 of every
    ''' table. Afterwards it runs the Aggiorna routines and the form initialisation and resets
    ''' SpiaAggiorna and SpiaCalcolo.
    ''' </summary>
    Sub ApriFileXML(ByVal Nomefile As String)

        Dim I, J, A, B As Integer

        '' Dimensionamento Array CompilaStruttura.Nodi prima di lettura File XML
        For I = 1 To UBound(Nodi, 1)
            ' Only rows 1..UBound are cleared, and only columns 0..20. NodiGlob is cleared with
            ' the bounds of Nodi, so it must have at least as many rows as Nodi and at least 21
            ' columns. Columns 3-5 of Nodi get back the 0.00105 that StartForm seeds, so a free
            ' row does not match a point at the origin.
            For J = 0 To 20
                CompilaStruttura.Nodi(I, J) = Nothing
                If J = 3 Or J = 4 Or J = 5 Then CompilaStruttura.Nodi(I, J) = 0.00105
                CompilaStruttura.NodiGlob(I, J) = Nothing
            Next 'J
        Next 'i

        '' Dimensionamento CompilaStruttura.MatriceTRePIL prima di lettura Matrice
        For I = 1 To UBound(MatriceTRePIL, 1)
            ' Element rows are cleared over 51 columns, 0..50. MatriceElementiGlob is cleared with
            ' MatriceTRePIL's bounds, so it needs at least as many rows and 51 columns. Row 0 of
            ' every array is left untouched.
            For J = 0 To 50

                CompilaStruttura.MatriceTRePIL(I, J) = Nothing
                CompilaStruttura.MatriceElementiGlob(I, J) = Nothing

            Next 'j
        Next 'i


        '' Dimensionamento CompilaStruttura.Sezioni+Materiali+Carichi prima di lettura File XML
        For I = 1 To UBound(Sezioni, 1)
            For J = 0 To 20
                ' Sezioni's row count bounds Materiali and Carichi too, and all three are cleared
                ' over columns 0..20, so the other two need at least as many rows as Sezioni.
                CompilaStruttura.Sezioni(I, J) = Nothing
                CompilaStruttura.Materiali(I, J) = Nothing
                CompilaStruttura.Carichi(I, J) = Nothing

            Next 'J
        Next 'i

        '' Dimensionamento Array Calcolo.Combinazioni prima di lettura File XML
        For I = 1 To UBound(Calcolo.Combinazioni, 1)

            For J = 0 To 22
                ' Combinations are cleared over 23 columns, 0..22, matching the table layout.
                Calcolo.Combinazioni(I, J) = Nothing
            Next 'J
        Next 'i



        ' A new DataSet with the same name as in CreaFileXML. Because the file carries no schema,
        ' the columns added below decide which column index each element lands in.
        Dim MyDataSet As New DataSet()
        MyDataSet.DataSetName = "DataSetStructura"
        ''Creazione Tabella per la matrice Trepil

        MyDataSet.Tables.Add("TbMatriceTRePil")
        ' The same nine tables as the writer, including the three that never receive data.
        MyDataSet.Tables.Add("TbSezioni")
        MyDataSet.Tables.Add("TbSezioniAcciaio")
        MyDataSet.Tables.Add("TbMateriali")
        MyDataSet.Tables.Add("TbCarichi")
        MyDataSet.Tables.Add("TbNodi")
        MyDataSet.Tables.Add("TbNodiGlob")
        MyDataSet.Tables.Add("TbMatriceElementiGlob")
        MyDataSet.Tables.Add("TbCombinazioniCarichi")

        '' GENERAZIONE MATRICE

        'Creazione delle colonne per ion file XML
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("PrimaColonna")
        ' The same 51 element columns in the same order as CreaFileXML. The decode loop reads by
        ' position, so Item(B) is array column B only while both lists match exactly.
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Indice")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Gruppo")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Layer")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Indice_i")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Vincolo_i")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Indice_k")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Vincolo_k")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Xi")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Yi")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Zi")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Xk")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Yk")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Zk")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Luce")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Sezione")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Materiale")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Carico1")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Carico2")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Carico3")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Carico4")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Carico5")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Carico6")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Vuoto")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Vuoto1")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Vuoto2")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Vuoto3")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Colore")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Rot.Trasv")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Kwinkler")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Num.Sudd.")

        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Molt1")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Molt2")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Molt3")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Molt4")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Molt5")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Molt6")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Vuoto11")

        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("RigAxialXi")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("RigShearYi")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("RigShearZi")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("RigRotXi")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("RigRotYi")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("RigRotZi")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("RigRotXk")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("RigRotYk")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("RigRotZk")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("RigAxialXk")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("RigShearYk")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("RigShearZk")
        MyDataSet.Tables("TbMatriceTRePil").Columns.Add("Vuoto24")


        ' Node columns, 31 of them, in the writer's order, so Item(B) lines up with Nodi column B.
        MyDataSet.Tables("TbNodi").Columns.Add("PrimaColonna")
        MyDataSet.Tables("TbNodi").Columns.Add("Indice")
        MyDataSet.Tables("TbNodi").Columns.Add("Codice")
        MyDataSet.Tables("TbNodi").Columns.Add("Xp")
        MyDataSet.Tables("TbNodi").Columns.Add("Yp")
        MyDataSet.Tables("TbNodi").Columns.Add("Zp")
        MyDataSet.Tables("TbNodi").Columns.Add("Carico1")
        MyDataSet.Tables("TbNodi").Columns.Add("Carico2")
        MyDataSet.Tables("TbNodi").Columns.Add("Carico3")
        MyDataSet.Tables("TbNodi").Columns.Add("Carico4")
        MyDataSet.Tables("TbNodi").Columns.Add("Carico5")
        MyDataSet.Tables("TbNodi").Columns.Add("Carico6")
        MyDataSet.Tables("TbNodi").Columns.Add("SomCx")
        MyDataSet.Tables("TbNodi").Columns.Add("SomCy")
        MyDataSet.Tables("TbNodi").Columns.Add("SomCz")
        MyDataSet.Tables("TbNodi").Columns.Add("SomMx")
        MyDataSet.Tables("TbNodi").Columns.Add("SomMy")
        MyDataSet.Tables("TbNodi").Columns.Add("SomMz")
        MyDataSet.Tables("TbNodi").Columns.Add("Vuoto1")
        MyDataSet.Tables("TbNodi").Columns.Add("Vuoto2")
        MyDataSet.Tables("TbNodi").Columns.Add("SvincSpostX")
        MyDataSet.Tables("TbNodi").Columns.Add("SvincSpostY")
        MyDataSet.Tables("TbNodi").Columns.Add("SvincSpostZ")
        MyDataSet.Tables("TbNodi").Columns.Add("SvincRotazX")
        MyDataSet.Tables("TbNodi").Columns.Add("SvincRotazY")
        MyDataSet.Tables("TbNodi").Columns.Add("SvincRotazZ")
        MyDataSet.Tables("TbNodi").Columns.Add("Vuoto3")
        MyDataSet.Tables("TbNodi").Columns.Add("Vuoto4")
        MyDataSet.Tables("TbNodi").Columns.Add("Vuoto5")
        MyDataSet.Tables("TbNodi").Columns.Add("Vuoto6")
        MyDataSet.Tables("TbNodi").Columns.Add("Vuoto7")
        ''INSERIMENTO ARRAY SEZIONI NEL FILE XML

        MyDataSet.Tables("TbSezioni").Columns.Add("PrimaColonna")
        ' Section columns, 21, in the writer's order.
        MyDataSet.Tables("TbSezioni").Columns.Add("Nome")
        MyDataSet.Tables("TbSezioni").Columns.Add("NomePers.")
        MyDataSet.Tables("TbSezioni").Columns.Add("B")
        MyDataSet.Tables("TbSezioni").Columns.Add("H")
        MyDataSet.Tables("TbSezioni").Columns.Add("B1")
        MyDataSet.Tables("TbSezioni").Columns.Add("H1")
        MyDataSet.Tables("TbSezioni").Columns.Add("D1")
        MyDataSet.Tables("TbSezioni").Columns.Add("D2")
        MyDataSet.Tables("TbSezioni").Columns.Add("Sp1")
        MyDataSet.Tables("TbSezioni").Columns.Add("Sp2")
        MyDataSet.Tables("TbSezioni").Columns.Add("Area")
        MyDataSet.Tables("TbSezioni").Columns.Add("Ix")
        MyDataSet.Tables("TbSezioni").Columns.Add("Iy")
        MyDataSet.Tables("TbSezioni").Columns.Add("Iz")
        MyDataSet.Tables("TbSezioni").Columns.Add("ym")
        MyDataSet.Tables("TbSezioni").Columns.Add("Vuoto2")
        MyDataSet.Tables("TbSezioni").Columns.Add("Vuoto3")
        MyDataSet.Tables("TbSezioni").Columns.Add("Vuoto4")
        MyDataSet.Tables("TbSezioni").Columns.Add("Vuoto5")
        MyDataSet.Tables("TbSezioni").Columns.Add("Vuoto6")

        ''INSERIMENTO ARRAY MATERIALI NEL FILE XML

        MyDataSet.Tables("TbMateriali").Columns.Add("PrimaColonna")
        ' Material columns, 21, in the writer's order.
        MyDataSet.Tables("TbMateriali").Columns.Add("Nome")
        MyDataSet.Tables("TbMateriali").Columns.Add("NomePers.")
        MyDataSet.Tables("TbMateriali").Columns.Add("E")
        MyDataSet.Tables("TbMateriali").Columns.Add("Poisson")
        MyDataSet.Tables("TbMateriali").Columns.Add("G")
        MyDataSet.Tables("TbMateriali").Columns.Add("PS")
        MyDataSet.Tables("TbMateriali").Columns.Add("Dil.Term.")
        MyDataSet.Tables("TbMateriali").Columns.Add("Vuoto2")
        MyDataSet.Tables("TbMateriali").Columns.Add("Vuoto3")
        MyDataSet.Tables("TbMateriali").Columns.Add("Vuoto4")
        MyDataSet.Tables("TbMateriali").Columns.Add("Vuoto5")
        MyDataSet.Tables("TbMateriali").Columns.Add("Vuoto6")
        MyDataSet.Tables("TbMateriali").Columns.Add("Vuoto7")
        MyDataSet.Tables("TbMateriali").Columns.Add("Vuoto8")
        MyDataSet.Tables("TbMateriali").Columns.Add("Vuoto9")
        MyDataSet.Tables("TbMateriali").Columns.Add("Vuoto10")
        MyDataSet.Tables("TbMateriali").Columns.Add("Vuoto11")
        MyDataSet.Tables("TbMateriali").Columns.Add("Vuoto12")
        MyDataSet.Tables("TbMateriali").Columns.Add("Vuoto13")
        MyDataSet.Tables("TbMateriali").Columns.Add("Vuoto14")

        ''INSERIMENTO ARRAY CARICHI NEL FILE XML
        'dichiarazione delle colonne del tabella dei carichi

        MyDataSet.Tables("TbCarichi").Columns.Add("PrimaColonna")
        ' Load columns, 21, in the writer's order.
        MyDataSet.Tables("TbCarichi").Columns.Add("Codice")
        MyDataSet.Tables("TbCarichi").Columns.Add("NomePers.")
        MyDataSet.Tables("TbCarichi").Columns.Add("Valore")
        MyDataSet.Tables("TbCarichi").Columns.Add("dxi")
        MyDataSet.Tables("TbCarichi").Columns.Add("dxk")
        MyDataSet.Tables("TbCarichi").Columns.Add("Term.Trasv.")
        MyDataSet.Tables("TbCarichi").Columns.Add("Term.Long.")
        MyDataSet.Tables("TbCarichi").Columns.Add("Vuoto1")
        MyDataSet.Tables("TbCarichi").Columns.Add("Vuoto2")
        MyDataSet.Tables("TbCarichi").Columns.Add("Vuoto3")
        MyDataSet.Tables("TbCarichi").Columns.Add("Vuoto4")
        MyDataSet.Tables("TbCarichi").Columns.Add("Vuoto5")
        MyDataSet.Tables("TbCarichi").Columns.Add("Vuoto6")
        MyDataSet.Tables("TbCarichi").Columns.Add("Vuoto7")
        MyDataSet.Tables("TbCarichi").Columns.Add("Vuoto8")
        MyDataSet.Tables("TbCarichi").Columns.Add("Vuoto9")
        MyDataSet.Tables("TbCarichi").Columns.Add("Vuoto10")
        MyDataSet.Tables("TbCarichi").Columns.Add("Vuoto11")
        MyDataSet.Tables("TbCarichi").Columns.Add("Vuoto12")
        MyDataSet.Tables("TbCarichi").Columns.Add("Vuoto13")

        ''Creazione delle tabella delle combinazioni dei carichi
        MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("PrimaColonna")
        ' Combination columns, 23, keeping each load at an odd index and its factor at the next
        ' even one.
        MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("Combinazione")
        MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("NomePers.")
        MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("Carico 1")
        MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("FattMolt 1")
        MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("Carico 2")
        MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("FattMolt 2")
        MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("Carico 3")
        MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("FattMolt 3")
        MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("Carico 4")
        MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("FattMolt 4")
        MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("Carico 5")
        MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("FattMolt 5")
        MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("Carico 6")
        MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("FattMolt 6")
        MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("Carico 7")
        MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("FattMolt 7")
        MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("Carico 8")
        MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("FattMolt 8")
        MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("Carico 9")
        MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("FattMolt 9")
        MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("Carico 10")
        MyDataSet.Tables("TbCombinazioniCarichi").Columns.Add("FattMolt 10")


        ' Fills the predefined tables from the file, matching elements to columns by name. A field
        ' missing from a row element, such as every field of the placeholder row, arrives as
        ' DBNull.Value.
        MyDataSet.ReadXml(Nomefile)

        '' lETTURA TRE PIL
        For A = 0 To MyDataSet.Tables("TbMatriceTRePil").Rows.Count - 1
            ' Row 0 is the writer's placeholder. Skipping it keeps table row A mapped to array row
            ' A, and array row 0 keeps whatever it held.
            If A = 0 Then GoTo ProssimoTrePil
            ' B starts at 1, so PrimaColonna (column 0) is never read back. Columns.Count - 1 is
            ' 50 with the layout above.
            For B = 1 To MyDataSet.Tables("TbMatriceTRePil").Columns.Count - 1
                If B = 1 Or B = 4 Or B = 6 Then
                    ' Indice (1), Indice_i (4) and Indice_k (6) become Integers. CInt needs
                    ' numeric text here, since these columns have no "/" branch.
                    CompilaStruttura.MatriceTRePIL(A, B) = CInt(MyDataSet.Tables("TbMatriceTRePil").Rows(A).Item(B))
                ElseIf B = 28 Then ' trave e pilastro di solaio
                    ' Column 28 reverses the writer's mapping: "////", which came from the string
                    ' "0.0", becomes the Double 0.0, and any other text is parsed with CDbl.
                    If MyDataSet.Tables("TbMatriceTRePil").Rows(A).Item(B) = "////" Then
                        CompilaStruttura.MatriceTRePIL(A, B) = 0.0
                    Else
                        CompilaStruttura.MatriceTRePIL(A, B) = CDbl(MyDataSet.Tables("TbMatriceTRePil").Rows(A).Item(B))
                    End If
                ElseIf B = 29 Then   'arco
                    ' "////" means the field was Nothing when saved, so Nothing is restored; other
                    ' text becomes a Double.
                    If MyDataSet.Tables("TbMatriceTRePil").Rows(A).Item(B) = "////" Then
                        CompilaStruttura.MatriceTRePIL(A, B) = Nothing
                    Else
                        CompilaStruttura.MatriceTRePIL(A, B) = CDbl(MyDataSet.Tables("TbMatriceTRePil").Rows(A).Item(B))
                    End If
                ElseIf B = 30 Then 'trave di angolo
                    ' Same rule as column 29.
                    If MyDataSet.Tables("TbMatriceTRePil").Rows(A).Item(B) = "////" Then
                        CompilaStruttura.MatriceTRePIL(A, B) = Nothing
                    Else
                        CompilaStruttura.MatriceTRePIL(A, B) = CDbl(MyDataSet.Tables("TbMatriceTRePil").Rows(A).Item(B))
                    End If
                ElseIf B = 8 Or B = 9 Or B = 10 Or B = 11 Or B = 12 Or B = 13 Or
                B = 14 Or B = 31 Or B = 32 Or B = 33 Or B = 34 Or
                B = 35 Or B = 36 Or B = 38 Or B = 39 Or B = 40 Or
                B = 41 Or B = 42 Or B = 43 Or B = 44 Or B = 45 Or
                B = 46 Or B = 47 Or B = 48 Or B = 49 Then
                    ' For numeric columns, "/" is the writer's marker for zero. For example, a
                    ' Luce saved as "/" loads as 0.0, and any other text goes through CDbl. This
                    ' list must match the writer's list exactly.
                    If MyDataSet.Tables("TbMatriceTRePil").Rows(A).Item(B) = "/" Then
                        CompilaStruttura.MatriceTRePIL(A, B) = CDbl(0)
                    Else
                        CompilaStruttura.MatriceTRePIL(A, B) = CDbl(MyDataSet.Tables("TbMatriceTRePil").Rows(A).Item(B))
                    End If
                Else
                    ' Text columns such as Gruppo, Layer, the Vincolo fields, Sezione, Materiale
                    ' and Carico1..Carico6 keep the String read from the file, or DBNull.Value
                    ' where the element was missing.
                    CompilaStruttura.MatriceTRePIL(A, B) = MyDataSet.Tables("TbMatriceTRePil").Rows(A).Item(B)

                End If

            Next B
ProssimoTrePil:
        Next A
        '' Lettura Nodi
        For A = 0 To MyDataSet.Tables("TbNodi").Rows.Count - 1
            ' Skips the placeholder node row so table row A fills Nodi row A.
            If A = 0 Then GoTo ProssimoNodo
            For B = 1 To MyDataSet.Tables("TbNodi").Columns.Count - 1
                If B = 1 Then
                    ' Indice is converted to Integer.
                    CompilaStruttura.Nodi(A, B) = CInt(MyDataSet.Tables("TbNodi").Rows(A).Item(B))
                ElseIf B = 20 Or B = 21 Or B = 22 Or B = 23 Or B = 24 Or
                B = 25 Then
                    ' For Svinc* columns 20-25, "/" becomes Integer 0 and other text goes through
                    ' CInt, so these load as Integers whatever type Nodi held when saved.
                    If MyDataSet.Tables("TbNodi").Rows(A).Item(B) = "/" Then
                        CompilaStruttura.Nodi(A, B) = CInt(0)
                    Else
                        CompilaStruttura.Nodi(A, B) = CInt(MyDataSet.Tables("TbNodi").Rows(A).Item(B))
                    End If
                ElseIf B = 3 Or B = 4 Or B = 5 Or B = 12 Or
                B = 13 Or B = 14 Or B = 15 Or B = 16 Or B = 17 Then
                    ' For coordinates 3-5 and the Som* columns 12-17, "/" becomes Double 0 and
                    ' other text goes through CDbl. A node saved at 0 therefore loads with a real
                    ' 0, not the 0.00105 set while clearing.
                    If MyDataSet.Tables("TbNodi").Rows(A).Item(B) = "/" Then
                        CompilaStruttura.Nodi(A, B) = CDbl(0)
                    Else
                        CompilaStruttura.Nodi(A, B) = CDbl(MyDataSet.Tables("TbNodi").Rows(A).Item(B))
                    End If
                Else
                    ' Codice, the Carico columns, 18-19 and 26-30 are kept as read.
                    CompilaStruttura.Nodi(A, B) = MyDataSet.Tables("TbNodi").Rows(A).Item(B)

                End If

            Next B
ProssimoNodo:
        Next A

        ''Lettura Sezioni
        For A = 0 To MyDataSet.Tables("TbSezioni").Rows.Count - 1
            ' Skips the placeholder section row.
            If A = 0 Then GoTo ProssimaSezione
            For B = 1 To MyDataSet.Tables("TbSezioni").Columns.Count - 1
                If B = 3 Or B = 4 Or B = 5 Or B = 6 Or B = 7 Or
                B = 8 Or B = 9 Or B = 10 Or B = 11 Or B = 12 _
                    Or B = 13 Or B = 14 Or B = 15 Then
                    ' Columns 3-15 hold "////" only if Sezioni held that string when saved, and it
                    ' is kept as a string.
                    If MyDataSet.Tables("TbSezioni").Rows(A).Item(B) = "////" Then
                        CompilaStruttura.Sezioni(A, B) = MyDataSet.Tables("TbSezioni").Rows(A).Item(B)
                    Else
                        ' Other values in 3-15 are parsed and rounded to two decimals. For
                        ' example, 0.12345 loads as 0.12, and 0.004 loads as 0.
                        CompilaStruttura.Sezioni(A, B) = Math.Round(CDbl(MyDataSet.Tables("TbSezioni").Rows(A).Item(B)), 2)
                    End If

                Else
                    ' Nome, NomePers. and columns 16-20 stay as read.
                    CompilaStruttura.Sezioni(A, B) = MyDataSet.Tables("TbSezioni").Rows(A).Item(B)
                End If

            Next B
ProssimaSezione:
        Next A
        ''Lettura Materiali

        For A = 0 To MyDataSet.Tables("TbMateriali").Rows.Count - 1
            ' Skips the placeholder material row.
            If A = 0 Then GoTo ProssimoMateriale
            For B = 1 To MyDataSet.Tables("TbMateriali").Columns.Count - 1

                ' Materials are assigned as the text read, with no conversion, so numeric fields
                ' such as E are Strings after loading.
                CompilaStruttura.Materiali(A, B) = MyDataSet.Tables("TbMateriali").Rows(A).Item(B)
            Next B
ProssimoMateriale:
        Next A

        ''Lettura  Carichi
        For A = 0 To MyDataSet.Tables("TbCarichi").Rows.Count - 1
            ' Skips the placeholder load row.
            If A = 0 Then GoTo ProssimoCarico
            For B = 1 To MyDataSet.Tables("TbCarichi").Columns.Count - 1

                ' Every load field is assigned as read, with no "/" decoding.
                CompilaStruttura.Carichi(A, B) = MyDataSet.Tables("TbCarichi").Rows(A).Item(B)
            Next B
ProssimoCarico:
        Next A

        ''ALIMENTAZIONI VARIABILI COMBINAZONI
        For A = 0 To MyDataSet.Tables("TbCombinazioniCarichi").Rows.Count - 1
            ' Skips the placeholder combination row.
            If A = 0 Then GoTo ProssimaCombinazione
            For B = 1 To MyDataSet.Tables("TbCombinazioniCarichi").Columns.Count - 1

                ' Even columns 4-22 are the FattMolt factors, and each is converted only when its
                ' paired load at B - 1 is not "/".
                If B = 4 Or B = 6 Or B = 8 Or B = 10 Or B = 12 Or B = 14 Or B = 16 Or B = 18 Or B = 20 Or B = 22 Then
                    ' B - 1 was assigned from this same row on the previous pass, so the check
                    ' depends on B ascending. For example, if Carico 3 at column 7 reads as "/",
                    ' FattMolt 3 at column 8 is kept as raw text instead of being passed to CDbl,
                    ' which throws on non-numeric text.
                    If Calcolo.Combinazioni(A, (B - 1)) <> "/" Then
                        Calcolo.Combinazioni(A, (B)) = CDbl(MyDataSet.Tables("TbCombinazioniCarichi").Rows(A).Item(B))
                    Else
                        Calcolo.Combinazioni(A, (B)) = (MyDataSet.Tables("TbCombinazioniCarichi").Rows(A).Item(B))

                    End If

                Else
                    ' Load columns, Combinazione and NomePers. are kept as read.
                    Calcolo.Combinazioni(A, (B)) = MyDataSet.Tables("TbCombinazioniCarichi").Rows(A).Item(B)

                End If

            Next B
ProssimaCombinazione:
        Next A

        ' Called in this order once every array has been loaded, followed by the initialisation of
        ' the form's controls and variables.
        aggiornaPerCarichi()
        AggiornaPerMateriali()
        AggiornaPerSezioni()
        InizializzaControllieVariabiliForm()
        ' Both flags are reset after a load, so CreaFileXML refuses to save until SpiaAggiorna is
        ' set True again elsewhere.
        CompilaStruttura.SpiaAggiorna = False
        CompilaStruttura.SpiaCalcolo = False
        ' The confirmation text is chosen by RadioButton1, as in CreaFileXML.
        If PRINCIPALE.RadioButton1.Checked = True Then
            MsgBox("Struttura Importata")
        Else
            MsgBox("Structure Imported")
        End If
    End Sub
End Module
