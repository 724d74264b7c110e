' Plain stand-in for the Outlook host program: the session, which hands out the contacts folder.
Namespace Microsoft.Office.Interop.Outlook

    Public Enum OlDefaultFolders
        olFolderContacts
    End Enum

    Public Class [NameSpace]
        Public Function GetDefaultFolder(FolderType As OlDefaultFolders) As MAPIFolder
            Return New MAPIFolder()
        End Function
    End Class

End Namespace
