' Polls a web service on a timer for batches of SMS delivery reports, stores each report either in
' a daily XML file or in SQL Server tables, and then acknowledges the stored ones back to the
' service. Form load reads the account credentials, from an XML account file or the Account table,
' into DB.strONLINEun and DB.strONLINEpwd. Each timer tick copies those credentials into the
' shared auth header before calling collectDlrs, so load must finish before the first tick. In SQL
' mode a tick then recounts, for each sms_history row from the last ten days, its delivery report
' rows and stores that count in MobileDelivery. Failures go through StoreError, which tries the
' SMS_LogErrors table and falls back to an appended text file.
Imports System.Xml
Imports System.Data.SqlClient
Imports System.Net
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates

''' <summary>
''' A hidden form whose work is driven by TimerDatabase. Every tick fetches one batch of reports,
''' stores it and acknowledges it, and then re-enables the timer.
''' </summary>
Public Class FrmDeliveryChecker
    Dim strdomain As String
    Dim arrDomains As New ArrayList

    ''' <summary>
    ''' Shared by every tick. Its username and password are overwritten from the DB values at the
    ''' start of each tick, so credential changes made at load are picked up on the next call.
    ''' </summary>
    Dim header As ValsanorefUpdate.AuthHeader = New ValsanorefUpdate.AuthHeader
    ''' <summary>
    ''' One web service proxy reused across ticks. Its Url, AuthHeaderValue, Credentials and Proxy
    ''' are reassigned on each tick before collectDlrs is called.
    ''' </summary>
    Dim service As ValsanorefUpdate.ValsanoService = New ValsanorefUpdate.ValsanoService


    Private Sub cmdClose_Click()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Runs one polling cycle: configure the proxy, fetch the batch, split it into parallel arrays,
    ''' store each record, acknowledge the stored ids, and in SQL mode refresh the per-message
    ''' delivery counts.
    ''' </summary>
    Private Sub TimerDatabase_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerDatabase.Tick
        ' declare
        Me.Hide()
        Me.Visible = False
        Dim i As Integer = 0
        Dim j As Integer = 0
        ' Collects report ids, each followed by a comma, for every record that was actually
        ' stored. Only these ids are acknowledged at the end of the tick.
        Dim strAllMessageId As String = Nothing
        Dim Doc As New XmlDocument
        TimerDatabase.Enabled = True
        header.username = DB.strONLINEun
        header.password = DB.strONLINEpwd
        ' fix username and password weren't passed
        System.Net.ServicePointManager.Expect100Continue = False
        Try
            If DB.strDomainDelivery.Contains("https://") Then
                DB.strDomainDelivery = DB.strDomainDelivery.Replace("http://", "https://")
                service.Url = DB.strDomainDelivery
            End If
            If DB.strDomainDelivery.ToUpper.StartsWith("HTTPS") Then
                ' The callback is installed for the whole process. It accepts a server certificate
                ' only when the standard validation reported no policy errors.
                System.Net.ServicePointManager.ServerCertificateValidationCallback = Function(certSender As Object, certificate As X509Certificate, chain As X509Chain, policyErrors As SslPolicyErrors) policyErrors = SslPolicyErrors.None
            End If
            service.AuthHeaderValue = header
            service.Credentials = System.Net.CredentialCache.DefaultCredentials
            ' With the proxy switch on, a proxy is built from the configured IP and port. CInt
            ' throws on a non-numeric port, which lands in the outer Catch and skips the whole
            ' tick.
            If DB.strCheckProxy = "true" Then
                service.Proxy = New WebProxy("http://" & DB.strProxyIP & ":" & CInt(DB.strProxyPort), True)
                Dim myProxy As New WebProxy(DB.strProxyIP, CInt(DB.strProxyPort))
                Dim cred As New NetworkCredential()
                ' When strUserCredentials is "false", explicit proxy credentials are attached to
                ' the proxy created above. Any other value replaces that proxy with myProxy, which
                ' authenticates with the process's default credentials.
                If DB.strUserCredentials = "false" Then
                    cred.UserName = DB.strProxyUN
                    cred.Password = DB.strProxyPSW
                    service.Proxy.Credentials = cred
                Else
                    ' Supply your credentials, if required.
                    myProxy.UseDefaultCredentials = True
                    service.Proxy = myProxy
                End If
            End If

            ' Each field of the report is one string holding all the records' values joined by
            ' "#!#". The same index j in every split array describes the same record.
            Dim dlrs As ValsanorefUpdate.BulkDeliveryReport = service.collectDlrs
            ' For example, status "1#!#0" splits into {"1","0"}, giving one Delivered record and
            ' one Undelivered record.
            Dim arrDeliveredAts() As String = Split(dlrs.deliveredAt, "#!#")
            Dim arrStatuses() As String = Split(dlrs.status, "#!#")
            Dim arrMessagesId() As String = Split(dlrs.vbIdTime, "#!#")
            Dim arrMobiles() As String = Split(dlrs.phoneNumber, "#!#")
            Dim arrIDs() As String = Split(dlrs.id, "#!#")
            Dim arrDescs() As String = Split(dlrs.description, "#!#")
            Dim arrSendAts() As String = Split(dlrs.sentAt, "#!#")
            Dim Status As String = Nothing
            Dim strMessageId As String = Nothing
            Dim strDeliveryAt As String = Nothing
            If Not arrDeliveredAts Is Nothing Then
                ' An empty deliveredAt splits into a single empty element, with UBound 0. This
                ' test treats that as "no reports" and skips the batch.
                If UBound(arrDeliveredAts) > 0 OrElse arrDeliveredAts(0).ToString <> "" Then
                    ' The six compared arrays must have the same upper bound. If they differ, the
                    ' whole batch is dropped without storing, logging or acknowledging anything.
                    If UBound(arrDeliveredAts) = UBound(arrStatuses) And UBound(arrDeliveredAts) = UBound(arrIDs) And UBound(arrDeliveredAts) = UBound(arrMessagesId) And UBound(arrDeliveredAts) = UBound(arrSendAts) And UBound(arrDeliveredAts) = UBound(arrMobiles) Then
                        For j = 0 To UBound(arrStatuses)
                            'Status
                            If arrStatuses(j) = "1" Then
                                Status = "Delivered"
                            Else
                                Status = "Undelivered"
                            End If
                            ' Both timestamps are expected as a date part and a time part
                            ' separated by a space. A value with no space makes index 1 out of
                            ' range, and the exception abandons the rest of the batch in the outer
                            ' Catch.
                            Dim arrDeliveryAt() As String = Split(arrDeliveredAts(j), " ")
                            arrDeliveryAt(0) = Replace(arrDeliveryAt(0).ToString, "-", "")
                            arrDeliveryAt(1) = Replace(arrDeliveryAt(1), ":", "")
                            Dim arrSentAt() As String = Split(arrSendAts(j), " ")
                            arrSentAt(0) = Replace(arrSentAt(0).ToString, "-", "")
                            arrSentAt(1) = Replace(arrSentAt(1), ":", "")
                            strMessageId = arrMessagesId(j)

                            ' Only "XML" and "MSSQL" are handled. Any other DB.strDBtype stores
                            ' nothing, so nothing is acknowledged.
                            If DB.strDBtype = "XML" Then
                                ' The report file name is DB.strDeliveryReport plus the current
                                ' date as yyyyMMdd plus ".xml", so records go into one file per
                                ' day. The name is rebuilt for each record, so a batch that
                                ' crosses midnight is split between two files.
                                If Not My.Computer.FileSystem.FileExists(DB.strDeliveryReport & Date.Now.ToString("yyyyMMdd") & ".xml") Then
                                    Dim writerSettings As XmlWriterSettings = New XmlWriterSettings
                                    writerSettings.Indent = True
                                    writerSettings.NewLineOnAttributes = True
                                    ' A missing daily file is first written with an empty
                                    ' DeliveryInfo root and then reloaded, so that the record can
                                    ' be appended the same way as for an existing file.
                                    Dim secWriter As XmlWriter = XmlWriter.Create(DB.strDeliveryReport & Date.Now.ToString("yyyyMMdd") & ".xml", writerSettings)


                                    ' setup XMLWriter
                                    secWriter.WriteStartDocument()
                                    secWriter.WriteStartElement("DeliveryInfo")
                                    secWriter.WriteEndElement()
                                    secWriter.WriteEndDocument()
                                    secWriter.Flush()
                                    secWriter.Close()
                                    Dim Doc2 As New XmlDocument
                                    Doc2.Load(DB.strDeliveryReport & Date.Now.ToString("yyyyMMdd") & ".xml")
                                    Dim RecordNode As XmlElement = Doc2.CreateElement("DeliveryRecord")
                                    RecordNode.SetAttribute("MessageId", arrMessagesId(j))
                                    RecordNode.SetAttribute("Mobile", arrMobiles(j))
                                    RecordNode.SetAttribute("Status", Status)
                                    RecordNode.SetAttribute("SentAt", arrSendAts(j))
                                    RecordNode.SetAttribute("DeliveryAt", arrDeliveredAts(j))
                                    RecordNode.SetAttribute("Description", arrDescs(j))
                                    ' Each record triggers a full load, append and save of the
                                    ' daily file. The file on disk is always complete after every
                                    ' record.
                                    Doc2.DocumentElement.AppendChild(RecordNode)
                                    Doc2.Save(DB.strDeliveryReport & Date.Now.ToString("yyyyMMdd") & ".xml")
                                    ' In XML mode every record is acknowledged once it is saved.
                                    ' No duplicate check is made, so a report the service sends
                                    ' again is appended again.
                                    strAllMessageId &= arrIDs(j) & ","
                                Else
                                    ' Doc is the one XmlDocument declared at the top of the tick.
                                    ' Load replaces its contents, so records from earlier
                                    ' iterations are not carried over in memory.
                                    Doc.Load(DB.strDeliveryReport & Date.Now.ToString("yyyyMMdd") & ".xml")
                                    Dim RecordNode As XmlElement = Doc.CreateElement("DeliveryRecord")
                                    RecordNode.SetAttribute("MessageId", arrMessagesId(j))
                                    RecordNode.SetAttribute("Mobile", arrMobiles(j))
                                    RecordNode.SetAttribute("Status", Status)
                                    RecordNode.SetAttribute("SentAt", arrSendAts(j))
                                    RecordNode.SetAttribute("DeliveryAt", arrDeliveredAts(j))
                                    RecordNode.SetAttribute("Description", arrDescs(j))
                                    Doc.DocumentElement.AppendChild(RecordNode)
                                    Doc.Save(DB.strDeliveryReport & Date.Now.ToString("yyyyMMdd") & ".xml")
                                    strAllMessageId &= arrIDs(j) & ","
                                End If
                            ElseIf DB.strDBtype = "MSSQL" Then
                                ' Errors for one record are logged and the loop continues with the
                                ' next record. That record's id is not added to the
                                ' acknowledgement list.
                                Try
                                    Dim bNewMobileRecord As Boolean
                                    Dim ConnectionString As String = Nothing
                                    ' CBool throws on values other than a Boolean string or a
                                    ' number. That exception is caught here and logged against
                                    ' this record.
                                    If CBool(DB.strSQLsec) Then
                                        ConnectionString = "Data Source=" & DB.strSQLsrv & "; Initial Catalog=" & DB.strSQLdb & "; Integrated Security=SSPI;"
                                    ElseIf Not CBool(DB.strSQLsec) Then
                                        ConnectionString = "Data Source=" & DB.strSQLsrv & "; Initial Catalog=" & DB.strSQLdb & " ;User Id=" & DB.strSQLun & " ;Password=" & DB.strSQLpwd & " ;Trusted_Connection=False;"
                                    End If
                                    ' A report is stored only if its MessageId exists in
                                    ' sms_history with a Time within the last ten days. Reports
                                    ' for older or unknown messages are neither stored nor
                                    ' acknowledged.
                                    Dim strQ As String = "Select * from sms_history where MessageId= @MessageId and Time >@Time"
                                    Using Connection As New SqlConnection(ConnectionString)
                                        Connection.Open()
                                        Using Command As New SqlCommand(strQ, Connection)
                                            Command.Parameters.AddWithValue("@MessageId", strMessageId)
                                            ' The cutoff is passed as a date, so no date text
                                            ' is parsed in either culture.
                                            Command.Parameters.AddWithValue("@Time", Date.Now.AddDays(-10))
                                            Using myreaders As SqlDataReader = Command.ExecuteReader
                                                If (myreaders.Read()) Then
                                                    Dim strReadHistory As String = "Select Messageid from SMS_DeliveryReport where MessageId= @MessageId and Mobile= @Mobile"
                                                    ' A second connection is opened because myreaders is
                                                    ' still open on Connection, and a connection without
                                                    ' multiple active result sets cannot run another
                                                    ' command while a reader is open.
                                                    Dim ReadHistoryConnection As New SqlConnection
                                                    Dim ReadHistoryCommand As New SqlCommand
                                                    ' These connection strings compare the trimmed,
                                                    ' lower-cased setting with "true" and "false". Any
                                                    ' other value leaves the connection string empty,
                                                    ' and Open throws into the per-record Catch.
                                                    If LCase(Trim(DB.strSQLsec)) = "true" Then
                                                        ReadHistoryConnection.ConnectionString = "Data Source=" & Trim(DB.strSQLsrv) & ";Initial Catalog=" & Trim(DB.strSQLdb) & ";Integrated Security=True"
                                                    ElseIf LCase(Trim(DB.strSQLsec)) = "false" Then
                                                        ReadHistoryConnection.ConnectionString = "server=" & DB.strSQLsrv & ";User ID=" & DB.strSQLun & ";Password= " & Trim(DB.strSQLpwd) & ";Initial Catalog=" & DB.strSQLdb
                                                    End If
                                                    ReadHistoryCommand.Connection = ReadHistoryConnection
                                                    If ReadHistoryConnection.State = ConnectionState.Open Then
                                                        ReadHistoryConnection.Close()
                                                    End If
                                                    ReadHistoryConnection.Open()
                                                    ReadHistoryCommand.CommandText = strReadHistory
                                                    ReadHistoryCommand.Parameters.AddWithValue("@MessageId", strMessageId)
                                                    ReadHistoryCommand.Parameters.AddWithValue("@Mobile", arrMobiles(j))
                                                    Dim myreader As SqlDataReader = ReadHistoryCommand.ExecuteReader
                                                    ' An existing SMS_DeliveryReport row for the same
                                                    ' MessageId and Mobile marks the report as a
                                                    ' duplicate. It is then skipped and not
                                                    ' acknowledged.
                                                    If Not myreader.Read Then
                                                        bNewMobileRecord = True
                                                    Else
                                                        bNewMobileRecord = False
                                                    End If
                                                    myreader.Close()
                                                    ReadHistoryCommand.Dispose()
                                                    ReadHistoryConnection.Close()
                                                Else
                                                    ' No matching sms_history row within ten days means
                                                    ' nothing is inserted for this record.
                                                    bNewMobileRecord = False
                                                End If
                                                ' insert if not found
                                                If bNewMobileRecord Then
                                                    Dim InsertCommand As New SqlCommand
                                                    Dim InsertConnection As New SqlConnection
                                                    Dim strinsertHistory As String = "insert into SMS_DeliveryReport(MessageId, Mobile, Status, SentAt,DeliveryAt, Description) values (@MessageId, @Mobile, @Status, @SentAt, @DeliveryAt, @Description)"
                                                    If LCase(Trim(DB.strSQLsec)) = "true" Then
                                                        InsertConnection.ConnectionString = "Data Source=" & Trim(DB.strSQLsrv) & ";Initial Catalog=" & Trim(DB.strSQLdb) & ";Integrated Security=True"
                                                    ElseIf LCase(Trim(DB.strSQLsec)) = "false" Then
                                                        InsertConnection.ConnectionString = "server=" & DB.strSQLsrv & ";User ID=" & DB.strSQLun & ";Password= " & Trim(DB.strSQLpwd) & ";Initial Catalog=" & DB.strSQLdb
                                                    End If
                                                    If InsertConnection.State = ConnectionState.Open Then
                                                        InsertConnection.Close()
                                                    End If
                                                    InsertConnection.Open()
                                                    InsertCommand.Connection = InsertConnection
                                                    InsertCommand.CommandText = strinsertHistory
                                                    InsertCommand.Parameters.AddWithValue("@MessageId", arrMessagesId(j))
                                                    InsertCommand.Parameters.AddWithValue("@Mobile", arrMobiles(j))
                                                    InsertCommand.Parameters.AddWithValue("@Status", Status)
                                                    InsertCommand.Parameters.AddWithValue("@SentAt", arrSendAts(j))
                                                    InsertCommand.Parameters.AddWithValue("@DeliveryAt", arrDeliveredAts(j))
                                                    InsertCommand.Parameters.AddWithValue("@Description", arrDescs(j))
                                                    Dim NumAffected As Integer = InsertCommand.ExecuteNonQuery()
                                                    InsertCommand.Dispose()
                                                    ' Only a successful single-row insert adds the id to
                                                    ' the acknowledgement list. A failed insert throws
                                                    ' into the Catch below instead.
                                                    If NumAffected = 1 Then
                                                        strAllMessageId &= arrIDs(j) & ","
                                                    End If
                                                    InsertConnection.Close()
                                                End If
                                                myreaders.Close()
                                            End Using
                                        End Using
                                        Connection.Close()
                                    End Using
                                Catch ex As Exception
                                    ' The logged text names the sms_history query, but this
                                    ' handler covers every step of the record's SQL storage,
                                    ' including the duplicate check and the insert.
                                    StoreError("Error While executing Query:Select * from sms_history  : " & Err.Description.ToString)
                                End Try
                            End If
                        Next j
                        ' Nothing is sent when no record was stored. For example, ids "17," and
                        ' "42," accumulate to "17,42,", the trailing comma is cut, and "17,42" is
                        ' submitted.
                        If strAllMessageId <> Nothing AndAlso strAllMessageId <> "," Then
                            If strAllMessageId.EndsWith(",") Then
                                strAllMessageId = strAllMessageId.Substring(0, strAllMessageId.Length - 1)
                            End If
                            ' The acknowledgement is sent before the SQL count refresh below. A
                            ' failure during that refresh does not undo it.
                            service.submitDeliveryReceived(strAllMessageId)
                            Dim intNumRows As Integer = 0
                            strMessageId = ""
                            ' XML mode has no counts to refresh.
                            If DB.strDBtype = "XML" Then
                            ElseIf DB.strDBtype = "MSSQL" Then
                                Try
                                    ' Recounts delivery rows for every sms_history message from
                                    ' the last ten days, not only the messages in this batch.
                                    Dim strSelect As String = "Select MessageId from sms_history where Time >@Time"
                                    Try
                                        Dim ConnectionString As String = Nothing
                                        If CBool(DB.strSQLsec) Then
                                            ConnectionString = "Data Source=" & DB.strSQLsrv & "; Initial Catalog=" & DB.strSQLdb & "; Integrated Security=SSPI;"
                                        ElseIf Not CBool(DB.strSQLsec) Then
                                            ConnectionString = "Data Source=" & DB.strSQLsrv & "; Initial Catalog=" & DB.strSQLdb & " ;User Id=" & DB.strSQLun & " ;Password=" & DB.strSQLpwd & " ;Trusted_Connection=False;"
                                        End If
                                        Using Connection As New SqlConnection(ConnectionString)
                                            Connection.Open()
                                            Using Command As New SqlCommand(strSelect, Connection)
                                                Command.Parameters.AddWithValue("@Time", Date.Now.AddDays(-10))
                                                ' Each message opens its own ConnectionHistory, for
                                                ' the same reason as above: the outer reader keeps
                                                ' Connection busy.
                                                Using myreader As SqlDataReader = Command.ExecuteReader
                                                    If myreader.HasRows Then
                                                        While myreader.Read()
                                                            strMessageId = Trim(myreader("MessageId").ToString)
                                                            Dim ConnectionHistory As New SqlConnection
                                                            Dim CommandHistory As New SqlCommand
                                                            Dim UpdateCommand As New SqlCommand
                                                            If LCase(Trim(DB.strSQLsec)) = "true" Then
                                                                ConnectionHistory.ConnectionString = "Data Source=" & Trim(DB.strSQLsrv) & ";Initial Catalog=" & Trim(DB.strSQLdb) & ";Integrated Security=True"
                                                            ElseIf LCase(Trim(DB.strSQLsec)) = "false" Then
                                                                ConnectionHistory.ConnectionString = "server=" & DB.strSQLsrv & ";User ID=" & DB.strSQLun & ";Password= " & Trim(DB.strSQLpwd) & ";Initial Catalog=" & DB.strSQLdb
                                                            End If
                                                            CommandHistory.Connection = ConnectionHistory
                                                            If ConnectionHistory.State = ConnectionState.Open Then
                                                                ConnectionHistory.Close()
                                                            End If
                                                            ConnectionHistory.Open()
                                                            CommandHistory.CommandText = "Select * from SMS_DeliveryReport where MessageId= @MessageId"
                                                            CommandHistory.Parameters.AddWithValue("@MessageId", strMessageId)
                                                            Dim readerhistory As SqlDataReader = CommandHistory.ExecuteReader
                                                            ' intNumRows counts every report row for the
                                                            ' message, one per mobile stored above. For example,
                                                            ' three stored mobiles give MobileDelivery "3".
                                                            While readerhistory.Read()
                                                                intNumRows = intNumRows + 1
                                                            End While
                                                            readerhistory.Close()
                                                            ' Messages with no report rows are left unchanged,
                                                            ' so MobileDelivery is never reset to zero here.
                                                            ' intNumRows is already zero in that case, so no
                                                            ' reset is needed for the next message.
                                                            If intNumRows <> 0 Then
                                                                UpdateCommand.CommandText = ""
                                                                ' The update reuses ConnectionHistory, which is free
                                                                ' again because readerhistory was closed just
                                                                ' before.
                                                                UpdateCommand.Connection = ConnectionHistory
                                                                UpdateCommand.CommandText = "Update sms_history set MobileDelivery= @MobileDelivery where MessageId= @MessageId"
                                                                UpdateCommand.Parameters.AddWithValue("@MobileDelivery", CStr(intNumRows))
                                                                UpdateCommand.Parameters.AddWithValue("@MessageId", strMessageId)
                                                                UpdateCommand.ExecuteNonQuery()
                                                                UpdateCommand.Dispose()
                                                                intNumRows = 0
                                                                strMessageId = ""
                                                            End If
                                                            readerhistory.Close()
                                                            UpdateCommand.Dispose()
                                                            ConnectionHistory.Close()
                                                        End While
                                                    End If
                                                End Using
                                            End Using
                                            Connection.Close()
                                        End Using
                                    Catch ex As Exception
                                        ' A failure here ends the tick early, after logging,
                                        ' without reaching the re-enable at the end of the Try.
                                        ' The timer itself is left as it was.
                                        StoreError("Delivery checker click/Error While executing CheckHistoryRec Query : " & ex.Message)
                                        Exit Sub
                                    End Try
                                Catch ex As Exception
                                    StoreError("Delivery checker click/update status " & ex.Message)
                                    Me.TimerDatabase.Enabled = True
                                    Exit Sub
                                End Try
                            End If
                        End If
                    End If
                    ' Cleared after each batch that passed the empty check, so ids never carry
                    ' over to the next tick.
                    strAllMessageId = ""
                End If
            End If
            ' Re-enabled on both the normal and the exception path, so polling continues after a
            ' failed tick.
            Me.TimerDatabase.Enabled = True
        Catch ex As Exception
            Me.TimerDatabase.Enabled = True
            StoreError("<TimerDB_Tick>first Data arrays did not match: " & ex.Message)
            strAllMessageId = ""
        End Try
    End Sub

    ''' <summary>
    ''' Loads the stored account credentials that each tick needs. A missing configuration disables
    ''' the timer, and an unexpected failure ends the application.
    ''' </summary>
    Private Sub FrmDeliveryChecker_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim ClsEncryption As ClassEncryption
        Try
            Me.Text = "Delivery Checker|v" & Application.ProductVersion
            Me.Hide()
            Dim Doc As New XmlDocument
            ' read param
            If DB.GetDBparam Then
                ' Both account sources decrypt the stored password with this instance. It is
                ' created only when configuration loaded, which is the only path that reads it.
                ClsEncryption = New ClassEncryption(1290700)
                ' enable db timer
                TimerDatabase.Enabled = True
                If DB.strDBtype = "XML" Then
                    If IO.File.Exists(DB.strXMLAccountPath) Then
                        Doc.Load(DB.strXMLAccountPath)
                        ' Only direct children of the root named UserName and Password are read. A
                        ' later element with the same name overwrites an earlier one.
                        For Each node As XmlNode In Doc.DocumentElement.ChildNodes
                            If node.Name = "UserName" Then
                                DB.strONLINEun = node.InnerText
                                ' Undoes an escaping in which "@#@" stands for "&", "##@" for "<"
                                ' and "@##" for ">". The replacements run in that order.
                                DB.strONLINEun = Replace(DB.strONLINEun, "@#@", "&")
                                DB.strONLINEun = Replace(DB.strONLINEun, "##@", "<")
                                DB.strONLINEun = Replace(DB.strONLINEun, "@##", ">")
                            ElseIf node.Name = "Password" Then
                                DB.strONLINEpwd = node.InnerText
                                DB.strONLINEpwd = Replace(DB.strONLINEpwd, "@#@", "&")
                                DB.strONLINEpwd = Replace(DB.strONLINEpwd, "##@", "<")
                                DB.strONLINEpwd = Replace(DB.strONLINEpwd, "@##", ">")
                                ' An empty password is kept as empty rather than passed to
                                ' DecryptData.
                                If DB.strONLINEpwd <> "" Then
                                    DB.strONLINEpwd = ClsEncryption.DecryptData(DB.strONLINEpwd)
                                End If
                            End If
                        Next
                    End If
                ElseIf DB.strDBtype = "MSSQL" Then
                    'acount param
                    Try
                        Dim ConnectionString As String = Nothing
                        If CBool(DB.strSQLsec) Then
                            ConnectionString = "Data Source=" & DB.strSQLsrv & "; Initial Catalog=" & DB.strSQLdb & "; Integrated Security=SSPI;"
                        ElseIf Not CBool(DB.strSQLsec) Then
                            ConnectionString = "Data Source=" & DB.strSQLsrv & "; Initial Catalog=" & DB.strSQLdb & " ;User Id=" & DB.strSQLun & " ;Password=" & DB.strSQLpwd & " ;Trusted_Connection=False;"
                        End If
                        Using Connection As New SqlConnection(ConnectionString)
                            Connection.Open()
                            Using Command As New SqlCommand("Select * from Account", Connection)
                                Using myreaders As SqlDataReader = Command.ExecuteReader
                                    If myreaders.HasRows Then
                                        While (myreaders.Read())
                                            ' Comparing with Nothing is a test for non-empty text
                                            ' in VB. Every Account row with both values overwrites
                                            ' the previous one, so the last qualifying row wins.
                                            If myreaders("Username").ToString <> Nothing And myreaders("Password").ToString <> Nothing Then
                                                DB.strONLINEun = myreaders("Username").ToString
                                                DB.strONLINEpwd = myreaders("Password").ToString
                                                DB.strONLINEpwd = ClsEncryption.DecryptData(DB.strONLINEpwd)
                                            End If
                                        End While
                                    End If
                                    myreaders.Close()
                                    Me.TimerDatabase.Enabled = True
                                End Using
                            End Using
                            Connection.Close()
                            Me.TimerDatabase.Enabled = True
                        End Using
                    Catch ex As Exception
                        ' A failure here is logged, but the timer stays enabled, so ticks run with
                        ' whatever credentials were set before.
                        StoreError("GetdrSQL : While executing Query:Select * from Account  : " & Err.Description.ToString)
                    End Try
                End If
            Else
                ' When DB.GetDBparam returns False the form still loads, but the timer is switched
                ' off and no polling ever happens.
                StoreError("<DeliveryChecker_Load> Database Configuration not Loaded, Check SMS Sender..." & Err.Description)
                Me.TimerDatabase.Enabled = False
            End If

            ' Making the form visible and hiding it again leaves the window hidden after load,
            ' while the timer stays active.
            Me.Visible = True
            Me.Hide()
        Catch ex As Exception
            StoreError("<TimerDB_Tick>first Data arrays did not match: " & ex.Message)
            MsgBox("<TimerDB_Tick>first Data arrays did not match: " & ex.Message)
            ' Any exception during load, after logging it and showing it to the user, shuts the
            ' whole application down.
            System.Windows.Forms.Application.Exit()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the error to SMS_LogErrors; it goes to the text file instead when no row was
    ''' inserted there (XML mode has no database, or the connection or insert failed).
    ''' </summary>
    Public Sub StoreError(ByVal strError As String)
        ' Stays 0 unless the insert below actually runs, so every path that skips the database
        ' falls through to the file log.
        Dim retInsert As Integer
        ' Any runtime error, such as a failing OpenDB or SetDB, jumps straight to the file
        ' fallback at L0.
        On Error GoTo L0
        Dim DateAndTime As String = Date.Now.ToString
        Dim TimOfDay As String = Date.Now.TimeOfDay.ToString
        ' The file entry holds the full current date and time and then the time of day again, both
        ' in the current culture's format.
        Dim ErrorToSave As String = DateAndTime & " : " & TimOfDay & " : " & strError
        If DB.GetDBparam Then
            ' The database timestamp pads day and month to two digits but not hour, minute or
            ' second. For example, day 5, month 3 at 9:05:07 gives "05\03\<year> at 9:5:7".
            DateAndTime = Format(Now.Day, "0#") & "\" & Format(Now.Month, "0#") & "\" & Now.Year & " at " & Now.Hour & ":" & Now.Minute & ":" & Now.Second & ""
            ' Single quotes in the message are doubled so that the text fits inside the SQL string
            ' literal. For example, "can't" becomes "can''t".
            Dim strQuery As String = "insert into SMS_LogErrors(DateandTime,Description,ApplicationName) values('" & DateAndTime & "','" & strError.Replace("'", "''") & "','DeliveryChecker')"
            ' The insert is attempted only when OpenDB reports an open state.
            Dim State As ConnectionState = DB.OpenDB
            If Not CObj(State) Is Nothing Then
                If State = ConnectionState.Open Then
                    ' insert
                    retInsert = DB.SetDB(strQuery)
                End If
            End If
        End If
        ' Only an inserted row ends here; 0 (no insert attempted) and -1 go to the file.
        If retInsert > 0 Then
            Exit Sub
        End If
L0:
        ' Reached both by fall-through when no row was inserted and by the error jump. It writes
        ' the text prepared before the database attempt.
        LogError("<StoreError> ", ErrorToSave)
    End Sub

    ''' <summary>
    ''' Prefixes the message with the caller's label and " :" before appending it to the error file.
    ''' </summary>
    Public Sub LogError(ByVal strFunction As String, ByVal strError As String)
        SaveErrorToFile(strFunction & " :" & strError)
    End Sub

    Private Sub SaveErrorToFile(ByVal strErrorToFile As String)
        ' Write failures, such as a missing folder or a locked file, are swallowed, so logging can
        ' never raise an error back to StoreError.
        On Error Resume Next
        ' The True argument appends, and each entry ends with CRLF, so the error file grows one
        ' line per logged error.
        My.Computer.FileSystem.WriteAllText(DB.strErrFilePathhistory, strErrorToFile & vbCrLf, True)
    End Sub

End Class
