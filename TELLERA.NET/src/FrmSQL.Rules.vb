' Links template variables to an SQL query and keeps a set of number rules in the XML file at
' strRulessql. The OK button writes the connection string, the query and the matched column onto
' the linked variables of FrmTemplate, then closes this form and enables the Finish button there.
' The rules buttons create or load the XML file, add and delete Rule elements while keeping
' lstviewsql in step with them, and can copy the file over strRules. The boolrulessql flag is set
' together with the visibility of the rules group box. The eight group combo boxes share
' strGroupSub, and a choice in one disables the other seven.
Option Strict Off
Option Explicit On
Imports Microsoft.Office.Interop
Imports System.IO
Partial Public Class FrmSQL
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closes the form without writing anything to FrmTemplate, unlike ButtonOK.
    ''' </summary>
    Private Sub ButtonExit2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExit2.Click

        Me.Close()

    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        Dim evalvar As String

        ' Any error in the loop jumps to the handler, so the form stays open and ButtonFinish is
        ' not enabled.
        On Error GoTo ButtonOKERR

        With FrmTemplate
            ' For each linked variable, every row of ListViewVarcol whose second column holds the
            ' variable name adds four subitems. If two rows match the same variable, eight
            ' subitems are added.
            For i = 0 To .ListViewLinkVar.Items.Count - 1
                For j = 0 To ListViewVarcol.Items.Count - 1
                    If Me.ListViewVarcol.Items(j).SubItems(1).Text = .ListViewLinkVar.Items(i).Text Then
                        ' Each Add creates a new subitem and its text is replaced at once. The
                        ' values therefore follow any existing subitems in this order: source
                        ' type, connection string, trimmed query, and the first column of the
                        ' matched row.
                        .ListViewLinkVar.Items(i).SubItems.Add(0).Text = "MSSQL"
                        .ListViewLinkVar.Items(i).SubItems.Add(1).Text = ConnectionStringTemplate
                        .ListViewLinkVar.Items(i).SubItems.Add(2).Text = Trim(txtquery.Text)
                        .ListViewLinkVar.Items(i).SubItems.Add(3).Text = ListViewVarcol.Items(j).SubItems(0).Text
                    End If
                Next j
            Next i
        End With

        ' FrmTemplate is reached through its default instance, so it can still be updated after
        ' this form closes.
        Me.Close()

        With FrmTemplate
            .ButtonFinish.Enabled = True
        End With

        Exit Sub

ButtonOKERR:

        ' The message is shown to the user first and then logged by StoreError with a tag naming
        ' this handler and form.
        MessageBox.Show(Err.Description)
        StoreError("<ButtonOK/FrmSQL> " & Err.Description)

    End Sub

    Private Sub ButtonRules_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRules.Click
        Dim mywriter As Xml.XmlWriter
        Dim mywritersettings As Xml.XmlWriterSettings
        ' The flag is set before the file is checked. Because nothing clears it in this method,
        ' the branch below always shows the group box.
        boolrulessql = True
        ' When the file is missing, a document with only an empty Rules root is written and
        ' lstviewsql is left as it was.
        If My.Computer.FileSystem.FileExists(strRulessql) = False Then
            mywritersettings = New Xml.XmlWriterSettings
            mywritersettings.Indent = True
            mywritersettings.NewLineOnAttributes = True
            mywriter = Xml.XmlWriter.Create(strRulessql, mywritersettings)
            mywriter.WriteStartDocument()
            mywriter.WriteStartElement("Rules")
            mywriter.WriteEndElement()
            mywriter.WriteEndDocument()
            mywriter.Flush()
            mywriter.Close()
        Else
            Dim xmlDoc As New Xml.XmlDocument
            xmlDoc.Load(strRulessql)
            ' The list is cleared so that the counter i matches the index of each new row.
            ' Items(i) then refers to the row just added, whose first column is AreaCode, followed
            ' by Length and InternationalCode.
            lstviewsql.Items.Clear()
            Dim i As Integer
            Dim nodelist As Xml.XmlElement
            For Each nodelist In xmlDoc.DocumentElement
                lstviewsql.Items.Add(nodelist.GetAttribute("AreaCode"))
                lstviewsql.Items(i).SubItems.Add(nodelist.GetAttribute("Length"))
                lstviewsql.Items(i).SubItems.Add(nodelist.GetAttribute("InternationalCode"))
                i = i + 1
            Next
        End If
        If boolrulessql = True Then
            GroupBoxrules.BringToFront()
            GroupBoxrules.Visible = True
        Else
            GroupBoxrules.SendToBack()
            GroupBoxrules.Visible = False
        End If
    End Sub

    Private Sub ButtonOkRules_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOkRules.Click
        ' Answering Yes replaces strRules with a copy of strRulessql. Either answer clears the
        ' flag and hides the rules group box.
        If MsgBox("Do You Want to OverWrite the Default Rules?", MsgBoxStyle.YesNo, "Import Rules") = MsgBoxResult.Yes Then
            If My.Computer.FileSystem.FileExists(strRules) = False Then
            Else
                ' File.Copy without an overwrite argument fails if the target exists, so any old
                ' strRules is deleted first.
                Kill(strRules)
            End If
            File.Copy(strRulessql, strRules)
            boolrulessql = False
            GroupBoxrules.SendToBack()
            GroupBoxrules.Visible = False
        Else
            boolrulessql = False
            GroupBoxrules.SendToBack()
            GroupBoxrules.Visible = False
        End If
    End Sub

    Private Sub btnaddrules_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnaddrules.Click
        Dim mynode As Xml.XmlElement
        Dim i As Integer
        If My.Computer.FileSystem.FileExists(strRulessql) = False Then
        Else
            ' The current row count is the index the new row will take, given that rows are only
            ' appended.
            i = lstviewsql.Items.Count
            Dim xmlDoc As New Xml.XmlDocument
            xmlDoc.Load(strRulessql)
            mynode = xmlDoc.CreateElement("Rule")

            ' All checks run after the file is loaded but before anything is changed. Any empty
            ' box leaves the list, the file and the text boxes untouched.
            If Len(Trim(TextBoxstarting1.Text)) = 0 And Len(Trim(TextBoxLength1.Text)) = 0 Then Exit Sub
            If Len(Trim(TextBoxstarting1.Text)) = 0 Then Exit Sub
            If Len(Trim(TextBoxLength1.Text)) = 0 Then Exit Sub
            If Len(Trim(TextBoxInter1.Text)) = 0 Then Exit Sub

            ' The plus sign is removed before zeros are stripped, so "+0091" becomes "0091" and
            ' then "91".
            TextBoxInter1.Text = Replace(TextBoxInter1.Text, "+", "")

            ' Leading zeros are removed one at a time, so "0044" becomes "44".
            While TextBoxstarting1.Text.StartsWith("0")
                TextBoxstarting1.Text = TextBoxstarting1.Text.Substring(1, Len(TextBoxstarting1.Text) - 1)
            End While

            While TextBoxInter1.Text.StartsWith("0")
                TextBoxInter1.Text = TextBoxInter1.Text.Substring(1, Len(TextBoxInter1.Text) - 1)
            End While

            ' A value made only of zeros, such as "000", is empty after stripping. In that case no
            ' row is listed and no node is saved.
            If Not TextBoxstarting1.Text = "" And Not TextBoxLength1.Text = "" And Not TextBoxInter1.Text = "" Then
                ' The row and the XML node get the same three normalised strings, which the delete
                ' handler depends on to find the node again.
                Me.lstviewsql.Items.Add(TextBoxstarting1.Text)
                lstviewsql.Items(i).SubItems.Add(TextBoxLength1.Text)
                lstviewsql.Items(i).SubItems.Add(TextBoxInter1.Text)
                i = i + 1
                mynode.SetAttribute("AreaCode", TextBoxstarting1.Text)
                mynode.SetAttribute("Length", TextBoxLength1.Text)
                mynode.SetAttribute("InternationalCode", TextBoxInter1.Text)
                xmlDoc.DocumentElement.AppendChild(mynode)
                ' Each accepted rule is saved at once, so the file matches the list after every
                ' add.
                xmlDoc.Save(strRulessql)
            End If
            xmlDoc = Nothing
            ' The boxes are cleared even when an all-zero value stopped the save.
            TextBoxInter1.Text = ""
            TextBoxLength1.Text = ""
            TextBoxstarting1.Text = ""
        End If

    End Sub

    Private Sub btndeleterules_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndeleterules.Click
        Dim nodelist As Xml.XmlElement
        If My.Computer.FileSystem.FileExists(strRulessql) = False Then
        Else
            Dim xmlDoc As New Xml.XmlDocument
            xmlDoc.Load(strRulessql)
            ' The loop runs from the last row down, so removing a selected row does not shift the
            ' index of any row not yet visited.
            For i = Me.lstviewsql.Items.Count - 1 To 0 Step -1
                With lstviewsql
                    If .Items.Item(i).Selected = True Then
                        For Each nodelist In xmlDoc.DocumentElement
                            ' A node matches only if it is a Rule and all three attributes equal
                            ' the row text exactly, including the zero stripping done when it was
                            ' added.
                            If nodelist.LocalName = "Rule" And _
                                 nodelist.GetAttribute("AreaCode").ToString = Me.lstviewsql.Items(i).Text And _
                                 nodelist.GetAttribute("Length").ToString = Me.lstviewsql.Items(i).SubItems(1).Text And _
                                 nodelist.GetAttribute("InternationalCode").ToString = Me.lstviewsql.Items(i).SubItems(2).Text Then

                                ' The loop stops after the first match because the child list has
                                ' just changed. For duplicate rules, only one node is removed per
                                ' selected row.
                                nodelist.ParentNode.RemoveChild(nodelist)
                                xmlDoc.Save(strRulessql)
                                Exit For
                            End If
                        Next
                        ' The row is removed from the list whether or not a matching node was
                        ' found in the file.
                        Me.lstviewsql.Items.Item(i).Remove()
                    End If
                End With
            Next
            xmlDoc = Nothing
        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Any choice other than "None" stores the group label, globalSeparator and the choice. For
        ' example, label "Dept" and choice "Sales" give "Dept", the separator, then "Sales". The
        ' other seven boxes are disabled so no second group can overwrite strGroupSub.
        If Not (ComboBox1.Text = "None") Then
            strGroupSub = Me.LabelGrp1.Text & globalSeparator & ComboBox1.Text
            ComboBox2.Enabled = False
            ComboBox3.Enabled = False
            ComboBox4.Enabled = False
            ComboBox5.Enabled = False
            ComboBox6.Enabled = False
            ComboBox7.Enabled = False
            ComboBox8.Enabled = False
        Else
            ' Going back to "None" clears the chosen group and enables all other boxes again.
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

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' Same rule as ComboBox1, using LabelGrp2 as the group name.
        If Not (ComboBox2.Text = "None") Then
            strGroupSub = Me.LabelGrp2.Text & globalSeparator & ComboBox2.Text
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
        ' Same rule as ComboBox1, using LabelGrp3 as the group name.
        If Not (ComboBox3.Text = "None") Then
            strGroupSub = Me.LabelGrp3.Text & globalSeparator & ComboBox3.Text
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
        ' Same rule as ComboBox1, using LabelGrp4 as the group name.
        If Not (ComboBox4.Text = "None") Then
            strGroupSub = Me.LabelGrp4.Text & globalSeparator & ComboBox4.Text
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

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub txtquery_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtquery.TextChanged

    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged
        ' Same rule as ComboBox1, using LabelGrp5 as the group name.
        If Not (ComboBox5.Text = "None") Then
            strGroupSub = Me.LabelGrp5.Text & globalSeparator & ComboBox5.Text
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
        ' Same rule as ComboBox1, using LabelGrp6 as the group name.
        If Not (ComboBox6.Text = "None") Then
            strGroupSub = Me.LabelGrp6.Text & globalSeparator & ComboBox6.Text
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
        ' Same rule as ComboBox1, using LabelGrp7 as the group name.
        If Not (ComboBox7.Text = "None") Then
            strGroupSub = Me.LabelGrp7.Text & globalSeparator & ComboBox7.Text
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
    Private Sub ComboBox8_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox8.SelectedIndexChanged
        ' Same rule as ComboBox1, using LabelGrp8 as the group name. Choosing "None" here clears
        ' strGroupSub even though another box may have set it.
        If Not (ComboBox8.Text = "None") Then
            strGroupSub = Me.LabelGrp8.Text & globalSeparator & ComboBox8.Text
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
