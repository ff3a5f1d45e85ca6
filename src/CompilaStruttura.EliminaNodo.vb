Option Strict Off
Option Explicit On

Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.ApplicationServices
Imports xlC = Microsoft.Office.Interop.Excel
Imports System

Partial Module CompilaStruttura
    ''' <summary>
    ''' Deletes selected nodes unless a member has an end at the same point. Skipped items are
    ''' reported once per kind, and the main window's load fields are reset.
    ''' </summary>
    Public Sub EliminaNodo()
        Dim oEd As Autodesk.AutoCAD.EditorInput.Editor = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor
        Dim oSlO As New PromptSelectionOptions
        oSlO.Keywords.Add("myFence")
        oSlO.Keywords.Add("myWindow")
        oSlO.MessageForAdding = "Select a single entity"
        Dim oSlR As PromptSelectionResult = oEd.GetSelection(oSlO)
        If oSlR.Status = PromptStatus.Error Then
            MsgBox("Problema di selezione: riprovare")
            Exit Sub
        End If
        If oSlR.Status = PromptStatus.Cancel Then
            Exit Sub
        End If
        Dim oSS As SelectionSet = oSlR.Value
        Dim curIds() As ObjectId = oSS.GetObjectIds
        ' Save the database object
        Dim oCrrDB As Autodesk.AutoCAD.DatabaseServices.Database
        oCrrDB = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        ' Save the transaction manager from the database
        Dim oTrMngr As Autodesk.AutoCAD.DatabaseServices.TransactionManager
        oTrMngr = oCrrDB.TransactionManager
        ' Start a transaction
        Dim oTrnstn As Autodesk.AutoCAD.DatabaseServices.Transaction
        oTrnstn = oTrMngr.StartTransaction
        ' Start the transaction loop
        Try
            Dim altroNodo As Boolean = False
            Dim altroPunto As Boolean = False
            Dim AltroPuntoStructura As Boolean = False
            ' Decido di fare dei cicli concordi tra nodi e coordinate per
            ' utilizzare nel miglior modo gli index delle matrici
            ' Purtroppo per verificare i nodi connessi ad una struttura devo
            ' fare il giro a parte e quindi anche il for
            For Each oID As ObjectId In curIds
                ' Open the entity and cast it as a point
                Dim oEn As Entity
                ' Opened ForWrite because Erase below needs a writable entity. The True argument
                ' also opens entities that are already erased.
                oEn = oTrMngr.GetObject(oID, OpenMode.ForWrite, True)
                If TypeOf oEn Is DBPoint Then
                    Dim oPt As DBPoint
                    oPt = CType(oEn, DBPoint)
                    ' Vado ad ottenere le coordinate del punto del nodo in oggetto
                    Dim VECTO As Double = Math.Round(oPt.Position.Coordinate(0), 2) 'Coordinata X mediante classe Point3d
                    Dim VECTO1 As Double = Math.Round(oPt.Position.Coordinate(1), 2) 'Coordinata Y mediante classe Point3d
                    Dim VECTO2 As Double = Math.Round(oPt.Position.Coordinate(2), 2) 'Coordinata Z mediante classe Point3d
                    ' Cerco se ci sia un elemento in corrispondenza del nodo in oggetto
                    Dim l As Integer ' Mi preparo la variabile contatore utilizzata nei cicli di ricerca
                    ' Rows start at 1. The first row with an empty column 1 ends the used part, so
                    ' l ends at the first empty row, or at NmUltPl + 1 when none is empty.
                    Dim NmUltPl As Integer = UBound(MatriceTRePIL) ' Mi prendo il numero di righe di MatriceTRePIL e lo assegno a NmUltPl
                    For l = 1 To NmUltPl ' Ciclo "for" sulle "l" righe della matricetrepil
                        ' che lavora automaticamente dalla prima all'ultima
                        If MatriceTRePIL(l, 1) = Nothing Then Exit For ' L'istruzione If consente di uscire dal ciclo non appena "l" corrisponde
                        ' ad una riga della MatriceTRePil vuota
                    Next
                    ' Mi cerco il primo spazio vuoto da riempire
                    Dim k As Integer ' Mi preparo la variabile contatore utilizzata nei cicli di ricerca
                    Dim NmUltNd As Integer = UBound(Nodi) ' Mi prendo il numero di righe della Matrice NODI e lo assegno a NmUltNd
                    For k = 1 To NmUltNd ' Ciclo "for" sulle "k" righe della matrice NODI
                        ' che lavora automaticamente dalla prima all'ultima
                        If Nodi(k, 1) = Nothing Then Exit For ' L'istruzione If consente di uscire dal ciclo non appena "k" corrisponde
                        ' ad una riga della matrice NODI vuota
                    Next
                    ' Ora che ho le due variabili con il numero delle righe delle due matrici inizio la ricerca
                    ' Ricerca coordinate di coincidenza ciclo su MatriceTRePIL
                    ' L'obbiettivo è verifica se un solo ritrovamento (indice cisco = "l" - 1)
                    ' PRIMA del ciclo di riscontro ho le coordinate dei nodi e nella MatriceTRePIL le stesse coincidono (X,Y,Z, mi fermo al ciclo precedente )


                    Dim n As Integer
                    ' Columns 8-10 and 11-13 hold the two end points of a member. A match on
                    ' either end keeps the node, and neither the drawing nor Nodi is changed.
                    For n = 1 To l - 1
                        If (VECTO = MatriceTRePIL(n, 8) And VECTO1 = MatriceTRePIL(n, 9) And VECTO2 = MatriceTRePIL(n, 10)) Or (VECTO = MatriceTRePIL(n, 11) And VECTO1 = MatriceTRePIL(n, 12) And VECTO2 = MatriceTRePIL(n, 13)) Then
                            AltroPuntoStructura = True
                            GoTo OkCont 'Esce dal For, riscontrato elemento interessato
                        End If
                    Next
                    ' Se non ho un matchatura delle coordinate significa che ho un nodo non connesso alla struttura da eliminare da Matrice
                    Dim m As Integer
                    ' The loop runs through row k - 1, the last used row. If no row matches, m ends
                    ' at k, which the test at Messaggi uses.
                    For m = 1 To k - 1 ' Il primo If controlla se le coordinate di un nodo disegnato rispondono ad un punto nella matrice NODI o no
                        If Nodi(m, 3) = VECTO And Nodi(m, 4) = VECTO1 And Nodi(m, 5) = VECTO2 Then
                            SpiaAggiorna = False ' Metto la spia False in modo da non rieseguire il ciclo di creazione dei nodi da matrice NODI
                            Dim oAcBTabe1 As BlockTable
                            Dim oAcBTabeR1 As BlockTableRecord
                            Dim j As Integer
                            oAcBTabe1 = oTrnstn.GetObject(oCrrDB.BlockTableId, OpenMode.ForRead)
                            oAcBTabeR1 = oTrnstn.GetObject(oAcBTabe1(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
                            oEn.Erase(True)
                            ' Every row after m moves up one place, and all 30 columns are copied.
                            ' The old last row k - 1 is then blanked as StartForm leaves a free row,
                            ' with 0.00105 in columns 3 to 5.
                            ' Example: with k = 5 and m = 2, rows 3 and 4 move to 2 and 3, and row 4 is blanked.
                            Dim p As Integer
                            For j = m + 1 To k - 1
                                For p = 1 To 30
                                    Nodi(j - 1, p) = Nodi(j, p)
                                Next
                            Next
                            For p = 1 To 30
                                Nodi(k - 1, p) = Nothing
                                If p = 3 Or p = 4 Or p = 5 Then Nodi(k - 1, p) = 0.00105
                            Next
                            GoTo Messaggi ' Esce completamente dai cicli "for" 
                        End If
                    Next
Messaggi:
                    If m = k Then  ' Caso in cui un nodo selezionato non sia un nodo di struttura
                        If AltroNodo = True Then
                            GoTo OkCont
                        End If
                        altroNodo = True
                    End If

                Else
                    altroPunto = True
                End If
OkCont:
            Next
            If AltroPuntoStructura = True Then
                MsgBox("Uno o più nodi selezionati non sono stati eliminati in quanto vi convergono degli elementi.")
            End If

            If altroPunto = True Then
                MsgBox("Uno o più Nodi selezionati non sono punti di AutoCad e verranno ignorati")
            End If

            If AltroNodo = True Then
                MsgBox("Uno o più Nodi selezionati non sono Nodi di Structura e verranno ignorati")
            End If

            ' Erasures only persist if the commit is reached. If an exception occurs first,
            ' Dispose aborts them, but the changes already made to Nodi stay.
            oTrnstn.Commit()
        Finally
            ' Dispose of the transaction object
            oTrnstn.Dispose()
        End Try


        ' Runs whenever the transaction block finishes without an exception, even if nothing was
        ' deleted.
        START.PRINCIPALE.LabelValoreCarCon1.Text = "-"
        START.PRINCIPALE.LabelValoreCarCon2.Text = "-"
        START.PRINCIPALE.LabelValoreCarCon3.Text = "-"
        START.PRINCIPALE.LabelValoreCarCon4.Text = "-"
        START.PRINCIPALE.LabelValoreCarCon5.Text = "-"
        START.PRINCIPALE.LabelValoreCarCon6.Text = "-"
        START.PRINCIPALE.LabelNodiUMCarCon1.Text = "-"
        START.PRINCIPALE.LabelNodiUMCarCon2.Text = "-"
        START.PRINCIPALE.LabelNodiUMCarCon3.Text = "-"
        START.PRINCIPALE.LabelNodiUMCarCon4.Text = "-"
        START.PRINCIPALE.LabelNodiUMCarCon5.Text = "-"
        START.PRINCIPALE.LabelNodiUMCarCon6.Text = "-"
    End Sub
End Module
