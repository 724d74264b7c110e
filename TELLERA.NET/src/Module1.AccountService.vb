Imports TELLERA.NET.ValsanorefUpdate
Partial Module Module1

    ''' <summary>
    ''' Gateway service with the credentials of Files\Account.xml, the reference server and the account's
    ''' proxy, as the send job sets them up.
    ''' </summary>
    Public Function NewAccountService() As ValsanoService
        CLSEVENT1.GetXMLAccount(strXMLAccountPath)
        Dim auth As New AuthHeader
        Dim vb As New ValsanoService
        System.Net.ServicePointManager.Expect100Continue = False
        auth.username = strUname
        auth.password = strPassW
        vb.AuthHeaderValue = auth
        vb.Url = StrServerReference
        If strcheckproxy = "1" Then
            vb.Proxy = New System.Net.WebProxy(strproxyIP, CInt(strproxyPort))
        End If
        Return vb
    End Function
End Module
