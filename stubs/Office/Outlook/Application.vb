' Plain stand-in for the Outlook host program, no Outlook or COM: its one session reads the
' default contacts folder from a CSV file (see MAPIFolder).
Namespace Microsoft.Office.Interop.Outlook

    Public Class Application
        Private ReadOnly _session As New [NameSpace]()

        Public ReadOnly Property Session As [NameSpace]
            Get
                Return _session
            End Get
        End Property
    End Class

End Namespace
