<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmProgressBar
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmProgressBar))
        Me.ProgressBarBrowser = New System.Windows.Forms.ProgressBar()
        Me.LabelProgressBar = New System.Windows.Forms.Label()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.ButtonStop = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ListBoxProgressbar = New System.Windows.Forms.ListBox()
        Me.GroupBoxUnitsRemaining = New System.Windows.Forms.GroupBox()
        Me.LabelRemainingUnits = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxUnitsRemaining.SuspendLayout()
        Me.SuspendLayout()
        '
        'ProgressBarBrowser
        '
        Me.ProgressBarBrowser.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.ProgressBarBrowser.Location = New System.Drawing.Point(54, 35)
        Me.ProgressBarBrowser.Name = "ProgressBarBrowser"
        Me.ProgressBarBrowser.Size = New System.Drawing.Size(508, 31)
        Me.ProgressBarBrowser.Step = 8
        Me.ProgressBarBrowser.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBarBrowser.TabIndex = 0
        '
        'LabelProgressBar
        '
        Me.LabelProgressBar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelProgressBar.ForeColor = System.Drawing.Color.Blue
        Me.LabelProgressBar.Location = New System.Drawing.Point(16, 9)
        Me.LabelProgressBar.Name = "LabelProgressBar"
        Me.LabelProgressBar.Size = New System.Drawing.Size(538, 22)
        Me.LabelProgressBar.TabIndex = 1
        Me.LabelProgressBar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonClose
        '
        Me.ButtonClose.ForeColor = System.Drawing.Color.Black
        Me.ButtonClose.Image = CType(resources.GetObject("ButtonClose.Image"), System.Drawing.Image)
        Me.ButtonClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonClose.Location = New System.Drawing.Point(471, 241)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(91, 41)
        Me.ButtonClose.TabIndex = 3
        Me.ButtonClose.Text = "Close   "
        Me.ButtonClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'ButtonStop
        '
        Me.ButtonStop.Enabled = False
        Me.ButtonStop.ForeColor = System.Drawing.Color.Black
        Me.ButtonStop.Image = CType(resources.GetObject("ButtonStop.Image"), System.Drawing.Image)
        Me.ButtonStop.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonStop.Location = New System.Drawing.Point(325, 241)
        Me.ButtonStop.Name = "ButtonStop"
        Me.ButtonStop.Size = New System.Drawing.Size(124, 41)
        Me.ButtonStop.TabIndex = 4
        Me.ButtonStop.Text = "Stop Sending"
        Me.ButtonStop.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonStop.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 35)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(36, 34)
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'ListBoxProgressbar
        '
        Me.ListBoxProgressbar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBoxProgressbar.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBoxProgressbar.ForeColor = System.Drawing.Color.Black
        Me.ListBoxProgressbar.FormattingEnabled = True
        Me.ListBoxProgressbar.ItemHeight = 16
        Me.ListBoxProgressbar.Location = New System.Drawing.Point(5, 72)
        Me.ListBoxProgressbar.Name = "ListBoxProgressbar"
        Me.ListBoxProgressbar.Size = New System.Drawing.Size(557, 162)
        Me.ListBoxProgressbar.TabIndex = 7
        '
        'GroupBoxUnitsRemaining
        '
        Me.GroupBoxUnitsRemaining.Controls.Add(Me.LabelRemainingUnits)
        Me.GroupBoxUnitsRemaining.Location = New System.Drawing.Point(35, 241)
        Me.GroupBoxUnitsRemaining.Name = "GroupBoxUnitsRemaining"
        Me.GroupBoxUnitsRemaining.Size = New System.Drawing.Size(200, 40)
        Me.GroupBoxUnitsRemaining.TabIndex = 8
        Me.GroupBoxUnitsRemaining.TabStop = False
        Me.GroupBoxUnitsRemaining.Text = "Remaining Units"
        '
        'LabelRemainingUnits
        '
        Me.LabelRemainingUnits.AutoSize = True
        Me.LabelRemainingUnits.ForeColor = System.Drawing.Color.Black
        Me.LabelRemainingUnits.Location = New System.Drawing.Point(115, 18)
        Me.LabelRemainingUnits.Name = "LabelRemainingUnits"
        Me.LabelRemainingUnits.Size = New System.Drawing.Size(30, 13)
        Me.LabelRemainingUnits.TabIndex = 0
        Me.LabelRemainingUnits.Text = "N/A"
        '
        'FrmProgressBar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(566, 287)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBoxUnitsRemaining)
        Me.Controls.Add(Me.ListBoxProgressbar)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ButtonStop)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.LabelProgressBar)
        Me.Controls.Add(Me.ProgressBarBrowser)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmProgressBar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sending Message(s) in Progress..."
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxUnitsRemaining.ResumeLayout(False)
        Me.GroupBoxUnitsRemaining.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ProgressBarBrowser As System.Windows.Forms.ProgressBar
    Friend WithEvents LabelProgressBar As System.Windows.Forms.Label
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents ButtonStop As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ListBoxProgressbar As System.Windows.Forms.ListBox
    Friend WithEvents GroupBoxUnitsRemaining As System.Windows.Forms.GroupBox
    Friend WithEvents LabelRemainingUnits As System.Windows.Forms.Label
End Class
