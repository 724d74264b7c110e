' Binds FrmTemplate's link variables to an Oracle source and maintains a list of area-code rules
' kept both in lstvieworacle and in the XML file at strRulesoracle. The OK handler copies
' "Oracle", ConnectionStringTemplate, the trimmed query and a column name onto FrmTemplate rows,
' then closes this form and enables that form's finish button. ButtonRules must run first to
' create or load the rules file, because the add and delete handlers do nothing when it is
' missing. Add and delete change the list and the file together, and ButtonOkRules can copy the
' file over strRules. The eight combo boxes form a single choice that sets the shared strGroupSub.
Partial Public Class Frmoracle
    Inherits System.Windows.Forms.Form

    Private Sub ButtonExit2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExit2.Click
        Close()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' Any runtime error jumps to error_handler, which skips the Close and the enabling of
        ' ButtonFinish, so the form stays open after the message.
        On Error GoTo error_handler
        With FrmTemplate
            ' Nested scan: a FrmTemplate row is matched when its text equals column 1 of a
            ' ListViewVarcol row, and column 0 of that row becomes the fourth value written.
            For i As Integer = 0 To .ListViewLinkVar.Items.Count - 1
                For ij As Integer = 0 To ListViewVarcol.Items.Count - 1
                    If .ListViewLinkVar.Items(i).Text = ListViewVarcol.Items(ij).SubItems(1).Text Then
                        ' Each SubItems.Add appends a subitem whose numeric argument becomes its
                        ' initial text, which is at once replaced. A row that matches twice
                        ' therefore gains eight subitems, not four.
                        .ListViewLinkVar.Items(i).SubItems.Add(0).Text = "Oracle"
                        .ListViewLinkVar.Items(i).SubItems.Add(1).Text = ConnectionStringTemplate
                        .ListViewLinkVar.Items(i).SubItems.Add(2).Text = Trim(txtquery.Text)
                        .ListViewLinkVar.Items(i).SubItems.Add(3).Text = ListViewVarcol.Items(ij).SubItems(0).Text
                    End If
                Next
            Next
        End With
        ' The finish button on FrmTemplate is enabled only when every row was processed without
        ' error.
        Me.Close()
        FrmTemplate.ButtonFinish.Enabled = True
        Exit Sub
error_handler:
        ' Shows the error, then logs it through StoreError with the handler and form name as a
        ' prefix.
        MessageBox.Show(Err.Description)
        StoreError("< " + "ButtonOK_Click/Frmoracle" + "> " + Err.Description)
    End Sub


    Private Sub ButtonRules_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRules.Click
        Dim settings As System.Xml.XmlWriterSettings
        Dim writer As System.Xml.XmlWriter
        Dim doc As System.Xml.XmlDocument
        Dim node As System.Xml.XmlElement
        Dim i As Integer
        ' This flag is set before the file work, so the group box below is brought forward and
        ' shown whether the file was just created or loaded.
        boolrulesoracle = True
        ' A missing file is created holding only an empty Rules root element; in that branch the
        ' list is left as it was rather than cleared.
        If My.Computer.FileSystem.FileExists(strRulesoracle) = False Then
            settings = New System.Xml.XmlWriterSettings()
            settings.Indent = True
            settings.NewLineOnAttributes = True
            writer = System.Xml.XmlWriter.Create(strRulesoracle, settings)
            writer.WriteStartDocument()
            writer.WriteStartElement("Rules")
            writer.WriteEndElement()
            writer.WriteEndDocument()
            writer.Flush()
            writer.Close()
        Else
            doc = New System.Xml.XmlDocument
            ' With no resolver, loading does not fetch external resources the XML file refers to.
            doc.XmlResolver = Nothing
            doc.Load(strRulesoracle)
            ' The list is cleared so that the counter i stays equal to the index of the row just
            ' added. Each child of the root is read as an element, and GetAttribute gives an empty
            ' string for an attribute that is absent.
            lstvieworacle.Items.Clear()
            i = 0
            For Each node In doc.DocumentElement
                lstvieworacle.Items.Add(node.GetAttribute("AreaCode"))
                lstvieworacle.Items(i).SubItems.Add(node.GetAttribute("Length"))
                lstvieworacle.Items(i).SubItems.Add(node.GetAttribute("InternationalCode"))
                i = i + 1
            Next
        End If

        If boolrulesoracle = True Then
            GroupBoxrules.BringToFront()
            GroupBoxrules.Visible = True
        Else

            GroupBoxrules.SendToBack()
            GroupBoxrules.Visible = False
        End If
    End Sub

    Private Sub ButtonOkRules_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOkRules.Click
        ' Yes replaces strRules with a copy of the Oracle rules file; either answer resets the
        ' flag and hides the rules group box.
        If MsgBox("Do You Want to OverWrite the Default Rules?", MsgBoxStyle.YesNo, "Import Rules") = MsgBoxResult.Yes Then
            If My.Computer.FileSystem.FileExists(strRules) Then
                ' The old file is removed first because File.Copy without an overwrite argument
                ' fails when the destination already exists.
                Kill(strRules)
            End If
            System.IO.File.Copy(strRulesoracle, strRules)
            boolrulesoracle = False
            GroupBoxrules.SendToBack()
            GroupBoxrules.Visible = False
        Else
            boolrulesoracle = False
            GroupBoxrules.SendToBack()
            GroupBoxrules.Visible = False
        End If

    End Sub

    Private Sub btnaddrules_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnaddrules.Click
        ' The handler does nothing unless ButtonRules has already created the file.
        If My.Computer.FileSystem.FileExists(strRulesoracle) Then
            Dim itemcnt As Integer
            ' The count taken before adding is the index the new row will get.
            itemcnt = lstvieworacle.Items.Count
            Dim doc As New System.Xml.XmlDocument
            doc.XmlResolver = Nothing
            doc.Load(strRulesoracle)
            Dim node As System.Xml.XmlElement
            node = doc.CreateElement("Rule")
            ' All three fields must be non-blank. The cleanup that follows writes back into the
            ' text boxes, so a rejected entry leaves them showing the stripped values.
            If Len(Trim(TextBoxstarting1.Text)) <> 0 And Len(Trim(TextBoxLength1.Text)) <> 0 And Len(Trim(TextBoxInter1.Text)) <> 0 Then
                ' Every "+" is removed, and then leading zeros are stripped from the area code and
                ' the international code. For example, "+0044" becomes "0044" and then "44", and
                ' "020" becomes "20".
                TextBoxInter1.Text = Replace(TextBoxInter1.Text, "+", "")
                While TextBoxstarting1.Text.StartsWith("0")
                    TextBoxstarting1.Text = TextBoxstarting1.Text.Substring(1, Len(TextBoxstarting1.Text) - 1)
                End While
                While TextBoxInter1.Text.StartsWith("0")
                    TextBoxInter1.Text = TextBoxInter1.Text.Substring(1, Len(TextBoxInter1.Text) - 1)
                End While
                ' Checked again after stripping, because an all-zero entry such as "000" is empty
                ' by now and is rejected.
                If TextBoxstarting1.Text <> "" And TextBoxLength1.Text <> "" And TextBoxInter1.Text <> "" Then
                    lstvieworacle.Items.Add(TextBoxstarting1.Text)
                    lstvieworacle.Items(itemcnt).SubItems.Add(TextBoxLength1.Text)
                    lstvieworacle.Items(itemcnt).SubItems.Add(TextBoxInter1.Text)
                    itemcnt = itemcnt + 1
                    ' The element gets the same three values as the list row, so delete can later
                    ' find it by comparing the attributes with the row texts.
                    node.SetAttribute("AreaCode", TextBoxstarting1.Text)
                    node.SetAttribute("Length", TextBoxLength1.Text)
                    node.SetAttribute("InternationalCode", TextBoxInter1.Text)
                    doc.DocumentElement.AppendChild(node)
                    ' The file is saved on every add, and the inputs are cleared only after a
                    ' successful save.
                    doc.Save(strRulesoracle)
                    doc = Nothing
                    TextBoxInter1.Text = ""
                    TextBoxLength1.Text = ""
                    TextBoxstarting1.Text = ""
                End If
            End If
        End If
    End Sub


    Private Sub btndeleterules_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndeleterules.Click
        If My.Computer.FileSystem.FileExists(strRulesoracle) Then
            Dim doc As New System.Xml.XmlDocument
            doc.XmlResolver = Nothing
            doc.Load(strRulesoracle)
            Dim x As Integer
            ' The loop runs from the last row to the first, so removing a selected row does not
            ' shift the indices of rows not yet visited.
            For x = lstvieworacle.Items.Count - 1 To 0 Step -1
                If lstvieworacle.Items(x).Selected = True Then
                    For Each node As System.Xml.XmlElement In doc.DocumentElement
                        If node.LocalName = "Rule" Then
                            ' An element matches only when all three attributes equal the row's
                            ' three texts exactly. Only the first such element is removed, so a
                            ' duplicate rule stays in the file.
                            If CType(node.GetAttribute("AreaCode"), Object).ToString = lstvieworacle.Items(x).Text And CType(node.GetAttribute("Length"), Object).ToString = lstvieworacle.Items(x).SubItems(1).Text And CType(node.GetAttribute("InternationalCode"), Object).ToString = lstvieworacle.Items(x).SubItems(2).Text Then
                                node.ParentNode.RemoveChild(node)
                                doc.Save(strRulesoracle)
                                ' The loop is left right after RemoveChild, because the root's
                                ' child collection being enumerated has just changed.
                                Exit For
                            End If
                        End If
                    Next
                    ' The row is removed from the list even when no element in the file matched
                    ' it.
                    lstvieworacle.Items(x).Remove()
                End If
            Next
            doc = Nothing
        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Evaluated as (Text = "None") <> True, so this is true when the text is anything other
        ' than "None", the same test the other seven handlers use.
        If ComboBox1.Text = "None" <> True Then
            ' A real choice sets strGroupSub to the group label, globalSeparator and the chosen
            ' value, then locks the other seven boxes so only one group can be picked. Going back
            ' to "None" clears strGroupSub and unlocks them all.
            strGroupSub = LabelGrp1.Text & globalSeparator & ComboBox1.Text
            ComboBox2.Enabled = False
            ComboBox3.Enabled = False
            ComboBox4.Enabled = False
            ComboBox5.Enabled = False
            ComboBox6.Enabled = False
            ComboBox7.Enabled = False
            ComboBox8.Enabled = False
        Else
            strGroupSub = ""
            ComboBox2.Enabled = True
            ComboBox3.Enabled = True
            ComboBox4.Enabled = True
            ComboBox5.Enabled = True
            ComboBox6.Enabled = True
            ComboBox7.Enabled = True
            ComboBox8.Enabled = True
        End If
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        If ComboBox2.Text <> "None" Then
            ' Same rule as ComboBox1, using LabelGrp2 and locking every box except this one.
            strGroupSub = LabelGrp2.Text & globalSeparator & ComboBox2.Text
            ComboBox1.Enabled = False
            ComboBox3.Enabled = False
            ComboBox4.Enabled = False
            ComboBox5.Enabled = False
            ComboBox6.Enabled = False
            ComboBox7.Enabled = False
            ComboBox8.Enabled = False
        Else
            strGroupSub = ""
            ComboBox1.Enabled = True
            ComboBox3.Enabled = True
            ComboBox4.Enabled = True
            ComboBox5.Enabled = True
            ComboBox6.Enabled = True
            ComboBox7.Enabled = True
            ComboBox8.Enabled = True
        End If
    End Sub

    Private Sub txtQuery_textChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtquery.TextChanged

    End Sub


    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        If ComboBox3.Text <> "None" Then
            ' Same rule with LabelGrp3; ComboBox3 stays enabled so its choice can be set back to
            ' "None".
            strGroupSub = LabelGrp3.Text & globalSeparator & ComboBox3.Text
            ComboBox2.Enabled = False
            ComboBox1.Enabled = False
            ComboBox4.Enabled = False
            ComboBox5.Enabled = False
            ComboBox6.Enabled = False
            ComboBox7.Enabled = False
            ComboBox8.Enabled = False
        Else
            strGroupSub = ""
            ComboBox2.Enabled = True
            ComboBox1.Enabled = True
            ComboBox4.Enabled = True
            ComboBox5.Enabled = True
            ComboBox6.Enabled = True
            ComboBox7.Enabled = True
            ComboBox8.Enabled = True
        End If
    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged
        If ComboBox4.Text <> "None" Then
            ' Same rule with LabelGrp4; while this box holds a value, the other seven cannot
            ' change strGroupSub.
            strGroupSub = LabelGrp4.Text & globalSeparator & ComboBox4.Text
            ComboBox2.Enabled = False
            ComboBox3.Enabled = False
            ComboBox1.Enabled = False
            ComboBox5.Enabled = False
            ComboBox6.Enabled = False
            ComboBox7.Enabled = False
            ComboBox8.Enabled = False
        Else
            strGroupSub = ""
            ComboBox2.Enabled = True
            ComboBox3.Enabled = True
            ComboBox1.Enabled = True
            ComboBox5.Enabled = True
            ComboBox6.Enabled = True
            ComboBox7.Enabled = True
            ComboBox8.Enabled = True
        End If
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged
        If ComboBox5.Text <> "None" Then
            ' Same rule with LabelGrp5; choosing "None" here restores all seven other boxes.
            strGroupSub = LabelGrp5.Text & globalSeparator & ComboBox5.Text
            ComboBox2.Enabled = False
            ComboBox3.Enabled = False
            ComboBox4.Enabled = False
            ComboBox1.Enabled = False
            ComboBox6.Enabled = False
            ComboBox7.Enabled = False
            ComboBox8.Enabled = False
        Else
            strGroupSub = ""
            ComboBox2.Enabled = True
            ComboBox3.Enabled = True
            ComboBox4.Enabled = True
            ComboBox1.Enabled = True
            ComboBox6.Enabled = True
            ComboBox7.Enabled = True
            ComboBox8.Enabled = True
        End If
    End Sub

    Private Sub ComboBox6_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox6.SelectedIndexChanged
        If ComboBox6.Text <> "None" Then
            ' Same rule with LabelGrp6 and ComboBox6.
            strGroupSub = LabelGrp6.Text & globalSeparator & ComboBox6.Text
            ComboBox2.Enabled = False
            ComboBox3.Enabled = False
            ComboBox4.Enabled = False
            ComboBox5.Enabled = False
            ComboBox1.Enabled = False
            ComboBox7.Enabled = False
            ComboBox8.Enabled = False
        Else
            strGroupSub = ""
            ComboBox2.Enabled = True
            ComboBox3.Enabled = True
            ComboBox4.Enabled = True
            ComboBox5.Enabled = True
            ComboBox1.Enabled = True
            ComboBox7.Enabled = True
            ComboBox8.Enabled = True
        End If
    End Sub

    Private Sub ComboBox7_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox7.SelectedIndexChanged
        If ComboBox7.Text <> "None" Then
            ' Same rule with LabelGrp7 and ComboBox7.
            strGroupSub = LabelGrp7.Text & globalSeparator & ComboBox7.Text
            ComboBox2.Enabled = False
            ComboBox3.Enabled = False
            ComboBox4.Enabled = False
            ComboBox5.Enabled = False
            ComboBox6.Enabled = False
            ComboBox1.Enabled = False
            ComboBox8.Enabled = False
        Else
            strGroupSub = ""
            ComboBox2.Enabled = True
            ComboBox3.Enabled = True
            ComboBox4.Enabled = True
            ComboBox5.Enabled = True
            ComboBox6.Enabled = True
            ComboBox1.Enabled = True
            ComboBox8.Enabled = True
        End If
    End Sub

    Private Sub ComboBox8_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox8.SelectedIndexChanged
        If ComboBox8.Text <> "None" Then
            ' Same rule with LabelGrp8; this box only locks the others and never locks itself.
            strGroupSub = LabelGrp8.Text & globalSeparator & ComboBox8.Text
            ComboBox2.Enabled = False
            ComboBox3.Enabled = False
            ComboBox4.Enabled = False
            ComboBox5.Enabled = False
            ComboBox6.Enabled = False
            ComboBox7.Enabled = False
            ComboBox1.Enabled = False
        Else
            strGroupSub = ""
            ComboBox2.Enabled = True
            ComboBox3.Enabled = True
            ComboBox4.Enabled = True
            ComboBox5.Enabled = True
            ComboBox6.Enabled = True
            ComboBox7.Enabled = True
            ComboBox1.Enabled = True
        End If
    End Sub
End Class
