Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.GraphicsInterface
Imports Autodesk.AutoCAD.ApplicationServices.Application
Imports System.Drawing.Imaging
Imports Autodesk.AutoCAD.Colors
Imports System.Math


Partial Module CalcoloModale


    'Variabili Definitive
    Public AusilioDefGlobMdl(,) As Object
    Public MATGLOBMdl(,) As Object
    Public MassGlobinv(,) As Object
    Public MassGlob(,) As Object
    Public MassGlobinvxMATGLOBMdl(,) As Object
    Public Autovalori(,) As Object
    Public Autovettori(,) As Object
    Public SpiaCalcoloxMATGLOBModaleMASSGlob As Boolean
    Public SpiaAggiornaMdl As Boolean
    Public SpiaCalcoloxMATGLOBModaleMASSGlobVelox As Boolean
    Public MassaTotale As Double
    Public MassaPartecipante() As Double
    Public spiaMatGlobMdl_Labile As Boolean

    Public NumSpostate As Integer

    ''' <summary>
    ''' Set to 1 when CalcoloxMATGLOBModaleMASSGlob starts, and to 0 when the model exceeds 50 nodes and
    ''' no matrices are rebuilt.
    ''' </summary>
    Public impedimento50nodi As Integer

    'Variabili Ausiliarie
    Public MatriceTRePILMdl(1000, 50) As Object
    ''' <summary>
    ''' After AggiornaStrutturaGlobalexModale, row K holds node K. Columns 3-5 hold coordinates, and columns 20-25
    ''' hold per-DOF flags where 1 leaves the DOF free.
    ''' </summary>
    Public NodiMdl(1000, 30) As Object
End Module
