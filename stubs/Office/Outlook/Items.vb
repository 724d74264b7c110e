' Plain stand-in for the Outlook host program: the contacts of a folder, 1-based.
Namespace Microsoft.Office.Interop.Outlook

    Public Class Items
        Private ReadOnly _contacts As List(Of ContactItem)

        Friend Sub New(contacts As List(Of ContactItem))
            _contacts = contacts
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _contacts.Count
            End Get
        End Property

        Public Function Item(Index As Integer) As Object
            Return _contacts(Index - 1)
        End Function

        ''' <summary>
        ''' The first contact matching a filter of the form [Property]='value' (property name in
        ''' any case, '' for a quote inside the value), or Nothing when none does.
        ''' </summary>
        Public Function Find(Filter As String) As Object
            Dim propertyName As String = Filter.Substring(Filter.IndexOf("["c) + 1, Filter.IndexOf("]"c) - Filter.IndexOf("["c) - 1)
            Dim start As Integer = Filter.IndexOf("'"c) + 1
            Dim value As String = Filter.Substring(start, Filter.LastIndexOf("'"c) - start).Replace("''", "'")
            For Each contact As ContactItem In _contacts
                If CStr(CallByName(contact, propertyName, CallType.Get)) = value Then Return contact
            Next
            Return Nothing
        End Function
    End Class

End Namespace
