''' <summary>
''' Lets the user pick a saved history file and shows its messages in the main window's list view.
''' The display button takes one checked file, builds its path under the Files folder beside the
''' executable, passes it to DisplayHistory, and then closes this form. DisplayHistory first adds
''' any missing CampaignID, MobileCount and MobileDelivery attributes to the file's Message elements
''' and saves the file. It then switches FrmMain's flags to the sent-messages view and fills
''' FrmMain.ListViewMain with one row per message.
''' </summary>
Public Class FrmHistoryFiles
    ''' <summary>
    ''' Full path of the history file chosen by the display button.
    ''' </summary>
    Dim StrHistoryFile As String

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub BtnDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisplay.Click
        FrmHistoryDisplay.ListViewMain.Items.Clear()
        ' Scanning backwards means that when several items are checked, the lowest checked one in
        ' the list is loaded, and Exit For stops after that single file.
        For i As Integer = LstviewHistory.Items.Count - 1 To 0 Step -1
            If LstviewHistory.Items(i).Checked = True Then
                StrHistoryFile = Application.StartupPath.ToString + "\Files\" + LstviewHistory.Items(i).Text
                DisplayHistory(StrHistoryFile)
                Exit For
            End If
        Next
        ' The form closes even when nothing is checked; in that case the main list is left as it
        ' was.
        Me.Close()
    End Sub

    Sub DisplayHistory(ByVal StrHistory As String)
        ' If the file is missing nothing happens: the main list, flags and cursor stay unchanged.
        If My.Computer.FileSystem.FileExists(StrHistory) Then
            Dim lngDispayRow As Long
            lngDispayRow = Convert.ToInt64(Date.Now.ToString("yyyyMMddHHmmssfff"))
            FrmMain.ListViewMain.Items.Clear()
            Dim xmldoc = New Xml.XmlDocument
            ' With no resolver, external DTDs or entities referenced by the file are not fetched.
            xmldoc.XmlResolver = Nothing

            xmldoc.Load(StrHistory)

            ' Takes the first child element named Messages, so Message elements must sit directly
            ' under it.
            Dim list = xmldoc.DocumentElement("Messages")


            For Each element As Xml.XmlElement In list
                If element.LocalName = "Message" Then

                    ' Only the first Message decides. If it already has all three attributes, the
                    ' file counts as upgraded and the loop stops. Otherwise every sibling is
                    ' backfilled, and the next Message then passes this check and ends the loop.
                    If element.HasAttribute("CampaignID") And element.HasAttribute("MobileCount") And element.HasAttribute("MobileDelivery") Then
                        Exit For
                    Else
                        For Each elt As Xml.XmlNode In element.ParentNode

                            If elt.Attributes("CampaignID") Is Nothing Then

                                Dim repAtt As Xml.XmlAttribute = xmldoc.CreateAttribute("CampaignID")
                                Dim curAtt As Xml.XmlAttribute = elt.Attributes("ID")
                                ' Each new attribute goes right after ID, so a bare element ends
                                ' up ordered ID, MobileDelivery, MobileCount, CampaignID.
                                elt.Attributes.InsertAfter(repAtt, curAtt)
                                elt.Attributes("CampaignID").Value = ""
                            End If
                            If elt.Attributes("MobileCount") Is Nothing Then
                                Dim repAtt As Xml.XmlAttribute = xmldoc.CreateAttribute("MobileCount")
                                Dim curAtt As Xml.XmlAttribute = elt.Attributes("ID")
                                elt.Attributes.InsertAfter(repAtt, curAtt)
                                elt.Attributes("MobileCount").Value = ""
                            End If
                            If elt.Attributes("MobileDelivery") Is Nothing Then
                                Dim repAtt As Xml.XmlAttribute = xmldoc.CreateAttribute("MobileDelivery")
                                Dim curAtt As Xml.XmlAttribute = elt.Attributes("ID")
                                elt.Attributes.InsertAfter(repAtt, curAtt)
                                elt.Attributes("MobileDelivery").Value = ""
                            End If

                        Next
                    End If

                End If
            Next
            ' Saving keeps the backfill, and the LINQ reader below reloads the file from disk, so
            ' it must see these attributes.
            xmldoc.Save(StrHistory)
            '-----------Exit(just to display in WindowsShow)-----------
            boolClickSchedule = False
            Me.Cursor = Cursors.WaitCursor
            FrmMain.ToolStripSplitButtonSendSmS.Enabled = False
            FrmMain.LabelCountList.Text = ""
            FrmMain.txtoutorsent.Text = "s"

            FrmMain.booleanSentMessages = True
            FrmMain.booleanOutbox = False
            BoolOutboxDoubleClick = False
            FrmMain.booleanInbox = False
            '-----------------------------------

            Dim doc = Xml.Linq.XDocument.Load(StrHistory)

            ' Every listed attribute is read through .Value, so a Message lacking any of them
            ' would fail here. This is why the three newer attributes are filled in first.
            Dim data = From xe In doc.Descendants().Elements("Message") _
                  Select ID = xe.Attribute("ID").Value, _
                  MessageID = xe.Attribute("MessageID").Value, _
                  Time = xe.Attribute("Time").Value, _
                  Mobile = xe.Attribute("Mobile").Value, _
                  Units = xe.Attribute("Units").Value, _
                  Notify = xe.Attribute("Notify").Value, _
                  SenderID = xe.Attribute("SenderID").Value, _
                  SmsType = xe.Attribute("SmsType").Value, _
                  Message = xe.Attribute("Message").Value, _
                  ScheduleDate = xe.Attribute("ScheduleDate").Value, _
                  Unicodee = xe.Attribute("UniCodee").Value, _
                  Personalize = xe.Attribute("Personalize").Value, _
                  CampaignID = xe.Attribute("CampaignID").Value, _
                  MobileCount = xe.Attribute("MobileCount").Value, _
                  MobileDelivery = xe.Attribute("MobileDelivery").Value

            Dim linqCount As Integer = 0
            ' linqCount always equals the index of the row just added, because the list was
            ' cleared before loading.
            For Each r In data.ToList
                FrmMain.ListViewMain.Items.Add(Trim(r.ID))
                FrmMain.ListViewMain.Items(linqCount).SubItems.Add(Trim(r.MessageID))
                FrmMain.ListViewMain.Items(linqCount).SubItems.Add(Trim(r.Time))
                FrmMain.ListViewMain.Items(linqCount).SubItems.Add(Trim(r.Mobile))
                FrmMain.ListViewMain.Items(linqCount).SubItems.Add(Trim(r.Units))
                FrmMain.ListViewMain.Items(linqCount).SubItems.Add(Trim(r.Notify))
                FrmMain.ListViewMain.Items(linqCount).SubItems.Add(r.SenderID)
                FrmMain.ListViewMain.Items(linqCount).SubItems.Add(Trim(r.SmsType))
                FrmMain.ListViewMain.Items(linqCount).SubItems.Add(Trim(r.Message))
                FrmMain.ListViewMain.Items(linqCount).SubItems.Add(Trim(r.ScheduleDate))
                FrmMain.ListViewMain.Items(linqCount).SubItems.Add(Trim(r.Unicodee))
                ' The status column is fixed to Sent for every history row.
                FrmMain.ListViewMain.Items(linqCount).SubItems.Add("Sent")
                FrmMain.ListViewMain.Items(linqCount).SubItems.Add(Trim(r.CampaignID))
                FrmMain.ListViewMain.Items(linqCount).SubItems.Add(Trim(r.MobileCount))
                FrmMain.ListViewMain.Items(linqCount).SubItems.Add(Trim(r.MobileDelivery))
                linqCount += 1
            Next

            ' For example, three messages give "3 Records".
            FrmMain.LabelCountList.Text = linqCount & " Records"

            FrmMain.TextBoxFrom.Text = ""
            FrmMain.TextBoxTo.Text = ""
            FrmMain.TextBoxMsg.Text = ""
            Me.Cursor = Cursors.Arrow
        End If
    End Sub

End Class
