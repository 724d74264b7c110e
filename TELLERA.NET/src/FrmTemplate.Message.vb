' Runs a page-by-page wizard for building message templates. The first page takes a name, a sender
' and variables, the second composes the text from those variables, the third holds
' ListViewLinkVar, and a trigger page follows when scheduling is on. ButtonNext_Click and
' ButtonBack_Click move between pages by toggling tab visibility and the Next, Back and Finish
' buttons. Each variable is stored as a "length;[name]" string in three list views, which
' ButtonAdd_Click and ButtonClear_Click keep in step. On every edit, TextBoxMessage_TextChanged
' recounts the text through CountLengthInTextbox and sets the unit count, smstypeTemplate and
' LenghtofMessageToSend.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports System.IO
Partial Public Class FrmTemplate
    Inherits System.Windows.Forms.Form

#Region "Message Template"

    ''' <summary>
    ''' Validates the visible page and advances one step. The first visible page tested decides the
    ''' branch, so only one page is handled per click. A runtime error jumps to ErrorHandler, which
    ''' shows it and logs it.
    ''' </summary>
    Private Sub ButtonNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNext.Click

        On Error GoTo ErrorHandler


        ' The checks on page 1 clear the name instead of exiting. The cleared name then fails the
        ' fill-all-fields test below, so the wizard stays on page 1.
        If page1.Tab.Visible = True Then
            Dim str As String = TextBoxMessageName.Text
            ' An empty name gives an empty first character, so control reaches the
            ' fill-all-fields message below.
            Dim ress As String = Mid(str, 1, 1)


            If IsNumeric(ress) Then
                MsgBox("Cannot insert first character as number ")
                TextBoxMessageName.Text = ""

            End If
            ' For example, the name "my msg" contains a space, so it is cleared. The user then
            ' sees both the special-character message and the fill-all-fields message.
            If InStr(TextBoxMessageName.Text, ">") > 0 Or InStr(TextBoxMessageName.Text, "*") > 0 _
              Or InStr(TextBoxMessageName.Text, "<") > 0 Or InStr(TextBoxMessageName.Text, " ") > 0 _
                  Or InStr(TextBoxMessageName.Text, ",") > 0 Or InStr(TextBoxMessageName.Text, ".") > 0 _
                  Or InStr(TextBoxMessageName.Text, "'") > 0 Or InStr(TextBoxMessageName.Text, "!") > 0 _
                  Or InStr(TextBoxMessageName.Text, "?") > 0 Or InStr(TextBoxMessageName.Text, "(") > 0 _
                  Or InStr(TextBoxMessageName.Text, "[") > 0 Or InStr(TextBoxMessageName.Text, "]") > 0 _
                  Or InStr(TextBoxMessageName.Text, ")") > 0 Or InStr(TextBoxMessageName.Text, Chr(34)) > 0 Then
                MsgBox("Cannot insert special caracters like ( ) < > , . ' [ ] into a variable name")
                TextBoxMessageName.Text = ""
            End If


            ' To advance, the name must be non-blank, at least one variable must exist and a
            ' sender must be chosen.
            If Trim(TextBoxMessageName.Text) <> "" And ListViewVariables.Items.Count > 0 And ComboBoxSenderID.Text <> "" Then
                'checking if message name already exist in dictionary 
                If booleditTemplate = False And booleditTemplateschedule = False Then
                    'search the xml file for the message by name

                    Dim doc As New Xml.XmlDocument
                    ' With no resolver set, the loader does not fetch external resources
                    ' referenced by the file.
                    doc.XmlResolver = Nothing
                    doc.Load(strTemplateMessage)
                    ' Template names are compared with the local names of the root's child nodes.
                    ' The check runs only when creating a template, not when editing one.
                    For Each node As Xml.XmlNode In doc.DocumentElement
                        If node.LocalName = Trim(TextBoxMessageName.Text) Then
                            MsgBox("Message name already exists, please chose another name!")
                            TextBoxMessageName.Text = ""
                            Exit Sub
                        End If
                    Next
                End If
                'end checking

                page1.Tab.Visible = False
                page2.Tab.Visible = True
                ButtonBack.Visible = True
            Else
                MsgBox("Please Fill all fields before proceeding", MsgBoxStyle.Critical, "Message Template Wizard")
                Exit Sub
            End If

        ElseIf page2.Tab.Visible = True Then
            ' Each variable counts as placed once, so the number of "[" characters in the text
            ' must equal the number of entries in ListViewChooseVar. A literal "[" typed by the
            ' user is also counted.
            If CountWordInString(TextBoxMessage.Text, "[") = ListViewChooseVar.Items.Count Then

                If CountWordInString(TextBoxMessage.Text, "[") = ListViewChooseVar.Items.Count Then

                    page2.Tab.Visible = False
                    page3.Tab.Visible = True

                    ' Ensures ListViewLinkVar holds a single "Mobile" entry, even after the user
                    ' goes back and then forward again.
                    Dim boolMobileFound As Boolean = False
                    For i As Integer = 0 To ListViewLinkVar.Items.Count - 1
                        If ListViewLinkVar.Items.Item(i).Text = "Mobile" Then
                            boolMobileFound = True
                            Exit For
                        End If

                    Next
                    If Not boolMobileFound Then
                        ListViewLinkVar.Items.Add("Mobile")
                    End If

                Else
                    MsgBox("You didnt use all the variables!")
                End If
                ButtonNext.Visible = False
                ButtonFinish.Visible = True
            Else

                MsgBox("You didnt use all the variables!")
            End If
            ' With scheduling on, Finish is hidden again so that the user goes on to the trigger
            ' page.
            If ChkSchedule.Checked Then
                ButtonFinish.Visible = False
                ButtonNext.Visible = True
            End If
        ElseIf page3.Tab.Visible = True Then

            ' Page 3 leads to the trigger page, whose one-time date starts at today.
            ButtonNext.Visible = False
            ButtonFinish.Visible = True
            ButtonBack.Visible = True

            page1.Tab.Visible = False
            page2.Tab.Visible = False
            page3.Tab.Visible = False
            PageTrigger.Tab.Visible = True

            DtPickerOnceDate.Value = Now.Date

        End If
        ' Unless both edit flags are set, DTPicker is reset to today on every Next click,
        ' whichever page was handled.
        If booleditTemplateschedule = False Or booleditTemplate = False Then
            DTPicker.Value = Date.Today
        End If
        Exit Sub
' Logging goes through StoreError, with the method and form name as a prefix.
ErrorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<ButtonNext_Click/frmtemplate> " & Err.Description)
    End Sub

    ''' <summary>
    ''' Steps back one page, mirroring ButtonNext_Click. Going back to page 1 hides Back because
    ''' nothing comes before it. Going back from the trigger page returns to page 3 with Next shown
    ''' and Finish hidden.
    ''' </summary>
    Private Sub ButtonBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBack.Click

        If page3.Tab.Visible = True Then
            page3.Tab.Visible = False
            page2.Tab.Visible = True
            ButtonNext.Visible = True
            PanelDB.Visible = False
            ButtonFinish.Visible = False
        ElseIf page2.Tab.Visible = True Then
            page2.Tab.Visible = False
            page1.Tab.Visible = True
            ButtonBack.Visible = False

        ElseIf PageTrigger.Tab.Visible = True Then

            PageTrigger.Tab.Visible = False
            page3.Tab.Visible = True
            page2.Tab.Visible = False

            ButtonBack.Visible = True
            ButtonNext.Visible = True
            ButtonFinish.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds ListViewLinkVar from ListViewVariables, so any entry added there separately is
    ''' dropped, such as the "Mobile" item added on page 2.
    ''' </summary>
    Private Sub ButtonClearList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClearList.Click, Button10.Click, Button3.Click
        ListViewLinkVar.Items.Clear()

        For i As Integer = 0 To ListViewVariables.Items.Count - 1
            ListViewLinkVar.Items.Add(ListViewVariables.Items(i).Text)
        Next
    End Sub

    ''' <summary>
    ''' Lets through only digits, backspace and "." in the length boxes. Enter adds the variable
    ''' through ButtonAdd_Click, but only when both the length box and the message name box have
    ''' text.
    ''' </summary>
    Private Sub TextBoxMaxLenght_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxMaxLenght.KeyPress, TextBox1.KeyPress, TextBox5.KeyPress

        If e.KeyChar = Chr(13) And TextBoxMaxLenght.TextLength > 0 And TextBoxMessageName.TextLength > 0 Then
            ButtonAdd_Click(sender, e)

        Else
            ' Setting Handled discards the keystroke, so it never reaches the box.
            If (e.KeyChar < "0" OrElse e.KeyChar > "9") _
                    AndAlso e.KeyChar <> Chr(8) AndAlso e.KeyChar <> "." Then

                e.Handled = True

            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds a variable to all three list views once its name is unused and free of special
    ''' characters and its length is below IntMaxNoOfSeq * 153.
    ''' </summary>
    Private Sub ButtonAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click, ButtonAdd.Click, Button9.Click
        On Error GoTo ErrorHandler
        If Trim(TextBoxMaxLenght.Text) <> "" And Trim(TextBoxVarName.Text) <> "" Then

            '-------------------------------------------
            'check if that variable is not already in use

            For i As Integer = 0 To ListViewVariables.Items.Count - 1

                ' Each entry is split on ";", and index 1 holds the bracketed name, so whole
                ' "[name]" strings are compared.
                If Split(ListViewVariables.Items(i).Text, ";")(1) = "[" & Trim(TextBoxVarName.Text) & "]" Then
                    MsgBox("The variable name already exists in this message!")
                    TextBoxVarName.Text = ""
                    Exit Sub
                End If
            Next
            '------------------------------------------
            If InStr(TextBoxVarName.Text, ">") > 0 Or InStr(TextBoxVarName.Text, "<") > 0 _
             Or InStr(TextBoxVarName.Text, " ") > 0 Or InStr(TextBoxVarName.Text, ",") > 0 _
                 Or InStr(TextBoxVarName.Text, ".") > 0 Or InStr(TextBoxVarName.Text, "'") > 0 _
                 Or InStr(TextBoxVarName.Text, "!") > 0 Or InStr(TextBoxVarName.Text, "?") > 0 _
                 Or InStr(TextBoxVarName.Text, "(") > 0 Or InStr(TextBoxVarName.Text, "[") > 0 _
                 Or InStr(TextBoxVarName.Text, "]") > 0 Or InStr(TextBoxVarName.Text, ")") > 0 _
                 Or InStr(TextBoxVarName.Text, Chr(34)) > 0 Then
                MsgBox("Cannot insert special caracters like ( ) < > , . ' [ ] into a variable name")
                TextBoxVarName.Text = ""
                Exit Sub
            Else


                ' For example, with IntMaxNoOfSeq = 3 the limit is 459, so a length of 459 or more
                ' is rejected and 458 is accepted. If the length is not numeric, CInt fails and
                ' ErrorHandler reports it.
                If CInt(TextBoxMaxLenght.Text) >= IntMaxNoOfSeq * 153 Then
                    MsgBox("The sum of all variables length should not exceed " & IntMaxNoOfSeq * 153 & " characters if the message is Latin and 201 characters if the message is Arabic!")
                    TextBoxMaxLenght.Text = ""
                    Exit Sub
                Else
                    ' The same string goes into all three lists. ButtonClear_Click matches entries
                    ' by this exact text, and ListViewChooseVar_Click splits it on ";".
                    ListViewVariables.Items.Add(Trim(TextBoxMaxLenght.Text) & ";" & "[" & Trim(TextBoxVarName.Text) & "]")
                    ListViewChooseVar.Items.Add(Trim(TextBoxMaxLenght.Text) & ";" & "[" & Trim(TextBoxVarName.Text) & "]")
                    ListViewLinkVar.Items.Add(Trim(TextBoxMaxLenght.Text) & ";" & "[" & Trim(TextBoxVarName.Text) & "]")
                    TextBoxMaxLenght.Text = ""
                    TextBoxVarName.Text = ""
                    Exit Sub
                End If

            End If
        End If
        ' Reached only when a field was blank, because every other path exits earlier. If both
        ' fields are blank, both messages appear.
        If Trim(TextBoxMaxLenght.Text) = "" Then
            MsgBox("Fill the variable length!")

        End If

        If Trim(TextBoxVarName.Text) = "" Then
            MsgBox("Name a variable first!")

        End If
        Exit Sub
ErrorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<ButtonAdd_Click/frmtemplate> " & Err.Description)

    End Sub

    ''' <summary>
    ''' Removes each selected variable from ListViewVariables, together with the entries of the same
    ''' text in ListViewChooseVar and ListViewLinkVar. Each loop runs from the last index down, so a
    ''' removal never shifts the items still to be visited.
    ''' </summary>
    Private Sub ButtonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClear.Click, Button1.Click, Button8.Click
        On Error GoTo ErrorHandler

        Dim SelectedVar As String

        For i As Integer = ListViewVariables.Items.Count - 1 To 0 Step -1

            If ListViewVariables.Items(i).Selected = True Then

                For t As Integer = ListViewChooseVar.Items.Count - 1 To 0 Step -1
                    If ListViewChooseVar.Items(t).Text = ListViewVariables.Items(i).Text Then
                        ListViewChooseVar.Items(t).Remove()
                    End If
                Next

                SelectedVar = ListViewVariables.Items(i).Text
                ListViewVariables.Items(i).Remove()

                For j As Integer = ListViewLinkVar.Items.Count - 1 To 0 Step -1
                    If ListViewLinkVar.Items(j).Text = SelectedVar Then

                        ListViewLinkVar.Items(j).Remove()
                    End If
                Next
                ' This runs once per removed variable, so the message is emptied only when
                ' something was removed.
                TextBoxMessage.Clear()
            End If
        Next

        Exit Sub
ErrorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<ButtonClear_Click/frmtemplate> " & Err.Description)

    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Appends the placeholders of the selected variables to the message, working from the bottom
    ''' of the list up. It stops at the first variable that would pass the length limit.
    ''' </summary>
    Private Sub ListViewChooseVar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewChooseVar.Click, ListView2.Click, ListView7.Click
        Dim tmp As String
        Dim temp As Object = Nothing
        Dim temp2 As Object = Nothing
        tmp = TextBoxMessage.Text
        On Error GoTo ErrorHandler
        ' The length is measured once, before any placeholder is appended.
        Dim lenght As Integer = CountLengthInTextbox(TextBoxMessage, ListViewChooseVar)
        For L As Integer = ListViewChooseVar.Items.Count - 1 To 0 Step -1
            If ListViewChooseVar.Items(L).Selected = True Then

                temp = Split(ListViewChooseVar.Items(L).Text, ";")
                ' The comparison is case-insensitive. A placeholder already in the message is
                ' skipped, so each variable is placed at most once.
                If InStr(tmp, temp(1), CompareMethod.Text) > 0 Then
                    Continue For
                End If
                ' The limit applies only while the length label shows a non-zero count. For
                ' example, with IntMaxNoOfSeq = 3 and a Latin length of 450, a variable of length
                ' 10 gives 460 > 459, which stops the loop. Arabic uses 67 per unit instead of
                ' 153.
                If RadioButtonLatin.Checked = True And LabelCountMsgLength.Text <> "" And LabelCountMsgLength.Text <> Nothing And LabelCountMsgLength.Text <> "0" Then
                    If lenght + CInt(temp(0)) > IntMaxNoOfSeq * 153 Then
                        MsgBox("No space available!")
                        Exit For
                    End If
                ElseIf RadioButtonArabic.Checked = True And LabelCountMsgLength.Text <> "" And LabelCountMsgLength.Text <> Nothing And LabelCountMsgLength.Text <> "0" Then
                    If lenght + CInt(temp(0)) > IntMaxNoOfSeq * 67 Then
                        MsgBox("No space available!")
                        Exit For
                    End If
                End If

                ' Assigning Text raises TextBoxMessage_TextChanged, which recounts the length and
                ' updates the labels.
                TextBoxMessage.Text = TextBoxMessage.Text & temp(1)

            End If
        Next

        ' If the box was not already focused, focusing it runs TextBoxMessage_GotFocus, which
        ' moves the caret to the end.
        TextBoxMessage.Focus()

        Exit Sub
ErrorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<ListViewChooseVar_Click/frmtemplate> " & Err.Description)
    End Sub

    ''' <summary>
    ''' Puts the caret after the last character. For Arabic messages it also switches the keyboard
    ''' layout through KbLayout.SetKbLayout, and LostFocus switches it back according to
    ''' strKeyLayout.
    ''' </summary>
    Private Sub TextBoxMessage_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxMessage.GotFocus, TextBox8.GotFocus, TextBox4.GotFocus
        TextBoxMessage.SelectionStart = TextBoxMessage.TextLength
        If RadioButtonArabic.Checked Then
            KbLayout.SetKbLayout("00000401")
        End If
    End Sub

    Private Sub TextBoxMessage_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxMessage.LostFocus, TextBox4.LostFocus, TextBox8.LostFocus
        If strKeyLayout = "Qwerty" Then
            KbLayout.SetKbLayout("00000409")
        Else
            KbLayout.SetKbLayout("0000040C")
        End If
    End Sub

    ''' <summary>
    ''' Makes Backspace delete a whole placeholder. When the text left of the caret ends in "]", the
    ''' part from the last "[" onward is taken as a name. If it matches a variable in
    ''' ListViewChooseVar, every occurrence of that placeholder is removed and the keystroke is
    ''' dropped.
    ''' </summary>
    Private Sub TextBoxMessage_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxMessage.KeyPress, TextBox4.KeyPress, TextBox8.KeyPress

        If e.KeyChar = Chr(8) And TextBoxMessage.TextLength > 0 And TextBoxMessage.SelectionStart > 0 Then
            Dim temp As Object = Nothing, VariableName As String
            For i As Integer = 0 To ListViewChooseVar.Items.Count - 1
                ' For example, for "Hi [name]" with the caret at the end, the slice is the whole
                ' text. The last "[" is at position 4, so Substring(3, 6) gives "[name]".
                VariableName = Mid(TextBoxMessage.Text, 1, TextBoxMessage.SelectionStart)
                If VariableName.ToString.Substring(Len(VariableName.ToString) - 1, 1) = "]" AndAlso InStrRev(VariableName.ToString, "[") > 0 Then

                    VariableName = VariableName.ToString.Substring((InStrRev(VariableName.ToString, "[") - 1), Len(VariableName.ToString) - InStrRev(VariableName.ToString, "[") + 1)
                    temp = Split(ListViewChooseVar.Items(i).Text, ";")
                    If temp(1) = VariableName Then
                        If InStr(TextBoxMessage.Text, temp(1)) > 0 Then
                            TextBoxMessage.Text = Replace(TextBoxMessage.Text, temp(1), "")
                            e.Handled = True
                            Exit For

                        End If
                    End If

                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Recounts the message with CountLengthInTextbox and chooses the message type. Latin fits one
    ''' message up to 160 characters and uses 153-character units above that, while Arabic fits up
    ''' to 70 and uses 67-character units. The long types uncheck and disable CheckBoxFlash.
    ''' </summary>
    Private Sub TextBoxMessage_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxMessage.TextChanged, TextBox8.TextChanged, TextBox4.TextChanged
        Dim lenght As Integer = CountLengthInTextbox(TextBoxMessage, ListViewChooseVar)

        If RadioButtonLatin.Checked = True Then
            If lenght <= 160 Then
                LenghtofMessageToSend = lenght
                LabelCountMsgLength.Text = LenghtofMessageToSend & " of 160 characters"
                LabelLong.Visible = False
                smstypeTemplate = "Normal"
                CheckBoxFlash.Enabled = True
            Else
                ' Past the limit, the last character is dropped. Setting Text raises this event
                ' again, which trims once more if the count is still over the limit.
                If lenght > IntMaxNoOfSeq * 153 Then
                    TextBoxMessage.Text = TextBoxMessage.Text.Substring(0, TextBoxMessage.TextLength - 1)
                    LenghtofMessageToSend = IntMaxNoOfSeq * 153
                    LabelCountMsgLength.Text = LenghtofMessageToSend & " of " & IntMaxNoOfSeq * 153 & " characters"
                Else
                    LenghtofMessageToSend = lenght
                    LabelCountMsgLength.Text = LenghtofMessageToSend & " of " & IntMaxNoOfSeq * 153 & " characters"
                End If

                LabelLong.Visible = True
                ' For example, 161 characters gives Ceiling(161 / 153) = 2 units, and 200
                ' characters also gives 2.
                LabelLong.Text = CInt(Math.Ceiling(lenght / 153)) & " Units"
                smstypeTemplate = "Long"
                CheckBoxFlash.Checked = False
                CheckBoxFlash.Enabled = False
            End If
        End If

        If RadioButtonArabic.Checked = True Then
            If lenght <= 70 Then
                LenghtofMessageToSend = lenght
                LabelCountMsgLength.Text = LenghtofMessageToSend & " of 70 characters"
                LabelLong.Visible = False
                smstypeTemplate = "Arabic"
                CheckBoxFlash.Enabled = True

            Else
                ' Mirrors the Latin branch, but with the 67-character unit. For example, 71
                ' characters gives Ceiling(71 / 67) = 2 units.
                If lenght > IntMaxNoOfSeq * 67 Then
                    LenghtofMessageToSend = IntMaxNoOfSeq * 67
                    TextBoxMessage.Text = TextBoxMessage.Text.Substring(0, TextBoxMessage.TextLength - 1)
                    LabelCountMsgLength.Text = LenghtofMessageToSend & " of " & IntMaxNoOfSeq * 67 & " characters"
                Else
                    LenghtofMessageToSend = lenght
                    LabelCountMsgLength.Text = LenghtofMessageToSend & " of " & IntMaxNoOfSeq * 67 & " characters"
                End If


                LabelLong.Visible = True
                LabelLong.Text = CInt(Math.Ceiling(lenght / 67)) & " Units"
                smstypeTemplate = "LongArabic"
                CheckBoxFlash.Checked = False
                CheckBoxFlash.Enabled = False

            End If
        End If
        ' Rewriting Text moves the caret to the start, so only then is it put back at the end.
        If TextBoxMessage.SelectionStart = 0 Then TextBoxMessage.SelectionStart = TextBoxMessage.TextLength
        ' Both paths end with LenghtofMessageToSend set to the length counted at the start of this
        ' call, replacing the capped value set in the over-limit branches.
        LenghtofMessageToSend = lenght

    End Sub

    Private Sub CheckBoxFlash_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxFlash.CheckedChanged, CheckBox2.CheckedChanged, CheckBox1.CheckedChanged

    End Sub

    ''' <summary>
    ''' Only the display direction and alignment change here. The Arabic limits take effect the next
    ''' time TextChanged runs.
    ''' </summary>
    Private Sub RadioButtonArabic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonArabic.CheckedChanged, RadioButton1.CheckedChanged, RadioButton9.CheckedChanged
        TextBoxMessage.RightToLeft = RightToLeft.Yes
        TextBoxMessage.TextAlign = HorizontalAlignment.Right
    End Sub

    ''' <summary>
    ''' Restores left-to-right, left-aligned display for Latin text. The counting limits follow
    ''' RadioButtonLatin.Checked when TextChanged next runs.
    ''' </summary>
    Private Sub RadioButtonLatin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonLatin.CheckedChanged, RadioButton2.CheckedChanged, RadioButton10.CheckedChanged
        TextBoxMessage.RightToLeft = RightToLeft.No
        TextBoxMessage.TextAlign = HorizontalAlignment.Left
    End Sub

#End Region

End Class
