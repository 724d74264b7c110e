' These handlers drive the text-source dialog. Eight grouping combo boxes let at most one grouping
' choice be active: choosing anything but "None" in one box stores a label-plus-value string in
' the shared strGroupSub and disables the other seven, and returning it to "None" clears the
' string and re-enables them. The OK handler copies the column mapping from ListViewVarcol into
' FrmTemplate's ListViewLinkVar and unlocks that form's Finish button. The rules handlers keep
' ListViewRulesText and the XML file at strRulesTextFile in step: the rules panel creates or reads
' the file, add and delete rewrite it after each change, and the panel's OK can copy it over
' strRules.
Imports System.IO
Imports System.Data.OleDb
Imports System.Xml
Imports System.Data.SqlClient
Imports System
Imports Infragistics.Win.UltraWinGrid


Partial Public Class FrmText
    Inherits System.Windows.Forms.Form

#Region "Grouping"
    ''' <summary>
    ''' The test is against the literal text "None", so any other text, even an empty one, counts as
    ''' a choice. strGroupSub becomes the label text, globalSeparator, then the choice; for example,
    ''' label "Region" and choice "North" give "Region", the separator, then "North".
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.Text <> "None" Then
            strGroupSub = LabelGrp1.Text & globalSeparator & ComboBox1.Text
            ComboBox2.Enabled = False
            ComboBox3.Enabled = False
            ComboBox4.Enabled = False
            ComboBox5.Enabled = False
            ComboBox6.Enabled = False
            ComboBox7.Enabled = False
            ComboBox8.Enabled = False
        Else
            ' Clearing strGroupSub means no grouping is carried forward once the active box is
            ' back at "None". Re-enabling the other seven lets the user pick a different box.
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
    ''' Works like the first box's handler, but uses LabelGrp2 as the prefix and locks every box
    ''' except this one.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        If ComboBox2.Text <> "None" Then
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

    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        If ComboBox3.Text <> "None" Then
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

    ''' <summary>
    ''' Works like the first box's handler, using LabelGrp4 as the prefix.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged
        If ComboBox4.Text <> "None" Then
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

    ''' <summary>
    ''' Works like the first box's handler, using LabelGrp6 as the prefix.
    ''' </summary>
    Private Sub ComboBox6_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox6.SelectedIndexChanged
        If ComboBox6.Text <> "None" Then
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

    ''' <summary>
    ''' Works like the first box's handler, using LabelGrp8 as the prefix. Whichever box changed
    ''' last sets strGroupSub.
    ''' </summary>
    Private Sub ComboBox8_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox8.SelectedIndexChanged
        If ComboBox8.Text <> "None" Then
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

    Private Sub ButtonExit2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExit2.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' For each link variable in FrmTemplate, every ListViewVarcol row whose second column equals
    ''' the variable's text appends four subitems: "Text", the trimmed path, the separator and that
    ''' row's first column. For example, variable "Phone" matching row ("3", "Phone") gains "Text",
    ''' path, separator, "3". If two rows match, it gains eight subitems.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim count1 As Integer
        Dim count2 As Integer

        ' On any error the code jumps to ERR_ROUT, which shows and logs the message and returns.
        ' The form stays open and the Finish button keeps its state.
        On Error GoTo ERR_ROUT

        With FrmTemplate
            For count1 = 0 To (.ListViewLinkVar.Items.Count) - 1

                For count2 = 0 To ListViewVarcol.Items.Count - 1
                    If .ListViewLinkVar.Items(count1).Text = ListViewVarcol.Items(count2).SubItems(1).Text Then

                        ' Add is given a number, which becomes the subitem's initial text. The
                        ' .Text assignment then replaces it, so only the assigned strings remain.
                        .ListViewLinkVar.Items(count1).SubItems.Add(0).Text = "Text"
                        .ListViewLinkVar.Items(count1).SubItems.Add(1).Text = Trim(TextBoxFullPath.Text)
                        .ListViewLinkVar.Items(count1).SubItems.Add(2).Text = TextBoxSeparator.Text
                        .ListViewLinkVar.Items(count1).SubItems.Add(3).Text = ListViewVarcol.Items(count2).SubItems(0).Text
                    End If
                Next

            Next
        End With
        Me.Close()
        ' The Finish button on FrmTemplate is enabled only when the whole copy loop finishes
        ' without an error.
        FrmTemplate.ButtonFinish.Enabled = True
        Exit Sub
ERR_ROUT:
        MessageBox.Show(Err.Description)
        StoreError("<ButtonOK/frmtext> " & Err.Description)
    End Sub
#End Region
    ''' <summary>
    ''' Opens the rules panel and, when no rules file exists yet, creates one holding an empty
    ''' Rules root so the add and delete handlers can always Load it.
    ''' </summary>
    Private Sub ButtonRules_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonRules.Click
        boolrulesText = True
        If (My.Computer.FileSystem.FileExists(strRulesTextFile) = False) Then
            Dim settings As New XmlWriterSettings
            settings.Indent = True
            settings.NewLineOnAttributes = True
            Dim writer As XmlWriter = XmlWriter.Create(strRulesTextFile, settings)

            writer.WriteStartDocument()
            writer.WriteStartElement("Rules")
            writer.WriteEndElement()
            writer.WriteEndDocument()
            writer.Flush()
            writer.Close()
        Else

            Dim doc As New XmlDocument
            ' Clearing the resolver stops Load from fetching external resources such as DTDs
            ' referenced by the file.
            doc.XmlResolver = Nothing
            doc.Load(strRulesTextFile)
            Dim xmlel As XmlElement
            ' The list is cleared first so that cout, which starts at 0, matches the index of each
            ' row just added.
            Me.ListViewRulesText.Items.Clear()
            Dim cout As Integer
            ' Every child of the root is read whatever its name. A missing attribute gives an
            ' empty string from GetAttribute, so the matching column is simply blank.
            For Each xmlel In doc.DocumentElement
                Me.ListViewRulesText.Items.Add(xmlel.GetAttribute("AreaCode"))
                Me.ListViewRulesText.Items(cout).SubItems.Add(xmlel.GetAttribute("Length"))
                Me.ListViewRulesText.Items(cout).SubItems.Add(xmlel.GetAttribute("InternationalCode"))
                cout = cout + 1

            Next

        End If
        ' The flag was set True at the start of this handler, so this branch brings the rules
        ' panel forward.
        If boolrulesText = True Then
            GroupBoxrules.BringToFront()
            GroupBoxrules.Visible = True
        Else
            GroupBoxrules.SendToBack()
            GroupBoxrules.Visible = False

        End If

    End Sub
    Private Sub ButtonOkRules_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOkRules.Click
        ' Yes replaces strRules with a copy of strRulesTextFile. The old file is deleted first
        ' because File.Copy without the overwrite argument throws if the target exists. Both
        ' answers clear the flag and hide the panel.
        If MsgBox("Do You Want to OverWrite the Default Rules?", MsgBoxStyle.YesNo, "Import Rules") = MsgBoxResult.Yes Then
            If (My.Computer.FileSystem.FileExists(strRules) = True) Then
                Kill(strRules)
            End If
            System.IO.File.Copy(strRulesTextFile, strRules)
            boolrulesText = False
            GroupBoxrules.SendToBack()
            GroupBoxrules.Visible = False
        Else
            boolrulesText = False
            GroupBoxrules.SendToBack()
            GroupBoxrules.Visible = False
        End If

    End Sub


    ''' <summary>
    ''' z is the index the new row will receive. All three boxes must be non-blank before any
    ''' cleanup. Then "+" is removed from the international code, and leading zeros are stripped
    ''' from the area code and the international code. Example: area "020" and international "+0044"
    ''' become "20" and "44"; Length is stored as typed.
    ''' </summary>
    Private Sub ButtonAddRule_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAddRule.Click
        Dim z As Integer
        Dim xmltextDoc As XmlDocument
        Dim xmlselcopy As XmlElement
        z = Me.ListViewRulesText.Items.Count
        xmltextDoc = New XmlDocument
        xmltextDoc.XmlResolver = Nothing

        ' The file is loaded before validation, so it must already exist. The rules panel handler
        ' creates it when it is missing.
        xmltextDoc.Load(strRulesTextFile)
        xmlselcopy = xmltextDoc.CreateElement("Rule")
        If Len(Trim(Me.TextBoxstarting1.Text)) <> 0 And Len(Trim(Me.TextBoxLength1.Text)) <> 0 And Len(Trim(Me.TextBoxInter1.Text)) <> 0 Then
            Me.TextBoxInter1.Text = Replace(Me.TextBoxInter1.Text, "+", "")
            While Me.TextBoxstarting1.Text.StartsWith("0")
                Me.TextBoxstarting1.Text = Me.TextBoxstarting1.Text.Substring(1, Len(Me.TextBoxstarting1.Text) - 1)
            End While

            While Me.TextBoxInter1.Text.StartsWith("0")
                Me.TextBoxInter1.Text = Me.TextBoxInter1.Text.Substring(1, Len(Me.TextBoxInter1.Text) - 1)
            End While
            ' This second check rejects entries that were made only of zeros: "000" strips to ""
            ' and no rule is added. The rejected, stripped text stays in the boxes.
            If Me.TextBoxstarting1.Text <> "" And Me.TextBoxLength1.Text <> "" And Me.TextBoxInter1.Text <> "" Then

                Me.ListViewRulesText.Items.Add(Me.TextBoxstarting1.Text)
                Me.ListViewRulesText.Items(z).SubItems.Add(Me.TextBoxLength1.Text)
                Me.ListViewRulesText.Items(z).SubItems.Add(Me.TextBoxInter1.Text)
                z = z + 1
                xmlselcopy.SetAttribute("AreaCode", Me.TextBoxstarting1.Text)
                xmlselcopy.SetAttribute("Length", Me.TextBoxLength1.Text)
                xmlselcopy.SetAttribute("InternationalCode", Me.TextBoxInter1.Text)
                ' The element is appended and the file saved right away, so the file and the list
                ' view change together. The input boxes are cleared only after a successful add.
                xmltextDoc.DocumentElement.AppendChild(xmlselcopy)
                xmltextDoc.Save(strRulesTextFile)
                xmltextDoc = Nothing
                Me.TextBoxInter1.Text = ""
                Me.TextBoxLength1.Text = ""
                Me.TextBoxstarting1.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does nothing when the rules file is missing. Rows are walked from last to first so that
    ''' removing row i does not shift the indexes still to be visited.
    ''' </summary>
    Private Sub ButtonDeleteRule_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonDeleteRule.Click
        If My.Computer.FileSystem.FileExists(strRulesTextFile) Then
            Dim xmltxtdoc As System.Xml.XmlDocument = New System.Xml.XmlDocument
            xmltxtdoc.XmlResolver = Nothing
            xmltxtdoc.Load(strRulesTextFile)
            Dim i As Integer
            For i = Me.ListViewRulesText.Items.Count - 1 To 0 Step -1

                If Me.ListViewRulesText.Items(i).Selected = True Then
                    Dim xmliffNode As System.Xml.XmlElement
                    ' Only the first Rule element whose three attributes all equal the row's three
                    ' columns is removed. Exit For stops the loop after that removal, so identical
                    ' rules lose one element per selected row.
                    For Each xmliffNode In xmltxtdoc.DocumentElement
                        If xmliffNode.LocalName = "Rule" Then
                            If xmliffNode.GetAttribute("AreaCode").ToString = Me.ListViewRulesText.Items(i).Text And xmliffNode.GetAttribute("Length").ToString = Me.ListViewRulesText.Items(i).SubItems(1).Text And xmliffNode.GetAttribute("InternationalCode").ToString = Me.ListViewRulesText.Items(i).SubItems(2).Text Then

                                xmliffNode.ParentNode.RemoveChild(xmliffNode)
                                xmltxtdoc.Save(strRulesTextFile)
                                Exit For
                            End If
                        End If

                    Next


                    ' The row is removed from the list even if no matching element was found in
                    ' the file.
                    Me.ListViewRulesText.Items(i).Remove()

                End If

            Next
            xmltxtdoc = Nothing
        End If
    End Sub
End Class
