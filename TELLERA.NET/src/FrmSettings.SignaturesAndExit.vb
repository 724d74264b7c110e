Imports System.Xml
Imports TELLERA.NET.ValsanorefUpdate

Partial Public Class FrmSettings
    Inherits System.Windows.Forms.Form

    Dim CLSEVENT3 As New ClassEvents

    Private Sub TextBoxNewSignature_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxNewSignature.TextChanged
        If Len(TextBoxNewSignature.Text) > 0 Then ButtonAddSignature.Enabled = True
        If Len(TextBoxNewSignature.Text) = 0 Then ButtonAddSignature.Enabled = False
    End Sub

    Private Sub ListViewSignature_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewSignature.Click
        If ListViewSignature.Items.Count = 0 Then
            ButtonDeleteSignature.Enabled = False
        End If
        If ListViewSignature.Items.Count > 0 Then
            ButtonDeleteSignature.Enabled = True
        End If
    End Sub

    Private Sub ButtonAddSignature_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAddSignature.Click
        On Error GoTo err_ButtonAddSignature_Click

        If TextBoxNewSignature.Text = "" Then
        Else
            ListViewSignature.Items.Add(TextBoxNewSignature.Text)
            ComboBoxDefaultSignature.Items.Add(Trim(TextBoxNewSignature.Text))

            TextBoxNewSignature.Text = ""
        End If

        If ListViewSignature.Items.Count > 0 Then
            ButtonDeleteSignature.Enabled = True
        End If

        Exit Sub
err_ButtonAddSignature_Click:
        MessageBox.Show(Err.Description)
        Call StoreError("<ButtonAddSignature_Click/frmsettings> " + Err.Description)

    End Sub

    Private Sub ButtonDeleteSignature_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonDeleteSignature.Click
        Dim x As Integer
        Dim o As Integer
        On Error GoTo err_ButtonDeleteSignature_Click

        Dim StrSelectedItem As String


        If ListViewSignature.Items.Count > 0 Then
            For x = ListViewSignature.Items.Count - 1 To 0 Step -1
                If ListViewSignature.Items(x).Selected Then
                    StrSelectedItem = ListViewSignature.Items(x).Text
                    ListViewSignature.Items(x).Remove()
                    For o = ComboBoxDefaultSignature.Items.Count - 1 To 0 Step -1
                        If ComboBoxDefaultSignature.Items(o).ToString = StrSelectedItem Then

                            ComboBoxDefaultSignature.Items.Remove(ComboBoxDefaultSignature.Items(o).ToString)
                        End If
                    Next
                End If
            Next
        Else
            ButtonDeleteSignature.Enabled = False
        End If
        Exit Sub
err_ButtonDeleteSignature_Click:
        MessageBox.Show(Err.Description)
        Call StoreError("<ButtonDeleteSignature_Click/frmsettings> " + Err.Description)

    End Sub

    Private Sub ButtonCancelandExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCancelandExit.Click
        Call CancelExit()
    End Sub
    Sub CancelExit()
        On Error GoTo err_ButtonCancelandExit_Click


        If My.Computer.FileSystem.FileExists(strPhoneBookPathTemp) Then
            Kill(strPhoneBookPath)
            Rename(strPhoneBookPathTemp, strPhoneBookPath)
        End If
        If My.Computer.FileSystem.FileExists(strgroupsnametemp) Then
            Kill(strgroupsname)
            Rename(strgroupsnametemp, strgroupsname)
        End If

        If My.Computer.FileSystem.FileExists(strXMLAccountPath) Then
            Call CLSEVENT3.GetXMLAccount(strXMLAccountPath)
        End If

        If boololdTelleraOpened Then
            FrmOldTellera.Show()
            FrmOldTellera.BringToFront()
            FrmOldTellera.Focus()
        End If

        Me.Dispose()
        Exit Sub
err_ButtonCancelandExit_Click:
        MessageBox.Show(Err.Description)
        Call StoreError("CancelExit/frmsettings> " + Err.Description)
    End Sub
    Private Sub ButtonSaveandExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSaveandExit.Click
        Dim number As Long = 0
        Dim auth As New AuthHeader
        Dim service As New ValsanoService


        System.Net.ServicePointManager.Expect100Continue = False

        Dim smsItem As New Sms
        Dim input As New appInput
        auth.username = TextUserName.Text
        auth.password = TextPassword.Text


        Dim proxyPort As Integer
        If chkProxy.Checked AndAlso Integer.TryParse(txtproxyPort.Text, proxyPort) Then
            Dim proxy As New System.Net.WebProxy("http://" & txtproxyIP.Text & ":" & proxyPort, True)
            service.Proxy = proxy

            Dim myproxy As New System.Net.WebProxy(txtproxyIP.Text, proxyPort)
            Dim cred As New System.Net.NetworkCredential
            If chkProxyCr.Checked = False Then
                cred.UserName = txtproxyUN.Text
                cred.Password = txtproxyPWD.Text
                proxy.Credentials = cred
            Else
                myproxy.UseDefaultCredentials = True
                service.Proxy = myproxy
            End If
        End If

        service.AuthHeaderValue = auth

        Dim levels As New DataTable
        levels.Columns.Add("FN")
        levels.Columns.Add("LN")
        levels.Columns.Add("Mobile")
        levels.Columns.Add("SenderId")
        Try
            Dim OptoutResponse As optOut = service.optOutNumbers()
            Dim levelId As Object
            Dim Xdocuser As XDocument = XDocument.Load(strQuickExclude)
            Dim Items = From xe In Xdocuser.Descendants().<Contact> Where xe.Parent.Name = "ExcludeList" And xe.Attribute("SenderID") <> "All"
            Items.Remove()

            Xdocuser.Save(strQuickExclude)

            If OptoutResponse.SenderId.Count = OptoutResponse.RejectedNumbers.Count Then
                Dim NobOfsender As Integer
                NobOfsender = OptoutResponse.SenderId.Count
                For i As Integer = 0 To NobOfsender - 1
                    levelId = Split(OptoutResponse.RejectedNumbers(i).ToString, ",")
                    For nob As Integer = 0 To UBound(levelId)
                        Call CLSEVENT3.AddXMLContactQuickExclude(strQuickExclude, Trim(levelId(nob).ToString), "", "", OptoutResponse.SenderId(i).ToString, "ExcludeList")
                    Next
                Next
            End If
        Catch
        End Try


        If CheckSave.Checked = False Then
            MsgBox("Check 'Save username and password' before exiting!")
        Else
            Call SaveExit()
        End If
    End Sub
    Sub SaveExit()
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        On Error GoTo err_ButtonSaveandExit_Click


        If My.Computer.FileSystem.FileExists(strPhoneBookPathTemp) Then
            Kill(strPhoneBookPathTemp)
        End If

        If My.Computer.FileSystem.FileExists(strgroupsnametemp) Then
            Kill(strgroupsnametemp)
        End If

        If TextUserName.Text = "" Or TextPassword.Text = "" Then
            MsgBox("Please fill your account credentiels")
            Me.Cursor = System.Windows.Forms.Cursors.Arrow

            Exit Sub
        End If

        If ComboBoxDefaultSenderID.Text = "" Then
            MsgBox("Please choose a default SenderID")

            Me.Cursor = System.Windows.Forms.Cursors.Arrow

            Exit Sub
        End If

        If intCheckSave = Nothing Then
            intCheckSave = "0"
        End If

        If intCheckSave = "0" Then
            strSave = "0"
            TextUserName.Text = ""
            TextPassword.Text = ""

            ComboBoxDefaultSenderID.Items.Clear()
            ComboBoxDefaultSenderID.Items.Add("")

            FrmSend.ComboBoxSenderID.Items.Clear()
            FrmSend.ComboBoxSenderID.Items.Add("")

            strSenderIdFromSiteList = ""
        Else
            If intCheckSave = "1" Then
                strSave = "1"

                FrmSend.ComboBoxSenderID.Items.Clear()
                For xx = 0 To ComboBoxDefaultSenderID.Items.Count - 1
                    FrmSend.ComboBoxSenderID.Items.Add(ComboBoxDefaultSenderID.Items(xx).ToString)
                Next

                FrmSend.ComboBoxSenderID.Text = ComboBoxDefaultSenderID.Text

            End If

        End If

        strSenderIdFromSiteList = ""
        For x = 0 To ComboBoxDefaultSenderID.Items.Count - 1
            If ComboBoxDefaultSenderID.Items(x).ToString <> "" Then
                strSenderIdFromSiteList = ComboBoxDefaultSenderID.Items(x).ToString & "!|!" & strSenderIdFromSiteList
            End If

        Next
        If strSenderIdFromSiteList.Substring(strSenderIdFromSiteList.Length - 3, 3) = "!|!" Then
            strSenderIdFromSiteList = strSenderIdFromSiteList.Substring(0, strSenderIdFromSiteList.Length - 3)
        End If

        strDsenderID = ComboBoxDefaultSenderID.Text
        StrSenderID = ComboBoxDefaultSenderID.Text
        strPassW = TextPassword.Text
        'encrypt password

        Dim objClassEncryption As ClassEncryption = New ClassEncryption(CType(1290700, String))

        strPassW = objClassEncryption.EncryptData(strPassW)

        If RadioButtonNames.Checked = True Then
            strDisplayBy = "Names"
        End If

        If RadioButtonNumbers.Checked = True Then
            strDisplayBy = "Numbers"
        End If

        If CheckBoxCloseSendingWindow.Checked Then
            strCloseSendingWindow = True
        End If

        If CheckBoxCloseSendingWindow.Checked = False Then
            strCloseSendingWindow = False
        End If

        If RadioButtonQwerty.Checked Then
            strKeyLayout = "Qwerty"
            KbLayout.SetKbLayout("00000409")
        End If

        If RadioButtonAzerty.Checked Then
            strKeyLayout = "Azerty"
            KbLayout.SetKbLayout("0000040C")
        End If

        If chkProxy.Checked = True Then
            strproxyIP = Trim(txtproxyIP.Text)
            strproxyPort = Trim(txtproxyPort.Text)
            If txtproxyPort.Text = "" Then
                MsgBox("Please Provide the PORT.", MsgBoxStyle.Exclamation)
                Me.Cursor = System.Windows.Forms.Cursors.Arrow

                Exit Sub
            End If

            If chkProxyCr.Checked = False Then
                If txtproxyPWD.TextLength = 0 Or txtproxyUN.TextLength = 0 Then
                    MsgBox("Please Provide The Username and Password.", MsgBoxStyle.Exclamation)
                    Me.Cursor = System.Windows.Forms.Cursors.Arrow

                    Exit Sub
                Else
                    strproxyPSW = txtproxyPWD.Text
                    strproxyUN = txtproxyUN.Text
                End If
            Else
                If chkProxyCr.Checked = True Then
                    strproxyPSW = ""
                    strproxyUN = ""
                End If
            End If
        Else
            If chkProxy.Checked = False Then
                strproxyPSW = ""
                strproxyUN = ""
                strproxyIP = ""
                strproxyPort = ""
            End If
        End If

        strUserAccountchanged = TextUserName.Text

        If TxtNbOfTemplte.Text = "0" Then
            TxtNbOfTemplte.Text = 500
        End If
        IntNoOfTemplateByBatch = TxtNbOfTemplte.Text
        Application.DoEvents()

        Dim strCols As String, strRows As String

        strCols = strUname & globalSeparator _
                & strPassW & globalSeparator _
                & ComboBoxDefaultSenderID.Text & globalSeparator _
                & strSave & globalSeparator _
                & strSenderIdFromSiteList & globalSeparator _
                & ComboBoxCountry.Text & globalSeparator _
                & strSenderIdFromSiteList & globalSeparator _
                & strDisplayBy & globalSeparator _
                & strCloseSendingWindow & globalSeparator _
                & strDomainParameter & globalSeparator _
                & strMarquee & globalSeparator _
                & Int(chkProxy.Checked) & globalSeparator _
                & strproxyIP & globalSeparator _
                & strproxyPort & globalSeparator _
                & Int(chkProxyCr.Checked) & globalSeparator _
                & strproxyUN & globalSeparator _
                & strproxyPSW & globalSeparator _
                & strKeyLayout & globalSeparator _
                & IntMaxNoOfSeq & globalSeparator _
                & IntNoOfTemplateByBatch

        strRows = strCols

        Call CLSEVENT3.SaveXMLAccount(strRows, strXMLAccountPath)
        Me.Cursor = System.Windows.Forms.Cursors.Arrow
        If ComboBoxCountry.Text = "" Or ComboBoxCountry.Text = Nothing Then
        Else
            Dim strInt As Object
            strInt = Split(ComboBoxCountry.Text)
            strInternationalNumber = strInt(1)
        End If

        'decrypt 
        strPassW = objClassEncryption.DecryptData(strPassW)


        If strIPs <> "" Then
            Dim strallIPs() As String
            strallIPs = Split(strIPs, "|")

            Dim settings As XmlWriterSettings = New XmlWriterSettings()
            settings.Indent = True
            Dim writer As XmlWriter = XmlWriter.Create(strHttp, settings)

            writer.WriteStartDocument()
            writer.WriteStartElement("IPs")
            For x = 0 To UBound(strallIPs)
                writer.WriteElementString("IP" & x + 1, strallIPs(x))
            Next
            writer.WriteEndElement()
            writer.WriteEndDocument()
            writer.Flush()
            writer.Close()
        End If

        MsgBox("Your Default SenderID is: " & ComboBoxDefaultSenderID.Text & ".", MsgBoxStyle.Information, "SenderID")

        If boololdTelleraOpened Then
            boololdTelleraOpened = False
            FrmOldTellera.Show()
            FrmOldTellera.BringToFront()
            FrmOldTellera.Focus()
        End If

        Me.Dispose()
        Me.Cursor = System.Windows.Forms.Cursors.Arrow
        Exit Sub
err_ButtonSaveandExit_Click:
        MessageBox.Show(Err.Description)
        Call StoreError("<SaveExit/frmsettings> " + Err.Description)
    End Sub

    Private Sub CheckSave_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckSave.CheckedChanged
        If CheckSave.Checked = True Then
            intCheckSave = "1"
        End If
        If CheckSave.Checked = False Then
            intCheckSave = "0"
        End If
    End Sub

#Region "OLD"

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region
    Dim StrTempserver As String = ""
    Dim StrErrCode As String = ""
    Dim StrErrDescription As String = ""

    Dim StrUnits As String = ""
    Dim StrSenderID As String = ""

    Dim StrIsSequential As String = ""
    Dim StrisMajorUpdate As String = ""
    Dim StrisMinorUpdate As String = ""
    Dim StrUpdateUrl As String = ""

    Public Sub ComboBoxDefaultSenderID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxDefaultSenderID.Click
        If TextUserName.Text <> "" Then
            ComboBoxDefaultSenderID.Items.Clear()

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            strUserAccountchanged = TextUserName.Text

            Dim stranswer As String = ""
            strUname = TextUserName.Text
            strPassW = TextPassword.Text

            stranswer = getsenders()
            If stranswer <> "" Then
                Dim strSender As Object
                strSender = Split(stranswer, globalSeparator)
                ComboBoxDefaultSenderID.Items.Add("")
                For x = 0 To UBound(strSender)
                    ComboBoxDefaultSenderID.Items.Add(strSender(x))
                Next

                Me.Cursor = System.Windows.Forms.Cursors.Arrow
                ButtonSaveandExit.Enabled = True

            End If
            Me.Cursor = System.Windows.Forms.Cursors.Arrow
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Arrow
    End Sub

End Class
