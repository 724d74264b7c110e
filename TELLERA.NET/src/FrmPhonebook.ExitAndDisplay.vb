' Closes the phonebook form, deletes its two working files, resets boolCombonotNone, and sends the
' display button to displaycontacts.
Imports System.Windows.Forms

Partial Public Class FrmPhonebook
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Also handles Me.Disposed, so the cleanup runs however the form goes away.
    ''' </summary>
    Private Sub ButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonExit.Click, Me.Disposed
        On Error GoTo trap
        Me.Close()
        ' Each file is deleted only if present, so a missing file raises no error.
        If My.Computer.FileSystem.FileExists(CStr(strCommonInGroups)) Then
            Kill(CStr(strCommonInGroups))
        End If
        If My.Computer.FileSystem.FileExists(CStr(strCommonInGroupsTemp)) Then
            Kill(CStr(strCommonInGroupsTemp))
        End If
        boolCombonotNone = False
        Exit Sub
' An error skips the remaining cleanup, then is shown and logged through StoreError.
trap:
        MessageBox.Show(Err.Description)
        StoreError("<ButtonExit_Click/FrmPhonebook> " & Err.Description)
    End Sub

    '**************************************************************************************
    ':Setup following events.  All events call the displaycontacts sub
    Public Sub ButtonDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDisplay.Click
        displaycontacts()
    End Sub

End Class
