Imports Autodesk.AutoCAD.Runtime

Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.DatabaseServices
Imports System.Runtime.InteropServices

Partial Module Calcolo
    Public Sub EliminaCombinazioneCarichi()
        'Cerco il punto di inserimento della Combinazione
        For i = 1 To UBound(Combinazioni)
            If Combinazioni(i, 1) = Nothing Then
                Exit For
            End If
        Next

        For y = 1 To UBound(Combinazioni)
            If Combinazioni(y, 2) = START.PRINCIPALE.TextBoxNomeCombCar.Text Then

                ' Each later row moves up one place, overwriting the matched row.
                For w = y + 1 To UBound(Combinazioni)
                    For x = 1 To 22                 'copio la riga svuotata nella soprastante
                        Combinazioni(w - 1, x) = Combinazioni(w, x)
                    Next
                Next
                For x = 1 To 22                     'svuoto l'ultima riga
                    Combinazioni(UBound(Combinazioni), x) = Nothing
                Next
                ' Only the first combination with this name is removed.
                Exit For
            End If
        Next

        AggiornaPerCombinazioni()

    End Sub

    Public Sub CalcForzConcNodiCombinCar()
        '**********************************************************************************
        ' verifico codici movimento associati ai nodi della combinazione 1 verso n
        ' elemento nodi UInt>= 6 contiene il riferimento al carico nodale da confrontare
        ' con il 1o elemento carichi (riferimento nodale nella struttura)
        ' la moltiplicazione per il relativo fattore di combinazione interessa gli elementi da UInt>= 12
        '************************************************************************************

        Dim FattrMoltpy As Double
        Dim ix As Integer

        ' Calcolo forze e vincoli concentrati nodi struttura
        ' Cerco il max UBound(NodiGlob) non Null 
        For ix = 1 To UBound(NodiGlob)
            If NodiGlob(ix, 1) = Nothing Then
                Exit For
            End If
        Next

        ' inizializzo elementi di verifica comb carichi modello globale
        For un = 1 To ix
            ' Columns 12 to 17 collect forces and moments in X, Y and Z. They are cleared first so
            ' a rerun does not add to old totals.
            Nodi(un, 12) = 0.0
            Nodi(un, 13) = 0.0
            Nodi(un, 14) = 0.0
            Nodi(un, 15) = 0.0
            Nodi(un, 16) = 0.0
            Nodi(un, 17) = 0.0

            For rt = 6 To 11
                For yt = 1 To UBound(Carichi)
                    If Nodi(un, rt) = Carichi(yt, 2) Then
                        ' Reset for every load, so a load absent from the combination contributes
                        ' zero.
                        FattrMoltpy = 0
                        'ricerco nominativo combinazione
                        For xm = 1 To UBound(Combinazioni)
                            If START.PRINCIPALE.ComboBoxCalcCombcar.Text = Combinazioni(xm, 2) Then

                                'ricerco carico nella combinazione e strappo il fattore di moltiplicazione
                                'elmn caricato vale 1
                                For b = 3 To 21
                                    ' Odd columns 3 to 21 hold the load names and even columns 4
                                    ' to 22 their factors, giving ten pairs per combination.
                                    If b = 3 Or b = 5 Or b = 7 Or b = 9 Or b = 11 Or b = 13 _
                               Or b = 15 Or b = 17 Or b = 19 Or b = 21 Then
                                        ' da inizializzare perchè variabile di UScita sar quella dell'ultimo ciclo
                                        If Carichi(yt, 2) = Combinazioni(xm, b) Then

                                            ' The factor sits in the column right after the load
                                            ' name. GoTo leaves both searches, so the first match
                                            ' across combinations wins.
                                            FattrMoltpy = CType(Combinazioni(xm, b + 1), Double)
                                            GoTo FattoreTrovato ' esco dai cicli For Next b e xm
                                        End If
                                    End If
                                Next

                            End If

                        Next
FattoreTrovato:

                        ' The load type comes from the first seven characters of its name. For
                        ' example, a value of 10 with a factor of 1.5 adds 15.
                        If Left(Carichi(yt, 1), 7) = "CarConX" Then Nodi(un, 12) = Nodi(un, 12) +
                               Carichi(yt, 3) * FattrMoltpy
                        If Left(Carichi(yt, 1), 7) = "CarConY" Then Nodi(un, 13) = Nodi(un, 13) +
                               Carichi(yt, 3) * FattrMoltpy
                        If Left(Carichi(yt, 1), 7) = "CarConZ" Then Nodi(un, 14) = Nodi(un, 14) +
                       Carichi(yt, 3) * FattrMoltpy
                        If Left(Carichi(yt, 1), 7) = "CarMomX" Then Nodi(un, 15) = Nodi(un, 15) +
                       Carichi(yt, 3) * FattrMoltpy
                        If Left(Carichi(yt, 1), 7) = "CarMomY" Then Nodi(un, 16) = Nodi(un, 16) +
                       Carichi(yt, 3) * FattrMoltpy
                        If Left(Carichi(yt, 1), 7) = "CarMomZ" Then Nodi(un, 17) = Nodi(un, 17) +
                       Carichi(yt, 3) * FattrMoltpy

                        ' Only the first load matching this reference counts for the node column.
                        Exit For
                    End If
                Next
            Next

        Next
    End Sub

End Module
