' Host.vb - a STAND-IN for the AutoCAD program itself, which cannot be had here; NOT the real product.
' A console host: it loads STRUCTURA.dll as AutoCAD's NETLOAD would, then reads commands.
'
'   mono AcadHost.exe [path/to/STRUCTURA.dll]     (default: STRUCTURA.dll next to AcadHost.exe)
'
' At the "Command: " prompt a name runs the plug-in command with that global name (any case, a
' leading "_" allowed, as in the toolbar macros). The host's own commands:
'   LINE x,y,z x,y,z   adds a line to model space and prints its handle (hex)
'   POINT x,y,z        adds a point and prints its handle
'   LIST               prints every entity in model space: handle, type, layer, colour and its data
'   QUIT               (or the end of input) calls Terminate and ends
' Selection prompts read a line of handles, or ALL (see Editor.GetSelection in AutoCAD.vb).
' Tests drive the same code through the class Host: Load, Run, NewDrawing, ModelSpace.

Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime

Namespace AcadHost

    Public NotInheritable Class Host
        Private Shared ReadOnly _loaded As New HashSet(Of Assembly)
        Private Shared ReadOnly _commands As New Dictionary(Of String, MethodInfo)(StringComparer.OrdinalIgnoreCase)
        Private Shared ReadOnly _applications As New List(Of IExtensionApplication)

        Private Sub New()
        End Sub

        ''' <summary>Loads a plug-in as NETLOAD does: registers every method that carries a
        ''' CommandMethodAttribute, then creates each IExtensionApplication class and calls Initialize.
        ''' An exception from Initialize is printed, not thrown. Loading the same assembly again does nothing.</summary>
        Public Shared Sub Load(path As String)
            Dim plugin As Assembly = Assembly.LoadFrom(IO.Path.GetFullPath(path))
            If Not _loaded.Add(plugin) Then Return
            Dim types As Type()
            Try
                types = plugin.GetTypes()
            Catch ex As ReflectionTypeLoadException
                types = ex.Types.Where(Function(t) t IsNot Nothing).ToArray()
            End Try

            Const everyMethod As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or
                BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.DeclaredOnly
            For Each type As Type In types
                For Each method As MethodInfo In type.GetMethods(everyMethod)
                    For Each command As CommandMethodAttribute In method.GetCustomAttributes(GetType(CommandMethodAttribute), False)
                        _commands(command.GlobalName) = method
                    Next
                Next
            Next

            For Each type As Type In types.Where(Function(t) t.IsClass AndAlso Not t.IsAbstract AndAlso
                                                      GetType(IExtensionApplication).IsAssignableFrom(t))
                Dim application As IExtensionApplication = DirectCast(Activator.CreateInstance(type, True), IExtensionApplication)
                _applications.Add(application)
                Try
                    application.Initialize()
                Catch ex As System.Exception
                    Console.WriteLine(type.FullName & ".Initialize failed: " & ex.GetType().FullName & ": " & ex.Message)
                End Try
            Next
        End Sub

        ''' <summary>Runs one command line. Gives back the new entity's handle (hex) for LINE and POINT,
        ''' the listing for LIST, and Nothing otherwise. An exception from a plug-in command is thrown
        ''' as it is (the console loop prints it).</summary>
        Public Shared Function Run(commandLine As String) As String
            Dim words As String() = commandLine.Split({" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            If words.Length = 0 Then Return Nothing
            Dim name As String = words(0).TrimStart("_"c)

            Select Case name.ToUpperInvariant()
                Case "LINE"
                    If words.Length <> 3 Then Throw New ArgumentException("LINE needs two points: LINE x,y,z x,y,z")
                    Return Add(New Line(ParsePoint(words(1)), ParsePoint(words(2))))
                Case "POINT"
                    If words.Length <> 2 Then Throw New ArgumentException("POINT needs one point: POINT x,y,z")
                    Return Add(New DBPoint(ParsePoint(words(1))))
                Case "LIST"
                    Dim listing As String = List()
                    Console.Write(listing)
                    Return listing
                Case "QUIT"
                    Quit()
                    Return Nothing
            End Select

            Dim method As MethodInfo = Nothing
            If Not _commands.TryGetValue(name, method) Then
                Console.WriteLine("Unknown command """ & name.ToUpperInvariant() & """.")
                Return Nothing
            End If
            Dim target As Object = If(method.IsStatic, Nothing, Activator.CreateInstance(method.DeclaringType, True))
            Try
                method.Invoke(target, Nothing)
            Catch ex As TargetInvocationException When ex.InnerException IsNot Nothing
                ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            End Try
            Return Nothing
        End Function

        ''' <summary>Starts a new, empty drawing and makes it the active document.</summary>
        Public Shared Function NewDrawing() As Document
            Return DocumentCollection.NewDrawing()
        End Function

        ''' <summary>The entities in the active drawing's model space (erased ones left out), oldest first.</summary>
        Public Shared Function ModelSpace() As List(Of Entity)
            Return HostApplicationServices.WorkingDatabase.ModelSpace.Entities()
        End Function

        ''' <summary>Calls Terminate on every loaded plug-in application.</summary>
        Public Shared Sub Quit()
            For Each application As IExtensionApplication In _applications
                Try
                    application.Terminate()
                Catch ex As System.Exception
                    Console.WriteLine(application.GetType().FullName & ".Terminate failed: " & ex.Message)
                End Try
            Next
            _applications.Clear()
        End Sub

        ''' <summary>"x,y,z" or "x,y" (z = 0), with a point as the decimal separator.</summary>
        Private Shared Function ParsePoint(text As String) As Point3d
            Dim parts As String() = text.Split(","c)
            Dim values(2) As Double
            If parts.Length < 2 OrElse parts.Length > 3 Then Throw New FormatException("Invalid point: " & text)
            For i As Integer = 0 To parts.Length - 1
                If Not Double.TryParse(parts(i), NumberStyles.Float, CultureInfo.InvariantCulture, values(i)) Then
                    Throw New FormatException("Invalid point: " & text)
                End If
            Next
            Return New Point3d(values(0), values(1), values(2))
        End Function

        ''' <summary>Appends the entity to model space as a plug-in would, and prints its handle.</summary>
        Private Shared Function Add(entity As Entity) As String
            Dim db As Database = HostApplicationServices.WorkingDatabase
            Using transaction As Transaction = db.TransactionManager.StartTransaction()
                Dim blocks As BlockTable = DirectCast(transaction.GetObject(db.BlockTableId, OpenMode.ForRead), BlockTable)
                Dim space As BlockTableRecord = DirectCast(transaction.GetObject(blocks(BlockTableRecord.ModelSpace), OpenMode.ForWrite), BlockTableRecord)
                space.AppendEntity(entity)
                transaction.AddNewlyCreatedDBObject(entity, True)
                transaction.Commit()
            End Using
            Dim handle As String = entity.Handle.ToString("X")
            Console.WriteLine(handle)
            Return handle
        End Function

        Private Shared Function List() As String
            Dim entities As List(Of Entity) = ModelSpace()
            If entities.Count = 0 Then Return "Nothing in model space." & Environment.NewLine
            Dim text As New System.Text.StringBuilder()
            For Each entity As Entity In entities
                text.Append(entity.Handle.ToString("X")).Append("  ").Append(entity.GetType().Name).
                    Append("  layer ").Append(entity.Layer).Append("  colour ").Append(entity.ColorIndex).
                    Append("  ").Append(entity.Details()).Append(Environment.NewLine)
            Next
            Return text.ToString()
        End Function
    End Class

    Public Module Program
        ''' <summary>args(0): the plug-in to load (default STRUCTURA.dll next to this program).</summary>
        <STAThread>
        Public Function Main(args As String()) As Integer
            Dim plugin As String = If(args.Length > 0, args(0), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "STRUCTURA.dll"))
            Try
                Host.Load(plugin)
            Catch ex As System.Exception
                Console.WriteLine("NETLOAD failed: " & ex.Message)
                Return 1
            End Try

            Do
                Console.Write("Command: ")
                Dim line As String = Console.ReadLine()
                If line Is Nothing Then
                    Console.WriteLine()
                    Exit Do
                End If
                If Console.IsInputRedirected Then Console.WriteLine(line)
                If line.Trim().Equals("QUIT", StringComparison.OrdinalIgnoreCase) Then Exit Do
                Try
                    Host.Run(line)
                Catch ex As System.Exception
                    Console.WriteLine("Error: " & ex.GetType().FullName & ": " & ex.Message)
                End Try
            Loop
            Host.Quit()
            Return 0
        End Function
    End Module

End Namespace
