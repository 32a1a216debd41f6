' Stand-in for Microsoft Excel as the add-in reaches it late-bound through CreateObject("Excel.Application"):
' Workbooks.Open, a workbook's Worksheets, a worksheet's Cells(row, column).Value, Save, Close and Quit,
' over real .xlsx files read and written with ClosedXML. Cells hold what Excel's Value gives: Nothing when
' empty, else the number, date, text or Boolean in the cell.

Namespace ExcelStandIn

    <ComVisible(True), ProgId("Excel.Application")>
    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks

        Public Sub Quit()
            For Each wb In Workbooks.List.ToList()
                wb.Close()
            Next
        End Sub
    End Class

    Public Class Workbooks
        Friend ReadOnly List As New List(Of Workbook)

        Public Function Open(Filename As String) As Workbook
            Dim wb As New Workbook(Me, New XLWorkbook(Filename))
            List.Add(wb)
            Return wb
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly Owner As Workbooks
        Private ReadOnly Book As XLWorkbook

        Friend Sub New(owner As Workbooks, book As XLWorkbook)
            Me.Owner = owner
            Me.Book = book
        End Sub

        ''' <summary>A worksheet by position (from 1).</summary>
        Public ReadOnly Property Worksheets(Index As Object) As Worksheet
            Get
                Return New Worksheet(Book.Worksheet(CInt(Index)))
            End Get
        End Property

        Public Sub Save()
            Book.Save()
        End Sub

        Public Sub Close(Optional SaveChanges As Object = Nothing)
            Book.Dispose()
            Owner.List.Remove(Me)
        End Sub
    End Class

    Public Class Worksheet
        Private ReadOnly Sheet As IXLWorksheet

        Friend Sub New(sheet As IXLWorksheet)
            Me.Sheet = sheet
        End Sub

        Public ReadOnly Property Cells(RowIndex As Object, ColumnIndex As Object) As Range
            Get
                Return New Range(Sheet.Cell(CInt(RowIndex), CInt(ColumnIndex)))
            End Get
        End Property
    End Class

    Public Class Range
        Private ReadOnly Cell As IXLCell

        Friend Sub New(cell As IXLCell)
            Me.Cell = cell
        End Sub

        Public Property Value As Object
            Get
                If Cell.IsEmpty() Then Return Nothing
                Return Cell.Value
            End Get
            Set(v As Object)
                If v Is Nothing Then
                    Cell.Clear(XLClearOptions.Contents)
                Else
                    Cell.Value = v
                End If
            End Set
        End Property
    End Class

End Namespace
