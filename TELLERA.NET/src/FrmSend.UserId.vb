' Looks up an ID for the sender chosen in ComboBoxSenderID through the getOriginatorId web-service
' call, sending the stored username and password in an auth header. Form-level strings decide
' whether a proxy is used and which credentials it gets; errors from the call are logged and yield
' an empty string.
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Partial Public Class FrmSend
    Inherits System.Windows.Forms.Form

#Region " Web Service "
    Function getUserId() As String
        Dim urlstr As String
        urlstr = My.Settings.TELLERA_NET_ValsanorefUpdate_ValsanoService
        Dim recID As String = ""
        Dim originatorID As String = ""
        Dim res As String = ""
        Dim obj = Nothing
        Dim strCheckSum As String = ""
        'Auth info  =>  Send username and password
        Dim auth As New ValsanorefUpdate.AuthHeader
        Dim lst As New ValsanorefUpdate.ValsanoService
        auth.username = strUname
        auth.password = strPassW
        ' Lets request bodies go out without first waiting for a 100-Continue reply.
        System.Net.ServicePointManager.Expect100Continue = False
        'Proxy Setting
        If strcheckproxy = "1" Then
            ' CInt throws on a non-numeric port, and this runs outside the Try, so that error
            ' reaches the caller.
            Dim ipProxy As String = "http://" & strproxyIP & ":" & CInt(strproxyPort)
            Dim proxy As System.Net.WebProxy = New System.Net.WebProxy(ipProxy, True)
            lst.Proxy = proxy

            Dim wpdf As New System.Net.WebProxy(strproxyIP, CInt(strproxyPort))
            Dim nc As New System.Net.NetworkCredential
            ' "0" puts explicit credentials on the first proxy; any other value replaces it with
            ' one using default credentials.
            If strCheckCR = "0" Then
                nc.UserName = strproxyUN
                nc.Password = strproxyPSW
                proxy.Credentials = nc
            Else
                wpdf.UseDefaultCredentials = True
                lst.Proxy = wpdf
            End If
        End If
        originatorID = ComboBoxSenderID.Text
        Try
            lst.AuthHeaderValue = auth
            lst.Url = urlstr
            obj = lst.getOriginatorId(originatorID)
            recID = CStr(obj)
            Return recID
        Catch ex As Exception
            ' recID is still empty here, so failure returns "".
            StoreError("BtnAddOptOut_Click/" & ex.Message)
            Return recID
        End Try
    End Function
#End Region

End Class
