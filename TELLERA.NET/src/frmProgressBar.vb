''' <summary>
''' Shows the progress of a message send and reacts to the status text written into its label. The
''' label's TextChanged handler drives retries: repeated connection failures switch between two
''' servers from a decrypted setting, and after five failures the user chooses between storing
''' messages in the Outbox and retrying. Stopping and closing work through shared module-level flags
''' and counters, such as boolCheckingSenderID, the Outbox send flags and intInternetErrors, so
''' other forms see the reset state.
''' </summary>
Public Class FrmProgressBar

    Private CLSEVENT4 As New ClassEvents
    Public Sub New()

        On Error GoTo errhand
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ProgressBarBrowser.Value = 0
        ' The Stop handler sets Value to this same maximum of 8 to show a full bar.
        ProgressBarBrowser.Maximum = 8
        Exit Sub
errhand:
        MessageBox.Show(Err.Description)
        StoreError("<New/frmprogressbar> " & Err.Description)
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        On Error GoTo errhand
        Me.Close()
        ' FrmSend is closed only for a real send; after a sender-ID check, only the flag and the
        ' cursor are reset.
        If boolCheckingSenderID = False Then
            FrmSend.Close()

        Else
            boolCheckingSenderID = False
            Me.Cursor = Cursors.Arrow
        End If
        ListBoxProgressbar.Items.Clear()
        ' Clearing the Outbox flags means the next send does not inherit the previous send's mode.
        boolSendfromOutbox = False
        boolSendfromOutboxNormal = False
        boolSendfromOutboxSchedule = False
        Exit Sub
errhand:
        MessageBox.Show(Err.Description)
        StoreError("<ButtonClose_click/frmprogressbar> " & Err.Description)
    End Sub

    Public Sub ButtonStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStop.Click
        ' Resume Next lets the UI updates below still run if filling the Outbox fails.
        On Error Resume Next
        LabelProgressBar.Text = "Sending message is canceled!"
        FillOutboxWhenConnectionTimedOut()
        ProgressBarBrowser.Value = 8
        ListBoxProgressbar.Items.Add("Your message(s) will be stored in your Outbox")
        ButtonStop.Enabled = False
        ButtonClose.Enabled = True
    End Sub

    Private Sub FrmProgressBar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo errhand
        If boolGreyDesign = True Then
            SilverGrey()

        End If
        If boolOriginalDesign = True Then
            OriginalBlue()
        End If
        ' Close stays disabled until Stop or the final retry prompt enables it.
        ButtonClose.Enabled = False
        Exit Sub
errhand:
        MessageBox.Show(Err.Description)
        StoreError("<FrmProgressBar_Load/FrmProgressBar> " & Err.Description)

    End Sub

    Private Sub LabelProgressBar_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LabelProgressBar.TextChanged
        ' Failures are counted only when neither the verification flag nor the units-remaining
        ' flag is set.
        If boolVerifyUN = False And boolUnitsRemaining = False Then
            If LabelProgressBar.Text = "Check Your Internet Connection" Then
                intInternetErrors = intInternetErrors + 1
                ' Failures 1 to 5 switch servers, and the sixth shows the prompt instead.
                If intInternetErrors < 6 Then
                    Dim arrDomain
                    Dim strDomainsFormat As String = Nothing
                    Dim secure As New ClassEncryption(1290700)
                    If strDomainParameter <> "" Then
                        strDomainsFormat = secure.DecryptData(strDomainParameter)
                    End If
                    ' Without a "|" in the decrypted text, arrDomain stays Nothing and no switch
                    ' happens.
                    If InStr(strDomainsFormat, "|", CompareMethod.Text) Then
                        arrDomain = Split(strDomainsFormat, "|")
                    End If
                    If arrDomain IsNot Nothing Then
                        If strDomain = arrDomain(0) Then
                            ListBoxProgressbar.Items.Add("Switching Server Retry # " & intInternetErrors.ToString)
                            SwitchDomain()
                        ElseIf strDomain = arrDomain(1) Then
                            ListBoxProgressbar.Items.Add("Switching Server Retry # " & intInternetErrors.ToString)
                            SwitchDomain()
                        End If
                    End If

                Else
                    Dim intPopup As Integer
                    intPopup = MsgBox("Could not to Connect to Valsano Servers, Save all messages to Outbox or Continue Retrying?", MsgBoxStyle.YesNo, "Valsano SMS Server")
                    ' A result of 7 is No, which stops the send so the messages go to the Outbox.
                    If intPopup = 7 Then
                        ButtonStop_Click(sender, e)
                        ListBoxProgressbar.Items.Add("TELLERA Could Not Connect To Valsano Severs, Messages Will be Stored in Outbox")
                        intInternetErrors = 0
                        ButtonClose.Enabled = True
                    Else
                        ' Yes resets the count, so the log reads "Retry # 0" and five more
                        ' switches follow before the next prompt.
                        intInternetErrors = 0
                        ListBoxProgressbar.Items.Add("Switching Server Retry # " & intInternetErrors.ToString)
                        SwitchDomain()
                    End If
                End If
            ElseIf LabelProgressBar.Text = "Aunthentication succeeded" Then
                ' A successful authentication clears the failure count.
                intInternetErrors = 0
            End If
        End If
    End Sub

End Class
