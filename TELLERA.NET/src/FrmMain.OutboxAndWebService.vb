#Region "Imports"

Imports Microsoft.Office.Interop
Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Web.Mail
Imports System.Web.UI
Imports System.Xml
Imports System.Xml.XPath
Imports System.Drawing.Printing
Imports System.Net.WebRequestMethods
Imports Newtonsoft

#End Region

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Public Sub clickoutbox()
        If My.Computer.FileSystem.FileExists(strXMLMessageOutboxPath) Then
            boolClickSchedule = False
            Me.Cursor = Cursors.WaitCursor
            ToolStripSplitButtonSendSmS.Enabled = False
            LabelCountList.Text = ""
            booleanOutbox = True
            BoolOutboxDoubleClick = True
            booleanSentMessages = False
            booleanInbox = False
            ListViewMain.Items.Clear()
            Dim myDoc As New Xml.XmlDocument
            myDoc.XmlResolver = Nothing
            myDoc.Load(strXMLMessageOutboxPath)
            Dim initialCount As Integer = 0
            For Each nodeMainList As System.Xml.XmlElement In myDoc.DocumentElement
                If nodeMainList.LocalName = "Messages" Then
                    For Each BX As XmlNode In nodeMainList
                        If BX.LocalName = "Message" Then
                            ListViewMain.Items.Add(BX.Attributes("ID").Value)

                            ListViewMain.Items(initialCount).SubItems.Add(0).Text = BX.Attributes("MessageID").Value
                            ListViewMain.Items(initialCount).SubItems.Add(1).Text = BX.Attributes("Time").Value
                            ListViewMain.Items(initialCount).SubItems.Add(2).Text = BX.Attributes("Mobile").Value
                            ListViewMain.Items(initialCount).SubItems.Add(3).Text = BX.Attributes("Units").Value
                            ListViewMain.Items(initialCount).SubItems.Add(4).Text = BX.Attributes("Notify").Value
                            ListViewMain.Items(initialCount).SubItems.Add(5).Text = BX.Attributes("SenderID").Value
                            ListViewMain.Items(initialCount).SubItems.Add(6).Text = BX.Attributes("SmsType").Value
                            ListViewMain.Items(initialCount).SubItems.Add(7).Text = BX.Attributes("Message").Value
                            ListViewMain.Items(initialCount).SubItems.Add(8).Text = BX.Attributes("ScheduleDate").Value
                            ListViewMain.Items(initialCount).SubItems.Add(9).Text = BX.Attributes("UniCodee").Value
                            ListViewMain.Items(initialCount).SubItems.Add(10).Text = BX.Attributes("Personalize").Value
                            ListViewMain.Items(initialCount).SubItems.Add(11).Text = BX.Attributes("CampaignID").Value
                            ListViewMain.Items(initialCount).SubItems.Add(12).Text = BX.Attributes("MobileCount").Value
                            ListViewMain.Items(initialCount).SubItems.Add(13).Text = BX.Attributes("MobileDelivery").Value
                            initialCount += 1
                        End If
                    Next
                End If
            Next
            LabelCountList.Text = ListViewMain.Items.Count & " Records"

            TextBoxFrom.Text = ""
            TextBoxTo.Text = ""
            TextBoxMsg.Text = ""

            Me.Cursor = Cursors.Arrow

            'outbox ends

        Else
            CLSEVENT2.SaveXMLMessage(strmessagesample, strXMLMessageOutboxPath) ' till outbox file is made
            CLSEVENT2.DeleteXMLNode(strXMLMessageOutboxPath, 1)
            ListViewMain.Items.Clear()
            LabelCountList.Text = ListViewMain.Items.Count & " Records"
            TextBoxFrom.Text = ""
            TextBoxTo.Text = ""
            TextBoxMsg.Text = ""
        End If
    End Sub
    Private Sub ToolStripButtonFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonFilter.Click
        On Error GoTo errCategory
        Me.Cursor = Cursors.WaitCursor

        Dim dt As New ArrayList
        Dim old_list As New List(Of String)
        Dim new_list As New List(Of String)

        With FrmSend.ListViewSendToMobiles
            If MsgBox("Are you sure you want these messages to be filtered?", MsgBoxStyle.YesNo, "Filtering...") = vbYes Then

                Dim intNumberBeforeFilter As Integer = FrmSend.ListViewSendToMobiles.Items.Count

                For xxxBX = 0 To ListViewMain.Items.Count - 1
                    If ListViewMain.Items(xxxBX).Selected = True Then
                        Dim unitArray = Nothing
                        unitArray = Split(ListViewMain.Items(xxxBX).SubItems.Item(3).Text, ",")
                        For pccx = 0 To UBound(unitArray)
                            new_list.Add(unitArray(pccx))


                        Next
                    End If
                Next


                With FrmSend.ListViewSendToMobiles
                    For r = 0 To FrmSend.ListViewSendToMobiles.Items.Count - 1
                        old_list.Add(FrmSend.ListViewSendToMobiles.Items(r).Text)
                    Next



                    Dim new_l = old_list.Except(new_list).ToList

                    FrmSend.ListViewSendToMobiles.Items.Clear()
                    Dim int As Integer = 0
                    For Each item As String In new_l
                        FrmSend.ListViewSendToMobiles.Items.Add(item.ToString)
                        FrmSend.ListViewSendToMobiles.Items(int).SubItems.Add("")
                        FrmSend.ListViewSendToMobiles.Items(int).SubItems.Add("")
                        FrmSend.ListViewSendToMobiles.Items(int).SubItems.Add("")
                        FrmSend.ListViewSendToMobiles.Items(int).SubItems.Add("")
                        int += 1
                    Next


                    Dim intAfterfilterNumber As Integer = FrmSend.ListViewSendToMobiles.Items.Count
                    Dim intNumberFilteredOut As Long = intNumberBeforeFilter - intAfterfilterNumber
                    Dim LeftNumbers As Long = intNumberBeforeFilter - intNumberFilteredOut
                    MsgBox(LeftNumbers & " number(s) remain in your original message!", MsgBoxStyle.Critical, "Filtered Numbers")


                    FrmSend.Show()
                    FrmSend.Focus()
                    FrmSend.LabelCountMobilesInLIst.Text = FrmSend.ListViewSendToMobiles.Items.Count & " Mobile(s)"
                    boolFilterfromSentMessages = False

                End With
            Else
                FrmSend.Show()
                FrmSend.Focus()
                boolFilterfromSentMessages = False
            End If

        End With
        Me.Cursor = Cursors.Arrow
        Exit Sub
errCategory:
        MessageBox.Show(Err.Description)
        StoreError("<ToolStripButtonFilter_Click/frmmain> " & Err.Description)
    End Sub

    Private Sub DeliveryStatusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeliveryStatusToolStripMenuItem.Click
        FrmDeliveryStatus.Show()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        CLSEVENT.GetLongMessage("Sample Club is requesting you to pay EUR 2.00.To pay Click on the link to download sKash Mob Wallet App from your app store https://sKash.com/download or transfer to the following IBAN CY00000000000000000000000000")
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim PD As PrintDocument
        PD = New PrintDocument

        Dim TotalWidth As Single = 0
        Dim subItem As ColumnHeader
        Dim pt As Integer = 0
        Dim pl As Integer = 0
        Dim ht As Integer = 0
        Dim row As Integer

        Dim Itemfont As Font = listviewfinal.Font
        Dim Headerfont As System.Drawing.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
        Dim Brush As System.Drawing.Brush = Brushes.Black


        Dim top As Integer = 0
        Dim Margin As Integer = 5
        Dim listIndexCnt As Integer = 0

        Dim subItem1 As ListViewItem.ListViewSubItem

        Dim Hdrs(listviewfinal.Columns.Count) As Integer
        Dim Itms(listviewfinal.Columns.Count) As Integer
        Dim LVWRN As New RectangleF

        Dim g As System.Drawing.Graphics = e.Graphics

        e.HasMorePages = False 'by default no more pages

        Dim rowCount As Integer = listviewfinal.Items.Count
        Dim listViewHeight As Double = (rowCount * 20) + 350

        With PD.DefaultPageSettings
            Dim sze As New System.Drawing.Printing.PaperSize("Cust", 800, listViewHeight)

            .Margins.Top = 15
            .Margins.Bottom = 20

            .PaperSize = sze
        End With


        Dim drwFormat As New StringFormat

        drwFormat.LineAlignment = StringAlignment.Center
        drwFormat.Alignment = StringAlignment.Center

        Dim titleFont As System.Drawing.Font
        titleFont = New Font("Courier New", 16, FontStyle.Bold)

        Dim left As Integer = PD.DefaultPageSettings.Margins.Left
        Dim top2 As Integer = PD.DefaultPageSettings.Margins.Top + 5

        With PD.DefaultPageSettings
            e.Graphics.DrawLine(System.Drawing.Pens.Black, 0, top2, e.PageBounds.Width, top2)
        End With
        top = 3

        For Each subItem In listviewfinal.Columns

            ht = Math.Max(ht, g.MeasureString(subItem.Text, Itemfont, subItem.Width).Height)

            Hdrs(listIndexCnt) = pl
            Itms(listIndexCnt) = subItem.Width + 150

            LVWRN = New RectangleF(Hdrs(listIndexCnt), top, Itms(listIndexCnt), ht)

            If LVWRN.Width > 0 Then
                g.DrawString(subItem.Text, Headerfont, Brush, LVWRN, drwFormat)
            End If

            pl = pl + subItem.Width + 150

            listIndexCnt = listIndexCnt + 1
        Next

        top = top + ht + Margin
        g.DrawLine(Pens.Black, 0, top, e.PageBounds.Width, top)
        top = top + Margin

        Dim RC As Integer = listviewfinal.Items.Count - 1
        For row = (CurrRow) To RC
            If (top + ht + ht) > e.PageBounds.Height Then
                CurrRow = row
                e.HasMorePages = True

                top = top + ht + Margin
                Exit For
            End If

            pl = 0
            listIndexCnt = 0

            For Each subItem1 In listviewfinal.Items(row).SubItems
                ht = Math.Max(ht, g.MeasureString(subItem1.Text, Itemfont, Itms(listIndexCnt)).Height)

                LVWRN = New RectangleF(Hdrs(listIndexCnt), top, Itms(listIndexCnt), ht)

                If listviewfinal.Columns(listIndexCnt).Text = "Name" Then
                    If LVWRN.Width > 0 Then
                        g.DrawString(subItem1.Text, Itemfont, Brush, LVWRN)
                    End If
                Else
                    If LVWRN.Width > 0 Then
                        g.DrawString(subItem1.Text, Itemfont, Brush, LVWRN, drwFormat)
                    End If
                End If
                listIndexCnt = listIndexCnt + 1

            Next


            top = top + ht + Margin


        Next
        If Not e.HasMorePages Then CurrRow = 0
        Headerfont.Dispose()
        titleFont.Dispose()
    End Sub


    Private Sub CheckForUpdateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckForUpdateToolStripMenuItem.Click
        FrmCheckForUpdate.Show()
    End Sub

    Public Class clsIcons

        Public Success As String
        Public Status As String
        Public ErrorMessage As String
        Public Message As String
        Public Surname As String
        Public SiteUrl As String
        Public Gender As String
    End Class

    Public Function callWebService(ByRef api As FrmCampaign.RestAPIRequest) As Boolean
        Dim input_text As String = ""
        Dim request As System.Net.HttpWebRequest
        Try

            request = TryCast(WebRequest.Create(api.URL), HttpWebRequest)
            CType(request, HttpWebRequest).Timeout = 180000
            CType(request, HttpWebRequest).KeepAlive = False
            CType(request, HttpWebRequest).Method = api.methodType
            If Not api.headers Is Nothing Then
                CType(request, HttpWebRequest).Headers.Add(api.headers)
            End If


            If api.requireAuthorization Then
                CType(request, HttpWebRequest).UseDefaultCredentials = True
            End If
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12 Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls

            System.Net.ServicePointManager.ServerCertificateValidationCallback = Function(sender2, certificate, chain, sslPolicyErrors) sslPolicyErrors = System.Net.Security.SslPolicyErrors.None


            If Not api.methodType.Trim.ToLower.Equals("get") Then

                ' Write Json body to the Request if it is POST or PUT
                Dim ByteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(api.Body)
                CType(request, HttpWebRequest).ContentLength = ByteArray.Length
                CType(request, HttpWebRequest).ContentType = api.contentType
                Dim PostStream As System.IO.Stream = CType(request, HttpWebRequest).GetRequestStream()
                PostStream.Write(ByteArray, 0, ByteArray.Length)
                PostStream.Close()
            End If

            Dim Response As System.Net.HttpWebResponse = TryCast(CType(request, HttpWebRequest).GetResponse(), HttpWebResponse)

            Dim iStream As New IO.StreamReader(Response.GetResponseStream(), System.Text.Encoding.GetEncoding("UTF-8"))
            Dim strResponseValue As String = iStream.ReadToEnd()
            Response.Close()
            Dim restReply = Newtonsoft.Json.JsonConvert.DeserializeObject(Of clsIcons)(strResponseValue)
            Dim strSuccess = restReply.Success
            api.response = strResponseValue
            If Response.StatusCode = System.Net.HttpStatusCode.OK Or Response.StatusCode = System.Net.HttpStatusCode.Created Then
                api.httpStatus = "200"
            ElseIf Response.StatusCode = System.Net.HttpStatusCode.Accepted Then
                api.httpStatus = "200"
            Else
                api.httpStatus = Response.StatusCode
            End If
            api.httpDescription = Response.StatusDescription

            If UCase(strSuccess) = "TRUE" Then
                StrErrMessage = restReply.Message
                Return True


            Else


                callWebService = False
                StrErrMessage = restReply.Message
            End If

        Catch ex As System.Net.WebException

            Call StoreError("frmsend/callwebservice error :" & ex.Message)

            callWebService = False

            Dim responseStream As StreamReader

            Dim response As HttpWebResponse = TryCast(ex.Response, HttpWebResponse)


            Dim errorText As String = ""

            If response Is Nothing Then
                errorText = "WebException Error Message : " & ex.Message
            Else
                responseStream = New StreamReader(response.GetResponseStream(), System.Text.Encoding.GetEncoding("UTF-8"))

                errorText = responseStream.ReadToEnd
            End If


            api.response = errorText
            api.httpStatus = If(response Is Nothing, "", response.StatusCode)
            api.httpDescription = If(response Is Nothing, "", response.StatusDescription)

            api.httpStatus = "-1"
            api.httpDescription = ex.Message
        End Try
    End Function

    Public Function callWebServiceStatus(ByRef api As FrmCampaign.RestAPIRequest) As Boolean
        Dim input_text As String = ""
        Dim request As System.Net.HttpWebRequest
        Dim i As Integer = 0
        Try
1:
            request = TryCast(WebRequest.Create(api.URL), HttpWebRequest)
            CType(request, HttpWebRequest).Timeout = 180000
            CType(request, HttpWebRequest).KeepAlive = False
            CType(request, HttpWebRequest).Method = api.methodType
            If Not api.headers Is Nothing Then
                CType(request, HttpWebRequest).Headers.Add(api.headers)
            End If


            If api.requireAuthorization Then
                CType(request, HttpWebRequest).UseDefaultCredentials = True
            End If
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12 Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls

            System.Net.ServicePointManager.ServerCertificateValidationCallback = Function(sender2, certificate, chain, sslPolicyErrors) sslPolicyErrors = System.Net.Security.SslPolicyErrors.None

            If Not api.methodType.Trim.ToLower.Equals("get") Then

                ' Write Json body to the Request if it is POST or PUT
                Dim ByteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(api.Body)
                CType(request, HttpWebRequest).ContentLength = ByteArray.Length
                CType(request, HttpWebRequest).ContentType = api.contentType
                Dim PostStream As System.IO.Stream = CType(request, HttpWebRequest).GetRequestStream()
                PostStream.Write(ByteArray, 0, ByteArray.Length)
                PostStream.Close()
            End If

            Dim Response As System.Net.HttpWebResponse = TryCast(CType(request, HttpWebRequest).GetResponse(), HttpWebResponse)

            Dim iStream As New IO.StreamReader(Response.GetResponseStream(), System.Text.Encoding.GetEncoding("UTF-8"))
            Dim strResponseValue As String = iStream.ReadToEnd()
            Response.Close()
            Dim restReply = Newtonsoft.Json.JsonConvert.DeserializeObject(Of clsIcons)(strResponseValue)
            Dim strSuccess = restReply.Success
            Dim strStatus = restReply.Status
            Dim strSiteUrl = restReply.SiteUrl
            StrSiteBuilder = strSiteUrl


            StrErrMessage = restReply.ErrorMessage
            api.response = strResponseValue
            If Response.StatusCode = System.Net.HttpStatusCode.OK Or Response.StatusCode = System.Net.HttpStatusCode.Created Then
                api.httpStatus = "200"
            ElseIf Response.StatusCode = System.Net.HttpStatusCode.Accepted Then
                api.httpStatus = "200"
            Else
                api.httpStatus = Response.StatusCode
            End If
            api.httpDescription = Response.StatusDescription

            If UCase(strStatus) = "SENT" Then

                callWebServiceStatus = True
                GoTo end_
            ElseIf (UCase(strStatus) = "PROCESSING") Or (UCase(strStatus) = "SENDING") Then

                System.Threading.Thread.Sleep(5000)
                i += 1
                If i > 3 Then

                    callWebServiceStatus = False
                    i = 0
                    GoTo end_

                End If
                GoTo 1
            ElseIf UCase(strStatus) = "READY" Then
                System.Threading.Thread.Sleep(5000)
                i += 1
                If i > 3 Then GoTo end_
                GoTo 1

            Else


                callWebServiceStatus = False
                GoTo end_
            End If
end_:

        Catch ex As System.Net.WebException

            Call StoreError("frmsend/callwebservicestatus error :" & ex.Message)

            callWebServiceStatus = False

            Dim responseStream As StreamReader

            Dim response As HttpWebResponse = TryCast(ex.Response, HttpWebResponse)


            Dim errorText As String = ""

            If response Is Nothing Then
                errorText = "WebException Error Message : " & ex.Message
            Else
                responseStream = New StreamReader(response.GetResponseStream(), System.Text.Encoding.GetEncoding("UTF-8"))
                errorText = responseStream.ReadToEnd
            End If


            api.response = errorText
            api.httpStatus = If(response Is Nothing, "", response.StatusCode)
            api.httpDescription = If(response Is Nothing, "", response.StatusDescription)

            api.httpStatus = "-1"
            api.httpDescription = ex.Message
        End Try




    End Function

End Class
