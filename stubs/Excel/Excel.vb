' Plain stand-in for Excel, a host program that is not rebuilt here: only what Form3.makeORDER2
' calls. A book is a plain text file, a line per filled cell: sheet, row, column and value,
' separated by tabs. A sheet with no filled cell is a line with the sheet's name alone.
Imports System.IO
Imports System.Text

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlFileFormat
        xlWorkbookNormal = -4143
    End Enum

    Public Enum XlSaveAsAccessMode
        xlNoChange = 1
    End Enum

    Public Class Application
        Private ReadOnly books As New Workbooks()

        Public ReadOnly Property Workbooks() As Workbooks
            Get
                Return books
            End Get
        End Property

        Public Property DisplayAlerts() As Boolean = True

        Public Sub Quit()
        End Sub
    End Class

    Public Class Workbooks
        ' Opens a new book with the template's sheets and cells; the template stays as it is.
        Public Function Add(ByVal template As Object) As Workbook
            Dim book As New Workbook()
            For Each line As String In File.ReadAllLines(CStr(template), Encoding.UTF8)
                Dim part() As String = line.Split(ControlChars.Tab)
                If part(0) = "" Then Continue For
                If Not book.Sheets.ContainsKey(part(0)) Then book.Sheets.Add(part(0), New Worksheet())
                If part.Length >= 4 Then book.Sheets(part(0)).Cells(CInt(part(1)), CInt(part(2))).Value = part(3)
            Next
            Return book
        End Function
    End Class

    Public Class Workbook
        Friend ReadOnly Sheets As New Dictionary(Of String, Worksheet)

        ' Fails for a sheet the book lacks.
        Public ReadOnly Property Worksheets(ByVal name As Object) As Worksheet
            Get
                Return Sheets(CStr(name))
            End Get
        End Property

        ' Writes every cell of the book.
        Public Sub SaveAs(ByVal Filename As Object, ByVal FileFormat As Object, ByVal Password As Object, ByVal WriteResPassword As Object, ByVal ReadOnlyRecommended As Object, ByVal CreateBackup As Object, ByVal AccessMode As XlSaveAsAccessMode, ByVal ConflictResolution As Object, ByVal AddToMru As Object, ByVal TextCodepage As Object, ByVal TextVisualLayout As Object, ByVal Local As Object)
            Dim text As New StringBuilder()
            For Each sheet As KeyValuePair(Of String, Worksheet) In Sheets
                If sheet.Value.Values.Count = 0 Then text.AppendLine(sheet.Key)
                For Each cell As KeyValuePair(Of Tuple(Of Integer, Integer), String) In sheet.Value.Values
                    text.AppendLine(sheet.Key & vbTab & cell.Key.Item1 & vbTab & cell.Key.Item2 & vbTab & cell.Value)
                Next
            Next
            File.WriteAllText(CStr(Filename), text.ToString(), Encoding.UTF8)
        End Sub

        Public Sub Close(ByVal SaveChanges As Object)
        End Sub
    End Class

    Public Class Worksheet
        Friend ReadOnly Values As New SortedDictionary(Of Tuple(Of Integer, Integer), String)

        Public Sub Activate()
        End Sub

        Public ReadOnly Property Cells(ByVal row As Integer, ByVal column As Integer) As Range
            Get
                Return New Range(Me, row, column, row, column)
            End Get
        End Property

        Public ReadOnly Property Range(ByVal Cell1 As Range, ByVal Cell2 As Range) As Range
            Get
                Return New Range(Me, Cell1.Row1, Cell1.Column1, Cell2.Row1, Cell2.Column1)
            End Get
        End Property
    End Class

    Public Class Range
        Private ReadOnly sheet As Worksheet
        Friend ReadOnly Row1, Column1, Row2, Column2 As Integer

        Friend Sub New(ByVal sheet As Worksheet, ByVal row1 As Integer, ByVal column1 As Integer, ByVal row2 As Integer, ByVal column2 As Integer)
            Me.sheet = sheet
            Me.Row1 = row1
            Me.Column1 = column1
            Me.Row2 = row2
            Me.Column2 = column2
        End Sub

        ' Setting the value fills every cell of the range.
        Public Property Value() As Object
            Get
                Dim text As String = Nothing
                sheet.Values.TryGetValue(Tuple.Create(Row1, Column1), text)
                Return text
            End Get
            Set(ByVal value As Object)
                For r As Integer = Row1 To Row2
                    For c As Integer = Column1 To Column2
                        sheet.Values(Tuple.Create(r, c)) = CStr(value)
                    Next
                Next
            End Set
        End Property
    End Class

End Namespace
