' Provides event handlers for the send form. They check message text before opening the
' personalization panel, open the phonebook form, keep a scheduled date and time from falling
' before now, and fill a group tree from the phonebook XML file. The shared boolDTPicker flag
' stops the date handler from running again when it resets the date itself.
Option Explicit On

Partial Public Class FrmSend
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButtonPersonalize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonPersonalize.Click
        ' Whitespace-only text counts as empty, so the panel never opens without a body to
        ' personalize.
        If Trim(TextBoxMsg.Text) = "" Then MsgBox("Fill body message before proceeding", MsgBoxStyle.Exclamation, "Error") : TextBoxMsg.Focus() : Return
        ' The body stays locked while the prefix panel is shown.
        TextBoxMsg.Enabled = False
        groupboxlenght.Enabled = True
        groupboxlenght.Visible = True
        groupboxlenght.Show()
        Txtprefixe.Focus()
    End Sub
    Private Sub PictureBoxPhoneBool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Closing first means Show brings the phonebook up again whether or not it was already
        ' open.
        FrmPhonebook.Close() : FrmPhonebook.Show()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FrmPhonebook.Show()
    End Sub

    Private Sub ComboHours_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboHours.SelectedIndexChanged
        If DTPicker.Value.Date = Now.Date Then
            ' This check runs only for today's date, so a past hour is allowed on future days. For
            ' example, choosing 9 at 14:20 today resets the hour to 14.
            If CInt(ComboHours.Text) < Hour(Now) Then
                MsgBox("Hour value must be greater then NOW!")
                ComboHours.Text = Now.Hour.ToString
            End If
        End If
    End Sub

    Private Sub ComboMinutes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboMinutes.SelectedIndexChanged
        If DTPicker.Value.Date = Now.Date And CInt(ComboHours.Text) >= Now.Hour Then
            ' Minutes matter only when the chosen hour is the current one. For example, picking 10
            ' at 14:20 with hour 14 gives 20.
            If (CInt(ComboMinutes.Text) < Minute(Now)) And (CInt(ComboHours.Text) = Hour(Now)) Then
                MsgBox("Minutes value must be greater then NOW!")
                ComboMinutes.Items.Add(Now.Minute)
                ComboMinutes.Text = Now.Minute.ToString
            End If
        End If
    End Sub
    Private Sub DTPicker_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DTPicker.TextChanged
        ' Setting DTPicker.Value below fires TextChanged again, and this flag ends that nested
        ' call.
        If boolDTPicker = True Then Return

        If DTPicker.Value.Date < Now.Date And DTPicker.Enabled = True Then
            MsgBox("You must choose a date greater or equal to today!", MsgBoxStyle.Information, "Wrong Date chosen...")
            boolDTPicker = True
            DTPicker.Value = Now.Date
            boolDTPicker = False
        End If
    End Sub

    Private Sub ToolStripButtonSendtoGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonSendtoGroup.Click
        On Error GoTo errhandler
        Dim XDoc As New Xml.XmlDocument
        ' With no resolver, external DTDs and entities referenced by the file are not fetched.
        XDoc.XmlResolver = Nothing
        Panelgr.BringToFront()

        XDoc.Load(strPhoneBookPath)

        trGroups.Nodes.Clear()
        trGroups.BeginUpdate()

        ' FreeContacts takes index 0, which is why the group counter i starts at 1.
        trGroups.Nodes.Add("FreeContacts")

        Dim i As Int16 = 1
        For Each item As Xml.XmlNode In XDoc.DocumentElement.Item("Groups").ChildNodes
            trGroups.Nodes.Add(item.Name)
            For Each CNode As Xml.XmlNode In XDoc.DocumentElement.Item("Groups").Item(item.Name).ChildNodes
                ' Child nodes whose names contain "Counter" are not shown as contacts.
                If Not CNode.Name.Contains("Counter") Then
                    trGroups.Nodes(i).Nodes.Add(CNode.Name)
                End If
            Next
            i += 1
        Next
        trGroups.EndUpdate()
        Panelgr.Visible = True
        Exit Sub
errhandler:
        ' The tree is released from BeginUpdate before reporting, so it still repaints after a
        ' load error.
        trGroups.EndUpdate()
        MessageBox.Show(Err.Description)
        StoreError("<ToolStripButtonSendtoGroup_Click/frmsend> " & Err.Description)
        Exit Sub

    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Panelgr.Visible = False
    End Sub
End Class
