' Holds the event handlers of the Access import dialog. Eight group combo boxes let one group and
' its subgroup be chosen into strGroupSub. The OK button copies Access link details into the
' matching rows of FrmTemplate.ListViewLinkVar. A rules panel edits an XML file of Rule elements
' that carry AreaCode, Length and InternationalCode attributes. The rules buttons share the file
' at strRulesAccess: ButtonRules creates it with an empty Rules root or loads its elements into
' ListViewAccesss, Add and Delete return early until that file exists, and ButtonOkRules can then
' copy it over strRules.
Option Explicit On
Partial Public Class FrmAccess
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only one of the eight group combos can hold a choice at a time. A value other than "None"
    ''' builds strGroupSub from this group's label text, the global separator and the chosen value,
    ''' then disables the other seven. Choosing "None" clears strGroupSub and enables them again, so
    ''' another group can be picked only after the active combo is set back to "None". ComboBox2 to
    ''' ComboBox8 repeat this pattern with their own label.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.Text <> "None" Then
            strGroupSub = LabelGrp1.Text & Module1.globalSeparator & ComboBox1.Text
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

    ''' <summary>
    ''' Same pattern as ComboBox1, using LabelGrp2 for the group part of strGroupSub.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged

        If ComboBox2.Text <> "None" Then
            strGroupSub = LabelGrp2.Text & Module1.globalSeparator & ComboBox2.Text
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

    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        If ComboBox3.Text <> "None" Then
            strGroupSub = LabelGrp3.Text & Module1.globalSeparator & ComboBox3.Text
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

    Private Sub ComboBox4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged
        If ComboBox4.Text <> "None" Then
            strGroupSub = LabelGrp4.Text & Module1.globalSeparator & ComboBox4.Text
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

    Private Sub ComboBox5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged
        If ComboBox5.Text <> "None" Then
            strGroupSub = LabelGrp5.Text & Module1.globalSeparator & ComboBox5.Text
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

    Private Sub ComboBox6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox6.SelectedIndexChanged
        If ComboBox6.Text <> "None" Then
            strGroupSub = LabelGrp6.Text & Module1.globalSeparator & ComboBox6.Text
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

    Private Sub ComboBox7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox7.SelectedIndexChanged
        If ComboBox7.Text <> "None" Then
            strGroupSub = LabelGrp7.Text & Module1.globalSeparator & ComboBox7.Text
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

    ''' <summary>
    ''' Same pattern for the eighth group, built from LabelGrp8.
    ''' </summary>
    Private Sub ComboBox8_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox8.SelectedIndexChanged
        If ComboBox8.Text <> "None" Then
            strGroupSub = LabelGrp8.Text & Module1.globalSeparator & ComboBox8.Text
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

    ''' <summary>
    ''' Closes the dialog without changing strGroupSub or any FrmTemplate row.
    ''' </summary>
    Private Sub ButtonExit2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExit2.Click

        Close()
    End Sub

    ''' <summary>
    ''' Each row of FrmTemplate.ListViewLinkVar whose text equals the second column of a
    ''' ListViewVarcol row gets four new subitems: the literal "Access", ConnectionStringTemplate,
    ''' the trimmed query text and that ListViewVarcol row's first column. Any error jumps to
    ''' err_sub, which shows the message and logs it with a tag that names this handler and form.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        On Error GoTo err_sub
        With FrmTemplate

            For i As Integer = 0 To (.ListViewLinkVar.Items.Count) - 1
                For z As Integer = 0 To (ListViewVarcol.Items.Count) - 1

                    If .ListViewLinkVar.Items(i).Text = ListViewVarcol.Items(z).SubItems(1).Text Then
                        ' Each Add creates a subitem whose text is overwritten by the assignment
                        ' on the same line, so the row gains its columns in the order Access,
                        ' connection string, query, variable name. If several ListViewVarcol rows
                        ' share that second column, the row gains one more set of four for each
                        ' match.
                        .ListViewLinkVar.Items(i).SubItems.Add(CStr(0)).Text = "Access"
                        .ListViewLinkVar.Items(i).SubItems.Add(CStr(1)).Text = ConnectionStringTemplate
                        .ListViewLinkVar.Items(i).SubItems.Add(CStr(2)).Text = Trim(txtquery.Text)
                        .ListViewLinkVar.Items(i).SubItems.Add(CStr(3)).Text = ListViewVarcol.Items(z).SubItems(0).Text


                    End If
                Next
            Next

        End With

        ' The dialog closes first, and the handler then carries on to enable FrmTemplate's Finish
        ' button. Finish is therefore enabled only when the loops above finish without raising an
        ' error.
        Me.Close()
        FrmTemplate.ButtonFinish.Enabled = True
        Exit Sub
err_sub:

        MessageBox.Show(Err.Description)
        StoreError("<ButtonOK_Click/frmaccess> " & Err.Description)

    End Sub

#Region "regole"


    ''' <summary>
    ''' Opens the rules panel. When strRulesAccess is absent, a new file is written that holds only
    ''' an empty Rules root, indented with one attribute per line, and ListViewAccesss is left as it
    ''' was. Otherwise the list is rebuilt from the file, one row per child element of the root.
    ''' </summary>
    Private Sub ButtonRules_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRules.Click

        boolrulesAccess = True
        Dim settings As System.Xml.XmlWriterSettings
        Dim oXmlWriter As System.Xml.XmlWriter
        Dim XmlDoc As System.Xml.XmlDocument
        If Not My.Computer.FileSystem.FileExists(strRulesAccess) Then
            settings = New System.Xml.XmlWriterSettings
            settings.Indent = True
            settings.NewLineOnAttributes = True
            oXmlWriter = System.Xml.XmlWriter.Create(strRulesAccess, settings)
            oXmlWriter.WriteStartDocument()
            oXmlWriter.WriteStartElement("Rules")
            oXmlWriter.WriteEndElement()
            oXmlWriter.WriteEndDocument()
            oXmlWriter.Flush()
            oXmlWriter.Close()
        Else
            XmlDoc = New System.Xml.XmlDocument
            XmlDoc.Load(strRulesAccess)
            Dim xnode As System.Xml.XmlElement
            Dim i As Integer
            ' The list is cleared first so that reopening the panel does not duplicate rows. i
            ' counts the rows added here, so it always indexes the row just added, starting from 0
            ' after the clear.
            ListViewAccesss.Items.Clear()
            For Each xnode In XmlDoc.DocumentElement
                ListViewAccesss.Items.Add(xnode.GetAttribute("AreaCode"))
                ListViewAccesss.Items(i).SubItems.Add(xnode.GetAttribute("Length"))
                ListViewAccesss.Items(i).SubItems.Add(xnode.GetAttribute("InternationalCode"))
                i = i + 1
            Next
        End If

        ' boolrulesAccess was set to True at the top of this handler, so the panel is brought
        ' forward and shown.
        If boolrulesAccess = True Then
            GroupBoxrules.BringToFront()
            GroupBoxrules.Visible = True
        Else
            GroupBoxrules.SendToBack()
            GroupBoxrules.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' On Yes, the default rules file strRules is deleted if present and replaced by a copy of
    ''' strRulesAccess. The delete is needed because File.Copy without the overwrite flag fails when
    ''' the target exists. Either answer clears boolrulesAccess and hides the panel.
    ''' </summary>
    Private Sub ButtonOkRules_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOkRules.Click
        If MsgBox("Do You Want to OverWrite the Default Rules?", MsgBoxStyle.YesNo, "Import Rules") = MsgBoxResult.Yes Then
            If My.Computer.FileSystem.FileExists(strRules) Then Kill(strRules)
            System.IO.File.Copy(strRulesAccess, strRules)
            boolrulesAccess = False
            GroupBoxrules.SendToBack()
            GroupBoxrules.Visible = False
        Else
            boolrulesAccess = False
            GroupBoxrules.SendToBack()
            GroupBoxrules.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Adds one rule to both ListViewAccesss and the XML file. Nothing happens until ButtonRules
    ''' has created strRulesAccess. i is read before the add, so it indexes the new row.
    ''' </summary>
    Private Sub ButtonAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdd.Click
        Dim i As Integer
        If My.Computer.FileSystem.FileExists(strRulesAccess) = False Then Exit Sub
        i = ListViewAccesss.Items.Count
        Dim XmlDoc As System.Xml.XmlDocument
        XmlDoc = New System.Xml.XmlDocument
        XmlDoc.Load(strRulesAccess)
        Dim Xnode As System.Xml.XmlElement
        Xnode = XmlDoc.CreateElement("Rule")
        ' All three boxes must hold something other than spaces; otherwise their contents are kept
        ' and no rule is added.
        If Len(Trim(TextBoxstarting1.Text)) <> 0 And Len(Trim(TextBoxLength1.Text)) <> 0 And Len(Trim(TextBoxInter1.Text)) <> 0 Then

            ' Normalises the codes before storing them. "+" signs are removed from the
            ' international code, and leading zeros are removed from it and from the starting
            ' code, so "+0044" becomes "44" and "0612" becomes "612". Length is stored as typed.
            TextBoxInter1.Text = Replace(TextBoxInter1.Text, "+", "")
            Do While TextBoxstarting1.Text.StartsWith("0")
                TextBoxstarting1.Text = TextBoxstarting1.Text.Substring(1, Len(TextBoxstarting1.Text) - 1)
            Loop
            Do While TextBoxInter1.Text.StartsWith("0")
                TextBoxInter1.Text = TextBoxInter1.Text.Substring(1, Len(TextBoxInter1.Text) - 1)
            Loop
            ' Checked again because a value made only of zeros or "+" signs becomes empty after
            ' normalising, so "000" turns into "". Such input is dropped without any message.
            If TextBoxstarting1.Text <> "" And TextBoxLength1.Text <> "" And TextBoxInter1.Text <> "" Then
                ListViewAccesss.Items.Add(TextBoxstarting1.Text)
                ListViewAccesss.Items(i).SubItems.Add(TextBoxLength1.Text)
                ListViewAccesss.Items(i).SubItems.Add(TextBoxInter1.Text)
                i = i + 1
                Xnode.SetAttribute("AreaCode", TextBoxstarting1.Text)
                Xnode.SetAttribute("Length", TextBoxLength1.Text)
                Xnode.SetAttribute("InternationalCode", TextBoxInter1.Text)
                XmlDoc.DocumentElement.AppendChild(Xnode)
                ' The file is saved after each added rule, which keeps the list and the file in
                ' step for ButtonDelete's attribute matching.
                XmlDoc.Save(strRulesAccess)
            End If
            XmlDoc = Nothing
            ' The boxes are cleared whether or not the rule was kept.
            TextBoxInter1.Text = ""
            TextBoxLength1.Text = ""
            TextBoxstarting1.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Removes every selected row of ListViewAccesss. For each selected row it also removes the
    ''' first Rule element whose AreaCode, Length and InternationalCode all equal that row's three
    ''' columns. A row leaves the list even when no element matches, and when several elements
    ''' match, only one of them goes per row.
    ''' </summary>
    Private Sub ButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click
        If My.Computer.FileSystem.FileExists(strRulesAccess) = False Then Exit Sub
        Dim xmlDoc As System.Xml.XmlDocument
        xmlDoc = New System.Xml.XmlDocument
        xmlDoc.Load(strRulesAccess)

        ' Walks the rows from last to first so that removing a row does not shift the indexes of
        ' the rows still to be visited.
        For i As Integer = (ListViewAccesss.Items.Count - 1) To 0 Step -1
            If ListViewAccesss.Items(i).Selected Then
                Dim xnode As System.Xml.XmlElement
                For Each xnode In xmlDoc.DocumentElement
                    If xnode.LocalName = "Rule" Then
                        Dim xAreaCode As String
                        Dim xLength As String
                        Dim xInternationalCode As String
                        xAreaCode = xnode.GetAttribute("AreaCode")
                        xLength = xnode.GetAttribute("Length")
                        xInternationalCode = xnode.GetAttribute("InternationalCode")
                        If xAreaCode = ListViewAccesss.Items(i).Text And xLength = ListViewAccesss.Items(i).SubItems(1).Text And xInternationalCode = ListViewAccesss.Items(i).SubItems(2).Text Then
                            ' The Exit For leaves the element loop straight after the removal, so
                            ' enumeration does not continue over the changed child list. The file
                            ' is saved after every removal.
                            xnode.ParentNode.RemoveChild(xnode)
                            xmlDoc.Save(strRulesAccess)
                            Exit For
                        End If
                    End If
                Next
                ListViewAccesss.Items(i).Remove()
            End If
        Next

        xmlDoc = Nothing

    End Sub


#End Region


End Class
