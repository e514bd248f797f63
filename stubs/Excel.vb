' Stand-in for Excel through COM (Microsoft.Office.Interop.Excel): the workbook is read with
' ExcelDataReader (.xls and .xlsx). Rows and columns count from 1 as in Excel; an empty cell is
' Nothing, a text cell a String, a number cell a Double.
Imports System.IO
Imports System.Runtime.InteropServices
Imports ExcelDataReader

Namespace Global.Microsoft.Office.Interop.Excel

    <ProgId("Excel.Application")>
    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks
    End Class

    Public Class Workbooks
        Public Function Open(ByVal Filename As String) As Workbook
            Dim book As New Workbook
            Using stream As FileStream = File.Open(Filename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Using reader As IExcelDataReader = ExcelReaderFactory.CreateReader(stream)
                    Do
                        Dim sheet As New Worksheet
                        While reader.Read()
                            Dim row(reader.FieldCount - 1) As Object
                            For column As Integer = 0 To reader.FieldCount - 1
                                row(column) = reader.GetValue(column)
                            Next
                            sheet.Rows.Add(row)
                        End While
                        book.Sheets(reader.Name) = sheet
                    Loop While reader.NextResult()
                End Using
            End Using
            Return book
        End Function

        ' Open has read the whole file and closed it already.
        Public Sub Close()
        End Sub
    End Class

    Public Class Workbook
        Friend ReadOnly Sheets As New Dictionary(Of String, Worksheet)(StringComparer.OrdinalIgnoreCase)

        ' A missing sheet throws, as Excel does.
        Public ReadOnly Property Worksheets(ByVal name As String) As Worksheet
            Get
                If Not Sheets.ContainsKey(name) Then Throw New COMException("Invalid index.", &H8002000B)
                Return Sheets(name)
            End Get
        End Property
    End Class

    Public Class Worksheet
        Friend ReadOnly Rows As New List(Of Object())

        Public ReadOnly Property Cells(ByVal row As Integer, ByVal column As Integer) As Range
            Get
                Dim value As Object = Nothing
                If row <= Rows.Count AndAlso column <= Rows(row - 1).Length Then value = Rows(row - 1)(column - 1)
                Return New Range With {.Value = If(TypeOf value Is DBNull, Nothing, value)}
            End Get
        End Property
    End Class

    Public Class Range
        Public Property Value As Object
    End Class
End Namespace
