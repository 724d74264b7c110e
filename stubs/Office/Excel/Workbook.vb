' Plain stand-in for the Excel host program: a workbook opened by Workbooks.Open.
Namespace Microsoft.Office.Interop.Excel

    Public Class Workbook
        Private ReadOnly _application As Application
        Friend ReadOnly Sheets As Sheets

        Friend Sub New(application As Application, sheetNames As IEnumerable(Of String))
            _application = application
            Sheets = New Sheets(sheetNames.Select(Function(n) New Worksheet(n)).ToList())
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return _application
            End Get
        End Property
    End Class

End Namespace
