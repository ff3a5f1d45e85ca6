' AutoCAD.vb - a STAND-IN for the AutoCAD managed API and for the few AutoCAD COM members that
' STRUCTURA calls. AutoCAD cannot be had here, so this file takes its place when the project is built
' and tested; it is NOT the real product and was written only from how STRUCTURA calls it.
'
' It holds the members listed in shared/STANDIN-API.md and a few more marked "stand-in only", which
' let the host (Host.vb) and tests read the drawing.
'
' What it does:
' - The drawing lives in memory: a Database with a block table (model space), a layer table (layer
'   "0"), the current layer (Clayer) and a handle for every object in it.
' - Changes apply at once. Commit and Dispose end a transaction but change nothing, so a transaction
'   disposed without Commit is NOT rolled back. (No caller leaves out Commit after a change, except
'   on error paths.) Open modes are not checked: an object opened ForRead can still be changed.
' - Erase only marks an object erased. Erased entities no longer show in model space (For Each over
'   a BlockTableRecord, selection, LIST); erased layers are no longer found by Has/Item.
' - There is no geometry kernel. Region.CreateFromCurves, Region.BooleanOperation,
'   Solid3d.CreateSweptSolid and Solid3d.CreateSphere only record what they are given.
' - Matrix3d only holds a displacement (the only matrix the project makes).

Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Autodesk.AutoCAD.Runtime

    ''' <summary>Implemented by a plug-in class; the host calls Initialize on load and Terminate on exit.</summary>
    Public Interface IExtensionApplication
        Sub Initialize()
        Sub Terminate()
    End Interface

    Public Enum CommandFlags
        Modal = 0
    End Enum

    ''' <summary>Marks a method as a command that can be typed on the command line by its global name.</summary>
    <AttributeUsage(AttributeTargets.Method, AllowMultiple:=True)>
    Public NotInheritable Class CommandMethodAttribute
        Inherits Attribute

        Public Sub New(globalName As String)
            Me.New(Nothing, globalName, CommandFlags.Modal)
        End Sub

        Public Sub New(groupName As String, globalName As String, flags As CommandFlags)
            Me.GroupName = groupName
            Me.GlobalName = globalName
            Me.Flags = flags
        End Sub

        Public ReadOnly Property GroupName As String
        Public ReadOnly Property GlobalName As String
        Public ReadOnly Property Flags As CommandFlags
    End Class

    ''' <summary>The error AutoCAD throws; Message is the error status, e.g. "eKeyNotFound".</summary>
    Public Class Exception
        Inherits System.Exception

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

End Namespace

Namespace Autodesk.AutoCAD.Geometry

    Public Structure Point3d
        Private ReadOnly _x, _y, _z As Double

        Public Sub New(x As Double, y As Double, z As Double)
            _x = x
            _y = y
            _z = z
        End Sub

        Public ReadOnly Property X As Double
            Get
                Return _x
            End Get
        End Property

        Public ReadOnly Property Y As Double
            Get
                Return _y
            End Get
        End Property

        Public ReadOnly Property Z As Double
            Get
                Return _z
            End Get
        End Property

        ''' <summary>Coordinate 0, 1 or 2 (X, Y, Z).</summary>
        Default Public ReadOnly Property Item(index As Integer) As Double
            Get
                Select Case index
                    Case 0 : Return _x
                    Case 1 : Return _y
                    Case 2 : Return _z
                    Case Else : Throw New IndexOutOfRangeException("Point3d index must be 0, 1 or 2.")
                End Select
            End Get
        End Property

        Public ReadOnly Property Coordinate(index As Integer) As Double
            Get
                Return Item(index)
            End Get
        End Property

        Public Function GetVectorTo(point As Point3d) As Vector3d
            Return New Vector3d(point.X - _x, point.Y - _y, point.Z - _z)
        End Function

        Friend Function TransformBy(transform As Matrix3d) As Point3d
            Dim d As Vector3d = transform.Translation
            Return New Point3d(_x + d.X, _y + d.Y, _z + d.Z)
        End Function

        Public Overrides Function ToString() As String
            Return "(" & Format(_x) & "," & Format(_y) & "," & Format(_z) & ")"
        End Function

        Friend Shared Function Format(value As Double) As String
            Return value.ToString(CultureInfo.InvariantCulture)
        End Function
    End Structure

    Public Structure Vector3d
        Private ReadOnly _x, _y, _z As Double

        Public Sub New(x As Double, y As Double, z As Double)
            _x = x
            _y = y
            _z = z
        End Sub

        Public ReadOnly Property X As Double
            Get
                Return _x
            End Get
        End Property

        Public ReadOnly Property Y As Double
            Get
                Return _y
            End Get
        End Property

        Public ReadOnly Property Z As Double
            Get
                Return _z
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return "(" & Point3d.Format(_x) & "," & Point3d.Format(_y) & "," & Point3d.Format(_z) & ")"
        End Function
    End Structure

    ''' <summary>Stand-in: holds a displacement only, the one kind of matrix the project makes.</summary>
    Public Structure Matrix3d
        Friend ReadOnly Translation As Vector3d

        Private Sub New(translation As Vector3d)
            Me.Translation = translation
        End Sub

        Public Shared Function Displacement(vector As Vector3d) As Matrix3d
            Return New Matrix3d(vector)
        End Function
    End Structure

    Public Class Point3dCollection
        Implements IEnumerable(Of Point3d)

        Private ReadOnly _points As New List(Of Point3d)

        Public Function Add(value As Point3d) As Integer
            _points.Add(value)
            Return _points.Count - 1
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return _points.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Point3d
            Get
                Return _points(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of Point3d) Implements IEnumerable(Of Point3d).GetEnumerator
            Return _points.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

End Namespace

Namespace Autodesk.AutoCAD.DatabaseServices

    Friend Module Helpers
        ''' <summary>The exception AutoCAD throws for an error status such as "eKeyNotFound".</summary>
        Friend Function AcadError(status As String) As Global.Autodesk.AutoCAD.Runtime.Exception
            Return New Global.Autodesk.AutoCAD.Runtime.Exception(status)
        End Function

        Friend Function PointList(points As IEnumerable(Of Geometry.Point3d)) As String
            Return String.Join(" ", points.Select(Function(p) p.ToString()))
        End Function
    End Module

    Public Enum OpenMode
        ForRead = 0
        ForWrite = 1
    End Enum

    ''' <summary>Names one object of a drawing; it carries the object itself.</summary>
    Public Structure ObjectId
        Friend ReadOnly Target As DBObject

        Friend Sub New(target As DBObject)
            Me.Target = target
        End Sub

        ''' <summary>Stand-in only: the object's handle as a number (the host prints it in hex).</summary>
        Public ReadOnly Property Handle As Long
            Get
                Return If(Target Is Nothing, 0, Target.Handle)
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return "(" & Handle.ToString("X") & ")"
        End Function
    End Structure

    Public Class ObjectIdCollection
        Private ReadOnly _ids As New List(Of ObjectId)

        Public Function Add(value As ObjectId) As Integer
            _ids.Add(value)
            Return _ids.Count - 1
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return _ids.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As ObjectId
            Get
                Return _ids(index)
            End Get
        End Property

        Friend Sub RemoveAt(index As Integer)
            _ids.RemoveAt(index)
        End Sub
    End Class

    Public MustInherit Class DBObject
        Friend Database As Database
        Private _handle As Long
        Private _erased As Boolean

        ''' <summary>Stand-in only: the handle, unique in its drawing; 0 until the object is added to one.</summary>
        Public ReadOnly Property Handle As Long
            Get
                Return _handle
            End Get
        End Property

        ''' <summary>Stand-in only: True once Erase was called (and not undone by Erase(False)).</summary>
        Public ReadOnly Property IsErased As Boolean
            Get
                Return _erased
            End Get
        End Property

        Friend ReadOnly Property Id As ObjectId
            Get
                Return New ObjectId(Me)
            End Get
        End Property

        Friend Sub SetHandle(handle As Long)
            _handle = handle
        End Sub

        Public Sub [Erase]()
            [Erase](True)
        End Sub

        ''' <summary>Erase(True) erases, Erase(False) brings the object back.</summary>
        Public Sub [Erase](erasing As Boolean)
            _erased = erasing
        End Sub

        ''' <summary>Open modes are not modelled, so this does nothing.</summary>
        Public Sub UpgradeOpen()
        End Sub

        ''' <summary>A copy that belongs to no drawing (no handle, not erased).</summary>
        Public Overridable Function Clone() As Object
            Dim copy As DBObject = DirectCast(MemberwiseClone(), DBObject)
            copy.Database = Nothing
            copy._handle = 0
            copy._erased = False
            Return copy
        End Function
    End Class

    Public MustInherit Class Entity
        Inherits DBObject

        ' Nothing until set, until SetDatabaseDefaults, or until appended to a drawing.
        Private _layer As String
        Private _colorIndex As Integer = 256

        Public Property Layer As String
            Get
                Return If(_layer, "")
            End Get
            Set(value As String)
                _layer = value
            End Set
        End Property

        ''' <summary>AutoCAD colour index; 256 is ByLayer.</summary>
        Public Property ColorIndex As Integer
            Get
                Return _colorIndex
            End Get
            Set(value As Integer)
                _colorIndex = value
            End Set
        End Property

        ''' <summary>Takes the working drawing's current layer and colour (ByLayer), as AutoCAD does:
        ''' a colour set before this call is replaced.</summary>
        Public Sub SetDatabaseDefaults()
            _layer = HostApplicationServices.WorkingDatabase.ClayerName
            _colorIndex = 256
        End Sub

        ''' <summary>Gives an entity without a layer the drawing's current layer (on append).</summary>
        Friend Sub TakeLayerFrom(db As Database)
            If _layer Is Nothing Then _layer = db.ClayerName
        End Sub

        Public MustOverride Sub TransformBy(transform As Geometry.Matrix3d)

        ''' <summary>The points that define the entity (used to record regions and swept solids).</summary>
        Friend MustOverride Function Points() As Geometry.Point3d()

        ''' <summary>The entity's own data as one line of text, for the host's LIST.</summary>
        Friend MustOverride Function Details() As String
    End Class

    Public MustInherit Class Curve
        Inherits Entity

        Public MustOverride Property StartPoint As Geometry.Point3d
        Public MustOverride Property EndPoint As Geometry.Point3d
    End Class

    Public Class Line
        Inherits Curve

        Private _start, _end As Geometry.Point3d

        Public Sub New()
        End Sub

        Public Sub New(pointer1 As Geometry.Point3d, pointer2 As Geometry.Point3d)
            _start = pointer1
            _end = pointer2
        End Sub

        Public Overrides Property StartPoint As Geometry.Point3d
            Get
                Return _start
            End Get
            Set(value As Geometry.Point3d)
                _start = value
            End Set
        End Property

        Public Overrides Property EndPoint As Geometry.Point3d
            Get
                Return _end
            End Get
            Set(value As Geometry.Point3d)
                _end = value
            End Set
        End Property

        Public ReadOnly Property Length As Double
            Get
                Dim v As Geometry.Vector3d = _start.GetVectorTo(_end)
                Return Math.Sqrt(v.X * v.X + v.Y * v.Y + v.Z * v.Z)
            End Get
        End Property

        Public Overrides Sub TransformBy(transform As Geometry.Matrix3d)
            _start = _start.TransformBy(transform)
            _end = _end.TransformBy(transform)
        End Sub

        Friend Overrides Function Points() As Geometry.Point3d()
            Return {_start, _end}
        End Function

        Friend Overrides Function Details() As String
            Return "from " & _start.ToString() & " to " & _end.ToString() & " length " & Geometry.Point3d.Format(Length)
        End Function
    End Class

    ''' <summary>Stand-in only: what a point and a polyline vertex share, one position.</summary>
    Public MustInherit Class PositionedEntity
        Inherits Entity

        Private _position As Geometry.Point3d

        Public Property Position As Geometry.Point3d
            Get
                Return _position
            End Get
            Set(value As Geometry.Point3d)
                _position = value
            End Set
        End Property

        Public Overrides Sub TransformBy(transform As Geometry.Matrix3d)
            _position = _position.TransformBy(transform)
        End Sub

        Friend Overrides Function Points() As Geometry.Point3d()
            Return {_position}
        End Function

        Friend Overrides Function Details() As String
            Return "at " & _position.ToString()
        End Function
    End Class

    Public Class PolylineVertex3d
        Inherits PositionedEntity

        Public Sub New(point As Geometry.Point3d)
            Position = point
        End Sub
    End Class

    Public Class Polyline3d
        Inherits Curve

        Private _vertices As New List(Of PolylineVertex3d)

        Public Sub New()
        End Sub

        Public Function AppendVertex(vertexToAppend As PolylineVertex3d) As ObjectId
            _vertices.Add(vertexToAppend)
            If Database IsNot Nothing Then Database.Register(vertexToAppend)
            Return vertexToAppend.Id
        End Function

        ''' <summary>Stand-in only: the vertices' positions in order.</summary>
        Public ReadOnly Property Vertices As Geometry.Point3d()
            Get
                Return Points()
            End Get
        End Property

        Public Overrides Property StartPoint As Geometry.Point3d
            Get
                Return Vertex(0).Position
            End Get
            Set(value As Geometry.Point3d)
                Vertex(0).Position = value
            End Set
        End Property

        Public Overrides Property EndPoint As Geometry.Point3d
            Get
                Return Vertex(_vertices.Count - 1).Position
            End Get
            Set(value As Geometry.Point3d)
                Vertex(_vertices.Count - 1).Position = value
            End Set
        End Property

        Private Function Vertex(index As Integer) As PolylineVertex3d
            If _vertices.Count = 0 Then Throw AcadError("eDegenerateGeometry")
            Return _vertices(index)
        End Function

        Public Overrides Sub TransformBy(transform As Geometry.Matrix3d)
            For Each v As PolylineVertex3d In _vertices
                v.TransformBy(transform)
            Next
        End Sub

        Public Overrides Function Clone() As Object
            Dim copy As Polyline3d = DirectCast(MyBase.Clone(), Polyline3d)
            copy._vertices = _vertices.Select(Function(v) DirectCast(v.Clone(), PolylineVertex3d)).ToList()
            Return copy
        End Function

        Friend Overrides Function Points() As Geometry.Point3d()
            Return _vertices.Select(Function(v) v.Position).ToArray()
        End Function

        Friend Overrides Function Details() As String
            Return "vertices " & PointList(Points())
        End Function
    End Class

    Public Class DBPoint
        Inherits PositionedEntity

        Public Sub New()
        End Sub

        Public Sub New(position As Geometry.Point3d)
            Me.Position = position
        End Sub
    End Class

    Public Class DBText
        Inherits Entity

        Private _position As Geometry.Point3d
        Private _normal As New Geometry.Vector3d(0, 0, 1)
        Private _height As Double
        Private _textString As String = ""

        Public Sub New()
        End Sub

        Public Property Position As Geometry.Point3d
            Get
                Return _position
            End Get
            Set(value As Geometry.Point3d)
                _position = value
            End Set
        End Property

        Public Property Normal As Geometry.Vector3d
            Get
                Return _normal
            End Get
            Set(value As Geometry.Vector3d)
                _normal = value
            End Set
        End Property

        Public Property Height As Double
            Get
                Return _height
            End Get
            Set(value As Double)
                _height = value
            End Set
        End Property

        Public Property TextString As String
            Get
                Return _textString
            End Get
            Set(value As String)
                _textString = value
            End Set
        End Property

        Public Overrides Sub TransformBy(transform As Geometry.Matrix3d)
            _position = _position.TransformBy(transform)
        End Sub

        Friend Overrides Function Points() As Geometry.Point3d()
            Return {_position}
        End Function

        Friend Overrides Function Details() As String
            Return """" & _textString & """ at " & _position.ToString() & " height " & Geometry.Point3d.Format(_height) &
                " normal " & _normal.ToString()
        End Function
    End Class

    Public Class MText
        Inherits Entity

        Private _contents As String = ""

        Public Sub New()
        End Sub

        Public Property Contents As String
            Get
                Return _contents
            End Get
            Set(value As String)
                _contents = value
            End Set
        End Property

        ''' <summary>No location is recorded, so there is nothing to move.</summary>
        Public Overrides Sub TransformBy(transform As Geometry.Matrix3d)
        End Sub

        Friend Overrides Function Points() As Geometry.Point3d()
            Return {}
        End Function

        Friend Overrides Function Details() As String
            Return """" & _contents & """"
        End Function
    End Class

    Public Enum BooleanOperationType
        BoolSubtract = 2
    End Enum

    ''' <summary>Stand-in: a region only records the points of the curve it was made from and the
    ''' outlines subtracted from it.</summary>
    Public Class Region
        Inherits Entity

        Private _points As Geometry.Point3d() = {}
        Private _subtracted As Geometry.Point3d()() = {}

        Public Sub New()
        End Sub

        ''' <summary>One region for each curve, in the order given; each keeps its curve's points.</summary>
        Public Shared Function CreateFromCurves(curveSegments As DBObjectCollection) As DBObjectCollection
            Dim regions As New DBObjectCollection()
            For Each item As DBObject In curveSegments
                Dim curve As Curve = TryCast(item, Curve)
                If curve Is Nothing Then Throw AcadError("eInvalidInput")
                regions.Add(New Region With {._points = curve.Points()})
            Next
            Return regions
        End Function

        ''' <summary>Records the other region's outline as subtracted from this one; the other region is
        ''' left empty, as in AutoCAD.</summary>
        Public Sub BooleanOperation(operation As BooleanOperationType, otherRegion As Region)
            _subtracted = _subtracted.Concat({otherRegion._points}).ToArray()
            otherRegion._points = {}
            otherRegion._subtracted = {}
        End Sub

        ''' <summary>Stand-in only: the points of the curve the region was made from.</summary>
        Public ReadOnly Property Outline As Geometry.Point3d()
            Get
                Return _points
            End Get
        End Property

        ''' <summary>Stand-in only: the outlines of the regions subtracted from this one.</summary>
        Public ReadOnly Property Subtracted As Geometry.Point3d()()
            Get
                Return _subtracted
            End Get
        End Property

        Public Overrides Sub TransformBy(transform As Geometry.Matrix3d)
            _points = Move(_points, transform)
            _subtracted = _subtracted.Select(Function(p) Move(p, transform)).ToArray()
        End Sub

        Friend Shared Function Move(points As Geometry.Point3d(), transform As Geometry.Matrix3d) As Geometry.Point3d()
            Return points.Select(Function(p) p.TransformBy(transform)).ToArray()
        End Function

        Friend Overrides Function Points() As Geometry.Point3d()
            Return _points
        End Function

        Friend Overrides Function Details() As String
            Dim text As String = "outline " & PointList(_points)
            For Each hole As Geometry.Point3d() In _subtracted
                text &= " minus " & PointList(hole)
            Next
            Return text
        End Function
    End Class

    Public Class SweepOptions
        Public Sub New()
        End Sub
    End Class

    ''' <summary>Stand-in: a solid only records what it was made from: a sphere's radius and centre,
    ''' or a sweep's profile points (and subtracted outlines) and path points.</summary>
    Public Class Solid3d
        Inherits Entity

        Private _sphereRadius As Double
        Private _sphereCentre As Geometry.Point3d
        Private _profile As Geometry.Point3d() = {}
        Private _profileHoles As Geometry.Point3d()() = {}
        Private _path As Geometry.Point3d() = {}

        Public Sub New()
        End Sub

        Public Sub CreateSweptSolid(sweepEntity As Entity, pathEntity As Entity, sweepOptions As SweepOptions)
            _sphereRadius = 0
            _profile = sweepEntity.Points()
            Dim region As Region = TryCast(sweepEntity, Region)
            _profileHoles = If(region Is Nothing, New Geometry.Point3d()() {}, region.Subtracted)
            _path = pathEntity.Points()
        End Sub

        ''' <summary>A sphere centred at the origin.</summary>
        Public Sub CreateSphere(radius As Double)
            _sphereRadius = radius
            _sphereCentre = New Geometry.Point3d(0, 0, 0)
            _profile = {}
            _profileHoles = {}
            _path = {}
        End Sub

        ''' <summary>Stand-in only: the sphere's radius, 0 when the solid is not a sphere.</summary>
        Public ReadOnly Property SphereRadius As Double
            Get
                Return _sphereRadius
            End Get
        End Property

        ''' <summary>Stand-in only: the sphere's centre.</summary>
        Public ReadOnly Property SphereCentre As Geometry.Point3d
            Get
                Return _sphereCentre
            End Get
        End Property

        ''' <summary>Stand-in only: the points of the swept profile.</summary>
        Public ReadOnly Property SweepProfile As Geometry.Point3d()
            Get
                Return _profile
            End Get
        End Property

        ''' <summary>Stand-in only: the outlines subtracted from the swept profile (a region's Subtracted).</summary>
        Public ReadOnly Property SweepProfileHoles As Geometry.Point3d()()
            Get
                Return _profileHoles
            End Get
        End Property

        ''' <summary>Stand-in only: the points of the sweep path.</summary>
        Public ReadOnly Property SweepPath As Geometry.Point3d()
            Get
                Return _path
            End Get
        End Property

        Public Overrides Sub TransformBy(transform As Geometry.Matrix3d)
            _sphereCentre = _sphereCentre.TransformBy(transform)
            _profile = Region.Move(_profile, transform)
            _profileHoles = _profileHoles.Select(Function(p) Region.Move(p, transform)).ToArray()
            _path = Region.Move(_path, transform)
        End Sub

        Friend Overrides Function Points() As Geometry.Point3d()
            Return {}
        End Function

        Friend Overrides Function Details() As String
            If _sphereRadius <> 0 Then
                Return "sphere radius " & Geometry.Point3d.Format(_sphereRadius) & " centre " & _sphereCentre.ToString()
            End If
            If _path.Length = 0 Then Return "empty"
            Dim text As String = "swept profile " & PointList(_profile)
            For Each hole As Geometry.Point3d() In _profileHoles
                text &= " minus " & PointList(hole)
            Next
            Return text & " along " & PointList(_path)
        End Function
    End Class

    Public Class DBObjectCollection
        Implements IEnumerable

        Private ReadOnly _items As New List(Of DBObject)

        Public Sub New()
        End Sub

        Public Function Add(value As DBObject) As Integer
            _items.Add(value)
            Return _items.Count - 1
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As DBObject
            Get
                Return _items(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function
    End Class

    Public MustInherit Class SymbolTableRecord
        Inherits DBObject

        Private _name As String = ""

        Public Property Name As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = value
            End Set
        End Property
    End Class

    ''' <summary>Records are found by name, case-insensitively, and erased records are not found.</summary>
    Public MustInherit Class SymbolTable
        Inherits DBObject

        Private ReadOnly _records As New List(Of SymbolTableRecord)

        Private Function Find(key As String) As SymbolTableRecord
            Return _records.FirstOrDefault(
                Function(r) Not r.IsErased AndAlso String.Equals(r.Name, key, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Function Has(key As String) As Boolean
            Return Find(key) IsNot Nothing
        End Function

        Default Public ReadOnly Property Item(key As String) As ObjectId
            Get
                Dim record As SymbolTableRecord = Find(key)
                If record Is Nothing Then Throw AcadError("eKeyNotFound")
                Return record.Id
            End Get
        End Property

        Public Function Add(value As SymbolTableRecord) As ObjectId
            If String.IsNullOrEmpty(value.Name) Then Throw AcadError("eInvalidInput")
            If Has(value.Name) Then Throw AcadError("eDuplicateRecordName")
            Database.Register(value)
            _records.Add(value)
            Return value.Id
        End Function
    End Class

    Public Class BlockTable
        Inherits SymbolTable
    End Class

    Public Class LayerTable
        Inherits SymbolTable
    End Class

    Public Class LayerTableRecord
        Inherits SymbolTableRecord

        Public Sub New()
        End Sub
    End Class

    ''' <summary>For Each gives the ObjectIds of the entities not erased, in the order they were appended.</summary>
    Public Class BlockTableRecord
        Inherits SymbolTableRecord
        Implements IEnumerable(Of ObjectId)

        Private ReadOnly _entities As New List(Of Entity)

        Public Shared ReadOnly Property ModelSpace As String = "*Model_Space"

        Public Function AppendEntity(entity As Entity) As ObjectId
            If entity.Database IsNot Nothing Then Throw AcadError("eAlreadyInDb")
            Database.Register(entity)
            entity.TakeLayerFrom(Database)
            _entities.Add(entity)
            Return entity.Id
        End Function

        ''' <summary>The entities not erased, as a copy, so that erasing while looping is safe.</summary>
        Friend Function Entities() As List(Of Entity)
            Return _entities.Where(Function(e) Not e.IsErased).ToList()
        End Function

        Public Function GetEnumerator() As IEnumerator(Of ObjectId) Implements IEnumerable(Of ObjectId).GetEnumerator
            Return Entities().Select(Function(e) e.Id).GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class Transaction
        Implements IDisposable

        Private ReadOnly _manager As TransactionManager
        Private _ended As Boolean

        Friend Sub New(manager As TransactionManager)
            _manager = manager
        End Sub

        Public Function GetObject(id As ObjectId, mode As OpenMode) As DBObject
            Return _manager.GetObject(id, mode, False)
        End Function

        ''' <summary>Objects are kept as soon as they are appended, so there is nothing to do.</summary>
        Public Sub AddNewlyCreatedDBObject(obj As DBObject, add As Boolean)
        End Sub

        Public Sub Commit()
            [End]()
        End Sub

        ''' <summary>Ends the transaction; changes are not undone (see the top of this file).</summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            [End]()
        End Sub

        Private Sub [End]()
            If _ended Then Return
            _ended = True
            _manager.Ended()
        End Sub
    End Class

    Public Class TransactionManager
        Private _open As Integer

        Friend Sub New()
        End Sub

        Public Function StartTransaction() As Transaction
            _open += 1
            Return New Transaction(Me)
        End Function

        Friend Sub Ended()
            _open -= 1
        End Sub

        ''' <summary>Needs a transaction started; an erased object is opened only if openErased is True.</summary>
        Public Function GetObject(id As ObjectId, mode As OpenMode, openErased As Boolean) As DBObject
            If _open <= 0 Then Throw AcadError("eNoActiveTransactions")
            If id.Target Is Nothing Then Throw AcadError("eNullObjectId")
            If id.Target.IsErased AndAlso Not openErased Then Throw AcadError("eWasErased")
            Return id.Target
        End Function
    End Class

    ''' <summary>A drawing: block table with model space, layer table with layer "0", current layer.</summary>
    Public Class Database
        Private ReadOnly _objects As New Dictionary(Of Long, DBObject)
        Private _nextHandle As Long = 1
        Private ReadOnly _blockTable As New BlockTable()
        Private ReadOnly _layerTable As New LayerTable()
        Private ReadOnly _modelSpace As New BlockTableRecord()
        Private _clayer As ObjectId

        Friend Sub New()
            TransactionManager = New TransactionManager()
            Register(_blockTable)
            Register(_layerTable)
            _modelSpace.Name = BlockTableRecord.ModelSpace
            _blockTable.Add(_modelSpace)
            _clayer = _layerTable.Add(New LayerTableRecord With {.Name = "0"})
        End Sub

        Public ReadOnly Property TransactionManager As TransactionManager

        Public ReadOnly Property BlockTableId As ObjectId
            Get
                Return _blockTable.Id
            End Get
        End Property

        Public ReadOnly Property LayerTableId As ObjectId
            Get
                Return _layerTable.Id
            End Get
        End Property

        ''' <summary>The current layer, which new entities take.</summary>
        Public Property Clayer As ObjectId
            Get
                Return _clayer
            End Get
            Set(value As ObjectId)
                Dim layer As LayerTableRecord = TryCast(value.Target, LayerTableRecord)
                If layer Is Nothing OrElse layer.Database IsNot Me OrElse layer.IsErased Then Throw AcadError("eInvalidInput")
                _clayer = value
            End Set
        End Property

        ''' <summary>Leaves in the collection only the ids that can be purged: a layer other than "0" and
        ''' the current layer that no entity in model space is on. Any other id is taken out.</summary>
        Public Sub Purge(ids As ObjectIdCollection)
            For i As Integer = ids.Count - 1 To 0 Step -1
                If InUse(ids(i).Target) Then ids.RemoveAt(i)
            Next
        End Sub

        Private Function InUse(obj As DBObject) As Boolean
            Dim layer As LayerTableRecord = TryCast(obj, LayerTableRecord)
            If layer Is Nothing OrElse layer.Name = "0" OrElse layer Is _clayer.Target Then Return True
            Return _modelSpace.Entities().Any(
                Function(e) String.Equals(e.Layer, layer.Name, StringComparison.OrdinalIgnoreCase))
        End Function

        Friend Sub Register(obj As DBObject)
            obj.Database = Me
            obj.SetHandle(_nextHandle)
            _objects.Add(_nextHandle, obj)
            _nextHandle += 1
        End Sub

        Friend Function FindHandle(handle As Long) As DBObject
            Dim obj As DBObject = Nothing
            _objects.TryGetValue(handle, obj)
            Return obj
        End Function

        Friend ReadOnly Property ModelSpace As BlockTableRecord
            Get
                Return _modelSpace
            End Get
        End Property

        Friend ReadOnly Property ClayerName As String
            Get
                Return DirectCast(_clayer.Target, LayerTableRecord).Name
            End Get
        End Property
    End Class

    Public NotInheritable Class HostApplicationServices
        Private Sub New()
        End Sub

        ''' <summary>The database of the active document.</summary>
        Public Shared ReadOnly Property WorkingDatabase As Database
            Get
                Return ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
            End Get
        End Property
    End Class

End Namespace

Namespace Autodesk.AutoCAD.EditorInput

    Public Enum PromptStatus
        [Error] = -5001
        Cancel = -5002
        OK = 5100
    End Enum

    Public Class KeywordCollection
        Private ReadOnly _keywords As New List(Of String)

        Friend Sub New()
        End Sub

        Public Sub Add(globalName As String)
            _keywords.Add(globalName)
        End Sub
    End Class

    Public Class PromptSelectionOptions
        Public Sub New()
        End Sub

        Public ReadOnly Property Keywords As New KeywordCollection()
        Public Property MessageForAdding As String = ""
        Public Property SingleOnly As Boolean
    End Class

    Public Class SelectionSet
        Private ReadOnly _ids As DatabaseServices.ObjectId()

        Friend Sub New(ids As DatabaseServices.ObjectId())
            _ids = ids
        End Sub

        Public Function GetObjectIds() As DatabaseServices.ObjectId()
            Return CType(_ids.Clone(), DatabaseServices.ObjectId())
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return _ids.Length
            End Get
        End Property
    End Class

    Public Class PromptSelectionResult
        Friend Sub New(status As PromptStatus, value As SelectionSet)
            Me.Status = status
            Me.Value = value
        End Sub

        Public ReadOnly Property Status As PromptStatus
        ''' <summary>Nothing unless Status is OK.</summary>
        Public ReadOnly Property Value As SelectionSet
    End Class

    ''' <summary>The command line: prompts and messages go to Console.Out, answers come from Console.In.</summary>
    Public Class Editor
        Private ReadOnly _document As ApplicationServices.Document

        Friend Sub New(document As ApplicationServices.Document)
            _document = document
        End Sub

        Public Sub WriteMessage(message As String)
            Console.Out.Write(message)
        End Sub

        ''' <summary>Nothing is drawn, so there is nothing to regenerate.</summary>
        Public Sub Regen()
        End Sub

        ''' <summary>Prints MessageForAdding and reads ONE line from Console.In: entity handles in hex
        ''' (as the host prints them) separated by spaces, or ALL for every entity in model space.
        ''' An empty line or the end of input answers Cancel; a handle that names no entity in model
        ''' space answers Error. SingleOnly and Keywords change nothing.</summary>
        Public Function GetSelection(options As PromptSelectionOptions) As PromptSelectionResult
            Dim prompt As String = If(String.IsNullOrEmpty(options.MessageForAdding), "Select objects", options.MessageForAdding)
            Console.Out.Write(prompt & ": ")
            Dim answer As String = Console.In.ReadLine()
            If Console.IsInputRedirected Then Console.Out.WriteLine(If(answer, ""))
            If answer Is Nothing OrElse answer.Trim() = "" Then Return New PromptSelectionResult(PromptStatus.Cancel, Nothing)

            Dim modelSpace As List(Of DatabaseServices.Entity) = _document.Database.ModelSpace.Entities()
            Dim picked As New List(Of DatabaseServices.Entity)
            For Each word As String In answer.Split({" "c, ","c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                If word.Equals("ALL", StringComparison.OrdinalIgnoreCase) Then
                    picked.AddRange(modelSpace)
                    Continue For
                End If
                Dim handle As Long
                If Not Long.TryParse(word, NumberStyles.HexNumber, CultureInfo.InvariantCulture, handle) Then
                    Return New PromptSelectionResult(PromptStatus.Error, Nothing)
                End If
                Dim found As DatabaseServices.Entity = modelSpace.FirstOrDefault(Function(e) e.Handle = handle)
                If found Is Nothing Then Return New PromptSelectionResult(PromptStatus.Error, Nothing)
                picked.Add(found)
            Next
            Dim ids As DatabaseServices.ObjectId() = picked.Distinct().Select(Function(e) e.Id).ToArray()
            Return New PromptSelectionResult(PromptStatus.OK, New SelectionSet(ids))
        End Function
    End Class

End Namespace

Namespace Autodesk.AutoCAD.ApplicationServices

    Public NotInheritable Class Application
        Private Shared ReadOnly _acadApplication As New Global.Autodesk.AutoCAD.Interop.AcadApplication()

        Private Sub New()
        End Sub

        ''' <summary>The COM application object (an Interop.AcadApplication).</summary>
        Public Shared ReadOnly Property AcadApplication As Object
            Get
                Return _acadApplication
            End Get
        End Property

        Public Shared Function ShowModalDialog(formToShow As Form) As DialogResult
            Return formToShow.ShowDialog()
        End Function
    End Class

    Public Class Document
        Friend Sub New()
            Database = New DatabaseServices.Database()
            Editor = New EditorInput.Editor(Me)
        End Sub

        Public ReadOnly Property Database As DatabaseServices.Database
        Public ReadOnly Property Editor As EditorInput.Editor
    End Class

    Public Class DocumentCollection
        Friend Shared ReadOnly Instance As New DocumentCollection()
        Private _active As New Document()

        Private Sub New()
        End Sub

        Public ReadOnly Property MdiActiveDocument As Document
            Get
                Return _active
            End Get
        End Property

        ''' <summary>Stand-in only: replaces the active document with a new, empty drawing
        ''' (layer "0" current, nothing in model space) and returns it.</summary>
        Public Shared Function NewDrawing() As Document
            Instance._active = New Document()
            Return Instance._active
        End Function
    End Class

End Namespace

Namespace Autodesk.AutoCAD.ApplicationServices.Core

    Public NotInheritable Class Application
        Private Sub New()
        End Sub

        Public Shared ReadOnly Property DocumentManager As DocumentCollection
            Get
                Return DocumentCollection.Instance
            End Get
        End Property

        ''' <summary>Prints the alert on Console.Out instead of showing AutoCAD's alert box.</summary>
        Public Shared Sub ShowAlertDialog(message As String)
            Console.Out.WriteLine("** " & message)
        End Sub
    End Class

End Namespace

Namespace Autodesk.AutoCAD.Interop

    ''' <summary>The COM application object: only the menu groups and their toolbars.</summary>
    Public Class AcadApplication
        Friend Sub New()
        End Sub

        Public ReadOnly Property MenuGroups As New AcadMenuGroups()
    End Class

    Public Class AcadMenuGroups
        Private ReadOnly _groups As New List(Of AcadMenuGroup) From {New AcadMenuGroup("ACAD")}

        Friend Sub New()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _groups.Count
            End Get
        End Property

        Public Function Item(index As Object) As AcadMenuGroup
            Return _groups(CInt(index))
        End Function
    End Class

    Public Class AcadMenuGroup
        Friend Sub New(name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property Toolbars As New AcadToolbars()
    End Class

    ''' <summary>Keeps every toolbar added, so that a test can read them.</summary>
    Public Class AcadToolbars
        Implements IEnumerable

        Private ReadOnly _toolbars As New List(Of AcadToolbar)

        Friend Sub New()
        End Sub

        Public Function Add(toolbarName As String) As AcadToolbar
            Dim toolbar As New AcadToolbar(toolbarName)
            _toolbars.Add(toolbar)
            Return toolbar
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return _toolbars.Count
            End Get
        End Property

        Public Function Item(index As Object) As AcadToolbar
            Return _toolbars(CInt(index))
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _toolbars.GetEnumerator()
        End Function
    End Class

    Public Class AcadToolbar
        Private ReadOnly _items As New List(Of AcadToolbarItem)

        Friend Sub New(name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String

        ''' <summary>Inserts a button at position index (0 = first).</summary>
        Public Function AddToolbarButton(index As Object, name As String, helpString As String, macro As String) As AcadToolbarItem
            Dim button As New AcadToolbarItem(name, helpString, macro)
            _items.Insert(Math.Min(CInt(index), _items.Count), button)
            Return button
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Public Function Item(index As Object) As AcadToolbarItem
            Return _items(CInt(index))
        End Function
    End Class

    Public Class AcadToolbarItem
        Private _smallIconName As String
        Private _largeIconName As String

        Friend Sub New(name As String, helpString As String, macro As String)
            Me.Name = name
            Me.HelpString = helpString
            Me.Macro = macro
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property HelpString As String
        Public ReadOnly Property Macro As String

        ''' <summary>Both files must exist; otherwise this throws a COMException (E_INVALIDARG).</summary>
        Public Sub SetBitmaps(smallIconName As String, largeIconName As String)
            For Each fileName As String In {smallIconName, largeIconName}
                If Not File.Exists(fileName) Then
                    Throw New COMException("Bitmap file not found: " & fileName, &H80070057)
                End If
            Next
            _smallIconName = smallIconName
            _largeIconName = largeIconName
        End Sub

        Public Sub GetBitmaps(ByRef smallIconName As String, ByRef largeIconName As String)
            smallIconName = _smallIconName
            largeIconName = _largeIconName
        End Sub
    End Class

End Namespace
