' Plain stand-in for the Excel host program: a workbook's sheets, 1-based.
Namespace Microsoft.Office.Interop.Excel

    Public Class Sheets
        Private ReadOnly _sheets As List(Of Worksheet)

        Friend Sub New(sheets As List(Of Worksheet))
            _sheets = sheets
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _sheets.Count
            End Get
        End Property

        Public Function Item(Index As Integer) As Object
            Return _sheets(Index - 1)
        End Function
    End Class

End Namespace
