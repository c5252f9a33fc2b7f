' Stand-in for Microsoft Excel, a host program that cannot run here (no COM, and no registry serves
' the interop assembly). It keeps only what Form1 calls: an application with workbooks of one
' worksheet, whose cells live in memory and are saved to, and opened from, a file of tab-separated
' text, one sheet row a line. Reading a range of several cells gives a 2-D Object array (zero-based).
' As Excel does, an application that has quit answers no further call, and a range of no rows or
' no columns is an error.
Namespace Global.Microsoft.Office.Interop.Excel

    Public Class Application
        ''' <summary>Set by tests only: every cell read or write is refused as a busy Excel does.</summary>
        Friend Shared RefuseCalls As Boolean
        ''' <summary>Set by tests only: Excel is not installed, so no application can be made.</summary>
        Friend Shared Missing As Boolean
        Friend HasQuit As Boolean

        Public Property Visible As Boolean
        Public Property ScreenUpdating As Boolean = True
        Public ReadOnly Property Workbooks As Workbooks
        Public Property ActiveWorkbook As Workbook

        Public Sub New()
            If Missing Then Throw New System.Runtime.InteropServices.COMException("Class not registered", -2147221164)
            Workbooks = New Workbooks(Me)
        End Sub

        Public ReadOnly Property Worksheets(ByVal index As Object) As Object
            Get
                Return ActiveWorkbook.Sheets(CInt(index) - 1)
            End Get
        End Property

        Public Sub Quit()
            ActiveWorkbook = Nothing
            HasQuit = True
        End Sub
    End Class

    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class Workbooks
        Private ReadOnly owner As Application

        Friend Sub New(ByVal application As Application)
            owner = application
        End Sub

        Public Function Add() As Workbook
            owner.ActiveWorkbook = New Workbook(owner, Nothing)
            Return owner.ActiveWorkbook
        End Function

        Public Function Open(ByVal path As String) As Workbook
            If owner.HasQuit Then Throw New System.Runtime.InteropServices.COMException("The object invoked has disconnected from its clients.", -2147417848)
            owner.ActiveWorkbook = New Workbook(owner, path)
            Dim sheet As Worksheet = owner.ActiveWorkbook.Sheets(0)
            Dim lines As String() = System.IO.File.ReadAllLines(path)
            For row As Integer = 0 To lines.Length - 1
                Dim fields As String() = lines(row).Split(ControlChars.Tab)
                For column As Integer = 0 To fields.Length - 1
                    If fields(column) <> "" Then sheet.Store(row + 1, column + 1, fields(column))
                Next
            Next
            Return owner.ActiveWorkbook
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property Application As Application
        Friend ReadOnly Sheets As New List(Of Worksheet) From {New Worksheet()}
        Private path As String

        Friend Sub New(ByVal owner As Application, ByVal file As String)
            Application = owner
            path = file
        End Sub

        Public Sub Save()
            Dim sheet As Worksheet = Sheets(0)
            Dim lines(sheet.LastRow - 1) As String
            For row As Integer = 1 To sheet.LastRow
                Dim fields(sheet.LastColumn - 1) As String
                For column As Integer = 1 To sheet.LastColumn
                    fields(column - 1) = CStr(sheet.Cell(row, column))
                Next
                lines(row - 1) = String.Join(ControlChars.Tab, fields)
            Next
            System.IO.File.WriteAllLines(path, lines)
        End Sub

        Public Sub SaveAs(ByVal file As String)
            path = file
            Save()
        End Sub

        Public Sub Close()
            Application.ActiveWorkbook = Nothing
        End Sub
    End Class

    Public Class Worksheet
        Private ReadOnly values As New Dictionary(Of (Integer, Integer), Object)
        Friend LastRow, LastColumn As Integer

        ''' <summary>
        ''' Cells here is a one-cell range at A1, whereas Excel's Cells covers the whole sheet;
        ''' indexing it by (row, column) reaches the same cell in both, but reading its Value here
        ''' gives A1 alone.
        ''' </summary>
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, 1, 1)
            End Get
        End Property

        Friend Function Cell(ByVal row As Integer, ByVal column As Integer) As Object
            Dim value As Object = Nothing
            values.TryGetValue((row, column), value)
            Return value
        End Function

        Friend Sub Store(ByVal row As Integer, ByVal column As Integer, ByVal value As Object)
            values((row, column)) = value
            LastRow = Math.Max(LastRow, row)
            LastColumn = Math.Max(LastColumn, column)
        End Sub
    End Class

    Public Class Range
        Private ReadOnly sheet As Worksheet
        Private ReadOnly row, column, rowCount, columnCount As Integer

        Friend Sub New(ByVal owner As Worksheet, ByVal firstRow As Integer, ByVal firstColumn As Integer, ByVal rows As Integer, ByVal columns As Integer)
            sheet = owner
            row = firstRow
            column = firstColumn
            rowCount = rows
            columnCount = columns
        End Sub

        Default Public ReadOnly Property Item(ByVal rowIndex As Object, ByVal columnIndex As Object) As Range
            Get
                Return New Range(sheet, row + CInt(rowIndex) - 1, column + CInt(columnIndex) - 1, 1, 1)
            End Get
        End Property

        Public Function Resize(ByVal rows As Object, ByVal columns As Object) As Range
            If CInt(rows) < 1 Or CInt(columns) < 1 Then Throw New System.Runtime.InteropServices.COMException("Application-defined or object-defined error", -2146827284)
            Return New Range(sheet, row, column, CInt(rows), CInt(columns))
        End Function

        Public Property Value As Object
            Get
                Refuse()
                If rowCount = 1 And columnCount = 1 Then Return sheet.Cell(row, column)
                ' The array starts at 0 in both dimensions, unlike the arrays Excel gives, which
                ' start at 1.
                Dim result(rowCount - 1, columnCount - 1) As Object
                For r As Integer = 0 To rowCount - 1
                    For c As Integer = 0 To columnCount - 1
                        result(r, c) = sheet.Cell(row + r, column + c)
                    Next
                Next
                Return result
            End Get
            Set(ByVal value As Object)
                Refuse()
                Dim source As Array = TryCast(value, Array)
                For r As Integer = 0 To rowCount - 1
                    For c As Integer = 0 To columnCount - 1
                        If source Is Nothing Then
                            sheet.Store(row + r, column + c, value)
                        ElseIf r < source.GetLength(0) And c < source.GetLength(1) Then
                            sheet.Store(row + r, column + c, source.GetValue(source.GetLowerBound(0) + r, source.GetLowerBound(1) + c))
                        End If
                    Next
                Next
            End Set
        End Property

        Private Shared Sub Refuse()
            If Application.RefuseCalls Then Throw New System.Runtime.InteropServices.COMException("Call was rejected by callee.", -2147418111)
        End Sub
    End Class

End Namespace
