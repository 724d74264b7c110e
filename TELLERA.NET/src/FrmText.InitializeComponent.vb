Partial Class FrmText

    'The designer part of FrmText: the text-file import (and template link) screen, laid out like
    'Frmexcel. Handlers are joined by the Handles clauses in the code files.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBoxFullPath = New System.Windows.Forms.TextBox()
        Me.ButtonBrowse = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxSeparator = New System.Windows.Forms.TextBox()
        Me.ButtonRefresh = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ListViewVariables = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ListViewColumns = New System.Windows.Forms.ListView()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ButtonForward = New System.Windows.Forms.Button()
        Me.ButtonBackward = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ListViewVarcol = New System.Windows.Forms.ListView()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.pbText = New System.Windows.Forms.ProgressBar()
        Me.GroupBoxrules = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxstarting1 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBoxLength1 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBoxInter1 = New System.Windows.Forms.TextBox()
        Me.ButtonAddRule = New System.Windows.Forms.Button()
        Me.ButtonDeleteRule = New System.Windows.Forms.Button()
        Me.ListViewRulesText = New System.Windows.Forms.ListView()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.ButtonOkRules = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonExit2 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LabelGrp1 = New System.Windows.Forms.Label()
        Me.LabelGrp2 = New System.Windows.Forms.Label()
        Me.LabelGrp3 = New System.Windows.Forms.Label()
        Me.LabelGrp4 = New System.Windows.Forms.Label()
        Me.LabelGrp5 = New System.Windows.Forms.Label()
        Me.LabelGrp6 = New System.Windows.Forms.Label()
        Me.LabelGrp7 = New System.Windows.Forms.Label()
        Me.LabelGrp8 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.ButtonImport = New System.Windows.Forms.Button()
        Me.ButtonExit = New System.Windows.Forms.Button()
        Me.ButtonRules = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.GroupBoxrules.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'File, separator and options
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Location = New System.Drawing.Point(12, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(624, 32)
        Me.Label7.Text = "Import Data from Text File"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.Location = New System.Drawing.Point(12, 66)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(156, 21)
        Me.Label14.Text = "Full path to text file :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TextBoxFullPath.Location = New System.Drawing.Point(174, 66)
        Me.TextBoxFullPath.Name = "TextBoxFullPath"
        Me.TextBoxFullPath.Size = New System.Drawing.Size(381, 20)
        Me.TextBoxFullPath.TabIndex = 0
        Me.ButtonBrowse.Location = New System.Drawing.Point(561, 64)
        Me.ButtonBrowse.Name = "ButtonBrowse"
        Me.ButtonBrowse.Size = New System.Drawing.Size(75, 25)
        Me.ButtonBrowse.TabIndex = 1
        Me.ButtonBrowse.Text = "Browse"
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(12, 103)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(156, 21)
        Me.Label1.Text = "Separator :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TextBoxSeparator.Location = New System.Drawing.Point(174, 103)
        Me.TextBoxSeparator.Name = "TextBoxSeparator"
        Me.TextBoxSeparator.Size = New System.Drawing.Size(40, 20)
        Me.TextBoxSeparator.TabIndex = 2
        Me.TextBoxSeparator.Text = ","
        Me.ButtonRefresh.Location = New System.Drawing.Point(222, 101)
        Me.ButtonRefresh.Name = "ButtonRefresh"
        Me.ButtonRefresh.Size = New System.Drawing.Size(75, 25)
        Me.ButtonRefresh.TabIndex = 3
        Me.ButtonRefresh.Text = "Refresh"
        Me.CheckBox1.Location = New System.Drawing.Point(380, 105)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(250, 20)
        Me.CheckBox1.TabIndex = 4
        Me.CheckBox1.Text = "Skip numbers already in the phonebook"
        '
        'Variables, file columns and the links between them
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Location = New System.Drawing.Point(12, 163)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 21)
        Me.Label2.Text = "Variables List"
        Me.ListViewVariables.CheckBoxes = True
        Me.ListViewVariables.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.ListViewVariables.HideSelection = False
        Me.ListViewVariables.Location = New System.Drawing.Point(12, 187)
        Me.ListViewVariables.Name = "ListViewVariables"
        Me.ListViewVariables.Size = New System.Drawing.Size(140, 136)
        Me.ListViewVariables.TabIndex = 5
        Me.ListViewVariables.UseCompatibleStateImageBehavior = False
        Me.ListViewVariables.View = System.Windows.Forms.View.List
        Me.ColumnHeader1.Width = 200
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Location = New System.Drawing.Point(166, 163)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(140, 21)
        Me.Label3.Text = "Columns List"
        Me.ListViewColumns.CheckBoxes = True
        Me.ListViewColumns.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2})
        Me.ListViewColumns.HideSelection = False
        Me.ListViewColumns.Location = New System.Drawing.Point(166, 187)
        Me.ListViewColumns.Name = "ListViewColumns"
        Me.ListViewColumns.Size = New System.Drawing.Size(140, 136)
        Me.ListViewColumns.TabIndex = 6
        Me.ListViewColumns.UseCompatibleStateImageBehavior = False
        Me.ListViewColumns.View = System.Windows.Forms.View.List
        Me.ColumnHeader2.Width = 200
        Me.ButtonForward.Location = New System.Drawing.Point(312, 222)
        Me.ButtonForward.Name = "ButtonForward"
        Me.ButtonForward.Size = New System.Drawing.Size(51, 28)
        Me.ButtonForward.TabIndex = 7
        Me.ButtonForward.Text = ">>"
        Me.ButtonBackward.Location = New System.Drawing.Point(312, 257)
        Me.ButtonBackward.Name = "ButtonBackward"
        Me.ButtonBackward.Size = New System.Drawing.Size(51, 28)
        Me.ButtonBackward.TabIndex = 8
        Me.ButtonBackward.Text = "<<"
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Location = New System.Drawing.Point(374, 163)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(130, 21)
        Me.Label5.Text = "Columns"
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Location = New System.Drawing.Point(503, 163)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(133, 21)
        Me.Label4.Text = "Variables"
        Me.ListViewVarcol.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6, Me.ColumnHeader3})
        Me.ListViewVarcol.FullRowSelect = True
        Me.ListViewVarcol.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewVarcol.HideSelection = False
        Me.ListViewVarcol.Location = New System.Drawing.Point(374, 187)
        Me.ListViewVarcol.Name = "ListViewVarcol"
        Me.ListViewVarcol.Size = New System.Drawing.Size(262, 136)
        Me.ListViewVarcol.TabIndex = 9
        Me.ListViewVarcol.UseCompatibleStateImageBehavior = False
        Me.ListViewVarcol.View = System.Windows.Forms.View.Details
        Me.ColumnHeader6.Width = 130
        Me.ColumnHeader3.Width = 128
        Me.pbText.Location = New System.Drawing.Point(12, 332)
        Me.pbText.Name = "pbText"
        Me.pbText.Size = New System.Drawing.Size(624, 10)
        '
        'GroupBoxrules: the mobile rules for the imported numbers (hidden until asked for)
        '
        Me.GroupBoxrules.Controls.Add(Me.Label6)
        Me.GroupBoxrules.Controls.Add(Me.TextBoxstarting1)
        Me.GroupBoxrules.Controls.Add(Me.Label8)
        Me.GroupBoxrules.Controls.Add(Me.TextBoxLength1)
        Me.GroupBoxrules.Controls.Add(Me.Label9)
        Me.GroupBoxrules.Controls.Add(Me.TextBoxInter1)
        Me.GroupBoxrules.Controls.Add(Me.ButtonAddRule)
        Me.GroupBoxrules.Controls.Add(Me.ButtonDeleteRule)
        Me.GroupBoxrules.Controls.Add(Me.ListViewRulesText)
        Me.GroupBoxrules.Controls.Add(Me.ButtonOkRules)
        Me.GroupBoxrules.Location = New System.Drawing.Point(12, 346)
        Me.GroupBoxrules.Name = "GroupBoxrules"
        Me.GroupBoxrules.Size = New System.Drawing.Size(624, 108)
        Me.GroupBoxrules.TabIndex = 10
        Me.GroupBoxrules.TabStop = False
        Me.GroupBoxrules.Text = "Mobile rules"
        Me.GroupBoxrules.Visible = False
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Area code:"
        Me.TextBoxstarting1.Location = New System.Drawing.Point(80, 19)
        Me.TextBoxstarting1.Name = "TextBoxstarting1"
        Me.TextBoxstarting1.Size = New System.Drawing.Size(60, 20)
        Me.TextBoxstarting1.TabIndex = 0
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(150, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Length:"
        Me.TextBoxLength1.Location = New System.Drawing.Point(200, 19)
        Me.TextBoxLength1.Name = "TextBoxLength1"
        Me.TextBoxLength1.Size = New System.Drawing.Size(40, 20)
        Me.TextBoxLength1.TabIndex = 1
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(250, 22)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "International code:"
        Me.TextBoxInter1.Location = New System.Drawing.Point(355, 19)
        Me.TextBoxInter1.Name = "TextBoxInter1"
        Me.TextBoxInter1.Size = New System.Drawing.Size(60, 20)
        Me.TextBoxInter1.TabIndex = 2
        Me.ButtonAddRule.Location = New System.Drawing.Point(464, 17)
        Me.ButtonAddRule.Name = "ButtonAddRule"
        Me.ButtonAddRule.Size = New System.Drawing.Size(70, 24)
        Me.ButtonAddRule.TabIndex = 3
        Me.ButtonAddRule.Text = "Add"
        Me.ButtonDeleteRule.Location = New System.Drawing.Point(542, 17)
        Me.ButtonDeleteRule.Name = "ButtonDeleteRule"
        Me.ButtonDeleteRule.Size = New System.Drawing.Size(70, 24)
        Me.ButtonDeleteRule.TabIndex = 4
        Me.ButtonDeleteRule.Text = "Delete"
        Me.ListViewRulesText.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader7})
        Me.ListViewRulesText.FullRowSelect = True
        Me.ListViewRulesText.HideSelection = False
        Me.ListViewRulesText.Location = New System.Drawing.Point(10, 46)
        Me.ListViewRulesText.Name = "ListViewRulesText"
        Me.ListViewRulesText.Size = New System.Drawing.Size(524, 56)
        Me.ListViewRulesText.TabIndex = 5
        Me.ListViewRulesText.UseCompatibleStateImageBehavior = False
        Me.ListViewRulesText.View = System.Windows.Forms.View.Details
        Me.ColumnHeader4.Text = "Area Code"
        Me.ColumnHeader4.Width = 120
        Me.ColumnHeader5.Text = "Length"
        Me.ColumnHeader5.Width = 80
        Me.ColumnHeader7.Text = "International Code"
        Me.ColumnHeader7.Width = 140
        Me.ButtonOkRules.Location = New System.Drawing.Point(542, 78)
        Me.ButtonOkRules.Name = "ButtonOkRules"
        Me.ButtonOkRules.Size = New System.Drawing.Size(70, 24)
        Me.ButtonOkRules.TabIndex = 6
        Me.ButtonOkRules.Text = "OK"
        '
        'Template mode: OK links the variables to the file (FrmText_Load hides these when importing)
        '
        Me.ButtonOK.Enabled = False
        Me.ButtonOK.Location = New System.Drawing.Point(245, 365)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(80, 33)
        Me.ButtonOK.TabIndex = 11
        Me.ButtonOK.Text = "OK"
        Me.ButtonExit2.Location = New System.Drawing.Point(337, 365)
        Me.ButtonExit2.Name = "ButtonExit2"
        Me.ButtonExit2.Size = New System.Drawing.Size(87, 33)
        Me.ButtonExit2.TabIndex = 12
        Me.ButtonExit2.Text = "Exit"
        '
        'GroupBox1: the phonebook group (label) and sub-group (combo) the contacts go to
        '
        Me.GroupBox1.Controls.Add(Me.LabelGrp1)
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Controls.Add(Me.LabelGrp2)
        Me.GroupBox1.Controls.Add(Me.ComboBox2)
        Me.GroupBox1.Controls.Add(Me.LabelGrp3)
        Me.GroupBox1.Controls.Add(Me.ComboBox3)
        Me.GroupBox1.Controls.Add(Me.LabelGrp4)
        Me.GroupBox1.Controls.Add(Me.ComboBox4)
        Me.GroupBox1.Controls.Add(Me.LabelGrp5)
        Me.GroupBox1.Controls.Add(Me.ComboBox5)
        Me.GroupBox1.Controls.Add(Me.LabelGrp6)
        Me.GroupBox1.Controls.Add(Me.ComboBox6)
        Me.GroupBox1.Controls.Add(Me.LabelGrp7)
        Me.GroupBox1.Controls.Add(Me.ComboBox7)
        Me.GroupBox1.Controls.Add(Me.LabelGrp8)
        Me.GroupBox1.Controls.Add(Me.ComboBox8)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 458)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(624, 149)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Groups"
        Me.LabelGrp1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp1.Location = New System.Drawing.Point(16, 24)
        Me.LabelGrp1.Name = "LabelGrp1"
        Me.LabelGrp1.Size = New System.Drawing.Size(114, 18)
        Me.LabelGrp1.Text = "LabelGrp1"
        Me.LabelGrp2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp2.Location = New System.Drawing.Point(16, 54)
        Me.LabelGrp2.Name = "LabelGrp2"
        Me.LabelGrp2.Size = New System.Drawing.Size(114, 18)
        Me.LabelGrp2.Text = "LabelGrp2"
        Me.LabelGrp3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp3.Location = New System.Drawing.Point(16, 85)
        Me.LabelGrp3.Name = "LabelGrp3"
        Me.LabelGrp3.Size = New System.Drawing.Size(114, 18)
        Me.LabelGrp3.Text = "LabelGrp3"
        Me.LabelGrp4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp4.Location = New System.Drawing.Point(16, 116)
        Me.LabelGrp4.Name = "LabelGrp4"
        Me.LabelGrp4.Size = New System.Drawing.Size(114, 18)
        Me.LabelGrp4.Text = "LabelGrp4"
        Me.LabelGrp5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp5.Location = New System.Drawing.Point(357, 24)
        Me.LabelGrp5.Name = "LabelGrp5"
        Me.LabelGrp5.Size = New System.Drawing.Size(114, 18)
        Me.LabelGrp5.Text = "LabelGrp5"
        Me.LabelGrp6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp6.Location = New System.Drawing.Point(357, 54)
        Me.LabelGrp6.Name = "LabelGrp6"
        Me.LabelGrp6.Size = New System.Drawing.Size(114, 18)
        Me.LabelGrp6.Text = "LabelGrp6"
        Me.LabelGrp7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp7.Location = New System.Drawing.Point(357, 85)
        Me.LabelGrp7.Name = "LabelGrp7"
        Me.LabelGrp7.Size = New System.Drawing.Size(114, 18)
        Me.LabelGrp7.Text = "LabelGrp7"
        Me.LabelGrp8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp8.Location = New System.Drawing.Point(357, 116)
        Me.LabelGrp8.Name = "LabelGrp8"
        Me.LabelGrp8.Size = New System.Drawing.Size(114, 18)
        Me.LabelGrp8.Text = "LabelGrp8"
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Location = New System.Drawing.Point(136, 22)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox1.TabIndex = 0
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Location = New System.Drawing.Point(136, 52)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox2.TabIndex = 1
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.Location = New System.Drawing.Point(136, 83)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox3.TabIndex = 2
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.Location = New System.Drawing.Point(136, 113)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox4.TabIndex = 3
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.Location = New System.Drawing.Point(477, 22)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox5.TabIndex = 4
        Me.ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox6.Location = New System.Drawing.Point(477, 52)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox6.TabIndex = 5
        Me.ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7.Location = New System.Drawing.Point(477, 83)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox7.TabIndex = 6
        Me.ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8.Location = New System.Drawing.Point(477, 113)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox8.TabIndex = 7
        Me.ButtonImport.Enabled = False
        Me.ButtonImport.Location = New System.Drawing.Point(217, 613)
        Me.ButtonImport.Name = "ButtonImport"
        Me.ButtonImport.Size = New System.Drawing.Size(89, 33)
        Me.ButtonImport.TabIndex = 14
        Me.ButtonImport.Text = "Import"
        Me.ButtonExit.Location = New System.Drawing.Point(337, 613)
        Me.ButtonExit.Name = "ButtonExit"
        Me.ButtonExit.Size = New System.Drawing.Size(77, 33)
        Me.ButtonExit.TabIndex = 15
        Me.ButtonExit.Text = "Exit"
        Me.ButtonRules.Location = New System.Drawing.Point(97, 613)
        Me.ButtonRules.Name = "ButtonRules"
        Me.ButtonRules.Size = New System.Drawing.Size(89, 33)
        Me.ButtonRules.TabIndex = 16
        Me.ButtonRules.Text = "Rules"
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'FrmText
        '
        Me.ClientSize = New System.Drawing.Size(650, 658)
        Me.Controls.Add(Me.GroupBoxrules)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.TextBoxFullPath)
        Me.Controls.Add(Me.ButtonBrowse)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBoxSeparator)
        Me.Controls.Add(Me.ButtonRefresh)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ListViewVariables)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ListViewColumns)
        Me.Controls.Add(Me.ButtonForward)
        Me.Controls.Add(Me.ButtonBackward)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ListViewVarcol)
        Me.Controls.Add(Me.pbText)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonExit2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButtonImport)
        Me.Controls.Add(Me.ButtonExit)
        Me.Controls.Add(Me.ButtonRules)
        Me.MaximizeBox = False
        Me.Name = "FrmText"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Text file"
        Me.GroupBoxrules.ResumeLayout(False)
        Me.GroupBoxrules.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ButtonRules As System.Windows.Forms.Button

End Class
