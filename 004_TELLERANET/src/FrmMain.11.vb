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
End Class
