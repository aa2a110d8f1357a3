' Stand-in for Microsoft Excel, a host program that these machines lack (there is no COM here).
' It holds only the members that ExcelExport.vb calls and keeps what is set: cell values, fonts,
' fill colours, column widths and each row's outline level. Excel shows a workbook when it is made
' visible; this stand-in prints every open workbook to standard output instead.

Public Class Application
    Private _visible As Boolean

    Public ReadOnly Property Workbooks As New Workbooks

    Public Property Visible As Boolean
        Get
            Return _visible
        End Get
        Set(ByVal value As Boolean)
            _visible = value
            If value Then Workbooks.Print(Console.Out)
        End Set
    End Property

    ' The stand-in lives in the program's own process, so there is no Excel process to end.
    Public Sub Quit()
    End Sub
End Class

Public Class Workbooks
    Private ReadOnly _books As New List(Of Workbook)

    Public Function Add(Optional ByVal template As Object = Nothing) As Workbook
        Dim book As New Workbook
        _books.Add(book)
        Return book
    End Function

    Friend Sub Print(ByVal out As IO.TextWriter)
        For Each book As Workbook In _books
            book.Print(out)
        Next
    End Sub
End Class

Public Class Workbook
    Public ReadOnly Property BuiltinDocumentProperties As New DocumentProperties
    Public ReadOnly Property Sheets As New Sheets

    Friend Sub Print(ByVal out As IO.TextWriter)
        For Each name As String In {"Title", "Subject", "Comments"}
            out.WriteLine(name & ": " & CStr(BuiltinDocumentProperties(name).Value))
        Next
        For i As Integer = 1 To Sheets.Count
            Sheets(i).Print(out)
        Next
    End Sub
End Class

Public Class DocumentProperties
    Private ReadOnly _items As New Dictionary(Of String, DocumentProperty)

    Default Public ReadOnly Property Item(ByVal name As String) As DocumentProperty
        Get
            If Not _items.ContainsKey(name) Then _items(name) = New DocumentProperty
            Return _items(name)
        End Get
    End Property
End Class

Public Class DocumentProperty
    Public Property Value As Object
End Class

''' <summary>A new workbook holds one sheet; Add puts the new sheet first.</summary>
Public Class Sheets
    Private ReadOnly _sheets As New List(Of Worksheet) From {New Worksheet With {.Name = "Sheet1"}}

    Public Function Add() As Worksheet
        Dim sheet As New Worksheet With {.Name = "Sheet" & (_sheets.Count + 1)}
        _sheets.Insert(0, sheet)
        Return sheet
    End Function

    Friend ReadOnly Property Count As Integer
        Get
            Return _sheets.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal index As Integer) As Worksheet
        Get
            Return _sheets(index - 1)
        End Get
    End Property
End Class

Public Class Worksheet
    Private Const LastRow As Integer = 1048576
    Private Const LastColumn As Integer = 16384

    ' Cell values by row, then by column.
    Private ReadOnly _values As New SortedDictionary(Of Integer, SortedDictionary(Of Integer, Object))
    ' Every range made by Range(a, b), with the font and fill set on it.
    Private ReadOnly _formats As New List(Of Range)
    Friend ReadOnly OutlineLevels As New SortedDictionary(Of Integer, Integer)
    Friend ReadOnly ColumnWidths As New Dictionary(Of Integer, Object)

    Public Property Name As String

    ' The stand-in has no window, so there is nothing to bring to the front.
    Public Sub [Select]()
    End Sub

    Public Property Cells(ByVal row As Integer, ByVal column As Integer) As Object
        Get
            Return New Range(Me, row, column, row, column)
        End Get
        Set(ByVal value As Object)
            If Not _values.ContainsKey(row) Then _values(row) = New SortedDictionary(Of Integer, Object)
            _values(row)(column) = value
        End Set
    End Property

    Public ReadOnly Property Rows(ByVal row As Integer) As Range
        Get
            Return New Range(Me, row, 1, row, LastColumn)
        End Get
    End Property

    Public ReadOnly Property Columns(ByVal column As Integer) As Range
        Get
            Return New Range(Me, 1, column, LastRow, column)
        End Get
    End Property

    ''' <summary>The range from the first cell to the last, each an A1 name or a Range.</summary>
    Public Function Range(ByVal first As Object, ByVal last As Object) As Range
        Dim a As Range = ToRange(first), b As Range = ToRange(last)
        Dim r As New Range(Me, a.Row1, a.Column1, b.Row2, b.Column2)
        _formats.Add(r)
        Return r
    End Function

    Private Function ToRange(ByVal cell As Object) As Range
        If TypeOf cell Is Range Then Return cell
        Dim name As String = CStr(cell).ToUpperInvariant()
        Dim column As Integer = 0, i As Integer = 0
        While Char.IsLetter(name(i))
            column = column * 26 + (AscW(name(i)) - AscW("A"c) + 1)
            i += 1
        End While
        Dim row As Integer = CInt(name.Substring(i))
        Return New Range(Me, row, column, row, column)
    End Function

    ''' <summary>Each used row: its number, outline level, fill colour where one is set, then its
    ''' values from column 1 on, separated by tabs.</summary>
    Friend Sub Print(ByVal out As IO.TextWriter)
        out.WriteLine("Sheet " & Name)
        Dim used As New SortedSet(Of Integer)(_values.Keys)
        used.UnionWith(OutlineLevels.Keys)
        For Each row As Integer In used
            Dim line As String = "Row " & row & " level " & If(OutlineLevels.ContainsKey(row), OutlineLevels(row), 0)
            ' The fill set last on a range over the row is the one that shows.
            Dim fill As Object = Nothing
            For Each r As Range In _formats
                If r.Interior.Color IsNot Nothing AndAlso row >= r.Row1 AndAlso row <= r.Row2 Then fill = r.Interior.Color
            Next
            If fill IsNot Nothing Then line &= " fill " & CStr(fill)
            line &= ":"
            If _values.ContainsKey(row) Then
                For column As Integer = 1 To _values(row).Keys.Max()
                    line &= vbTab & If(_values(row).ContainsKey(column), CStr(_values(row)(column)), "")
                Next
            End If
            out.WriteLine(line)
        Next
    End Sub
End Class

Public Class Range
    Private ReadOnly _sheet As Worksheet
    Friend ReadOnly Row1, Column1, Row2, Column2 As Integer

    Friend Sub New(ByVal sheet As Worksheet, ByVal row1 As Integer, ByVal column1 As Integer, ByVal row2 As Integer, ByVal column2 As Integer)
        _sheet = sheet
        Me.Row1 = row1 : Me.Column1 = column1 : Me.Row2 = row2 : Me.Column2 = column2
    End Sub

    Public ReadOnly Property Font As New Font
    Public ReadOnly Property Interior As New Interior

    Public WriteOnly Property ColumnWidth As Object
        Set(ByVal value As Object)
            For column As Integer = Column1 To Column2
                _sheet.ColumnWidths(column) = value
            Next
        End Set
    End Property

    ''' <summary>Raises the outline level of each row of the range by one.</summary>
    Public Sub Group()
        For row As Integer = Row1 To Row2
            _sheet.OutlineLevels(row) = If(_sheet.OutlineLevels.ContainsKey(row), _sheet.OutlineLevels(row), 0) + 1
        Next
    End Sub
End Class

Public Class Font
    Public Property Bold As Object
    Public Property Size As Object
    Public Property Color As Object
End Class

Public Class Interior
    Public Property Color As Object
End Class
