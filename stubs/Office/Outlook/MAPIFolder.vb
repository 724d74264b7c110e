' Plain stand-in for the Outlook host program: the contacts folder is the CSV file named by the
' environment variable OUTLOOK_CONTACTS, by default outlook-contacts.csv in the user's home
' folder. Its first line names the columns, in any order: FullName, FirstName, LastName,
' MobileTelephoneNumber, Email1Address. Fields may be quoted; a missing column reads as "".
Namespace Microsoft.Office.Interop.Outlook

    Public Class MAPIFolder
        Private Shared ReadOnly Property ContactsFile As String
            Get
                Dim path As String = Environment.GetEnvironmentVariable("OUTLOOK_CONTACTS")
                If String.IsNullOrEmpty(path) Then
                    path = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "outlook-contacts.csv")
                End If
                Return path
            End Get
        End Property

        ''' <summary>The file's contacts as it holds them now, read at each call.</summary>
        Public ReadOnly Property Items As Items
            Get
                Dim contacts As New List(Of ContactItem)
                Using parser As New TextFieldParser(ContactsFile)
                    parser.SetDelimiters(",")
                    Dim header As String() = parser.ReadFields()
                    While Not parser.EndOfData
                        Dim fields As String() = parser.ReadFields()
                        Dim contact As New ContactItem()
                        For c As Integer = 0 To Math.Min(header.Length, fields.Length) - 1
                            Select Case header(c).Trim().ToLowerInvariant()
                                Case "fullname" : contact.FullName = fields(c)
                                Case "firstname" : contact.FirstName = fields(c)
                                Case "lastname" : contact.LastName = fields(c)
                                Case "mobiletelephonenumber" : contact.MobileTelephoneNumber = fields(c)
                                Case "email1address" : contact.Email1Address = fields(c)
                            End Select
                        Next
                        contacts.Add(contact)
                    End While
                End Using
                Return New Items(contacts)
            End Get
        End Property
    End Class

End Namespace
