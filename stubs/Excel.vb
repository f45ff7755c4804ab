' Stand-in for Microsoft.Office.Interop.Excel (no Excel here): keeps each sheet's cells and writes
' them as one CSV file a sheet under stubdata/excel/BookN/, so a run can read the report back.
Imports System.Text.RegularExpressions
Imports ManagePC.Stubs

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlPattern
        xlPatternAutomatic = -4105
        xlPatternNone = -4142
        xlPatternSolid = 1
    End Enum

    Public Enum XlColorIndex
        xlColorIndexAutomatic = -4105
        xlColorIndexNone = -4142
    End Enum

    Public Class Application
        Private Shared _books As Integer
        Public Property Visible As Boolean
        Public Property DisplayAlerts As Boolean = True
        Public ReadOnly Property Workbooks As New Workbooks(Me)
        Friend ActiveBook As _Workbook

        Friend Shared Function NextBookName() As String
            _books += 1
            Dim name = "Book" & _books
            While IO.Directory.Exists(IO.Path.Combine(StubData.Folder, "excel", name))
                _books += 1
                name = "Book" & _books
            End While
            Return name
        End Function

        ''' <summary>A cell such as "ab12" on the active sheet.</summary>
        Public Function Range(ByVal cell1 As Object) As Range
            Return New Range(ActiveBook.ActiveSheet, CStr(cell1))
        End Function

        Public ReadOnly Property Cells() As Range
            Get
                Return New Range(ActiveBook.ActiveSheet, Nothing)
            End Get
        End Property
    End Class

    Public Class Workbooks
        Private ReadOnly _app As Application
        Friend Sub New(ByVal app As Application)
            _app = app
        End Sub
        Public Function Add() As _Workbook
            _app.ActiveBook = New _Workbook(Application.NextBookName())
            Return _app.ActiveBook
        End Function
    End Class

    Public Class _Workbook
        Friend ReadOnly Name As String
        Friend ReadOnly Sheets As New List(Of Worksheet)
        Friend ActiveSheet As Worksheet
        Public ReadOnly Property Worksheets As New Sheets(Me)
        Friend Sub New(ByVal name As String)
            Me.Name = name
            Worksheets.Add()
        End Sub
        Friend ReadOnly Property Folder() As String
            Get
                Return IO.Path.Combine(StubData.Folder, "excel", Name)
            End Get
        End Property
    End Class

    Public Class Sheets
        Private ReadOnly _book As _Workbook
        Friend Sub New(ByVal book As _Workbook)
            _book = book
        End Sub
        ''' <summary>The new sheet goes before the active one and becomes active.</summary>
        Public Function Add() As Worksheet
            Dim sheet As New Worksheet(_book, "Sheet" & (_book.Sheets.Count + 1))
            _book.Sheets.Insert(If(_book.ActiveSheet Is Nothing, 0, _book.Sheets.IndexOf(_book.ActiveSheet)), sheet)
            _book.ActiveSheet = sheet
            Return sheet
        End Function
    End Class

    Public Class Worksheet
        Private ReadOnly _book As _Workbook
        Private _name As String
        Friend ReadOnly Cells As New Dictionary(Of Tuple(Of Integer, Integer), String)
        Friend Sub New(ByVal book As _Workbook, ByVal name As String)
            _book = book
            _name = name
        End Sub
        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                If _book.Sheets.Any(Function(s) s IsNot Me AndAlso String.Equals(s.Name, value, StringComparison.OrdinalIgnoreCase)) Then
                    Throw New Global.System.Runtime.InteropServices.COMException("That name is already taken. Try a different one.")
                End If
                IO.File.Delete(FileName())
                _name = value
                Save()
            End Set
        End Property
        Public Sub [Select]()
            _book.ActiveSheet = Me
        End Sub
        Private Function FileName() As String
            Return IO.Path.Combine(_book.Folder, _name & ".csv")
        End Function
        Friend Sub Save()
            IO.Directory.CreateDirectory(_book.Folder)
            Dim rows = If(Cells.Count = 0, 0, Cells.Keys.Max(Function(k) k.Item1))
            Dim cols = If(Cells.Count = 0, 0, Cells.Keys.Max(Function(k) k.Item2))
            Dim lines As New List(Of String)
            For r = 1 To rows
                Dim row = r
                lines.Add(String.Join(",", Enumerable.Range(1, cols).Select(Function(c)
                                                                              Dim v As String = Nothing
                                                                              Cells.TryGetValue(Tuple.Create(row, c), v)
                                                                              v = If(v, String.Empty)
                                                                              Return If(Regex.IsMatch(v, "[,""\r\n]"), """" & v.Replace("""", """""") & """", v)
                                                                          End Function)))
            Next
            IO.File.WriteAllLines(FileName(), lines)
        End Sub
    End Class

    Public Class Font
        Public Property Bold As Boolean
    End Class

    Public Class Interior
        Public Property ColorIndex As Object
        Public Property Pattern As Object
        Public Property PatternColorIndex As Object
    End Class

    Public Class Range
        Private ReadOnly _sheet As Worksheet
        Private ReadOnly _cell As Tuple(Of Integer, Integer)
        Public ReadOnly Property Font As New Font
        Public ReadOnly Property Interior As New Interior

        Friend Sub New(ByVal sheet As Worksheet, ByVal address As String)
            _sheet = sheet
            If address Is Nothing Then Return
            ' Takes a single cell address only. A span such as "A1:B2" fails to parse here, while
            ' Excel accepts it.
            Dim m = Regex.Match(address, "^([A-Za-z]+)(\d+)$")
            Dim col = m.Groups(1).Value.ToUpperInvariant().Aggregate(0, Function(n, ch) n * 26 + (AscW(ch) - 64))
            _cell = Tuple.Create(Integer.Parse(m.Groups(2).Value), col)
        End Sub

        Public Property Value() As Object
            Get
                Dim v As String = Nothing
                _sheet.Cells.TryGetValue(_cell, v)
                Return v
            End Get
            Set(ByVal v As Object)
                ' The value is kept as text. A formula is stored as written and never calculated,
                ' unlike Excel.
                _sheet.Cells(_cell) = CStr(v)
            End Set
        End Property

        ''' <summary>
        ''' Returns True without changing any selection, unlike Excel, which selects the range.
        ''' </summary>
        Public Function [Select]() As Object
            Return True
        End Function

        Public ReadOnly Property EntireColumn() As Range
            Get
                ' Returns the same single cell rather than the whole column, so anything set
                ' through it affects only that cell.
                Return Me
            End Get
        End Property

        ''' <summary>Column widths mean nothing in CSV: the sheet is written out.</summary>
        Public Function AutoFit() As Object
            _sheet.Save()
            Return True
        End Function
    End Class
End Namespace
