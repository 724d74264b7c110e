' Plain stand-in for the Excel host program: one sheet, known by its name.
Namespace Microsoft.Office.Interop.Excel

    Public Class Worksheet
        Private ReadOnly _name As String

        Friend Sub New(name As String)
            _name = name
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property
    End Class

End Namespace
