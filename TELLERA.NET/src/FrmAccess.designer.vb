Partial Class FrmAccess
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAccess))
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.TextBoxFullPath = New System.Windows.Forms.TextBox
        Me.ButtonBrowse = New System.Windows.Forms.Button
        Me.cmdtestconnection = New System.Windows.Forms.Button
        Me.ListViewAccess = New System.Windows.Forms.ListView
        Me.cmdshow = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Listfields = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.Label3 = New System.Windows.Forms.Label
        Me.ButtonForward1 = New System.Windows.Forms.Button
        Me.ButtonBackward1 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtquery = New System.Windows.Forms.TextBox
        Me.cmdtest = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.ListViewColumns = New System.Windows.Forms.ListView
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.Label5 = New System.Windows.Forms.Label
        Me.ListViewVariables = New System.Windows.Forms.ListView
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ButtonForward2 = New System.Windows.Forms.Button
        Me.ButtonBackward2 = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.ListViewVarcol = New System.Windows.Forms.ListView
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ComboBox5 = New System.Windows.Forms.ComboBox
        Me.ComboBox6 = New System.Windows.Forms.ComboBox
        Me.ComboBox7 = New System.Windows.Forms.ComboBox
        Me.ComboBox8 = New System.Windows.Forms.ComboBox
        Me.ComboBox4 = New System.Windows.Forms.ComboBox
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.LabelGrp8 = New System.Windows.Forms.Label
        Me.LabelGrp7 = New System.Windows.Forms.Label
        Me.LabelGrp6 = New System.Windows.Forms.Label
        Me.LabelGrp5 = New System.Windows.Forms.Label
        Me.LabelGrp4 = New System.Windows.Forms.Label
        Me.LabelGrp3 = New System.Windows.Forms.Label
        Me.LabelGrp2 = New System.Windows.Forms.Label
        Me.LabelGrp1 = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Cmbprimarykey = New System.Windows.Forms.ComboBox
        Me.cmbvariablefield = New System.Windows.Forms.ComboBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Lstfieldtable = New System.Windows.Forms.ListView
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ButtonExit = New System.Windows.Forms.Button
        Me.ButtonImport = New System.Windows.Forms.Button
        Me.ButtonExit2 = New System.Windows.Forms.Button
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.pbAccess = New System.Windows.Forms.ProgressBar
        Me.ButtonRules = New System.Windows.Forms.Button
        Me.GroupBoxrules = New System.Windows.Forms.GroupBox
        Me.ButtonDelete = New System.Windows.Forms.Button
        Me.ButtonAdd = New System.Windows.Forms.Button
        Me.ListViewAccesss = New System.Windows.Forms.ListView
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ButtonOkRules = New System.Windows.Forms.Button
        Me.TextBoxInter1 = New System.Windows.Forms.TextBox
        Me.TextBoxLength1 = New System.Windows.Forms.TextBox
        Me.TextBoxstarting1 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ChkDupEntry = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBoxrules.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(12, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(660, 42)
        Me.Label7.TabIndex = 38
        Me.Label7.Text = "Import Data from ACCESS Database"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(2, 61)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(140, 31)
        Me.Label14.TabIndex = 39
        Me.Label14.Text = "Full path to Access :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxFullPath
        '
        Me.TextBoxFullPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxFullPath.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxFullPath.ForeColor = System.Drawing.Color.Black
        Me.TextBoxFullPath.Location = New System.Drawing.Point(137, 67)
        Me.TextBoxFullPath.Name = "TextBoxFullPath"
        Me.TextBoxFullPath.Size = New System.Drawing.Size(438, 20)
        Me.TextBoxFullPath.TabIndex = 40
        '
        'ButtonBrowse
        '
        Me.ButtonBrowse.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonBrowse.ForeColor = System.Drawing.Color.Black
        Me.ButtonBrowse.Location = New System.Drawing.Point(593, 65)
        Me.ButtonBrowse.Name = "ButtonBrowse"
        Me.ButtonBrowse.Size = New System.Drawing.Size(75, 23)
        Me.ButtonBrowse.TabIndex = 41
        Me.ButtonBrowse.Text = "Browse"
        Me.ButtonBrowse.UseVisualStyleBackColor = True
        '
        'cmdtestconnection
        '
        Me.cmdtestconnection.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdtestconnection.ForeColor = System.Drawing.Color.Black
        Me.cmdtestconnection.Location = New System.Drawing.Point(8, 113)
        Me.cmdtestconnection.Name = "cmdtestconnection"
        Me.cmdtestconnection.Size = New System.Drawing.Size(123, 26)
        Me.cmdtestconnection.TabIndex = 42
        Me.cmdtestconnection.Text = "Test Connection"
        Me.cmdtestconnection.UseVisualStyleBackColor = True
        '
        'ListViewAccess
        '
        Me.ListViewAccess.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListViewAccess.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListViewAccess.ForeColor = System.Drawing.Color.Black
        Me.ListViewAccess.FullRowSelect = True
        Me.ListViewAccess.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1})
        Me.ListViewAccess.Location = New System.Drawing.Point(8, 139)
        Me.ListViewAccess.Name = "ListViewAccess"
        Me.ListViewAccess.Size = New System.Drawing.Size(123, 120)
        Me.ListViewAccess.TabIndex = 43
        Me.ListViewAccess.UseCompatibleStateImageBehavior = False
        Me.ListViewAccess.View = System.Windows.Forms.View.List
        '
        'cmdshow
        '
        Me.cmdshow.Enabled = False
        Me.cmdshow.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdshow.ForeColor = System.Drawing.Color.Black
        Me.cmdshow.Location = New System.Drawing.Point(137, 180)
        Me.cmdshow.Name = "cmdshow"
        Me.cmdshow.Size = New System.Drawing.Size(59, 26)
        Me.cmdshow.TabIndex = 44
        Me.cmdshow.Text = "Show"
        Me.cmdshow.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(207, 116)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 26)
        Me.Label2.TabIndex = 45
        Me.Label2.Text = "Fields List"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Listfields
        '
        Me.Listfields.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Listfields.CheckBoxes = True
        Me.Listfields.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.Listfields.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Listfields.ForeColor = System.Drawing.Color.Black
        Me.Listfields.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.Listfields.Location = New System.Drawing.Point(207, 139)
        Me.Listfields.Name = "Listfields"
        Me.Listfields.Size = New System.Drawing.Size(140, 120)
        Me.Listfields.TabIndex = 46
        Me.Listfields.UseCompatibleStateImageBehavior = False
        Me.Listfields.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Width = 200
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(448, 116)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(220, 26)
        Me.Label3.TabIndex = 47
        Me.Label3.Text = "Table Field List"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonForward1
        '
        Me.ButtonForward1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonForward1.ForeColor = System.Drawing.Color.Black
        Me.ButtonForward1.Location = New System.Drawing.Point(372, 162)
        Me.ButtonForward1.Name = "ButtonForward1"
        Me.ButtonForward1.Size = New System.Drawing.Size(51, 28)
        Me.ButtonForward1.TabIndex = 49
        Me.ButtonForward1.Text = ">>"
        Me.ButtonForward1.UseVisualStyleBackColor = True
        '
        'ButtonBackward1
        '
        Me.ButtonBackward1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonBackward1.ForeColor = System.Drawing.Color.Black
        Me.ButtonBackward1.Location = New System.Drawing.Point(372, 196)
        Me.ButtonBackward1.Name = "ButtonBackward1"
        Me.ButtonBackward1.Size = New System.Drawing.Size(51, 28)
        Me.ButtonBackward1.TabIndex = 50
        Me.ButtonBackward1.Text = "<<"
        Me.ButtonBackward1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(8, 295)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(188, 20)
        Me.Label1.TabIndex = 51
        Me.Label1.Text = "SQL Query to execute:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtquery
        '
        Me.txtquery.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtquery.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtquery.ForeColor = System.Drawing.Color.Black
        Me.txtquery.Location = New System.Drawing.Point(8, 317)
        Me.txtquery.Multiline = True
        Me.txtquery.Name = "txtquery"
        Me.txtquery.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtquery.Size = New System.Drawing.Size(530, 43)
        Me.txtquery.TabIndex = 52
        '
        'cmdtest
        '
        Me.cmdtest.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdtest.ForeColor = System.Drawing.Color.Black
        Me.cmdtest.Location = New System.Drawing.Point(544, 317)
        Me.cmdtest.Name = "cmdtest"
        Me.cmdtest.Size = New System.Drawing.Size(124, 43)
        Me.cmdtest.TabIndex = 53
        Me.cmdtest.Text = "Test Command"
        Me.cmdtest.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(156, 375)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(140, 22)
        Me.Label4.TabIndex = 54
        Me.Label4.Text = "Columns List"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ListViewColumns
        '
        Me.ListViewColumns.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListViewColumns.CheckBoxes = True
        Me.ListViewColumns.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3})
        Me.ListViewColumns.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListViewColumns.ForeColor = System.Drawing.Color.Black
        Me.ListViewColumns.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewColumns.Location = New System.Drawing.Point(156, 395)
        Me.ListViewColumns.Name = "ListViewColumns"
        Me.ListViewColumns.Size = New System.Drawing.Size(140, 127)
        Me.ListViewColumns.TabIndex = 55
        Me.ListViewColumns.UseCompatibleStateImageBehavior = False
        Me.ListViewColumns.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Width = 200
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(8, 375)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(140, 22)
        Me.Label5.TabIndex = 56
        Me.Label5.Text = "Variables List"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ListViewVariables
        '
        Me.ListViewVariables.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListViewVariables.CheckBoxes = True
        Me.ListViewVariables.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4})
        Me.ListViewVariables.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListViewVariables.ForeColor = System.Drawing.Color.Black
        Me.ListViewVariables.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewVariables.Location = New System.Drawing.Point(8, 395)
        Me.ListViewVariables.Name = "ListViewVariables"
        Me.ListViewVariables.Size = New System.Drawing.Size(140, 127)
        Me.ListViewVariables.TabIndex = 57
        Me.ListViewVariables.UseCompatibleStateImageBehavior = False
        Me.ListViewVariables.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Width = 200
        '
        'ButtonForward2
        '
        Me.ButtonForward2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonForward2.ForeColor = System.Drawing.Color.Black
        Me.ButtonForward2.Location = New System.Drawing.Point(317, 419)
        Me.ButtonForward2.Name = "ButtonForward2"
        Me.ButtonForward2.Size = New System.Drawing.Size(51, 28)
        Me.ButtonForward2.TabIndex = 58
        Me.ButtonForward2.Text = ">>"
        Me.ButtonForward2.UseVisualStyleBackColor = True
        '
        'ButtonBackward2
        '
        Me.ButtonBackward2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonBackward2.ForeColor = System.Drawing.Color.Black
        Me.ButtonBackward2.Location = New System.Drawing.Point(317, 454)
        Me.ButtonBackward2.Name = "ButtonBackward2"
        Me.ButtonBackward2.Size = New System.Drawing.Size(51, 28)
        Me.ButtonBackward2.TabIndex = 59
        Me.ButtonBackward2.Text = "<<"
        Me.ButtonBackward2.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(391, 375)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(130, 22)
        Me.Label6.TabIndex = 62
        Me.Label6.Text = "Columns"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(520, 375)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(148, 22)
        Me.Label8.TabIndex = 61
        Me.Label8.Text = "Variables"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ListViewVarcol
        '
        Me.ListViewVarcol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListViewVarcol.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader6})
        Me.ListViewVarcol.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListViewVarcol.ForeColor = System.Drawing.Color.Black
        Me.ListViewVarcol.FullRowSelect = True
        Me.ListViewVarcol.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewVarcol.Location = New System.Drawing.Point(391, 395)
        Me.ListViewVarcol.Name = "ListViewVarcol"
        Me.ListViewVarcol.Size = New System.Drawing.Size(277, 127)
        Me.ListViewVarcol.TabIndex = 60
        Me.ListViewVarcol.UseCompatibleStateImageBehavior = False
        Me.ListViewVarcol.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Width = 126
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Width = 149
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ComboBox5)
        Me.GroupBox1.Controls.Add(Me.ComboBox6)
        Me.GroupBox1.Controls.Add(Me.ComboBox7)
        Me.GroupBox1.Controls.Add(Me.ComboBox8)
        Me.GroupBox1.Controls.Add(Me.ComboBox4)
        Me.GroupBox1.Controls.Add(Me.ComboBox3)
        Me.GroupBox1.Controls.Add(Me.ComboBox2)
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Controls.Add(Me.LabelGrp8)
        Me.GroupBox1.Controls.Add(Me.LabelGrp7)
        Me.GroupBox1.Controls.Add(Me.LabelGrp6)
        Me.GroupBox1.Controls.Add(Me.LabelGrp5)
        Me.GroupBox1.Controls.Add(Me.LabelGrp4)
        Me.GroupBox1.Controls.Add(Me.LabelGrp3)
        Me.GroupBox1.Controls.Add(Me.LabelGrp2)
        Me.GroupBox1.Controls.Add(Me.LabelGrp1)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 523)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(660, 192)
        Me.GroupBox1.TabIndex = 63
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Groups"
        '
        'ComboBox5
        '
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox5.ForeColor = System.Drawing.Color.Black
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Location = New System.Drawing.Point(512, 22)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(128, 22)
        Me.ComboBox5.TabIndex = 15
        '
        'ComboBox6
        '
        Me.ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox6.ForeColor = System.Drawing.Color.Black
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Location = New System.Drawing.Point(512, 51)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(128, 22)
        Me.ComboBox6.TabIndex = 14
        '
        'ComboBox7
        '
        Me.ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox7.ForeColor = System.Drawing.Color.Black
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Location = New System.Drawing.Point(512, 83)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(128, 22)
        Me.ComboBox7.TabIndex = 13
        '
        'ComboBox8
        '
        Me.ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox8.ForeColor = System.Drawing.Color.Black
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Location = New System.Drawing.Point(512, 113)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(128, 22)
        Me.ComboBox8.TabIndex = 12
        '
        'ComboBox4
        '
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox4.ForeColor = System.Drawing.Color.Black
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Location = New System.Drawing.Point(146, 113)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(132, 22)
        Me.ComboBox4.TabIndex = 11
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox3.ForeColor = System.Drawing.Color.Black
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(146, 83)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(132, 22)
        Me.ComboBox3.TabIndex = 10
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox2.ForeColor = System.Drawing.Color.Black
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(146, 51)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(132, 22)
        Me.ComboBox2.TabIndex = 9
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.ForeColor = System.Drawing.Color.Black
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(146, 20)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(132, 22)
        Me.ComboBox1.TabIndex = 8
        '
        'LabelGrp8
        '
        Me.LabelGrp8.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp8.ForeColor = System.Drawing.Color.Black
        Me.LabelGrp8.Location = New System.Drawing.Point(383, 113)
        Me.LabelGrp8.Name = "LabelGrp8"
        Me.LabelGrp8.Size = New System.Drawing.Size(123, 21)
        Me.LabelGrp8.TabIndex = 7
        Me.LabelGrp8.Text = "LabelGrp8"
        Me.LabelGrp8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelGrp7
        '
        Me.LabelGrp7.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp7.ForeColor = System.Drawing.Color.Black
        Me.LabelGrp7.Location = New System.Drawing.Point(383, 84)
        Me.LabelGrp7.Name = "LabelGrp7"
        Me.LabelGrp7.Size = New System.Drawing.Size(123, 20)
        Me.LabelGrp7.TabIndex = 6
        Me.LabelGrp7.Text = "LabelGrp7"
        Me.LabelGrp7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelGrp6
        '
        Me.LabelGrp6.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp6.ForeColor = System.Drawing.Color.Black
        Me.LabelGrp6.Location = New System.Drawing.Point(383, 53)
        Me.LabelGrp6.Name = "LabelGrp6"
        Me.LabelGrp6.Size = New System.Drawing.Size(123, 19)
        Me.LabelGrp6.TabIndex = 5
        Me.LabelGrp6.Text = "LabelGrp6"
        Me.LabelGrp6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelGrp5
        '
        Me.LabelGrp5.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp5.ForeColor = System.Drawing.Color.Black
        Me.LabelGrp5.Location = New System.Drawing.Point(383, 23)
        Me.LabelGrp5.Name = "LabelGrp5"
        Me.LabelGrp5.Size = New System.Drawing.Size(123, 20)
        Me.LabelGrp5.TabIndex = 4
        Me.LabelGrp5.Text = "LabelGrp5"
        Me.LabelGrp5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelGrp4
        '
        Me.LabelGrp4.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp4.ForeColor = System.Drawing.Color.Black
        Me.LabelGrp4.Location = New System.Drawing.Point(16, 114)
        Me.LabelGrp4.Name = "LabelGrp4"
        Me.LabelGrp4.Size = New System.Drawing.Size(124, 20)
        Me.LabelGrp4.TabIndex = 3
        Me.LabelGrp4.Text = "LabelGrp4"
        Me.LabelGrp4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelGrp3
        '
        Me.LabelGrp3.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp3.ForeColor = System.Drawing.Color.Black
        Me.LabelGrp3.Location = New System.Drawing.Point(16, 83)
        Me.LabelGrp3.Name = "LabelGrp3"
        Me.LabelGrp3.Size = New System.Drawing.Size(124, 20)
        Me.LabelGrp3.TabIndex = 2
        Me.LabelGrp3.Text = "LabelGrp3"
        Me.LabelGrp3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelGrp2
        '
        Me.LabelGrp2.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp2.ForeColor = System.Drawing.Color.Black
        Me.LabelGrp2.Location = New System.Drawing.Point(16, 52)
        Me.LabelGrp2.Name = "LabelGrp2"
        Me.LabelGrp2.Size = New System.Drawing.Size(124, 20)
        Me.LabelGrp2.TabIndex = 1
        Me.LabelGrp2.Text = "LabelGrp2"
        Me.LabelGrp2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelGrp1
        '
        Me.LabelGrp1.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp1.ForeColor = System.Drawing.Color.Black
        Me.LabelGrp1.Location = New System.Drawing.Point(16, 22)
        Me.LabelGrp1.Name = "LabelGrp1"
        Me.LabelGrp1.Size = New System.Drawing.Size(124, 20)
        Me.LabelGrp1.TabIndex = 0
        Me.LabelGrp1.Text = "LabelGrp1"
        Me.LabelGrp1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Cmbprimarykey
        '
        Me.Cmbprimarykey.FormattingEnabled = True
        Me.Cmbprimarykey.Location = New System.Drawing.Point(698, 722)
        Me.Cmbprimarykey.Name = "Cmbprimarykey"
        Me.Cmbprimarykey.Size = New System.Drawing.Size(28, 22)
        Me.Cmbprimarykey.TabIndex = 66
        '
        'cmbvariablefield
        '
        Me.cmbvariablefield.FormattingEnabled = True
        Me.cmbvariablefield.Location = New System.Drawing.Point(731, 297)
        Me.cmbvariablefield.Name = "cmbvariablefield"
        Me.cmbvariablefield.Size = New System.Drawing.Size(26, 22)
        Me.cmbvariablefield.TabIndex = 67
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(690, 488)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(35, 20)
        Me.TextBox1.TabIndex = 68
        '
        'Lstfieldtable
        '
        Me.Lstfieldtable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lstfieldtable.CheckBoxes = True
        Me.Lstfieldtable.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2})
        Me.Lstfieldtable.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lstfieldtable.ForeColor = System.Drawing.Color.Black
        Me.Lstfieldtable.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.Lstfieldtable.Location = New System.Drawing.Point(448, 139)
        Me.Lstfieldtable.Name = "Lstfieldtable"
        Me.Lstfieldtable.Size = New System.Drawing.Size(220, 120)
        Me.Lstfieldtable.TabIndex = 69
        Me.Lstfieldtable.UseCompatibleStateImageBehavior = False
        Me.Lstfieldtable.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Width = 200
        '
        'ButtonExit
        '
        Me.ButtonExit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.ButtonExit.ForeColor = System.Drawing.Color.Black
        Me.ButtonExit.Image = CType(resources.GetObject("ButtonExit.Image"), System.Drawing.Image)
        Me.ButtonExit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonExit.Location = New System.Drawing.Point(357, 679)
        Me.ButtonExit.Name = "ButtonExit"
        Me.ButtonExit.Size = New System.Drawing.Size(85, 33)
        Me.ButtonExit.TabIndex = 71
        Me.ButtonExit.Text = "Exit"
        Me.ButtonExit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonExit.UseVisualStyleBackColor = True
        '
        'ButtonImport
        '
        Me.ButtonImport.Enabled = False
        Me.ButtonImport.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.ButtonImport.ForeColor = System.Drawing.Color.Black
        Me.ButtonImport.Image = CType(resources.GetObject("ButtonImport.Image"), System.Drawing.Image)
        Me.ButtonImport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonImport.Location = New System.Drawing.Point(241, 679)
        Me.ButtonImport.Name = "ButtonImport"
        Me.ButtonImport.Size = New System.Drawing.Size(90, 33)
        Me.ButtonImport.TabIndex = 70
        Me.ButtonImport.Text = "Import"
        Me.ButtonImport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonImport.UseVisualStyleBackColor = True
        '
        'ButtonExit2
        '
        Me.ButtonExit2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.ButtonExit2.ForeColor = System.Drawing.Color.Black
        Me.ButtonExit2.Image = CType(resources.GetObject("ButtonExit2.Image"), System.Drawing.Image)
        Me.ButtonExit2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonExit2.Location = New System.Drawing.Point(357, 523)
        Me.ButtonExit2.Name = "ButtonExit2"
        Me.ButtonExit2.Size = New System.Drawing.Size(85, 33)
        Me.ButtonExit2.TabIndex = 73
        Me.ButtonExit2.Text = "Exit"
        Me.ButtonExit2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonExit2.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Enabled = False
        Me.ButtonOK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.ButtonOK.ForeColor = System.Drawing.Color.Black
        Me.ButtonOK.Image = CType(resources.GetObject("ButtonOK.Image"), System.Drawing.Image)
        Me.ButtonOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonOK.Location = New System.Drawing.Point(255, 523)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(76, 33)
        Me.ButtonOK.TabIndex = 72
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'pbAccess
        '
        Me.pbAccess.Location = New System.Drawing.Point(0, 718)
        Me.pbAccess.Name = "pbAccess"
        Me.pbAccess.Size = New System.Drawing.Size(682, 10)
        Me.pbAccess.TabIndex = 74
        '
        'ButtonRules
        '
        Me.ButtonRules.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonRules.ForeColor = System.Drawing.Color.Black
        Me.ButtonRules.Location = New System.Drawing.Point(201, 292)
        Me.ButtonRules.Name = "ButtonRules"
        Me.ButtonRules.Size = New System.Drawing.Size(140, 25)
        Me.ButtonRules.TabIndex = 93
        Me.ButtonRules.Text = "Rules"
        Me.ButtonRules.UseVisualStyleBackColor = True
        '
        'GroupBoxrules
        '
        Me.GroupBoxrules.Controls.Add(Me.ButtonDelete)
        Me.GroupBoxrules.Controls.Add(Me.ButtonAdd)
        Me.GroupBoxrules.Controls.Add(Me.ListViewAccesss)
        Me.GroupBoxrules.Controls.Add(Me.ButtonOkRules)
        Me.GroupBoxrules.Controls.Add(Me.TextBoxInter1)
        Me.GroupBoxrules.Controls.Add(Me.TextBoxLength1)
        Me.GroupBoxrules.Controls.Add(Me.TextBoxstarting1)
        Me.GroupBoxrules.Controls.Add(Me.Label9)
        Me.GroupBoxrules.Controls.Add(Me.Label10)
        Me.GroupBoxrules.Controls.Add(Me.Label11)
        Me.GroupBoxrules.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxrules.Location = New System.Drawing.Point(5, 102)
        Me.GroupBoxrules.Name = "GroupBoxrules"
        Me.GroupBoxrules.Size = New System.Drawing.Size(663, 190)
        Me.GroupBoxrules.TabIndex = 94
        Me.GroupBoxrules.TabStop = False
        Me.GroupBoxrules.Text = "Import Rules (If Used Settings Rules Will be Ignored)"
        Me.GroupBoxrules.Visible = False
        '
        'ButtonDelete
        '
        Me.ButtonDelete.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonDelete.Location = New System.Drawing.Point(519, 161)
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.Size = New System.Drawing.Size(83, 22)
        Me.ButtonDelete.TabIndex = 105
        Me.ButtonDelete.Text = "Delete"
        Me.ButtonDelete.UseVisualStyleBackColor = True
        '
        'ButtonAdd
        '
        Me.ButtonAdd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonAdd.Location = New System.Drawing.Point(54, 162)
        Me.ButtonAdd.Name = "ButtonAdd"
        Me.ButtonAdd.Size = New System.Drawing.Size(83, 22)
        Me.ButtonAdd.TabIndex = 104
        Me.ButtonAdd.Text = "Add"
        Me.ButtonAdd.UseVisualStyleBackColor = True
        '
        'ListViewAccesss
        '
        Me.ListViewAccesss.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListViewAccesss.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9})
        Me.ListViewAccesss.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListViewAccesss.FullRowSelect = True
        Me.ListViewAccesss.GridLines = True
        Me.ListViewAccesss.Location = New System.Drawing.Point(10, 75)
        Me.ListViewAccesss.Name = "ListViewAccesss"
        Me.ListViewAccesss.Size = New System.Drawing.Size(636, 80)
        Me.ListViewAccesss.TabIndex = 103
        Me.ListViewAccesss.UseCompatibleStateImageBehavior = False
        Me.ListViewAccesss.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Area Code"
        Me.ColumnHeader7.Width = 191
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Length"
        Me.ColumnHeader8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader8.Width = 254
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "International Code"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader9.Width = 191
        '
        'ButtonOkRules
        '
        Me.ButtonOkRules.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonOkRules.Location = New System.Drawing.Point(296, 161)
        Me.ButtonOkRules.Name = "ButtonOkRules"
        Me.ButtonOkRules.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOkRules.TabIndex = 102
        Me.ButtonOkRules.Text = "OK"
        Me.ButtonOkRules.UseVisualStyleBackColor = True
        '
        'TextBoxInter1
        '
        Me.TextBoxInter1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxInter1.Location = New System.Drawing.Point(512, 49)
        Me.TextBoxInter1.Name = "TextBoxInter1"
        Me.TextBoxInter1.Size = New System.Drawing.Size(135, 20)
        Me.TextBoxInter1.TabIndex = 89
        '
        'TextBoxLength1
        '
        Me.TextBoxLength1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxLength1.Location = New System.Drawing.Point(265, 49)
        Me.TextBoxLength1.Name = "TextBoxLength1"
        Me.TextBoxLength1.Size = New System.Drawing.Size(135, 20)
        Me.TextBoxLength1.TabIndex = 88
        '
        'TextBoxstarting1
        '
        Me.TextBoxstarting1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxstarting1.Location = New System.Drawing.Point(7, 49)
        Me.TextBoxstarting1.Name = "TextBoxstarting1"
        Me.TextBoxstarting1.Size = New System.Drawing.Size(135, 20)
        Me.TextBoxstarting1.TabIndex = 87
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(516, 27)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(113, 13)
        Me.Label9.TabIndex = 86
        Me.Label9.Text = "International Code"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(151, 27)
        Me.Label10.TabIndex = 84
        Me.Label10.Text = "Mobile Numbers starting with Area Code"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(309, 27)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(62, 15)
        Me.Label11.TabIndex = 85
        Me.Label11.Text = "Length"
        '
        'ChkDupEntry
        '
        Me.ChkDupEntry.AutoSize = True
        Me.ChkDupEntry.Location = New System.Drawing.Point(343, 297)
        Me.ChkDupEntry.Name = "ChkDupEntry"
        Me.ChkDupEntry.Size = New System.Drawing.Size(159, 18)
        Me.ChkDupEntry.TabIndex = 106
        Me.ChkDupEntry.Text = "Don't allow duplicated entry"
        Me.ChkDupEntry.UseVisualStyleBackColor = True
        '
        'FrmAccess
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(680, 727)
        Me.Controls.Add(Me.ChkDupEntry)
        Me.Controls.Add(Me.ButtonRules)
        Me.Controls.Add(Me.pbAccess)
        Me.Controls.Add(Me.ButtonExit2)
        Me.Controls.Add(Me.ButtonExit)
        Me.Controls.Add(Me.ButtonImport)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.Lstfieldtable)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.cmbvariablefield)
        Me.Controls.Add(Me.Cmbprimarykey)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.ListViewVarcol)
        Me.Controls.Add(Me.ButtonBackward2)
        Me.Controls.Add(Me.ButtonForward2)
        Me.Controls.Add(Me.ListViewVariables)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ListViewColumns)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdtest)
        Me.Controls.Add(Me.txtquery)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButtonBackward1)
        Me.Controls.Add(Me.ButtonForward1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Listfields)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdshow)
        Me.Controls.Add(Me.ListViewAccess)
        Me.Controls.Add(Me.cmdtestconnection)
        Me.Controls.Add(Me.ButtonBrowse)
        Me.Controls.Add(Me.TextBoxFullPath)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.GroupBoxrules)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmAccess"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Access DB"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBoxrules.ResumeLayout(False)
        Me.GroupBoxrules.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
