' Plain stand-in for the Outlook host program: one contact, a line of the contacts file.
Namespace Microsoft.Office.Interop.Outlook

    Public Class ContactItem
        Public Property FullName As String = ""
        Public Property FirstName As String = ""
        Public Property LastName As String = ""
        Public Property MobileTelephoneNumber As String = ""
        Public Property Email1Address As String = ""
    End Class

End Namespace
