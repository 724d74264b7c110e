''' <summary>
''' Moves data from an older installation by copying its XML files into the Files folder beside the
''' running program. The browse button takes the old program's exe and keeps only its folder in
''' TextBoxFullPath. Each import handler builds &lt;folder&gt;\Files\&lt;name&gt;.xml from that
''' folder, deletes the current copy under Application.StartupPath\Files when the old file exists,
''' and copies the old file in. butImportOldData runs the handler for each ticked box in a fixed
''' order: phonebook, account, history, outbox, quick/exclude, template, rules. It then reads
''' boolImportFailed, which a handler's error path sets, to decide whether to report success, and
''' closes the form.
''' </summary>
Public Class FrmOldTellera

    Dim CLSEVENT As New ClassEvents
    Dim sFileName As String
    Dim FstRow As String
    Dim strSep As String
    Dim strline As String
    Dim srFileReader As System.IO.StreamReader
    Dim arrFR As Object
    Dim arrDATA As Object
    Dim strArray As Object
    Dim cntcol As Object
    Dim i As Object
    Dim j As Object
    Dim cntcontacts As Long
    Dim strFormat As String
    Dim strF As String
    ''' <summary>
    ''' Reset to False by butImportOldData before it runs the chosen handlers, and set to True in
    ''' the error_handler of each import handler, so one failed item among several is enough to
    ''' suppress the success message.
    ''' </summary>
    Dim boolImportFailed As Boolean

#Region "buttons behaviors"

    Private Sub cmdbrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdbrowse.Click
        On Error GoTo error_handler
        Dim OpenFile As New OpenFileDialog
        OpenFile.Title = "C# Corner Open File Dialog"
        OpenFile.InitialDirectory = "c:\"
        ' The All files choice still lets any file be picked, which is why the extension is tested
        ' again after the dialog returns.
        OpenFile.Filter = "EXE file (*.exe)|*.exe|All files (*.*)|*.*"
        OpenFile.FilterIndex = 1
        OpenFile.RestoreDirectory = True

        If OpenFile.ShowDialog() = DialogResult.OK Then

            ' Compares the last four characters after lowercasing, so "TELLERA.EXE" passes as well
            ' as "tellera.exe". Any other choice shows the message and leaves TextBoxFullPath as
            ' it was.
            If LCase(OpenFile.FileName.Substring(Len(OpenFile.FileName) - 4, 4)) <> ".exe" Then
                MsgBox("You must choose the OLD TELLERA.exe to import its Files!")
            Else
                ' Keeps only the folder. For example, "C:\Old\TELLERA.exe" has length 14 and file name
                ' "TELLERA.exe" has length 7, so 14 - 7 - 1 = 6 leaves "C:\Old". The -1 drops the
                ' separating backslash.
                TextBoxFullPath.Text = OpenFile.FileName.Substring(0, Len(OpenFile.FileName) - Len(OpenFile.SafeFileName) - 1)
            End If
        End If
        Exit Sub
error_handler:
        ' Any exception raised in the dialog or the path slicing lands here. The message is shown
        ' and also passed to StoreError with a tag naming the handler.
        MessageBox.Show(Err.Description)
        StoreError("<ButtonBrowse/frmoldems> " & Err.Description)
    End Sub
   
    ''' <summary>
    ''' Expects the chosen folder to hold Files\PhoneBook.xml and Files\groups.xml. Both are
    ''' replaced in this installation, phonebook first. An error jumps to error_handler, which skips
    ''' every remaining step.
    ''' </summary>
    Private Sub cmdimportphonebook_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdimportphonebook.Click
        Me.Cursor = Cursors.WaitCursor
        On Error GoTo error_handler
        ' An empty path stops here without touching any file, and the wait cursor set above is put
        ' back.
        If TextBoxFullPath.Text = "" Then
            MsgBox("please put the path of the file you want to import")
            Me.Cursor = Cursors.Arrow
        Else
            Label1.Text = "Please wait while importing your Phonebook's Data..."
            ' Lets the form repaint the new label text before the copies, which run on the UI
            ' thread and block it until they finish.
            Application.DoEvents()
            Dim strDest2, strDest5, strPathOld2, strOldFile As String
            strOldFile = TextBoxFullPath.Text & "\Files" & "\" & "groups.xml"
            strPathOld2 = TextBoxFullPath.Text & "\Files" & "\" & "PhoneBook.xml"
            strDest2 = TextBoxFullPath.Text & "\Files"
            ' GetDirectoryName drops the last segment, so for "C:\Old\Files" it tests "C:\Old",
            ' the chosen folder itself rather than its Files subfolder. When that folder is
            ' missing, nothing is deleted or copied and no error is raised.
            If (System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(strDest2))) Then
                strDest5 = System.Windows.Forms.Application.StartupPath & "\Files" & "\" & "PhoneBook.xml"
                ' File.Delete does not throw when the file is absent. Deleting first is needed
                ' because CopyFile without the overwrite flag throws if the destination exists.
                ' The current file is deleted only when the old one is there to replace it, here
                ' and in the handlers below.
                If (System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(strDest5))) And System.IO.File.Exists(strPathOld2) Then
                    System.IO.File.Delete(strDest5)
                End If
                ' If the old PhoneBook.xml is absent, CopyFile throws and control goes to
                ' error_handler. The current file stays in place because the delete above was
                ' skipped.
                My.Computer.FileSystem.CopyFile(strPathOld2, System.Windows.Forms.Application.StartupPath & "\Files" & "\" & "PhoneBook.xml")
                strDest5 = System.Windows.Forms.Application.StartupPath & "\Files" & "\" & "groups.xml"
                If (System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(strDest5))) And System.IO.File.Exists(strOldFile) Then
                    System.IO.File.Delete(strDest5)
                End If
                My.Computer.FileSystem.CopyFile(strOldFile, System.Windows.Forms.Application.StartupPath & "\Files" & "\" & "groups.xml")
            End If
            ' On success the arrow cursor returns here. butImportOldData sets the default cursor
            ' again after all handlers, whichever path they took.
            Me.Cursor = Cursors.Arrow
        End If
        Exit Sub
error_handler:
        MessageBox.Show(Err.Description)
        StoreError("<cmdimportphonebook_Click/frmoldems> " & Err.Description)
        ' Read by butImportOldData once every selected handler has run.
        boolImportFailed = True
    End Sub

    Private Sub cmdimportoutbox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdimportoutbox.Click
        On Error GoTo error_handler
        If TextBoxFullPath.Text = "" Then
            MsgBox("please put the path of the file you want to import")
            Me.Cursor = Cursors.Arrow
        Else
            Label1.Text = "Please wait while importing your SmsOutbox's Data..."
            Application.DoEvents()
            Dim strDest2, strDest5, strOldFile As String
            ' Same sequence as the phonebook import, for the single file SmsOutbox.xml: the
            ' current copy is deleted only when the old one exists, then the old one is copied in.
            strOldFile = TextBoxFullPath.Text & "\Files" & "\" & "SmsOutbox.xml"
            strDest2 = TextBoxFullPath.Text & "\Files"
            If (System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(strDest2))) Then
                strDest5 = System.Windows.Forms.Application.StartupPath & "\Files" & "\" & "SmsOutbox.xml"
                If (System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(strDest5))) And System.IO.File.Exists(strOldFile) Then
                    System.IO.File.Delete(strDest5)
                End If
                ' A missing old SmsOutbox.xml makes CopyFile throw, which marks the import failed
                ' and keeps the current outbox file.
                My.Computer.FileSystem.CopyFile(strOldFile, System.Windows.Forms.Application.StartupPath & "\Files" & "\" & "SmsOutbox.xml")
            End If
            Me.Cursor = Cursors.Arrow
        End If
        Exit Sub
error_handler:
        MessageBox.Show(Err.Description)
        StoreError("<cmdimportoutbox_Click/frmoldems> " & Err.Description)
        boolImportFailed = True
    End Sub

    Private Sub cmdimportsmshistory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdimportsmshistory.Click
        Me.Cursor = Cursors.WaitCursor
        On Error GoTo error_handler
        Me.Cursor = Cursors.WaitCursor
        On Error GoTo error_handler
        If TextBoxFullPath.Text = "" Then
            MsgBox("please put the path of the file you want to import")
            Me.Cursor = Cursors.Arrow
        Else
            Label1.Text = "Please wait while importing your History's Data..."
            Application.DoEvents()
            Dim strDest2, strDest5, strOldFile As String
            ' SmsHistory.xml goes through the same check, delete and copy steps as the other
            ' files.
            strOldFile = TextBoxFullPath.Text & "\Files" & "\" & "SmsHistory.xml"
            strDest2 = TextBoxFullPath.Text & "\Files"
            If (System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(strDest2))) Then
                strDest5 = System.Windows.Forms.Application.StartupPath & "\Files" & "\" & "SmsHistory.xml"
                If (System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(strDest5))) And System.IO.File.Exists(strOldFile) Then
                    System.IO.File.Delete(strDest5)
                End If
                My.Computer.FileSystem.CopyFile(strOldFile, System.Windows.Forms.Application.StartupPath & "\Files" & "\" & "SmsHistory.xml")
            End If
            Me.Cursor = Cursors.Arrow
        End If
        Exit Sub
error_handler:
        MessageBox.Show(Err.Description)
        StoreError("<cmdimportsmshistory_Click/frmoldems> " & Err.Description)
        boolImportFailed = True
    End Sub

#End Region

#Region "events"

    ''' <summary>
    ''' Applies the colour scheme chosen by global flags. If both flags are set, both methods run
    ''' and OriginalBlue runs last.
    ''' </summary>
    Private Sub FrmOldTellera_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If boolGreyDesign = True Then
            SilverGrey()
        End If
        If boolOriginalDesign = True Then
            OriginalBlue()
        End If
    End Sub

    ''' <summary>
    ''' Copies Files\QuickExclude.xml, which holds the quick list and the exclude list. This runs
    ''' when the Quick List or the Exclude box is ticked.
    ''' </summary>
    Private Sub cmdquicklist_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdquicklist.Click
        On Error GoTo error_handler
        Me.Cursor = Cursors.WaitCursor
        On Error GoTo error_handler
        If TextBoxFullPath.Text = "" Then
            MsgBox("please put the path of the file you want to import")
            Me.Cursor = Cursors.Arrow
        Else
            Label1.Text = "Please wait while importing your QuickExclude's Data..."
            Application.DoEvents()
            Dim strDest2, strDest5, strOldFile As String
            ' One file carries both the quick list and the exclude list, so either checkbox leads
            ' to this single copy.
            strOldFile = TextBoxFullPath.Text & "\Files" & "\" & "QuickExclude.xml"
            strDest2 = TextBoxFullPath.Text & "\Files"
            If (System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(strDest2))) Then
                strDest5 = System.Windows.Forms.Application.StartupPath & "\Files" & "\" & "QuickExclude.xml"
                If (System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(strDest5))) And System.IO.File.Exists(strOldFile) Then
                    System.IO.File.Delete(strDest5)
                End If
                My.Computer.FileSystem.CopyFile(strOldFile, System.Windows.Forms.Application.StartupPath & "\Files" & "\" & "QuickExclude.xml")
            End If
            Me.Cursor = Cursors.Arrow
        End If
        Exit Sub
error_handler:
        MessageBox.Show(Err.Description)
        StoreError("<cmdquicklist_Click/frmoldems> " & Err.Description)
        boolImportFailed = True
    End Sub

    Private Sub cmdaccount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdaccount.Click
        Me.Cursor = Cursors.WaitCursor
        On Error GoTo error_handler
        If TextBoxFullPath.Text = "" Then
            MsgBox("please put the path of the file you want to import")
            Me.Cursor = Cursors.Arrow
        Else
            Label1.Text = "Please wait while importing your Account's Data..."
            Application.DoEvents()
            Dim strDest2, strDest5, strOldFile As String
            ' Account.xml is copied with the same delete-then-copy steps. A missing old file
            ' throws at CopyFile and marks the import failed.
            strOldFile = TextBoxFullPath.Text & "\Files" & "\" & "Account.xml"
            strDest2 = TextBoxFullPath.Text & "\Files"
            If (System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(strDest2))) Then
                strDest5 = System.Windows.Forms.Application.StartupPath & "\Files" & "\" & "Account.xml"
                If (System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(strDest5))) And System.IO.File.Exists(strOldFile) Then
                    System.IO.File.Delete(strDest5)
                End If
                My.Computer.FileSystem.CopyFile(strOldFile, System.Windows.Forms.Application.StartupPath & "\Files" & "\" & "Account.xml")
            End If
            Me.Cursor = Cursors.Arrow
        End If
        Exit Sub
error_handler:
        MessageBox.Show(Err.Description)
        StoreError("<cmdaccount_Click/frmoldems> " & Err.Description)
        boolImportFailed = True
    End Sub

    Private Sub cmdtemplate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdtemplate.Click
        On Error GoTo error_handler
        Me.Cursor = Cursors.WaitCursor
        On Error GoTo error_handler
        If TextBoxFullPath.Text = "" Then
            MsgBox("please put the path of the file you want to import")
            Me.Cursor = Cursors.Arrow
        Else
            Label1.Text = "Please wait while importing your Template's Data..."
            Application.DoEvents()
            Dim strDest2, strDest5, strOldFile As String
            ' The template checkbox maps to TemplateMessage.xml, not a file named after the
            ' checkbox.
            strOldFile = TextBoxFullPath.Text & "\Files" & "\" & "TemplateMessage.xml"
            strDest2 = TextBoxFullPath.Text & "\Files"
            If (System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(strDest2))) Then
                strDest5 = System.Windows.Forms.Application.StartupPath & "\Files" & "\" & "TemplateMessage.xml"
                If (System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(strDest5))) And System.IO.File.Exists(strOldFile) Then
                    System.IO.File.Delete(strDest5)
                End If
                My.Computer.FileSystem.CopyFile(strOldFile, System.Windows.Forms.Application.StartupPath & "\Files" & "\" & "TemplateMessage.xml")
            End If
            Me.Cursor = Cursors.Arrow
        End If
        Exit Sub
error_handler:
        MessageBox.Show(Err.Description)
        StoreError("<cmdtemplate_Click/frmoldems> " & Err.Description)
        boolImportFailed = True
    End Sub

    ''' <summary>
    ''' This handles the ChKRules checkbox click itself. Every click on the box, ticking or
    ''' unticking, copies Rules.xml at once, whatever the resulting check state.
    ''' </summary>
    Private Sub cmdRules_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChKRules.Click
        On Error GoTo error_handler
        Me.Cursor = Cursors.WaitCursor
        On Error GoTo error_handler
        If TextBoxFullPath.Text = "" Then
            MsgBox("please put the path of the file you want to import")
            Me.Cursor = Cursors.Arrow
        Else
            Label1.Text = "Please wait while importing your Rules's Data..."
            Application.DoEvents()
            Dim strDest2, strDest5, strOldFile As String
            strOldFile = TextBoxFullPath.Text & "\Files" & "\" & "Rules.xml"
            strDest2 = TextBoxFullPath.Text & "\Files"
            If (System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(strDest2))) Then
                strDest5 = System.Windows.Forms.Application.StartupPath & "\Files" & "\" & "Rules.xml"
                If (System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(strDest5))) And System.IO.File.Exists(strOldFile) Then
                    System.IO.File.Delete(strDest5)
                End If
                My.Computer.FileSystem.CopyFile(strOldFile, System.Windows.Forms.Application.StartupPath & "\Files" & "\" & "Rules.xml")
            End If
            Me.Cursor = Cursors.Arrow
        End If
        Exit Sub
error_handler:
        MessageBox.Show(Err.Description)
        StoreError("<cmdRules_Click/frmoldems> " & Err.Description)
        boolImportFailed = True
    End Sub
     

    Private Sub butImportOldData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butImportOldData.Click
        ' In VB, a String compared with Nothing is also True for "", so an empty path box is
        ' rejected here just as a click with no box ticked is.
        If (chkAccount.Checked = False And chkExclude.Checked = False And chkHistory.Checked = False And chkOutbox.Checked = False And chkPhonebook.Checked = False And chkQuickList.Checked = False And template.Checked = False And ChKRules.Checked = False) Or (TextBoxFullPath.Text = Nothing) Then
            MsgBox("You must select a File to import from!")
        Else
            ' Moves the status label before showing it. pbOldTELLERA goes from 0 straight to 100
            ' below, since the handlers report no progress of their own.
            Label1.Location = New System.Drawing.Point(15, 42)
            Me.Cursor = Cursors.WaitCursor
            pbOldTELLERA.Value = 0
            Label1.Visible = True
            ' Each handler has its own error_handler, so a failed item does not stop the later
            ' ones. A handler that fails marks the import failed, and the success message is then
            ' left out.
            boolImportFailed = False
            If chkPhonebook.Checked Then
                ' The handlers do not use sender or e; passing this click's arguments only
                ' satisfies their signatures.
                Call cmdimportphonebook_Click(sender, e)
            End If
            If chkAccount.Checked Then
                Call cmdaccount_Click(sender, e)
            End If
            If chkHistory.Checked Then
                Call cmdimportsmshistory_Click(sender, e)
            End If
            If chkOutbox.Checked Then
                Call cmdimportoutbox_Click(sender, e)
            End If
            ' The combined test copies QuickExclude.xml once even when both boxes are ticked.
            If chkQuickList.Checked Or chkExclude.Checked Then
                Call cmdquicklist_Click(sender, e)
            End If
            If template.Checked Then
                Call cmdtemplate_Click(sender, e)
            End If
            If ChKRules.Checked Then
                ' Because cmdRules_Click also handles ChKRules.Click, Rules.xml may already have
                ' been copied when the box was ticked. Calling it again repeats the delete and
                ' copy from the same source.
                Call cmdRules_Click(sender, e)
            End If

            Me.Cursor = Cursors.Default
            ' The path is cleared after all handlers have used it, because every handler rebuilds
            ' its source path from TextBoxFullPath.
            TextBoxFullPath.Text = ""
            Label1.Visible = False
            pbOldTELLERA.Value = 100
            If boolImportFailed = False Then MsgBox("Data Imported Successfully!")
            ' The shared flag boololdTelleraOpened is cleared and the form is disposed, which
            ' closes it. This runs only after the validation above has passed, so a rejected click
            ' leaves the form open.
            boololdTelleraOpened = False
            Me.Dispose()
        End If
    End Sub

#End Region

End Class
