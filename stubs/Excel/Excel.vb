' Stand-in for Microsoft Excel's interop assembly, which NuGet does not serve and which needs Excel
' and COM, neither of which this machine has. It holds only the members ExportToExcel calls and
' keeps the cell values in memory. All Application objects share one set of workbooks, as they
' would share one running Excel.

Public Class Application
    Private Shared ReadOnly OpenWorkbooks As New Workbooks
    Private Shared Shown As Boolean

    Public ReadOnly Property Workbooks As Workbooks
        Get
            Return OpenWorkbooks
        End Get
    End Property

    ' Excel started by a program stays hidden until it is made visible.
    Public Property Visible As Boolean
        Get
            Return Shown
        End Get
        Set(value As Boolean)
            Shown = value
        End Set
    End Property
End Class

Public Class Workbooks
    Inherits List(Of Workbook)

    Public Shadows Function Add(Optional Template As Object = Nothing) As Workbook
        Dim book As New Workbook
        MyBase.Add(book)
        Return book
    End Function
End Class

Public Class Workbook
    ' A new workbook holds one sheet, named Sheet1.
    Private ReadOnly Worksheets As New List(Of Worksheet) From {New Worksheet With {.Name = "Sheet1"}}

    ' Sheet names compare without regard to case, as in Excel.
    Public ReadOnly Property Sheets(Index As Object) As Worksheet
        Get
            Return Worksheets.Find(Function(sheet) String.Equals(sheet.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
        End Get
    End Property
End Class

Public Class Worksheet
    Friend ReadOnly Values As New Dictionary(Of String, Object)

    Public Property Name As String

    Public ReadOnly Property Cells As Range
        Get
            Return New Range(Me)
        End Get
    End Property

    Public ReadOnly Property Columns As Range
        Get
            Return New Range(Me)
        End Get
    End Property

    Public ReadOnly Property Rows As Range
        Get
            Return New Range(Me)
        End Get
    End Property
End Class

Public Class Range
    Private ReadOnly Sheet As Worksheet

    Friend Sub New(sheet As Worksheet)
        Me.Sheet = sheet
    End Sub

    ' With a row and a column this is one cell's value (1-based, as in Excel); with one index,
    ' such as Columns("A: Z") or Rows(1), it is the part of the sheet that AutoFit or AutoFilter
    ' acts on.
    Default Public Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Object
        Get
            If ColumnIndex Is Nothing Then Return Me
            Dim value As Object = Nothing
            Sheet.Values.TryGetValue(RowIndex & "," & ColumnIndex, value)
            Return value
        End Get
        Set(value As Object)
            Sheet.Values(RowIndex & "," & ColumnIndex) = value
        End Set
    End Property

    ' Column widths and filters are display settings, which this stand-in does not show.
    Public Function AutoFit() As Object
        Return True
    End Function

    Public Function AutoFilter() As Object
        Return True
    End Function
End Class
