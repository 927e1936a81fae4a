' Stand-in for the spreadsheet program, which is a host that can't be had here. It keeps only the
' members that BindExcel invokes by name: cells keep what is written, Open reads a CSV file into
' the first sheet, and Visible = True shows the first sheet by printing its rows, tab-separated,
' to standard output.
Imports System.Collections.Generic
Imports System.Runtime.InteropServices

Namespace Excel

    <ProgId("Excel.Application")> _
    Public Class Application
        Private ReadOnly _books As New Workbooks()
        Private _visible As Boolean

        Public ReadOnly Property Workbooks() As Workbooks
            Get
                Return _books
            End Get
        End Property

        Public Property Visible() As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
                If value AndAlso _books.Books.Count > 0 Then _books.Books(0).Worksheets(1).Print()
            End Set
        End Property

        Public Property UserControl() As Boolean

        ''' <summary>
        ''' Quit does nothing in this stub; real Excel closes the application.
        ''' </summary>
        Public Sub Quit()
        End Sub
    End Class

    Public Class Workbooks
        Friend ReadOnly Books As New List(Of Workbook)

        Public Function Add() As Workbook
            Dim book As New Workbook()
            Books.Add(book)
            Return book
        End Function

        Public Function Open(ByVal filename As String) As Workbook
            Dim book As Workbook = Add()
            Dim sheet As Worksheet = book.Worksheets(1)
            Using parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(filename)
                parser.SetDelimiters(",")
                parser.HasFieldsEnclosedInQuotes = True
                Dim row As Integer = 1
                While Not parser.EndOfData
                    Dim fields As String() = parser.ReadFields()
                    For col As Integer = 1 To fields.Length
                        ' Each field is stored as the string read, unlike Excel, which turns
                        ' numeric CSV fields into numbers when it opens the file.
                        sheet.Cells(row, col).Value = fields(col - 1)
                    Next
                    row += 1
                End While
            End Using
            Return book
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly _sheets As New Sheets()

        Public ReadOnly Property Worksheets() As Sheets
            Get
                Return _sheets
            End Get
        End Property
    End Class

    Public Class Sheets
        Private ReadOnly _sheets As New List(Of Worksheet) From {New Worksheet()}

        ''' <summary>Counts from 1.</summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As Worksheet
            Get
                ' Each workbook here holds one sheet, so any index but 1 throws
                ' ArgumentOutOfRangeException, where Excel raises a COM error.
                Return _sheets(index - 1)
            End Get
        End Property
    End Class

    Public Class Worksheet
        Friend ReadOnly Values As New Dictionary(Of String, Object)
        Private _rows As Integer
        Private _columns As Integer

        Public ReadOnly Property Cells(ByVal row As Integer, ByVal column As Integer) As Range
            Get
                Return New Range(Me, row, column)
            End Get
        End Property

        Friend Sub SetValue(ByVal row As Integer, ByVal column As Integer, ByVal value As Object)
            Values(row & "," & column) = value
            _rows = Math.Max(_rows, row)
            _columns = Math.Max(_columns, column)
        End Sub

        Friend Sub Print()
            For row As Integer = 1 To _rows
                Dim line As New List(Of String)
                For column As Integer = 1 To _columns
                    Dim value As Object = Nothing
                    Values.TryGetValue(row & "," & column, value)
                    line.Add(If(value Is Nothing, "", value.ToString()))
                Next
                Console.WriteLine(String.Join(vbTab, line))
            Next
        End Sub
    End Class

    Public Class Range
        Private ReadOnly _sheet As Worksheet
        Private ReadOnly _row As Integer
        Private ReadOnly _column As Integer

        Friend Sub New(ByVal sheet As Worksheet, ByVal row As Integer, ByVal column As Integer)
            _sheet = sheet
            _row = row
            _column = column
        End Sub

        ''' <summary>Nothing for an empty cell.</summary>
        Public Property Value() As Object
            Get
                Dim v As Object = Nothing
                _sheet.Values.TryGetValue(_row & "," & _column, v)
                Return v
            End Get
            Set(ByVal v As Object)
                _sheet.SetValue(_row, _column, v)
            End Set
        End Property
    End Class

End Namespace
