' Stand-in for the outside SMS gateway: the REST campaign API (POST api/sendSMS and
' api/getSMSStatus, form-urlencoded) answering JSON with the fields the program reads into clsIcons.

Public Class RestService
    Private ReadOnly gw As Gateway

    Public Sub New(gateway As Gateway)
        gw = gateway
    End Sub

    ''' <summary>form: the decoded request body. Returns the JSON reply.</summary>
    Public Function Handle(operation As String, form As Specialized.NameValueCollection) As String
        Dim acct As Account = Nothing
        If gw.Login(form("username"), form("password"), acct) <> 0 Then Return Json(False, "Failed", "Login Failed", "Login Failed", "")
        Dim identifier As String = If(form("identifier"), "")
        Dim kept As List(Of SentMessage) = gw.Messages.Where(Function(m) m.Owner Is acct AndAlso m.CampaignId IsNot Nothing AndAlso m.VbIdTime = identifier).ToList()
        If operation = "getSMSStatus" Then
            If kept.Count = 0 Then Return Json(False, "NotFound", "Unknown identifier " & identifier, "Unknown identifier " & identifier, "")
            Return Json(True, "Sent", "", kept.Count & " message(s) sent", SiteUrl(kept(0).CampaignId))
        End If
        If identifier = "" Then Return Json(False, "Failed", "Missing identifier", "Missing identifier", "")
        If kept.Count > 0 Then Return Json(False, "Failed", "SMS Already sent", "SMS Already sent", "")
        Dim campaign As String = If(form("campaignId"), "")
        Dim text As String = If(form("message"), "")
        If SiteUrl(campaign) <> "" Then text = text.Replace("[[[link goes here.]]]", SiteUrl(campaign))
        Dim numbers As String() = If(form("numbers"), "").Trim().TrimStart("["c).TrimEnd("]"c).Split(","c).Select(Function(p) p.Trim()).Where(Function(p) p <> "").ToArray()
        Dim result As String = gw.Send(acct, New List(Of Submission) From {
            New Submission With {.Numbers = numbers, .SenderId = form("senderId"), .Text = text, .VbIdTime = identifier, .CampaignId = campaign}})
        Select Case result
            Case "0"
                Return Json(True, "Sent", "", numbers.Length & " message(s) accepted for campaign " & campaign & "; remaining units " & acct.Units, SiteUrl(campaign))
            Case "3"
                Return Json(False, "Failed", "Not enough Credits", "Not enough Credits", "")
            Case "1"
                Return Json(False, "Failed", "Invalid message", "Invalid message", "")
            Case Else
                Return Json(False, "Failed", result, result, "")
        End Select
    End Function

    Private Function SiteUrl(campaign As String) As String
        Return If(gw.CampaignSite = "" OrElse campaign = "", "", gw.CampaignSite & campaign)
    End Function

    Private Shared Function Json(success As Boolean, status As String, errorMessage As String, message As String, siteUrl As String) As String
        Return "{""Success"":""" & If(success, "true", "false") & """,""Status"":" & Quote(status) & ",""ErrorMessage"":" & Quote(errorMessage) &
            ",""Message"":" & Quote(message) & ",""SiteUrl"":" & Quote(siteUrl) & "}"
    End Function

    Private Shared Function Quote(s As String) As String
        Dim sb As New StringBuilder("""")
        For Each c As Char In s
            Select Case c
                Case """"c, "\"c
                    sb.Append("\"c).Append(c)
                Case Else
                    If AscW(c) < 32 Then sb.Append("\u").Append(AscW(c).ToString("x4")) Else sb.Append(c)
            End Select
        Next
        Return sb.Append(""""c).ToString()
    End Function
End Class
