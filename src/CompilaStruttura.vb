' Holds program-wide state in Public fixed-size two-dimensional arrays and Boolean flags, so any
' code in the project can read or change them.
Option Explicit On
Imports System.Data.OleDb
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.FileIO

Partial Module CompilaStruttura
#Region "INIZIALISAZIONE VARIABILI GLOBALI"
    ''' <summary>
    ''' Bounds are inclusive upper indices, so (1000, 50) gives rows 0–1000 and columns 0–50: 1001
    ''' by 51 cells.
    ''' </summary>
    Public MatriceTRePIL(1000, 50)

    Public Sezioni(50, 20)
    Public SezioniAcciaio(125, 20)
    Public Materiali(50, 20)
    Public Carichi(50, 20)

    Public Nodi(1000, 30)
    Public NodiGlob(1000, 30)

    Public MatriceElementiGlob(1000, 50)

    ''' <summary>
    ''' These flags start as False until code sets them.
    ''' </summary>
    Public SpiaCalcolo As Boolean
    Public SpiaAggiorna As Boolean
    Public SpiaInizializza As Boolean
    Public SpiaInizializzaControlli As Boolean
    Public SpiaElementoCapovolto As Boolean
    Public SpiaControlloFallito As Boolean
#End Region

End Module
