' Lets the user choose a file in an open-file dialog and copies its full path into
' TextBoxFullPath; any error is shown to the user and passed to StoreError.
Imports System.Data.Odbc
Imports System.IO

Partial Public Class FrmText
    Inherits System.Windows.Forms.Form

    Private Sub ButtonBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowse.Click
        On Error GoTo errhand
        Dim fdlg As New OpenFileDialog()
        fdlg.Title = "C# Corner Open File Dialog"
        fdlg.InitialDirectory = "c:\"
        fdlg.Filter = "All files (*.*)|*.*|All files (*.*)|*.*"
        ' FilterIndex is 1-based, so 2 selects the second entry; both entries match all files.
        fdlg.FilterIndex = 2
        fdlg.RestoreDirectory = True
        ' If the dialog is cancelled, the existing path is left unchanged.
        If fdlg.ShowDialog() = DialogResult.OK Then
            TextBoxFullPath.Text = fdlg.FileName
        End If
        ' Without this exit, a successful run would fall through into the error handler.
        Exit Sub
errhand:
        MessageBox.Show(Err.Description)
        StoreError("<ButtonBrowse/frmtext> " & Err.Description)
    End Sub

End Class
