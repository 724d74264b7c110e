''' <summary>
''' Send > Template SMS: picks a template message made with FrmTemplate (Files\TemplateMessage.xml)
''' and queues its messages, filled from the sources its variables are linked to, in the outbox.
''' </summary>
Public Class FrmTemplateSend
    Inherits System.Windows.Forms.Form
    Dim CLSEVENT As New ClassEvents

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxTemplate As System.Windows.Forms.ComboBox
    Friend WithEvents TextBoxMessage As System.Windows.Forms.TextBox
    Friend WithEvents LabelSenderID As System.Windows.Forms.Label
    Friend WithEvents ButtonSend As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ComboBoxTemplate = New System.Windows.Forms.ComboBox
        Me.TextBoxMessage = New System.Windows.Forms.TextBox
        Me.LabelSenderID = New System.Windows.Forms.Label
        Me.ButtonSend = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.Label1.Text = "Template"
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Size = New System.Drawing.Size(90, 21)
        Me.ComboBoxTemplate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTemplate.Location = New System.Drawing.Point(108, 12)
        Me.ComboBoxTemplate.Size = New System.Drawing.Size(280, 21)
        Me.LabelSenderID.Location = New System.Drawing.Point(108, 40)
        Me.LabelSenderID.Size = New System.Drawing.Size(280, 20)
        Me.Label2.Text = "Message"
        Me.Label2.Location = New System.Drawing.Point(12, 65)
        Me.Label2.Size = New System.Drawing.Size(90, 21)
        Me.TextBoxMessage.Location = New System.Drawing.Point(108, 65)
        Me.TextBoxMessage.Multiline = True
        Me.TextBoxMessage.ReadOnly = True
        Me.TextBoxMessage.Size = New System.Drawing.Size(280, 100)
        Me.ButtonSend.Location = New System.Drawing.Point(232, 175)
        Me.ButtonSend.Text = "Send"
        Me.ButtonClose.Location = New System.Drawing.Point(313, 175)
        Me.ButtonClose.Text = "Close"
        Me.CancelButton = Me.ButtonClose
        Me.ClientSize = New System.Drawing.Size(400, 210)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Label1, ComboBoxTemplate, LabelSenderID, Label2, TextBoxMessage, ButtonSend, ButtonClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Template SMS"
        Me.ResumeLayout(False)
    End Sub

    Private Function Templates() As IEnumerable(Of XElement)
        If Not My.Computer.FileSystem.FileExists(strTemplateMessage) Then Return New XElement() {}
        Return XDocument.Load(strTemplateMessage).Root.Elements()
    End Function

    Private Sub FrmTemplateSend_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ComboBoxTemplate.Items.Clear()
            For Each xe As XElement In Templates()
                ComboBoxTemplate.Items.Add(xe.Name.LocalName)
            Next
            ButtonSend.Enabled = False
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            StoreError("<FrmTemplateSend_Load/FrmTemplateSend> " & ex.Message)
        End Try
    End Sub

    Private Sub ComboBoxTemplate_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxTemplate.SelectedIndexChanged
        For Each xe As XElement In Templates()
            If xe.Name.LocalName = ComboBoxTemplate.Text Then
                LabelSenderID.Text = "Sender ID: " & CStr(xe.Attribute("SenderID"))
                LabelSenderID.Tag = CStr(xe.Attribute("SenderID"))
                TextBoxMessage.Text = CStr(xe.Attribute("MessageText"))
                ButtonSend.Enabled = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' The rows a link reads: the text file (Connection) split by its separator (Command), its first
    ''' line naming the columns, or the query (Command) on the connection its import form opened.
    ''' </summary>
    Private Function Rows(ByVal link As XElement) As DataTable
        Dim table As New DataTable
        Select Case link.@Source
            Case "Text"
                Dim lines As String() = IO.File.ReadAllLines(link.@Connection)
                For Each column As String In Split(lines(0), link.@Command)
                    table.Columns.Add(column)
                Next
                For Each line As String In lines.Skip(1)
                    table.Rows.Add(Split(line, link.@Command, table.Columns.Count))
                Next
            Case "ODBC"
                Call New Odbc.OdbcDataAdapter(link.@Command, link.@Connection).Fill(table)
            Case "MSSQL"
                Call New SqlClient.SqlDataAdapter(link.@Command, link.@Connection).Fill(table)
            Case "Oracle", "Access", "Excel"
                Call New OleDb.OleDbDataAdapter(link.@Command, link.@Connection).Fill(table)
        End Select
        Return table
    End Function

    ''' <summary>
    ''' Puts one outbox message for each row of the source linked to Mobile whose number passes the
    ''' mobile rules (the others are left out, as the imports do): each [variable] of the text
    ''' replaced by the row's value of its LinkField column, cut to its Length, with the template's
    ''' sender ID, type and schedule. The main window's Send SMS sends them.
    ''' </summary>
    Private Sub ButtonSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSend.Click
        Try
            Dim template As XElement = Templates().First(Function(xe) xe.Name.LocalName = ComboBoxTemplate.Text)
            Dim key = Function(link As XElement) link.@Source & vbTab & link.@Connection & vbTab & link.@Command
            Dim tables As New Dictionary(Of String, DataTable)
            For Each link As XElement In template.Elements()
                If Not tables.ContainsKey(key(link)) Then tables(key(link)) = Rows(link)
            Next
            Dim value = Function(link As XElement, row As Integer) tables(key(link)).Rows(row)(link.@LinkField).ToString
            Dim doc As XDocument = XDocument.Load(strXMLMessageOutboxPath)
            Dim box As XElement = doc.Root.Element("Messages")
            Dim id As Integer = If(box.HasElements, CInt(box.Elements().Last().@ID), 0)
            Dim count As Integer
            Dim arabic As Boolean = InStr(template.@SmsType, "Arabic") > 0
            For i As Integer = 0 To tables(key(template.<Mobile>(0))).Rows.Count - 1
                Dim mobile As String = CheckMobileRules(value(template.<Mobile>(0), i))
                If mobile = "" Then Continue For
                Dim text As String = template.@MessageText
                For Each link As XElement In template.Elements().Where(Function(xe) xe.@Length IsNot Nothing)
                    text = Replace(text, "[" & link.Name.LocalName & "]", Mid(value(link, i), 1, CInt(link.@Length)))
                Next
                Dim unicode As String = text
                Select Case template.@SmsType
                    Case "Arabic", "ArabicFlash" : unicode = CLSEVENT.GetUnicode(text)
                    Case "Long" : unicode = CLSEVENT.GetLongMessage(text)
                    Case "LongArabic" : unicode = CLSEVENT.GetLongArabic(text)
                End Select
                id += 1 : count += 1
                box.Add(<Message ID=<%= id %> MessageID=<%= Date.Now.ToString("yyyyMMddHHmmssfffffff") %>
                            Time=<%= FormatDateTime(Now.Date, DateFormat.ShortDate) & " " & FormatDateTime(TimeOfDay, DateFormat.LongTime) %> Mobile=<%= mobile %>
                            Units=<%= If(Len(text) <= If(arabic, 70, 160), 1, Math.Ceiling(Len(text) / If(arabic, 67, 153))) %> Notify="0"
                            SenderID=<%= template.@SenderID %> SmsType=<%= template.@SmsType %> Message=<%= text %>
                            ScheduleDate=<%= If(template.@ScheduleDateandTime = "", "none", template.@ScheduleDateandTime) %> UniCodee=<%= unicode %>
                            Personalize="" CampaignID="" MobileCount="" MobileDelivery=""/>)
            Next
            doc.Root.Element("Counter").SetAttributeValue("Value", box.Elements().Count)
            doc.Save(strXMLMessageOutboxPath)
            MsgBox(count & " message(s) have been sent to Outbox", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Template SMS")
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            StoreError("<ButtonSend_Click/FrmTemplateSend> " & ex.Message)
        End Try
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub
End Class
