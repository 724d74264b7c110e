Partial Public Class FrmMain

    ''' <summary>
    ''' Units: the remaining units of the account, from the gateway's testAccount.
    ''' </summary>
    Public Sub getUnits()
        Try
            Dim strUnits As String = NewAccountService().testAccount(strUname)
            LabelCountList.Text = "Remaining units: " & strUnits
            MsgBox("Your remaining units are: " & strUnits, MsgBoxStyle.Information, "Valsano Units")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            StoreError("<getUnits/FrmMain> " & ex.Message)
        End Try
        boolUnitsRemaining = False
    End Sub

    ''' <summary>
    ''' Scheduled messages: the ids the gateway still holds (listScheduledTemplate), shown with
    ''' their records from the sent messages file, in the 15 columns of the message list.
    ''' </summary>
    Public Sub getScheduledMessages()
        Try
            Dim ids() As String = NewAccountService().listScheduledTemplate()
            ListViewMain.Items.Clear()
            If ids IsNot Nothing AndAlso My.Computer.FileSystem.FileExists(strXMLMessagePath) Then
                Dim doc As XDocument = XDocument.Load(strXMLMessagePath)
                For Each xe As XElement In doc.Descendants("Message")
                    If Array.IndexOf(ids, CStr(xe.Attribute("MessageID"))) >= 0 Then
                        Dim item As ListViewItem = ListViewMain.Items.Add(CStr(xe.Attribute("ID")))
                        For Each strName As String In {"MessageID", "Time", "Mobile", "Units", "Notify", "SenderID", "SmsType", "Message", "ScheduleDate", "UniCodee", "Personalize", "CampaignID", "MobileCount", "MobileDelivery"}
                            item.SubItems.Add(Trim(CStr(xe.Attribute(strName))))
                        Next
                    End If
                Next
            End If
            LabelCountList.Text = ListViewMain.Items.Count & " Records"
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            StoreError("<getScheduledMessages/FrmMain> " & ex.Message)
        End Try
    End Sub

    Private Sub CalculateBalanceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalculateBalanceToolStripMenuItem.Click
        boolUnitsRemaining = True
        getUnits()
    End Sub

    Private Sub CampaignSMSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CampaignSMSToolStripMenuItem.Click
        FrmCampaign.Show()
    End Sub

    ''' <summary>History Report: the history files, as the explorer bar's History files item lists them.</summary>
    Private Sub HistoryReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistoryReportToolStripMenuItem.Click
        FrmHistoryFiles.Show()
        FrmHistoryFiles.BringToFront()
        FrmHistoryFiles.LstviewHistory.Items.Clear()
        For Each fil As String In System.IO.Directory.GetFiles(Application.StartupPath.ToString & "\Files", "SmsHistory*")
            FrmHistoryFiles.LstviewHistory.Items.Add(System.IO.Path.GetFileName(fil))
        Next
    End Sub

    ''' <summary>Enter on the list opens the selected message as a double-click does.</summary>
    Private Sub ListViewMain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ListViewMain.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) AndAlso ListViewMain.SelectedItems.Count > 0 Then ListViewMain_DoubleClick(sender, e)
    End Sub

    ''' <summary>Counterpart of UltraExplorerBar1_GroupClick: the bar takes its full size again.</summary>
    Private Sub UltraExplorerBar2_GroupClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.GroupEventArgs) Handles UltraExplorerBar2.GroupClick
        Select Case e.Group.Text
            Case "Settings", "History"
                UltraExplorerBar2.Size = New Size(190, 539)
        End Select
    End Sub
End Class
