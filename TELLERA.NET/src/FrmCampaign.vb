''' <summary>
''' Campaign SMS: takes a campaign id and opens FrmSend with it, so that the send goes through the
''' REST API (sendSMS / getSMSStatus) with that campaignId. RestAPIRequest describes one REST call
''' for FrmMain.callWebService and callWebServiceStatus.
''' </summary>
Public Class FrmCampaign
    Inherits System.Windows.Forms.Form

    ''' <summary>One REST call: where, how and what is sent, and what came back.</summary>
    Public Class RestAPIRequest
        Public URL As String
        Public methodType As String
        Public contentType As String
        Public headers As System.Net.WebHeaderCollection
        Public requireAuthorization As Boolean
        Public Body As String
        Public response As String
        Public httpStatus As String
        Public httpDescription As String
    End Class

    Friend WithEvents LabelCampaignID As System.Windows.Forms.Label
    Friend WithEvents TextBoxCampaignID As System.Windows.Forms.TextBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button

    Public Sub New()
        LabelCampaignID = New System.Windows.Forms.Label
        TextBoxCampaignID = New System.Windows.Forms.TextBox
        ButtonOK = New System.Windows.Forms.Button
        ButtonCancel = New System.Windows.Forms.Button
        LabelCampaignID.Text = "Campaign ID"
        LabelCampaignID.Location = New System.Drawing.Point(12, 15)
        LabelCampaignID.AutoSize = True
        TextBoxCampaignID.Location = New System.Drawing.Point(100, 12)
        TextBoxCampaignID.Size = New System.Drawing.Size(180, 20)
        ButtonOK.Text = "OK"
        ButtonOK.Location = New System.Drawing.Point(124, 45)
        ButtonCancel.Text = "Cancel"
        ButtonCancel.Location = New System.Drawing.Point(205, 45)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {LabelCampaignID, TextBoxCampaignID, ButtonOK, ButtonCancel})
        Me.AcceptButton = ButtonOK
        Me.CancelButton = ButtonCancel
        Me.ClientSize = New System.Drawing.Size(295, 80)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Campaign SMS"
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        If TextBoxCampaignID.Text.Trim = "" Then
            MsgBox("Kindly enter the campaign ID.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        FrmSend.labidcamp.Text = TextBoxCampaignID.Text.Trim
        FrmSend.Show()
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub
End Class
