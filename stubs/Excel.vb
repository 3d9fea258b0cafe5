' Stand-in for Excel's interop (Microsoft.Office.Interop.Excel): only the members Taraṅga calls, writing a real .xlsx through ClosedXML.
Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks

        Public Sub Quit()
        End Sub
    End Class

    Public Class Workbooks
        Public Function Add() As Workbook
            Return New Workbook
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly book As New ClosedXML.Excel.XLWorkbook

        Public Sub New()
            ' A new Excel workbook holds one sheet.
            book.Worksheets.Add("Sheet1")
        End Sub

        ''' <summary>1-based, as Excel's.</summary>
        Public ReadOnly Property Sheets(ByVal index As Integer) As Worksheet
            Get
                Return New Worksheet(book.Worksheet(index))
            End Get
        End Property

        Public Sub SaveAs(ByVal filename As String)
            book.SaveAs(filename)
        End Sub

        Public Sub Close()
            book.Dispose()
        End Sub
    End Class

    Public Class Worksheet
        Private ReadOnly sheet As ClosedXML.Excel.IXLWorksheet

        Friend Sub New(ByVal sheet As ClosedXML.Excel.IXLWorksheet)
            Me.sheet = sheet
        End Sub

        ''' <summary>Row and column are 1-based, as Excel's.</summary>
        Public WriteOnly Property Cells(ByVal row As Integer, ByVal column As Integer) As Object
            Set(ByVal value As Object)
                sheet.Cell(row, column).Value = ClosedXML.Excel.XLCellValue.FromObject(value)
            End Set
        End Property
    End Class

End Namespace
