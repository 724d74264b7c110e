''' <summary>
''' File > Delivery Status: the delivery reports that the Delivery Checker stored for a day
''' (Files\DeliveryReport&lt;yyyyMMdd&gt;.xml, DeliveryInfo/DeliveryRecord).
''' </summary>
Public Class FrmDeliveryStatus
    Inherits System.Windows.Forms.Form

    Friend WithEvents DateTimePickerDay As System.Windows.Forms.DateTimePicker
    Friend WithEvents ListViewDelivery As System.Windows.Forms.ListView
    Friend WithEvents LabelCount As System.Windows.Forms.Label

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.DateTimePickerDay = New System.Windows.Forms.DateTimePicker
        Me.ListViewDelivery = New System.Windows.Forms.ListView
        Me.LabelCount = New System.Windows.Forms.Label
        Me.SuspendLayout()
        Me.DateTimePickerDay.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePickerDay.Location = New System.Drawing.Point(12, 12)
        Me.LabelCount.Location = New System.Drawing.Point(230, 15)
        Me.LabelCount.Size = New System.Drawing.Size(300, 20)
        For Each strColumn As String In {"MessageId", "Mobile", "Status", "SentAt", "DeliveryAt", "Description"}
            Me.ListViewDelivery.Columns.Add(strColumn, 120)
        Next
        Me.ListViewDelivery.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.ListViewDelivery.FullRowSelect = True
        Me.ListViewDelivery.Location = New System.Drawing.Point(12, 45)
        Me.ListViewDelivery.Size = New System.Drawing.Size(736, 340)
        Me.ListViewDelivery.View = System.Windows.Forms.View.Details
        Me.ClientSize = New System.Drawing.Size(760, 400)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {DateTimePickerDay, LabelCount, ListViewDelivery})
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Delivery Status"
        Me.ResumeLayout(False)
    End Sub

    Private Sub FrmDeliveryStatus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ShowReports()
    End Sub

    Private Sub DateTimePickerDay_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePickerDay.ValueChanged
        ShowReports()
    End Sub

    Private Sub ShowReports()
        ListViewDelivery.Items.Clear()
        Dim strFile As String = Application.StartupPath & "\Files\DeliveryReport" & DateTimePickerDay.Value.ToString("yyyyMMdd") & ".xml"
        Try
            If My.Computer.FileSystem.FileExists(strFile) Then
                For Each xe As XElement In XDocument.Load(strFile).Descendants("DeliveryRecord")
                    Dim item As ListViewItem = ListViewDelivery.Items.Add(CStr(xe.Attribute("MessageId")))
                    For Each strName As String In {"Mobile", "Status", "SentAt", "DeliveryAt", "Description"}
                        item.SubItems.Add(CStr(xe.Attribute(strName)))
                    Next
                Next
            End If
            LabelCount.Text = ListViewDelivery.Items.Count & " Record(s)"
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            StoreError("<ShowReports/FrmDeliveryStatus> " & ex.Message)
        End Try
    End Sub
End Class
