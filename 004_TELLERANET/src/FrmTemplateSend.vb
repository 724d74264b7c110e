''' <summary>
''' Send > Template SMS: picks a template message made with FrmTemplate (Files\TemplateMessage.xml)
''' and opens FrmSend with its sender ID and text.
''' </summary>
Public Class FrmTemplateSend
    Inherits System.Windows.Forms.Form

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

    Private Sub ButtonSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSend.Click
        FrmSend.Show()
        FrmSend.ComboBoxSenderID.Text = LabelSenderID.Tag
        FrmSend.TextBoxMsg.Text = TextBoxMessage.Text
        Me.Close()
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub
End Class
