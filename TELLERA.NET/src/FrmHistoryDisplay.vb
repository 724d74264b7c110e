''' <summary>
''' History display: a message list of the same shape as FrmMain's ListViewMain.
''' </summary>
Public Class FrmHistoryDisplay
    Inherits System.Windows.Forms.Form

    Friend WithEvents ListViewMain As System.Windows.Forms.ListView

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.ListViewMain = New System.Windows.Forms.ListView
        Me.SuspendLayout()
        For Each strColumn As String In {"ID", "MessageID", "Time", "Mobile", "Units", "Notify", "SenderID", "SmsType", "Message", "ScheduleDate", "UniCodee", "Personalize", "CampaignID", "MobileCount", "MobileDelivery"}
            Me.ListViewMain.Columns.Add(strColumn, 90)
        Next
        Me.ListViewMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewMain.FullRowSelect = True
        Me.ListViewMain.View = System.Windows.Forms.View.Details
        Me.ClientSize = New System.Drawing.Size(800, 400)
        Me.Controls.Add(Me.ListViewMain)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "History"
        Me.ResumeLayout(False)
    End Sub
End Class
