' Holds public Object arrays shared across the Calcolo module and its callers.
Imports System.Math
Partial Module Calcolo
    Public MATGLOB(,) As Object
    Public AusilioDefGlob(,) As Object
    Public RisultatiSollecitazioni(,) As Object
    ''' <summary>
    ''' VB upper bounds are inclusive, giving 17 by 8 elements.
    ''' </summary>
    Public MatriceSollElemento(16, 7) As Object
    Public MatriceSpostElemento(16, 7) As Object
    Public Combinazioni(30, 22) As Object

End Module
