Partial Class FrmChangeGroup
    Inherits System.Windows.Forms.Form

    Friend WithEvents Group2ToolStripMenuItemBottom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Group3ToolStripMenuItemBottom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Group4ToolStripMenuItemBottom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Group5ToolStripMenuItemBottom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Group6ToolStripMenuItemBottom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Group7ToolStripMenuItemBottom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Group8ToolStripMenuItemBottom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButtonClearGridTop As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonClearGridBottom As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents UltraGrid2 As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents UltraGrid1 As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LabelRecordsUltra2 As System.Windows.Forms.Label
    Friend WithEvents LabelRecordsUltra1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxToUltra2 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBoxSelectFromUltra2 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBoxToUltra1 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBoxSelectFromUltra1 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel

End Class
