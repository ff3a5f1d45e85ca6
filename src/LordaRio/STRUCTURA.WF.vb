Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Colors
Imports Microsoft.Office.Interop
Imports Autodesk.AutoCAD.GraphicsInterface


Namespace LordaRio
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

End Class
End Namespace
