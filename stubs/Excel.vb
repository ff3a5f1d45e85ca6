' Excel.vb - a STAND-IN for Microsoft.Office.Interop.Excel. Excel cannot be had here, so this file
' takes its place when the project is built and tested; it is NOT the real product and was written
' only from how STRUCTURA calls it (shared/STANDIN-API.md).
'
' Workbooks and sheets keep their cells in memory. A test reads them through the stand-in-only
' Application.AllWorkbooks. The program never saves (it leaves the workbook open for the user), so
' to let a user see the result, every sheet is written as a tab-separated text file when the process
' exits: folder Application.OutputFolder, by default "excel-out" under the current directory, one
' file per sheet named <workbook>_<sheet>.tsv (e.g. Book1_Nodi.tsv). Application.WriteAll writes
' them at any other moment.
'
' As in Excel, a new workbook has one sheet ("Sheet1"), and Sheets.Add inserts the new sheet before
' the active one and makes it active. Cells(row, col) gives the value itself (not a Range).

Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        Private Shared ReadOnly _allWorkbooks As New List(Of Workbook)

        Shared Sub New()
            AddHandler AppDomain.CurrentDomain.ProcessExit, Sub(sender, e) WriteAll()
        End Sub

        Public Sub New()
            Workbooks = New Workbooks()
        End Sub

        Public Property Visible As Boolean
        Public ReadOnly Property Workbooks As Workbooks

        ''' <summary>Stand-in only: every workbook made in this process, oldest first.</summary>
        Public Shared ReadOnly Property AllWorkbooks As IList(Of Workbook)
            Get
                Return _allWorkbooks.AsReadOnly()
            End Get
        End Property

        ''' <summary>Stand-in only: where WriteAll puts the text files.</summary>
        Public Shared Property OutputFolder As String = "excel-out"

        Friend Shared Sub Remember(book As Workbook)
            _allWorkbooks.Add(book)
        End Sub

        ''' <summary>Stand-in only: writes every sheet of every workbook as a tab-separated file in
        ''' OutputFolder (nothing when no workbook was made).</summary>
        Public Shared Sub WriteAll()
            If _allWorkbooks.Count = 0 Then Return
            Directory.CreateDirectory(OutputFolder)
            For Each book As Workbook In _allWorkbooks
                For Each sheet As Worksheet In book.Sheets
                    Dim fileName As String = book.Name & "_" & sheet.Name & ".tsv"
                    For Each bad As Char In Path.GetInvalidFileNameChars()
                        fileName = fileName.Replace(bad, "_"c)
                    Next
                    File.WriteAllText(Path.Combine(OutputFolder, fileName), sheet.ToText())
                Next
            Next
        End Sub
    End Class

    ''' <summary>What "New Excel.ApplicationClass" makes: the same as Application.</summary>
    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class Workbooks
        Friend Sub New()
        End Sub

        Public Function Add() As Workbook
            Dim book As New Workbook("Book" & (Application.AllWorkbooks.Count + 1))
            Application.Remember(book)
            Return book
        End Function
    End Class

    Public Class Workbook
        Friend Sub New(name As String)
            Me.Name = name
            Sheets = New Sheets()
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property Sheets As Sheets
    End Class

    ''' <summary>The sheets of a workbook in tab order, left to right.</summary>
    Public Class Sheets
        Implements IEnumerable

        Private ReadOnly _sheets As New List(Of Worksheet)
        Private _active As Worksheet
        Private _made As Integer

        Friend Sub New()
            Add()
        End Sub

        ''' <summary>A new sheet, before the active one; it becomes the active sheet.</summary>
        Public Function Add() As Worksheet
            _made += 1
            Dim sheet As New Worksheet("Sheet" & _made)
            _sheets.Insert(If(_active Is Nothing, 0, _sheets.IndexOf(_active)), sheet)
            _active = sheet
            Return sheet
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return _sheets.Count
            End Get
        End Property

        ''' <summary>By position (1 = leftmost tab) or by name.</summary>
        Default Public ReadOnly Property Item(index As Object) As Worksheet
            Get
                If TypeOf index Is String Then
                    Return _sheets.First(Function(s) String.Equals(s.Name, CStr(index), StringComparison.OrdinalIgnoreCase))
                End If
                Return _sheets(CInt(index) - 1)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _sheets.GetEnumerator()
        End Function
    End Class

    Public Class Worksheet
        Friend Sub New(name As String)
            Me.Name = name
            Cells = New Range()
        End Sub

        Public Property Name As String
        Public ReadOnly Property Cells As Range

        ''' <summary>The used rows and columns as tab-separated lines, from cell (1, 1).</summary>
        Friend Function ToText() As String
            Dim text As New System.Text.StringBuilder()
            For row As Integer = 1 To Cells.LastRow
                Dim values As New List(Of String)
                For column As Integer = 1 To Cells.LastColumn
                    values.Add(Range.Show(Cells(row, column)))
                Next
                text.Append(String.Join(ControlChars.Tab, values)).Append(ControlChars.Lf)
            Next
            Return text.ToString()
        End Function
    End Class

    ''' <summary>The cells of a sheet. Item(row, column), both from 1, gives or sets the value;
    ''' an empty cell gives Nothing, and setting Nothing empties it.</summary>
    Public Class Range
        Private ReadOnly _values As New Dictionary(Of Tuple(Of Integer, Integer), Object)

        Friend Sub New()
        End Sub

        Default Public Property Item(rowIndex As Object, columnIndex As Object) As Object
            Get
                Dim value As Object = Nothing
                _values.TryGetValue(Key(rowIndex, columnIndex), value)
                Return value
            End Get
            Set(value As Object)
                If value Is Nothing Then
                    _values.Remove(Key(rowIndex, columnIndex))
                Else
                    _values(Key(rowIndex, columnIndex)) = value
                End If
            End Set
        End Property

        Private Shared Function Key(rowIndex As Object, columnIndex As Object) As Tuple(Of Integer, Integer)
            Dim row As Integer = CInt(rowIndex)
            Dim column As Integer = CInt(columnIndex)
            If row < 1 OrElse column < 1 Then Throw New COMException("Cell index out of range.", &H800A03EC)
            Return Tuple.Create(row, column)
        End Function

        Friend ReadOnly Property LastRow As Integer
            Get
                Return If(_values.Count = 0, 0, _values.Keys.Max(Function(k) k.Item1))
            End Get
        End Property

        Friend ReadOnly Property LastColumn As Integer
            Get
                Return If(_values.Count = 0, 0, _values.Keys.Max(Function(k) k.Item2))
            End Get
        End Property

        ''' <summary>A value as text for the files: numbers with a point, tabs and line breaks as spaces.</summary>
        Friend Shared Function Show(value As Object) As String
            Dim text As String = Convert.ToString(value, CultureInfo.InvariantCulture)
            Return If(text, "").Replace(ControlChars.Tab, " "c).Replace(ControlChars.Cr, " "c).Replace(ControlChars.Lf, " "c)
        End Function
    End Class

End Namespace
