' Plain stand-in for the Excel host program, no Excel or COM: Workbooks.Open reads the workbook
' file and Sheets lists the sheets of the workbook opened last.
Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        Private ReadOnly _workbooks As New Workbooks(Me)
        Friend ActiveWorkbook As Workbook

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return _workbooks
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return ActiveWorkbook.Sheets
            End Get
        End Property
    End Class

End Namespace
