Partial Class Frmoracle
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frmoracle))
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtservername = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtusername = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Txtpassword = New System.Windows.Forms.TextBox
        Me.cmdrefresh = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbDataBase = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.ListViewVarcol = New System.Windows.Forms.ListView
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ButtonBackward2 = New System.Windows.Forms.Button
        Me.ButtonForward = New System.Windows.Forms.Button
        Me.ListViewVariables = New System.Windows.Forms.ListView
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Label10 = New System.Windows.Forms.Label
        Me.ListViewColumns = New System.Windows.Forms.ListView
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Label11 = New System.Windows.Forms.Label
        Me.cmdtest = New System.Windows.Forms.Button
        Me.txtquery = New System.Windows.Forms.TextBox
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
        Me.ButtonExit = New System.Windows.Forms.Button
        Me.ButtonImport = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.ButtonExit2 = New System.Windows.Forms.Button
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonRules = New System.Windows.Forms.Button
        Me.pbOracle = New System.Windows.Forms.ProgressBar
        Me.GroupBoxrules = New System.Windows.Forms.GroupBox
        Me.lstvieworacle = New System.Windows.Forms.ListView
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.btndeleterules = New System.Windows.Forms.Button
        Me.btnaddrules = New System.Windows.Forms.Button
        Me.ButtonOkRules = New System.Windows.Forms.Button
        Me.TextBoxInter1 = New System.Windows.Forms.TextBox
        Me.TextBoxLength1 = New System.Windows.Forms.TextBox
        Me.TextBoxstarting1 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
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
        Me.Label7.Size = New System.Drawing.Size(624, 42)
        Me.Label7.TabIndex = 39
        Me.Label7.Text = "Import Data from ORACLE Database"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtservername
        '
        Me.txtservername.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtservername.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtservername.ForeColor = System.Drawing.Color.Black
        Me.txtservername.Location = New System.Drawing.Point(216, 68)
        Me.txtservername.Name = "txtservername"
        Me.txtservername.Size = New System.Drawing.Size(304, 20)
        Me.txtservername.TabIndex = 40
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(11, 120)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(109, 21)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = "Login Account:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(140, 123)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 14)
        Me.Label3.TabIndex = 45
        Me.Label3.Text = "Username:"
        '
        'txtusername
        '
        Me.txtusername.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtusername.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtusername.ForeColor = System.Drawing.Color.Black
        Me.txtusername.Location = New System.Drawing.Point(216, 120)
        Me.txtusername.Name = "txtusername"
        Me.txtusername.Size = New System.Drawing.Size(105, 20)
        Me.txtusername.TabIndex = 41
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(327, 123)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 14)
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "Password:"
        '
        'Txtpassword
        '
        Me.Txtpassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Txtpassword.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txtpassword.ForeColor = System.Drawing.Color.Black
        Me.Txtpassword.Location = New System.Drawing.Point(396, 121)
        Me.Txtpassword.Name = "Txtpassword"
        Me.Txtpassword.Size = New System.Drawing.Size(124, 20)
        Me.Txtpassword.TabIndex = 42
        Me.Txtpassword.UseSystemPasswordChar = True
        '
        'cmdrefresh
        '
        Me.cmdrefresh.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdrefresh.ForeColor = System.Drawing.Color.Black
        Me.cmdrefresh.Location = New System.Drawing.Point(537, 121)
        Me.cmdrefresh.Name = "cmdrefresh"
        Me.cmdrefresh.Size = New System.Drawing.Size(99, 23)
        Me.cmdrefresh.TabIndex = 43
        Me.cmdrefresh.Text = "Refresh"
        Me.cmdrefresh.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(12, 168)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(199, 22)
        Me.Label5.TabIndex = 47
        Me.Label5.Text = "Select Table from Schema:"
        '
        'cmbDataBase
        '
        Me.cmbDataBase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDataBase.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDataBase.ForeColor = System.Drawing.Color.Black
        Me.cmbDataBase.FormattingEnabled = True
        Me.cmbDataBase.Location = New System.Drawing.Point(217, 168)
        Me.cmbDataBase.Name = "cmbDataBase"
        Me.cmbDataBase.Size = New System.Drawing.Size(303, 22)
        Me.cmbDataBase.TabIndex = 48
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(374, 207)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(123, 22)
        Me.Label8.TabIndex = 86
        Me.Label8.Text = "Columns"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(495, 207)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(142, 22)
        Me.Label9.TabIndex = 85
        Me.Label9.Text = "Variables"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ListViewVarcol
        '
        Me.ListViewVarcol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListViewVarcol.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6, Me.ColumnHeader5})
        Me.ListViewVarcol.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListViewVarcol.ForeColor = System.Drawing.Color.Black
        Me.ListViewVarcol.FullRowSelect = True
        Me.ListViewVarcol.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewVarcol.HideSelection = False
        Me.ListViewVarcol.Location = New System.Drawing.Point(374, 226)
        Me.ListViewVarcol.Name = "ListViewVarcol"
        Me.ListViewVarcol.Size = New System.Drawing.Size(263, 127)
        Me.ListViewVarcol.TabIndex = 84
        Me.ListViewVarcol.UseCompatibleStateImageBehavior = False
        Me.ListViewVarcol.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Width = 130
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Width = 133
        '
        'ButtonBackward2
        '
        Me.ButtonBackward2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonBackward2.ForeColor = System.Drawing.Color.Black
        Me.ButtonBackward2.Location = New System.Drawing.Point(305, 285)
        Me.ButtonBackward2.Name = "ButtonBackward2"
        Me.ButtonBackward2.Size = New System.Drawing.Size(47, 28)
        Me.ButtonBackward2.TabIndex = 83
        Me.ButtonBackward2.Text = "<<"
        Me.ButtonBackward2.UseVisualStyleBackColor = True
        '
        'ButtonForward
        '
        Me.ButtonForward.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonForward.ForeColor = System.Drawing.Color.Black
        Me.ButtonForward.Location = New System.Drawing.Point(305, 251)
        Me.ButtonForward.Name = "ButtonForward"
        Me.ButtonForward.Size = New System.Drawing.Size(47, 28)
        Me.ButtonForward.TabIndex = 82
        Me.ButtonForward.Text = ">>"
        Me.ButtonForward.UseVisualStyleBackColor = True
        '
        'ListViewVariables
        '
        Me.ListViewVariables.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListViewVariables.CheckBoxes = True
        Me.ListViewVariables.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4})
        Me.ListViewVariables.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListViewVariables.ForeColor = System.Drawing.Color.Black
        Me.ListViewVariables.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewVariables.HideSelection = False
        Me.ListViewVariables.Location = New System.Drawing.Point(13, 226)
        Me.ListViewVariables.Name = "ListViewVariables"
        Me.ListViewVariables.Size = New System.Drawing.Size(126, 127)
        Me.ListViewVariables.TabIndex = 81
        Me.ListViewVariables.UseCompatibleStateImageBehavior = False
        Me.ListViewVariables.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Width = 200
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(13, 207)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(126, 22)
        Me.Label10.TabIndex = 80
        Me.Label10.Text = "Variables List"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ListViewColumns
        '
        Me.ListViewColumns.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListViewColumns.CheckBoxes = True
        Me.ListViewColumns.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3})
        Me.ListViewColumns.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListViewColumns.ForeColor = System.Drawing.Color.Black
        Me.ListViewColumns.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewColumns.HideSelection = False
        Me.ListViewColumns.Location = New System.Drawing.Point(158, 226)
        Me.ListViewColumns.Name = "ListViewColumns"
        Me.ListViewColumns.Size = New System.Drawing.Size(126, 127)
        Me.ListViewColumns.TabIndex = 79
        Me.ListViewColumns.UseCompatibleStateImageBehavior = False
        Me.ListViewColumns.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Width = 200
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(158, 207)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(126, 22)
        Me.Label11.TabIndex = 78
        Me.Label11.Text = "Columns List"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdtest
        '
        Me.cmdtest.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdtest.ForeColor = System.Drawing.Color.Black
        Me.cmdtest.Location = New System.Drawing.Point(508, 403)
        Me.cmdtest.Name = "cmdtest"
        Me.cmdtest.Size = New System.Drawing.Size(128, 43)
        Me.cmdtest.TabIndex = 89
        Me.cmdtest.Text = "Test Command"
        Me.cmdtest.UseVisualStyleBackColor = True
        '
        'txtquery
        '
        Me.txtquery.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtquery.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtquery.ForeColor = System.Drawing.Color.Black
        Me.txtquery.Location = New System.Drawing.Point(12, 403)
        Me.txtquery.Multiline = True
        Me.txtquery.Name = "txtquery"
        Me.txtquery.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtquery.Size = New System.Drawing.Size(484, 43)
        Me.txtquery.TabIndex = 88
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
        Me.GroupBox1.Location = New System.Drawing.Point(13, 452)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(625, 151)
        Me.GroupBox1.TabIndex = 90
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Groups"
        '
        'ComboBox5
        '
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox5.ForeColor = System.Drawing.Color.Black
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Location = New System.Drawing.Point(457, 20)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(153, 22)
        Me.ComboBox5.TabIndex = 15
        '
        'ComboBox6
        '
        Me.ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox6.ForeColor = System.Drawing.Color.Black
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Location = New System.Drawing.Point(457, 50)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(153, 22)
        Me.ComboBox6.TabIndex = 14
        '
        'ComboBox7
        '
        Me.ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox7.ForeColor = System.Drawing.Color.Black
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Location = New System.Drawing.Point(457, 79)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(153, 22)
        Me.ComboBox7.TabIndex = 13
        '
        'ComboBox8
        '
        Me.ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox8.ForeColor = System.Drawing.Color.Black
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Location = New System.Drawing.Point(457, 113)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(153, 22)
        Me.ComboBox8.TabIndex = 12
        '
        'ComboBox4
        '
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox4.ForeColor = System.Drawing.Color.Black
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Location = New System.Drawing.Point(136, 113)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(152, 22)
        Me.ComboBox4.TabIndex = 11
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox3.ForeColor = System.Drawing.Color.Black
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(136, 83)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(152, 22)
        Me.ComboBox3.TabIndex = 10
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox2.ForeColor = System.Drawing.Color.Black
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(136, 51)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(152, 22)
        Me.ComboBox2.TabIndex = 9
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.ForeColor = System.Drawing.Color.Black
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(136, 22)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(152, 22)
        Me.ComboBox1.TabIndex = 8
        '
        'LabelGrp8
        '
        Me.LabelGrp8.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp8.ForeColor = System.Drawing.Color.Black
        Me.LabelGrp8.Location = New System.Drawing.Point(337, 113)
        Me.LabelGrp8.Name = "LabelGrp8"
        Me.LabelGrp8.Size = New System.Drawing.Size(114, 22)
        Me.LabelGrp8.TabIndex = 7
        Me.LabelGrp8.Text = "LabelGrp8"
        Me.LabelGrp8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelGrp7
        '
        Me.LabelGrp7.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp7.ForeColor = System.Drawing.Color.Black
        Me.LabelGrp7.Location = New System.Drawing.Point(337, 83)
        Me.LabelGrp7.Name = "LabelGrp7"
        Me.LabelGrp7.Size = New System.Drawing.Size(114, 22)
        Me.LabelGrp7.TabIndex = 6
        Me.LabelGrp7.Text = "LabelGrp7"
        Me.LabelGrp7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelGrp6
        '
        Me.LabelGrp6.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp6.ForeColor = System.Drawing.Color.Black
        Me.LabelGrp6.Location = New System.Drawing.Point(337, 50)
        Me.LabelGrp6.Name = "LabelGrp6"
        Me.LabelGrp6.Size = New System.Drawing.Size(114, 22)
        Me.LabelGrp6.TabIndex = 5
        Me.LabelGrp6.Text = "LabelGrp6"
        Me.LabelGrp6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelGrp5
        '
        Me.LabelGrp5.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp5.ForeColor = System.Drawing.Color.Black
        Me.LabelGrp5.Location = New System.Drawing.Point(337, 22)
        Me.LabelGrp5.Name = "LabelGrp5"
        Me.LabelGrp5.Size = New System.Drawing.Size(114, 22)
        Me.LabelGrp5.TabIndex = 4
        Me.LabelGrp5.Text = "LabelGrp5"
        Me.LabelGrp5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelGrp4
        '
        Me.LabelGrp4.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp4.ForeColor = System.Drawing.Color.Black
        Me.LabelGrp4.Location = New System.Drawing.Point(16, 114)
        Me.LabelGrp4.Name = "LabelGrp4"
        Me.LabelGrp4.Size = New System.Drawing.Size(114, 20)
        Me.LabelGrp4.TabIndex = 3
        Me.LabelGrp4.Text = "LabelGrp4"
        Me.LabelGrp4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelGrp3
        '
        Me.LabelGrp3.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp3.ForeColor = System.Drawing.Color.Black
        Me.LabelGrp3.Location = New System.Drawing.Point(16, 83)
        Me.LabelGrp3.Name = "LabelGrp3"
        Me.LabelGrp3.Size = New System.Drawing.Size(114, 20)
        Me.LabelGrp3.TabIndex = 2
        Me.LabelGrp3.Text = "LabelGrp3"
        Me.LabelGrp3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelGrp2
        '
        Me.LabelGrp2.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp2.ForeColor = System.Drawing.Color.Black
        Me.LabelGrp2.Location = New System.Drawing.Point(16, 52)
        Me.LabelGrp2.Name = "LabelGrp2"
        Me.LabelGrp2.Size = New System.Drawing.Size(114, 20)
        Me.LabelGrp2.TabIndex = 1
        Me.LabelGrp2.Text = "LabelGrp2"
        Me.LabelGrp2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelGrp1
        '
        Me.LabelGrp1.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp1.ForeColor = System.Drawing.Color.Black
        Me.LabelGrp1.Location = New System.Drawing.Point(16, 22)
        Me.LabelGrp1.Name = "LabelGrp1"
        Me.LabelGrp1.Size = New System.Drawing.Size(114, 20)
        Me.LabelGrp1.TabIndex = 0
        Me.LabelGrp1.Text = "LabelGrp1"
        Me.LabelGrp1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ButtonExit
        '
        Me.ButtonExit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonExit.ForeColor = System.Drawing.Color.Black
        Me.ButtonExit.Image = CType(resources.GetObject("ButtonExit.Image"), System.Drawing.Image)
        Me.ButtonExit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonExit.Location = New System.Drawing.Point(333, 610)
        Me.ButtonExit.Name = "ButtonExit"
        Me.ButtonExit.Size = New System.Drawing.Size(83, 33)
        Me.ButtonExit.TabIndex = 92
        Me.ButtonExit.Text = "Exit"
        Me.ButtonExit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonExit.UseVisualStyleBackColor = True
        '
        'ButtonImport
        '
        Me.ButtonImport.Enabled = False
        Me.ButtonImport.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonImport.ForeColor = System.Drawing.Color.Black
        Me.ButtonImport.Image = CType(resources.GetObject("ButtonImport.Image"), System.Drawing.Image)
        Me.ButtonImport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonImport.Location = New System.Drawing.Point(223, 610)
        Me.ButtonImport.Name = "ButtonImport"
        Me.ButtonImport.Size = New System.Drawing.Size(89, 33)
        Me.ButtonImport.TabIndex = 91
        Me.ButtonImport.Text = "Import"
        Me.ButtonImport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonImport.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(12, 381)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(188, 20)
        Me.Label12.TabIndex = 93
        Me.Label12.Text = "SQL Query to execute:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(10, 68)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(200, 21)
        Me.Label14.TabIndex = 94
        Me.Label14.Text = "Enter Oracle TNS Name:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ButtonExit2
        '
        Me.ButtonExit2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonExit2.ForeColor = System.Drawing.Color.Black
        Me.ButtonExit2.Image = CType(resources.GetObject("ButtonExit2.Image"), System.Drawing.Image)
        Me.ButtonExit2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonExit2.Location = New System.Drawing.Point(330, 452)
        Me.ButtonExit2.Name = "ButtonExit2"
        Me.ButtonExit2.Size = New System.Drawing.Size(83, 33)
        Me.ButtonExit2.TabIndex = 96
        Me.ButtonExit2.Text = "Exit"
        Me.ButtonExit2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonExit2.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Enabled = False
        Me.ButtonOK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonOK.ForeColor = System.Drawing.Color.Black
        Me.ButtonOK.Image = CType(resources.GetObject("ButtonOK.Image"), System.Drawing.Image)
        Me.ButtonOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonOK.Location = New System.Drawing.Point(237, 452)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 33)
        Me.ButtonOK.TabIndex = 95
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonRules
        '
        Me.ButtonRules.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonRules.ForeColor = System.Drawing.Color.Black
        Me.ButtonRules.Location = New System.Drawing.Point(537, 68)
        Me.ButtonRules.Name = "ButtonRules"
        Me.ButtonRules.Size = New System.Drawing.Size(100, 25)
        Me.ButtonRules.TabIndex = 97
        Me.ButtonRules.Text = "Rules"
        Me.ButtonRules.UseVisualStyleBackColor = True
        '
        'pbOracle
        '
        Me.pbOracle.Location = New System.Drawing.Point(0, 647)
        Me.pbOracle.Name = "pbOracle"
        Me.pbOracle.Size = New System.Drawing.Size(649, 10)
        Me.pbOracle.TabIndex = 98
        '
        'GroupBoxrules
        '
        Me.GroupBoxrules.Controls.Add(Me.lstvieworacle)
        Me.GroupBoxrules.Controls.Add(Me.btndeleterules)
        Me.GroupBoxrules.Controls.Add(Me.btnaddrules)
        Me.GroupBoxrules.Controls.Add(Me.ButtonOkRules)
        Me.GroupBoxrules.Controls.Add(Me.TextBoxInter1)
        Me.GroupBoxrules.Controls.Add(Me.TextBoxLength1)
        Me.GroupBoxrules.Controls.Add(Me.TextBoxstarting1)
        Me.GroupBoxrules.Controls.Add(Me.Label13)
        Me.GroupBoxrules.Controls.Add(Me.Label15)
        Me.GroupBoxrules.Controls.Add(Me.Label16)
        Me.GroupBoxrules.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxrules.Location = New System.Drawing.Point(10, 106)
        Me.GroupBoxrules.Name = "GroupBoxrules"
        Me.GroupBoxrules.Size = New System.Drawing.Size(628, 247)
        Me.GroupBoxrules.TabIndex = 99
        Me.GroupBoxrules.TabStop = False
        Me.GroupBoxrules.Text = "Import Rules (If Used Settings Rules Will be Ignored)"
        Me.GroupBoxrules.Visible = False
        '
        'lstvieworacle
        '
        Me.lstvieworacle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstvieworacle.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10})
        Me.lstvieworacle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstvieworacle.FullRowSelect = True
        Me.lstvieworacle.GridLines = True
        Me.lstvieworacle.HideSelection = False
        Me.lstvieworacle.Location = New System.Drawing.Point(19, 77)
        Me.lstvieworacle.Name = "lstvieworacle"
        Me.lstvieworacle.Size = New System.Drawing.Size(588, 119)
        Me.lstvieworacle.TabIndex = 111
        Me.lstvieworacle.UseCompatibleStateImageBehavior = False
        Me.lstvieworacle.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Area Code"
        Me.ColumnHeader8.Width = 173
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Length"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader9.Width = 184
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "International Code"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader10.Width = 226
        '
        'btndeleterules
        '
        Me.btndeleterules.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btndeleterules.Location = New System.Drawing.Point(460, 213)
        Me.btndeleterules.Name = "btndeleterules"
        Me.btndeleterules.Size = New System.Drawing.Size(75, 23)
        Me.btndeleterules.TabIndex = 110
        Me.btndeleterules.Text = "Delete"
        Me.btndeleterules.UseVisualStyleBackColor = True
        '
        'btnaddrules
        '
        Me.btnaddrules.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnaddrules.Location = New System.Drawing.Point(66, 213)
        Me.btnaddrules.Name = "btnaddrules"
        Me.btnaddrules.Size = New System.Drawing.Size(75, 23)
        Me.btnaddrules.TabIndex = 109
        Me.btnaddrules.Text = "Add"
        Me.btnaddrules.UseVisualStyleBackColor = True
        '
        'ButtonOkRules
        '
        Me.ButtonOkRules.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonOkRules.Location = New System.Drawing.Point(259, 213)
        Me.ButtonOkRules.Name = "ButtonOkRules"
        Me.ButtonOkRules.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOkRules.TabIndex = 102
        Me.ButtonOkRules.Text = "OK"
        Me.ButtonOkRules.UseVisualStyleBackColor = True
        '
        'TextBoxInter1
        '
        Me.TextBoxInter1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxInter1.Location = New System.Drawing.Point(472, 51)
        Me.TextBoxInter1.Name = "TextBoxInter1"
        Me.TextBoxInter1.Size = New System.Drawing.Size(135, 20)
        Me.TextBoxInter1.TabIndex = 89
        '
        'TextBoxLength1
        '
        Me.TextBoxLength1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxLength1.Location = New System.Drawing.Point(259, 49)
        Me.TextBoxLength1.Name = "TextBoxLength1"
        Me.TextBoxLength1.Size = New System.Drawing.Size(135, 20)
        Me.TextBoxLength1.TabIndex = 88
        '
        'TextBoxstarting1
        '
        Me.TextBoxstarting1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxstarting1.Location = New System.Drawing.Point(19, 49)
        Me.TextBoxstarting1.Name = "TextBoxstarting1"
        Me.TextBoxstarting1.Size = New System.Drawing.Size(135, 20)
        Me.TextBoxstarting1.TabIndex = 87
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(483, 33)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(113, 13)
        Me.Label13.TabIndex = 86
        Me.Label13.Text = "International Code"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(18, 19)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(151, 27)
        Me.Label15.TabIndex = 84
        Me.Label15.Text = "Mobile Numbers starting with"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(297, 31)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(62, 15)
        Me.Label16.TabIndex = 85
        Me.Label16.Text = "Length"
        '
        'ChkDupEntry
        '
        Me.ChkDupEntry.AutoSize = True
        Me.ChkDupEntry.Location = New System.Drawing.Point(250, 380)
        Me.ChkDupEntry.Name = "ChkDupEntry"
        Me.ChkDupEntry.Size = New System.Drawing.Size(159, 18)
        Me.ChkDupEntry.TabIndex = 100
        Me.ChkDupEntry.Text = "Don't allow duplicated entry"
        Me.ChkDupEntry.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.ChkDupEntry.UseVisualStyleBackColor = True
        '
        'Frmoracle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(648, 656)
        Me.Controls.Add(Me.ChkDupEntry)
        Me.Controls.Add(Me.pbOracle)
        Me.Controls.Add(Me.ButtonRules)
        Me.Controls.Add(Me.ButtonExit2)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonExit)
        Me.Controls.Add(Me.ButtonImport)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdtest)
        Me.Controls.Add(Me.txtquery)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.ListViewVarcol)
        Me.Controls.Add(Me.ButtonBackward2)
        Me.Controls.Add(Me.ButtonForward)
        Me.Controls.Add(Me.ListViewVariables)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.ListViewColumns)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.cmbDataBase)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmdrefresh)
        Me.Controls.Add(Me.Txtpassword)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtusername)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtservername)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.GroupBoxrules)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Frmoracle"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Frmoracle"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBoxrules.ResumeLayout(False)
        Me.GroupBoxrules.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
