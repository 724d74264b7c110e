''' <summary>
''' About > Check for update: asks the gateway (checkAppDetails) whether a newer version of the
''' program is out, and where to get it.
''' </summary>
Public Class FrmCheckForUpdate
    Inherits System.Windows.Forms.Form

    Friend WithEvents LabelVersion As System.Windows.Forms.Label
    Friend WithEvents LabelResult As System.Windows.Forms.Label
    Friend WithEvents TextBoxUrl As System.Windows.Forms.TextBox
    Friend WithEvents ButtonCheck As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.LabelVersion = New System.Windows.Forms.Label
        Me.LabelResult = New System.Windows.Forms.Label
        Me.TextBoxUrl = New System.Windows.Forms.TextBox
        Me.ButtonCheck = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.LabelVersion.Location = New System.Drawing.Point(12, 12)
        Me.LabelVersion.Size = New System.Drawing.Size(376, 20)
        Me.LabelResult.Location = New System.Drawing.Point(12, 40)
        Me.LabelResult.Size = New System.Drawing.Size(376, 40)
        Me.TextBoxUrl.Location = New System.Drawing.Point(12, 85)
        Me.TextBoxUrl.ReadOnly = True
        Me.TextBoxUrl.Size = New System.Drawing.Size(376, 20)
        Me.ButtonCheck.Location = New System.Drawing.Point(232, 115)
        Me.ButtonCheck.Text = "Check"
        Me.ButtonClose.Location = New System.Drawing.Point(313, 115)
        Me.ButtonClose.Text = "Close"
        Me.CancelButton = Me.ButtonClose
        Me.ClientSize = New System.Drawing.Size(400, 150)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {LabelVersion, LabelResult, TextBoxUrl, ButtonCheck, ButtonClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Check for update"
        Me.ResumeLayout(False)
    End Sub

    Private Sub FrmCheckForUpdate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LabelVersion.Text = "Installed version: " & Application.ProductVersion
    End Sub

    Private Sub ButtonCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCheck.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim clientdetail As New ValsanorefUpdate.appInput
            clientdetail.appName = "TELLERA.NET"
            clientdetail.appVersion = Application.ProductVersion
            clientdetail.sysVersion = If(IntPtr.Size = 8, "64", "32")
            Dim details = NewAccountService().checkAppDetails(clientdetail)
            TextBoxUrl.Text = ""
            If details.errCode <> "0" Then
                LabelResult.Text = details.errDescription
            ElseIf details.majorUpdate = "1" Or details.minorUpdate = "1" Then
                LabelResult.Text = "A new version is available" & If(details.majorUpdate = "1", " (major update).", ".")
                TextBoxUrl.Text = details.url
            Else
                LabelResult.Text = "You have the latest version."
            End If
        Catch ex As Exception
            LabelResult.Text = "Check Your Internet Connection"
            StoreError("<ButtonCheck_Click/FrmCheckForUpdate> " & ex.Message)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub
End Class
