Imports System.Xml

Partial Public Class FrmSend
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends now or as scheduled through sendSMS, which reports on FrmProgressBar; the flash choice
    ''' is applied again because every edit of the message resets smstype.
    ''' </summary>
    Private Sub ToolStripButtonSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonSend.Click
        If CheckBoxFlash.Checked Then CheckBoxFlash_CheckedChanged(CheckBoxFlash, e)
        FrmProgressBar.Show()
        sendSMS()
    End Sub

    Private Sub ToolStripButtonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonClear.Click
        ListViewSendToMobiles.Items.Clear()
        TextBoxMobile.Clear()
        TextBoxMsg.Clear()
        LabelCountMobilesInLIst.Text = "0 Mobile(s)"
        ToolStripButtonSend.Enabled = False
    End Sub

    Private Sub ToolStripButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonClose.Click
        Me.Close()
    End Sub

    Private Sub FrmSend_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        boolFormSendLoaded = False
        boolpersonalize = False
        booloutboxtoformsend = False
    End Sub

#Region "Numbers"

    ''' <summary>
    ''' Adds one number unless it is listed already or excluded for all senders or for the chosen
    ''' sender ID (QuickExclude.xml ExcludeList). Returns False when it is not added.
    ''' </summary>
    Private Function AddMobile(ByVal strMobile As String, Optional ByVal FN As String = "", Optional ByVal LN As String = "", Optional ByVal Gender As String = "", Optional ByVal Title As String = "") As Boolean
        If strMobile = "" Then Return False
        For Each li As ListViewItem In ListViewSendToMobiles.Items
            If li.Text = strMobile Then Return False
        Next
        If My.Computer.FileSystem.FileExists(strQuickExclude) Then
            For Each xe As XElement In XDocument.Load(CStr(strQuickExclude)).Root.Elements("ExcludeList").Elements("Contact")
                If xe.@Mobile = strMobile And (xe.@SenderID = "All" Or xe.@SenderID = ComboBoxSenderID.Text) Then Return False
            Next
        End If
        ListViewSendToMobiles.Items.Add(New ListViewItem(New String() {strMobile, FN, LN, Gender, Title}))
        LabelCountMobilesInLIst.Text = ListViewSendToMobiles.Items.Count & " Mobile(s)"
        If TextBoxMsg.Text <> "" And ComboBoxSenderID.Text <> "" Then ToolStripButtonSend.Enabled = True : ToolStripButtonOutbox.Enabled = True
        Return True
    End Function

    ''' <summary>Adds the contacts of a phonebook section (FreeContacts or Groups/group/subgroup).</summary>
    Private Sub AddContacts(ByVal section As XElement)
        If section Is Nothing Then Return
        For Each xe As XElement In section.Elements("Contact")
            AddMobile(CheckMobileRules(xe.@Mobile), xe.@FN, xe.@LN, xe.@Gender, xe.@Title)
        Next
    End Sub

    ''' <summary>
    ''' Adds the comma-separated numbers typed in TextBoxMobile after the mobile rules of Rules.xml;
    ''' the numbers the rules reject stay in the box.
    ''' </summary>
    Private Sub AddTypedMobiles()
        Dim strRejected As String = ""
        For Each strNumber As String In Split(TextBoxMobile.Text, ",")
            If Trim(strNumber) = "" Then Continue For
            Dim strMobile As String = CheckMobileRules(strNumber)
            If strMobile = "" Then strRejected &= "," & Trim(strNumber) Else AddMobile(strMobile)
        Next
        TextBoxMobile.Text = Mid(strRejected, 2)
        If strRejected <> "" Then MsgBox("Invalid mobile number(s): " & Mid(strRejected, 2), MsgBoxStyle.Exclamation, "Mobile rules")
    End Sub

    Private Sub TextBoxMobile_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxMobile.KeyPress
        If e.KeyChar = ChrW(13) Then e.Handled = True : AddTypedMobiles()
    End Sub

    Private Sub TextBoxMobile_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxMobile.LostFocus
        If TextBoxMobile.Text <> "" Then AddTypedMobiles()
    End Sub

    ''' <summary>A sub-group of a Phonebook menu group adds that sub-group's contacts.</summary>
    Private Sub GroupToolStripMenuItem_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Group1ToolStripMenuItem.DropDownItemClicked, Group2ToolStripMenuItem.DropDownItemClicked, Group3ToolStripMenuItem.DropDownItemClicked, Group4ToolStripMenuItem.DropDownItemClicked, Group5ToolStripMenuItem.DropDownItemClicked, Group6ToolStripMenuItem.DropDownItemClicked, Group7ToolStripMenuItem.DropDownItemClicked, Group8ToolStripMenuItem.DropDownItemClicked
        Try
            AddContacts(XDocument.Load(strPhoneBookPath).Root.Element("Groups").Element(CType(sender, ToolStripMenuItem).Text).Element(e.ClickedItem.Text))
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            StoreError("<GroupToolStripMenuItem_DropDownItemClicked/frmsend> " & ex.Message)
        End Try
    End Sub

    ''' <summary>Adds the contacts of the ticked FreeContacts node and sub-groups, then hides the panel.</summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Try
            Dim xPhonebook As XElement = XDocument.Load(strPhoneBookPath).Root
            For Each nGroup As TreeNode In trGroups.Nodes
                If nGroup.Index = 0 Then
                    If nGroup.Checked Then AddContacts(xPhonebook.Element("FreeContacts"))
                    Continue For
                End If
                For Each nSub As TreeNode In nGroup.Nodes
                    If nSub.Checked Then AddContacts(xPhonebook.Element("Groups").Element(nGroup.Text).Element(nSub.Text))
                Next
            Next
            Panelgr.Visible = False
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            StoreError("<ButtonOK_Click/frmsend> " & ex.Message)
        End Try
    End Sub

    Private Sub CheckBoxSplitMessagePerMobiles_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSplitMessagePerMobiles.CheckedChanged
        ComboBoxNbMobilesPerMessage.Enabled = CheckBoxSplitMessagePerMobiles.Checked
    End Sub

    ''' <summary>Digits only, from 1 to 10000 mobiles a message (Fill_Message divides by it).</summary>
    Private Sub ComboBoxNbMobilesPerMessage_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxNbMobilesPerMessage.TextChanged
        Dim strClean As String = New String(ComboBoxNbMobilesPerMessage.Text.Where(Function(c) Char.IsDigit(c)).ToArray())
        If strClean <> "" AndAlso (Val(strClean) = 0 Or Val(strClean) > 10000) Then strClean = "10000"
        If strClean <> ComboBoxNbMobilesPerMessage.Text Then ComboBoxNbMobilesPerMessage.Text = strClean
    End Sub

    ''' <summary>Shows the opt-out number (the originator id of the chosen sender ID) at the end of the message.</summary>
    Private Sub BtnAddOptOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAddOptOut.Click
        Dim strId As String = getUserId()
        If strId = "" Then MsgBox("No opt-out number for the sender ID " & ComboBoxSenderID.Text & ".", MsgBoxStyle.Exclamation) : Return
        TextBoxMsg.Text = TextBoxMsg.Text & " OptOut:" & strId
    End Sub

#End Region

#Region "Message type and schedule"

    Private Sub CheckBoxFlash_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxFlash.CheckedChanged
        If CheckBoxFlash.Checked And (smstype = "Normal" Or smstype = "Arabic") Then smstype = smstype & "Flash"
        If Not CheckBoxFlash.Checked Then smstype = Replace(smstype, "Flash", "")
    End Sub

    ''' <summary>The script chosen by hand: direction, type and the one-message limit (160 Latin, 70 Arabic).</summary>
    Private Sub RadioButtonLatin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonLatin.CheckedChanged, RadioButtonArabic.CheckedChanged
        Dim boolArabic As Boolean = RadioButtonArabic.Checked
        TextBoxMsg.RightToLeft = If(boolArabic, Windows.Forms.RightToLeft.Yes, Windows.Forms.RightToLeft.No)
        If Len(TextBoxMsg.Text) > If(boolArabic, 70, 160) Then
            smstype = If(boolArabic, "LongArabic", "Long")
        Else
            smstype = If(boolArabic, "Arabic", "Normal") & If(CheckBoxFlash.Checked, "Flash", "")
            Label5.Text = Len(TextBoxMsg.Text) & "  Characters of " & If(boolArabic, 70, 160)
        End If
    End Sub

    Private Sub OptionSendLater_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionSendLater.CheckedChanged
        ComboBoxChoseSchedType.Enabled = OptionSendLater.Checked
        Panelsingle.Enabled = OptionSendLater.Checked And ComboBoxChoseSchedType.Text = "Single"
        PanelMulti.Enabled = OptionSendLater.Checked And ComboBoxChoseSchedType.Text = "Multi"
        PanelRecurrent.Enabled = OptionSendLater.Checked And ComboBoxChoseSchedType.Text = "Recurrent"
    End Sub

#End Region

#Region "Personalize lengths"

    Private Sub Txtprefixe_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txtprefixe.KeyPress, Txtfstname.KeyPress
        If Not Char.IsDigit(e.KeyChar) And e.KeyChar <> ChrW(8) Then e.Handled = True
    End Sub

    Private Sub Txtprefixe_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txtprefixe.TextChanged, Txtfstname.TextChanged, Txtlstname.TextChanged
        btnok.Enabled = IsNumeric(Txtprefixe.Text) And IsNumeric(Txtfstname.Text) And IsNumeric(Txtlstname.Text)
    End Sub

    ''' <summary>
    ''' Lengths given: the message is counted with the personal part (FrmPersonalize.Txtlenghtpersonnalise)
    ''' and FrmPersonalize opens to choose the titles and name parts.
    ''' </summary>
    Private Sub btnok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnok.Click
        groupboxlenght.Visible = False
        boolpersonalize = True
        FrmPersonalize.Txtlenghtpersonnalise.Text = Val(Txtprefixe.Text) + Val(Txtfstname.Text) + Val(Txtlstname.Text)
        FrmPersonalize.Show()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        groupboxlenght.Visible = False
        TextBoxMsg.Enabled = True
    End Sub

#End Region

End Class
