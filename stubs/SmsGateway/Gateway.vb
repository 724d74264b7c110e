' Stand-in for the outside SMS gateway: accounts read from the data file, and the messages sent,
' kept in memory with their delivery reports until the client acknowledges them.

''' <summary>An account of the data file; Units goes down as messages are sent.</summary>
Public Class Account
    Public UserName As String
    Public Password As String
    Public Units As Long
    Public MaxParts As Integer
    Public SenderIds As New List(Of String)
    ''' <summary>Registration id of each sender ID, answered by getOriginatorId.</summary>
    Public OriginatorIds As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    ''' <summary>Opted-out numbers per sender ID.</summary>
    Public OptOuts As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)
End Class

''' <summary>One message to one recipient. Id is the delivery report id.</summary>
Public Class SentMessage
    Public Id As Long
    Public Owner As Account
    Public VbIdTime As String
    Public CampaignId As String
    Public PhoneNumber As String
    Public SenderId As String
    Public Text As String
    Public Parts As Integer
    Public SentAt As DateTime
    Public Scheduled As Boolean
    Public OptedOut As Boolean
    Public Acknowledged As Boolean
End Class

''' <summary>One message of a send request, before it is checked.</summary>
Public Class Submission
    Public Numbers As String()
    Public SenderId As String
    Public Text As String
    Public TypeId As String
    Public VbIdTime As String
    Public Scheduled As String
    Public CampaignId As String
End Class

Public Class Gateway
    Public Const DateFormat As String = "yyyy-MM-dd HH:mm:ss"

    Public ReadOnly Accounts As New Dictionary(Of String, Account)(StringComparer.Ordinal)
    Public ReadOnly Messages As New List(Of SentMessage)
    Public NewestVersion As Version
    Public UpdateUrl As String = ""
    Public CampaignSite As String = ""
    Private nextId As Long = 1

    ''' <summary>Reads the data file (format in Program.Usage).</summary>
    Public Shared Function Load(path As String) As Gateway
        Dim g As New Gateway()
        Dim originator As Integer = 0
        Dim lineNo As Integer = 0
        For Each raw As String In File.ReadAllLines(path)
            lineNo += 1
            Dim line As String = raw.Trim()
            If line = "" OrElse line.StartsWith("#") Then Continue For
            Dim f As String() = line.Split("|"c)
            Select Case f(0).Trim().ToLowerInvariant()
                Case "version"
                    g.NewestVersion = ParseVersion(f(1))
                    If g.NewestVersion Is Nothing Then Throw New FormatException("line " & lineNo & ": bad version " & f(1))
                    g.UpdateUrl = If(f.Length > 2, f(2).Trim(), "")
                Case "campaignsite"
                    g.CampaignSite = f(1).Trim()
                Case "account"
                    If f.Length < 5 Then Throw New FormatException("line " & lineNo & ": account needs user|password|units|sender ids")
                    Dim a As New Account With {.UserName = f(1).Trim(), .Password = f(2).Trim(), .Units = Long.Parse(f(3).Trim(), CultureInfo.InvariantCulture),
                        .MaxParts = If(f.Length > 5, Integer.Parse(f(5).Trim(), CultureInfo.InvariantCulture), 10)}
                    For Each s As String In f(4).Split(","c)
                        If s.Trim() <> "" Then
                            a.SenderIds.Add(s.Trim())
                            originator += 1
                            a.OriginatorIds(s.Trim()) = originator.ToString(CultureInfo.InvariantCulture)
                        End If
                    Next
                    g.Accounts(a.UserName) = a
                Case "optout"
                    If f.Length < 4 OrElse Not g.Accounts.ContainsKey(f(1).Trim()) Then Throw New FormatException("line " & lineNo & ": optout needs a known user|sender id|numbers")
                    Dim list As New List(Of String)
                    For Each n As String In f(3).Split(","c)
                        If n.Trim() <> "" Then list.Add(n.Trim())
                    Next
                    g.Accounts(f(1).Trim()).OptOuts(f(2).Trim()) = list
                Case Else
                    Throw New FormatException("line " & lineNo & ": unknown keyword " & f(0))
            End Select
        Next
        Return g
    End Function

    ''' <summary>"1.2", "1.2.0" and "1.2.0.0" alike (missing parts are 0); any "+build" or
    ''' "-suffix" is ignored. Nothing when not a version.</summary>
    Public Shared Function ParseVersion(text As String) As Version
        Dim v As Version = Nothing
        If text Is Nothing OrElse Not Version.TryParse(text.Trim().Split("+"c, "-"c)(0), v) Then Return Nothing
        Return New Version(v.Major, v.Minor, Math.Max(v.Build, 0), Math.Max(v.Revision, 0))
    End Function

    ''' <summary>0 = known user and right password, 2 = wrong username, 3 = wrong password.</summary>
    Public Function Login(user As String, password As String, ByRef acct As Account) As Integer
        acct = Nothing
        If user Is Nothing OrElse Not Accounts.TryGetValue(user, acct) Then Return 2
        If acct.Password <> password Then
            acct = Nothing
            Return 3
        End If
        Return 0
    End Function

    ''' <summary>Units one message costs per recipient: 160/153 characters a part for GSM text,
    ''' 70/67 for Unicode (types 3, 4, 6, or any non-ASCII character when no type is given).</summary>
    Public Shared Function PartsOf(text As String, typeId As String) As Integer
        Dim unicode As Boolean
        If String.IsNullOrEmpty(typeId) Then
            unicode = text.Any(Function(c) AscW(c) > 127)
        Else
            unicode = typeId = "3" OrElse typeId = "4" OrElse typeId = "6"
        End If
        Dim whole As Integer = If(unicode, 70, 160)
        Dim part As Integer = If(unicode, 67, 153)
        If text.Length <= whole Then Return 1
        Return CInt(Math.Ceiling(text.Length / part))
    End Function

    Private Shared Function ValidMobile(n As String) As Boolean
        Dim digits As String = If(n.StartsWith("+"), n.Substring(1), n)
        Return digits.Length >= 10 AndAlso digits.Length <= 15 AndAlso digits.All(Function(c) c >= "0"c AndAlso c <= "9"c)
    End Function

    ''' <summary>Checks every message, then keeps them all and deducts the units, or keeps none.
    ''' Returns "0", or "1" (bad request), "3" (too few units), "Invalid sender Id",
    ''' "Invalid mobile format".</summary>
    Public Function Send(acct As Account, subs As List(Of Submission)) As String
        Dim now As DateTime = DateTime.Now
        Dim cost As Long = 0
        Dim times As New List(Of DateTime)
        If subs.Count = 0 Then Return "1"
        For Each s As Submission In subs
            If s.SenderId Is Nothing OrElse Not acct.SenderIds.Contains(s.SenderId, StringComparer.OrdinalIgnoreCase) Then Return "Invalid sender Id"
            If s.Numbers.Length = 0 OrElse Not s.Numbers.All(AddressOf ValidMobile) Then Return "Invalid mobile format"
            If String.IsNullOrEmpty(s.Text) Then Return "1"
            If Not String.IsNullOrEmpty(s.TypeId) AndAlso Not {"1", "2", "3", "4", "5", "6"}.Contains(s.TypeId) Then Return "1"
            Dim parts As Integer = PartsOf(s.Text, s.TypeId)
            If parts > acct.MaxParts Then Return "1"
            Dim at As DateTime = now
            If Not String.IsNullOrEmpty(s.Scheduled) AndAlso s.Scheduled <> "none" Then
                If Not DateTime.TryParseExact(s.Scheduled, {"yyyy-MM-dd HH:mm", DateFormat}, CultureInfo.InvariantCulture, DateTimeStyles.None, at) Then Return "1"
                If at < now Then at = now
            End If
            times.Add(at)
            cost += CLng(parts) * s.Numbers.Length
        Next
        If cost > acct.Units Then Return "3"
        acct.Units -= cost
        For i As Integer = 0 To subs.Count - 1
            Dim s As Submission = subs(i)
            Dim optOut As List(Of String) = Nothing
            acct.OptOuts.TryGetValue(s.SenderId, optOut)
            For Each n As String In s.Numbers
                Messages.Add(New SentMessage With {.Id = nextId, .Owner = acct, .VbIdTime = If(s.VbIdTime, ""), .CampaignId = s.CampaignId,
                    .PhoneNumber = n, .SenderId = s.SenderId, .Text = s.Text, .Parts = PartsOf(s.Text, s.TypeId), .SentAt = times(i),
                    .Scheduled = times(i) > now, .OptedOut = optOut IsNot Nothing AndAlso optOut.Contains(n)})
                nextId += 1
            Next
        Next
        Return "0"
    End Function

    ''' <summary>Scheduled messages of the account not yet due.</summary>
    Public Function Pending(acct As Account) As IEnumerable(Of SentMessage)
        Dim now As DateTime = DateTime.Now
        Return Messages.Where(Function(m) m.Owner Is acct AndAlso m.Scheduled AndAlso m.SentAt > now).ToList()
    End Function

    ''' <summary>Removes the pending messages of that id and gives their units back.</summary>
    Public Function DeleteScheduled(acct As Account, vbIdTime As String) As Boolean
        Dim gone As List(Of SentMessage) = Pending(acct).Where(Function(m) m.VbIdTime = vbIdTime).ToList()
        For Each m As SentMessage In gone
            acct.Units += m.Parts
            Messages.Remove(m)
        Next
        Return gone.Count > 0
    End Function

    ''' <summary>Delivery reports of the account's sent (due) messages not yet acknowledged.</summary>
    Public Function Reports(acct As Account) As List(Of SentMessage)
        Dim now As DateTime = DateTime.Now
        Return Messages.Where(Function(m) m.Owner Is acct AndAlso Not m.Acknowledged AndAlso m.SentAt <= now).ToList()
    End Function

    ''' <summary>Marks the reports with these ids as received; True when every id was one of the
    ''' account's reports.</summary>
    Public Function Acknowledge(acct As Account, ids As String) As Boolean
        Dim all As Boolean = Not String.IsNullOrEmpty(ids)
        For Each part As String In If(ids, "").Split(","c)
            Dim id As Long
            Dim m As SentMessage = Nothing
            If Long.TryParse(part.Trim(), id) Then m = Messages.FirstOrDefault(Function(x) x.Id = id AndAlso x.Owner Is acct)
            If m Is Nothing Then
                all = False
            Else
                m.Acknowledged = True
            End If
        Next
        Return all
    End Function
End Class
