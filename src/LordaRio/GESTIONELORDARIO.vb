' Adds a toolbar to AutoCAD when the assembly loads, and defines three commands that the toolbar
' buttons start. Initialize finds the bitmap folder from the location of the DLL and creates the
' toolbar only if the first menu group has none with that name. One command writes a line to the
' command line. One shows the main modal dialog after a one-time licence prompt and one-time
' setup, both tracked by module-level flags. The third adds a text entity to model space inside a
' transaction.
Imports System.Math

Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.EditorInput
Imports cadApp = Autodesk.AutoCAD.ApplicationServices.Application
Imports System.Reflection
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Interop

Namespace LordaRio
''' <summary>
''' AutoCAD calls Initialize once when it loads the assembly; Terminate is empty, so nothing created
''' in Initialize is undone here.
''' </summary>
Public Class LordaRioApp
    Implements Autodesk.AutoCAD.Runtime.IExtensionApplication

    ''' <summary>
    ''' Runs when the assembly loads. It builds the toolbar with three buttons that start the
    ''' commands defined in LordaRioCommands.
    ''' </summary>
    Public Sub Initialize() Implements Autodesk.AutoCAD.Runtime.IExtensionApplication.Initialize

        Dim asm As System.Reflection.Module = System.Reflection.Assembly.GetExecutingAssembly().GetModules()(0)
        Dim strModuleFilepath As String = asm.FullyQualifiedName

        Try
            ' Cutting at the last path separator twice moves up two levels. For example, C:\A\B\x.dll
            ' becomes C:\A\B and then C:\A, and the bitmaps are looked up in that folder. With
            ' fewer than two separators, LastIndexOf returns -1 and Substring throws. The handler
            ' below then exits without creating a toolbar.
            strModuleFilepath = strModuleFilepath.Substring(0, strModuleFilepath.LastIndexOf(IO.Path.DirectorySeparatorChar))
            strModuleFilepath = strModuleFilepath.Substring(0, strModuleFilepath.LastIndexOf(IO.Path.DirectorySeparatorChar))
        Catch
            MsgBox("Error with Module Path")
            Exit Sub
        End Try


        Dim acadAppObj As AcadApplication
        ' Toolbars are built through the COM interop menu groups, so the COM object of the managed
        ' application is cast to AcadApplication.
        acadAppObj = CType(cadApp.AcadApplication, AcadApplication)


        ' The toolbar is added to the first menu group unless it is already there.
        For Each tbExisting As AcadToolbar In acadAppObj.MenuGroups.Item(0).Toolbars
            ' The name check stops repeated loads from adding a second toolbar, and leaving here
            ' also skips all the button code below.
            If tbExisting.Name = "Structura Software" Then Exit Sub
        Next
        Dim toolbar As AcadToolbar = _
            acadAppObj.MenuGroups.Item(0).Toolbars.Add("Structura Software")



        ' The first argument sets the button position (0, 1, 2). Each macro ends with a space,
        ' which AutoCAD reads as Enter so that a click runs the command at once. The leading
        ' underscore calls the command by its global name.
        Dim sbHoriz As AcadToolbarItem = _
                    toolbar.AddToolbarButton(0, "Structura", "Structura Software - Structura command", _
                                             "_Structura ")

        sbHoriz.SetBitmaps(strModuleFilepath & "\tbBut0.bmp", _
                           strModuleFilepath & "\tbBut0.bmp")

        Dim sbFORM As AcadToolbarItem = _
            toolbar.AddToolbarButton(1, "StructuraForm", "Structura Software - StructuraForm command", _
                                     "_StructuraForm ")
        sbFORM.SetBitmaps(strModuleFilepath & "\tbBut3.bmp", _
                           strModuleFilepath & "\tbBut1.bmp")

        Dim sbText As AcadToolbarItem = _
             toolbar.AddToolbarButton(2, "StructuraText", "Structura Software - Structura command", _
                                      "_StructuraTEXT ")
        sbText.SetBitmaps(strModuleFilepath & "\tbBut1.bmp", _
                           strModuleFilepath & "\tbBut0.bmp")

    End Sub

        Public Sub Terminate() Implements Autodesk.AutoCAD.Runtime.IExtensionApplication.Terminate

        End Sub

End Class

Public Class LordaRioCommands

    <CommandMethod("Structura")>
    Public Sub StructuraCommand()
        Application.DocumentManager.MdiActiveDocument.Editor.WriteMessage(vbCrLf & "Structura Software" & vbCrLf)
    End Sub

    <CommandMethod("StructuraFORM")>
    Public Sub StructuraFormCommand()

        Dim chiedileggicondizioni As Object
        ' Once Yes is chosen the flag stays True, so later runs skip the prompt until something
        ' else clears it.
        If SpiaLeggiLicenza = False Then
            Dim Prompt2 As String = "Per utilizzare STRUCTURA è necessario" & vbCrLf & _
                              "leggere la Licenza di Accompagnamento" & vbCrLf & _
                              "scaricabile dal sito www.licenza-programma.example." & vbCrLf & _
                              "Cliccando Si viene accettata la Licenza. Altrimenti scegliere NO."
            ' vbDefaultButton2 makes No the default answer, so pressing Enter declines the
            ' licence.
            Dim Buttons2 As Object = vbYesNo + vbCritical + vbDefaultButton2
            Dim Title2 As String = "ATTENZIONE"
            chiedileggicondizioni = MsgBox(Prompt2, Buttons2, Title2)

            If chiedileggicondizioni = MsgBoxResult.Yes Then
                SpiaLeggiLicenza = True
            Else
                Exit Sub
            End If
        End If

        ' Each setup step is called only while its flag is False. Controls and variables are
        ' prepared before StartForm, and the dialog is shown only after both checks.
        If SpiaInizializzaControlli = False Then InizializzaControllieVariabiliForm()
        If SpiaInizializza = False Then StartForm()
        cadApp.ShowModalDialog(PRINCIPALE)


    End Sub

    <CommandMethod("ASDK", "StructuraTEXT", CommandFlags.Modal)>
    Public Sub StructuraTextCommand()

        Dim acCurDb As Database
        acCurDb = HostApplicationServices.WorkingDatabase

        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()
            Try

                Dim acText As MText
                acText = New MText()
                acText.Contents = "Structura SoftWare"

                Dim acBlkTbl As BlockTable
                acBlkTbl = acTrans.GetObject(acCurDb.BlockTableId, _
                                             OpenMode.ForRead)

                Dim acBlkTblRec As BlockTableRecord
                ' Model space is opened ForWrite because AppendEntity changes it; the block table
                ' is only read to look up the model space id.
                acBlkTblRec = acTrans.GetObject(acBlkTbl(BlockTableRecord.ModelSpace), _
                                                OpenMode.ForWrite)

                acBlkTblRec.AppendEntity(acText)
                ' Registering the new MText with the transaction ties it to Commit. If an
                ' exception skips Commit, disposing the transaction at End Using aborts it and no
                ' text is left in the drawing.
                acTrans.AddNewlyCreatedDBObject(acText, True)


                acTrans.Commit()
            Catch
                MsgBox("Error in LordaRio")

            End Try
        End Using

    End Sub

End Class
End Namespace
