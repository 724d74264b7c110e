' Builds and saves an SMS template message as an XML element, with linked data-source variables
' stored as its children. Radio buttons in three parallel groups each open a setup form for one
' source type and hide PanelDB, while clicking a link-variable list shows PanelDB again and clears
' the source buttons. The finish handler loads the template file and, when either edit flag is
' set, removes the old element of the same name. It then chooses an SMS type, checks the schedule,
' and appends and saves the new element. Next it reloads the file, attaches one child per
' ListViewLinkVar row, saves again and resets both edit flags. Load applies the theme, gates the
' Finish button and fills the sender IDs from the account XML file.
Imports System.Xml
Imports System.Object


Partial Public Class FrmTemplate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' CheckedChanged fires both when a button is checked and when it is cleared. Only the change
    ''' to checked opens the text-source setup form and hides the source panel.
    ''' </summary>
    Private Sub RadioButtonText_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonText.CheckedChanged, RadioButton8.CheckedChanged, RadioButton16.CheckedChanged
        If Not CType(sender, RadioButton).Checked Then Exit Sub
        With FrmText
            .GroupBox1.Visible = False
            .Size = New System.Drawing.Size(647, 452)
            .Show()
        End With
        PanelDB.Visible = False
    End Sub

    Private Sub ListViewLinkVar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewLinkVar.Click, ListView8.Click, ListView3.Click
        ' Each cleared button that was checked raises its CheckedChanged handler. That handler
        ' returns at once when its button is cleared.
        PanelDB.Visible = True
        RadioButtonExcel.Checked = False
        RadioButtonAccess.Checked = False
        RadioButtonODBC.Checked = False
        RadioButtonOracle.Checked = False
        RadioButtonSQL.Checked = False
        RadioButtonText.Checked = False
        ' BringToFront raises the panel above any controls that overlap it, so it stays visible
        ' after the setup forms were shown.
        PanelDB.BringToFront()
    End Sub

    Private Sub TextBoxMaxLenght_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMaxLenght.TextChanged, TextBox5.TextChanged, TextBox1.TextChanged

        ' MaxLength 3 limits typing to three characters. The segment cap on the next lines can still
        ' lower the value.
        TextBoxMaxLenght.MaxLength = 3
        If TextBoxMaxLenght.Text = "" OrElse Not IsNumeric(TextBoxMaxLenght.Text) Then Exit Sub
        ' The cap is IntMaxNoOfSeq times 153. For example, if IntMaxNoOfSeq is 2, typing 400 is
        ' rewritten to 306. Empty or non-numeric text is left alone because CInt would fail on it.
        If CInt(TextBoxMaxLenght.Text) > (IntMaxNoOfSeq * 153) Then TextBoxMaxLenght.Text = IntMaxNoOfSeq * 153
    End Sub

    ''' <summary>
    ''' Each source handler follows the same pattern: it hides the setup form's GroupBox1 and gives
    ''' that form its own fixed size before showing it.
    ''' </summary>
    Private Sub RadioButtonSQL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonSQL.CheckedChanged, RadioButton13.CheckedChanged, RadioButton5.CheckedChanged
        If Not CType(sender, RadioButton).Checked Then Exit Sub
        With FrmSQL
            .GroupBox1.Visible = False
            .Size = New System.Drawing.Size(690, 695)
            .Show()
        End With
        PanelDB.Visible = False
    End Sub
    Private Sub RadioButtonOracle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonOracle.CheckedChanged, RadioButton12.CheckedChanged, RadioButton4.CheckedChanged
        If Not CType(sender, RadioButton).Checked Then Exit Sub
        With Frmoracle
            .GroupBox1.Visible = False
            .Size = New System.Drawing.Size(656, 525)
            .Show()
        End With
        PanelDB.Visible = False
    End Sub
    Private Sub RadioButtonODBC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonODBC.CheckedChanged, RadioButton11.CheckedChanged, RadioButton3.CheckedChanged
        If Not CType(sender, RadioButton).Checked Then Exit Sub
        With FrmODBC
            .GroupBox1.Visible = False
            .Size = New System.Drawing.Size(705, 630)
            .Show()
        End With
        PanelDB.Visible = False
    End Sub
    Private Sub RadioButtonExcel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonExcel.CheckedChanged, RadioButton15.CheckedChanged, RadioButton7.CheckedChanged
        If Not CType(sender, RadioButton).Checked Then Exit Sub
        With Frmexcel
            .GroupBox1.Visible = False
            .Size = New System.Drawing.Size(658, 500)
            .Show()
        End With
        PanelDB.Visible = False
    End Sub
    Private Sub RadioButtonAccess_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonAccess.CheckedChanged, RadioButton14.CheckedChanged, RadioButton6.CheckedChanged
        If Not CType(sender, RadioButton).Checked Then Exit Sub
        With FrmAccess
            .GroupBox1.Visible = False
            .Size = New System.Drawing.Size(688, 590)
            .Show()
        End With
        PanelDB.Visible = False
    End Sub

    Private Sub ButtonFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFinish.Click
        ' Any runtime error in this handler jumps to L0, which shows the error text and records it
        ' with StoreError. The form then stays open.
        On Error GoTo L0
        ' When the template file does not exist, nothing is written and no message appears.
        If My.Computer.FileSystem.FileExists(strTemplateMessage) Then
            Dim xmlDocTemplate As New XmlDocument
            ' With no resolver, Load does not fetch external resources such as DTDs referenced by
            ' the file.
            xmlDocTemplate.XmlResolver = Nothing
            xmlDocTemplate.Load(strTemplateMessage)
            If booleditTemplate = True Then
                Dim xmlElem As XmlElement
                For Each xmlElem In xmlDocTemplate.DocumentElement
                    ' The name is matched in the same form the new element gets below: trimmed,
                    ' with spaces turned into underscores. Saving an edit therefore replaces the
                    ' old template instead of adding a second one.
                    If xmlElem.LocalName = Replace(Trim(TextBoxMessageName.Text), " ", "_") Then
                        xmlElem.ParentNode.RemoveChild(xmlElem)
                    End If
                Next
            End If

            If booleditTemplateschedule = True Then
                Dim xmlElem As XmlElement
                For Each xmlElem In xmlDocTemplate.DocumentElement
                    If xmlElem.LocalName = Replace(Trim(TextBoxMessageName.Text), " ", "_") Then
                        xmlElem.ParentNode.RemoveChild(xmlElem)
                    End If
                Next
            End If

            ' Flash sets the type whatever the length. Without flash, Latin splits at 160
            ' characters and Arabic at 70, so a 161-character Latin message gives "Long" and a
            ' 70-character Arabic one gives "Arabic". If neither language button is checked,
            ' smstype keeps its earlier value.
            If CheckBoxFlash.Checked = True And RadioButtonLatin.Checked = True Then
                smstype = "NormalFlash"
            End If
            If CheckBoxFlash.Checked = True And RadioButtonArabic.Checked = True Then
                smstype = "ArabicFlash"
            End If

            If CheckBoxFlash.Checked = False And RadioButtonLatin.Checked = True And LenghtofMessageToSend <= 160 Then
                smstype = "Normal"
            End If

            If CheckBoxFlash.Checked = False And RadioButtonLatin.Checked = True And LenghtofMessageToSend > 160 Then
                smstype = "Long"
            End If

            If CheckBoxFlash.Checked = False And RadioButtonArabic.Checked = True And LenghtofMessageToSend <= 70 Then
                smstype = "Arabic"
            End If
            If CheckBoxFlash.Checked = False And RadioButtonArabic.Checked = True And LenghtofMessageToSend > 70 Then
                smstype = "LongArabic"
            End If

            Dim datscheduleDate As Date
            If ComboHour.Text <> "" And ComboMin.Text <> "" Then
                ' The string is converted implicitly to a Date. The schedule is checked only when
                ' both the hour and minute boxes hold text.
                datscheduleDate = DTPicker.Value.ToString("yyyy-MM-dd") & " " & ComboHour.Text & ":" & ComboMin.Text
                ' Both sides are fixed-width digit strings from year down to minute, so comparing
                ' them as text orders them by time. A schedule in the current minute is still
                ' accepted.
                If Date.Now.ToString("yyyyMMddHHmm") > datscheduleDate.ToString("yyyyMMddHHmm") Then
                    MsgBox("Template message creation failed! Schedule date should be greater than now!!")
                    Exit Sub
                End If
            End If

            Dim strTemplateMessageName As String = Trim(TextBoxMessageName.Text)
            If InStr(strTemplateMessageName, " ") > 0 Then
                strTemplateMessageName = Replace(strTemplateMessageName, " ", "_")
            End If

            ' CreateElement throws when the name is not a valid XML name, for example one starting
            ' with a digit. The error handler then reports it and nothing is saved.
            Dim xmlTemplate As XmlElement = xmlDocTemplate.CreateElement(Trim(strTemplateMessageName))
            xmlTemplate.SetAttribute("SenderID", ComboBoxSenderID.Text)
            xmlTemplate.SetAttribute("SmsType", smstype)
            xmlTemplate.SetAttribute("MessageText", TextBoxMessage.Text)
            ' The schedule attribute is filled only while the trigger tab is visible. Otherwise it
            ' is written empty, so the element always carries the attribute.
            If PageTrigger.Tab.Visible = True Then
                xmlTemplate.SetAttribute("ScheduleDateandTime", DTPicker.Value.ToString("yyyy-MM-dd") & " " & ComboHour.Text & ":" & ComboMin.Text)
            Else
                xmlTemplate.SetAttribute("ScheduleDateandTime", "")
            End If

            xmlDocTemplate.DocumentElement.AppendChild(xmlTemplate)
            xmlDocTemplate.Save(strTemplateMessage)
            xmlDocTemplate = Nothing

            ' The saved file is loaded again into a fresh document before the link variables are
            ' added beneath the template element.
            Dim xdocLink As New XmlDocument
            xdocLink.XmlResolver = Nothing
            xdocLink.Load(strTemplateMessage)

            Dim iCount As Integer
            For iCount = 0 To ListViewLinkVar.Items.Count - 1
                Dim strName As String = Nothing
                Dim strTemp As Object

                If ListViewLinkVar.Items(iCount).Text <> "Mobile" Then
                    ' Non-Mobile rows look like "length;<name>" with one wrapper character on each
                    ' side of the name. For example, "20;[Amount]" gives Length "20" and the
                    ' element name "Amount".
                    strTemp = Split(ListViewLinkVar.Items(iCount).Text, ";")
                    strName = strTemp(1)
                    ' Substring(1, Len - 2) drops the first and last characters. A name shorter
                    ' than two characters makes it throw, which goes to the error handler.
                    strName = strName.Substring(1, Len(strName) - 2)
                Else
                    strName = ListViewLinkVar.Items(iCount).Text
                End If

                Dim xmlLink As XmlElement = xdocLink.CreateElement(strName)
                ' Mobile rows get no Length attribute because they have no "length;name" form.
                ' Every row must have at least four subitems, or reading SubItems fails.
                If ListViewLinkVar.Items(iCount).Text <> "Mobile" Then xmlLink.SetAttribute("Length", strTemp(0))
                xmlLink.SetAttribute("Source", ListViewLinkVar.Items(iCount).SubItems(1).Text)
                xmlLink.SetAttribute("Connection", ListViewLinkVar.Items(iCount).SubItems(2).Text)
                xmlLink.SetAttribute("Command", ListViewLinkVar.Items(iCount).SubItems(3).Text)
                xmlLink.SetAttribute("LinkField", ListViewLinkVar.Items(iCount).SubItems(4).Text)
                ' Item returns the first child element with this name. The links therefore attach
                ' to the template written above when it is the only element of that name.
                xdocLink.DocumentElement.Item(Trim(strTemplateMessageName)).AppendChild(xmlLink)
            Next iCount
            xdocLink.Save(strTemplateMessage)
            xdocLink = Nothing
            ' Both edit flags are cleared only after both saves succeed. An error leaves them set
            ' for the next attempt.
            booleditTemplate = False
            booleditTemplateschedule = False
            MsgBox("Your template message has been created successfully!", MsgBoxStyle.Information, "Creating Template...")
            Me.Close()
        End If
        Exit Sub
L0:
        MessageBox.Show(Err.Description)
        StoreError("<ButtonFinish_Click/frmtemplate> " & Err.Description)
    End Sub

    Private Sub FrmTemplate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If boolGreyDesign = True Then
            SilverGrey()
        End If
        If boolOriginalDesign = True Then
            OriginalBlue()
        End If

        ' In new-template mode Finish starts disabled. The date is reset to today only when
        ' neither edit flag is set, so an edited template keeps its loaded date.
        If booleditTemplate = False Then
            ButtonFinish.Enabled = False
        End If

        If booleditTemplateschedule = False And booleditTemplate = False Then
            DTPicker.Value = Date.Today
        End If

        Dim xDoc As XmlDocument = New XmlDocument
        xDoc.XmlResolver = Nothing
        If My.Computer.FileSystem.FileExists(strXMLAccountPath) Then
            xDoc.Load(strXMLAccountPath)
            For Each xnod As XmlNode In xDoc.DocumentElement
                If xnod.LocalName = "SenderIDs" Then
                    If xnod.InnerText <> Nothing Then
                        ' Sender IDs are stored as one string separated by "!|!". For example,
                        ' "A!|!B" fills the combo with "A" and "B".
                        Dim strSenderIDs As Object = Split(xnod.InnerText, "!|!")
                        ComboBoxSenderID.Items.Clear()
                        For i As Integer = 0 To UBound(strSenderIDs)
                            ComboBoxSenderID.Items.Add(strSenderIDs(i))
                        Next
                    Else
                        ' Exit Sub stops the rest of loading, so the sender list stays as it was
                        ' when the SenderIDs node is empty.
                        MsgBox("Put your valsano Username, Password, and default SenderID in Settings first!")
                        Exit Sub
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub TextBoxVarName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxVarName.KeyPress, TextBox6.KeyPress, TextBox2.KeyPress
        ' Enter triggers the add action only when both the max-length and message-name boxes hold
        ' text. The KeyPressEventArgs is passed on as plain EventArgs.
        If e.KeyChar = Chr(13) And TextBoxMaxLenght.TextLength > 0 And TextBoxMessageName.TextLength > 0 Then
            ButtonAdd_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' The handler reads only ChkSchedule, even when CheckBox3 raised the event. Scheduling swaps
    ''' Finish for Next, so the finish step is reached through a later page.
    ''' </summary>
    Private Sub ChkSchedule_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkSchedule.CheckedChanged, CheckBox3.CheckedChanged
        If ChkSchedule.Checked = True Then
            ButtonNext.Visible = True
            ButtonFinish.Visible = False
        ElseIf ChkSchedule.Checked = False Then
            ButtonNext.Visible = False
            ButtonFinish.Visible = True
        End If
    End Sub

    Private Sub ComboHour_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboHour.SelectedIndexChanged
        If DTPicker.Value.Date = Now.Date Then
            ' The check applies only when the picked date is today. For example, at 14:20 a choice
            ' of 9 is reset to 14, while any hour is allowed on a later date.
            If CInt(ComboHour.Text) < Hour(Now) Then
                MsgBox("Hour value must be greater then NOW!")
                ComboHour.Text = Now.Hour
            End If
        End If
    End Sub

    Private Sub ComboMin_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboMin.SelectedIndexChanged
        ' Without an hour the minute cannot be compared, so the handler returns.
        If ComboHour.Text = "" Then Exit Sub
        If DTPicker.Value.Date = Now.Date And CInt(ComboHour.Text) >= Now.Hour Then
            ' Minutes are checked only when the hour equals the current hour. At 14:37 with hour
            ' 14, picking 15 adds 37 to the list and selects it.
            If CInt(ComboMin.Text) < Minute(Now) And CInt(ComboHour.Text) = Hour(Now) Then
                MsgBox("Minutes value must be greater then NOW!")
                ComboMin.Items.Add(Now.Minute)
                ComboMin.Text = Now.Minute
            End If
        End If
    End Sub

End Class
