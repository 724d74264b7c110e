<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frmexcel
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frmexcel))
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBoxFullPath = New System.Windows.Forms.TextBox()
        Me.ButtonBrowse = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.comboexcelsheet = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ListViewVariables = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ListViewColumns = New System.Windows.Forms.ListView()
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ButtonForward = New System.Windows.Forms.Button()
        Me.ButtonBackward = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ListViewVarcol = New System.Windows.Forms.ListView()
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.LabelGrp8 = New System.Windows.Forms.Label()
        Me.LabelGrp7 = New System.Windows.Forms.Label()
        Me.LabelGrp6 = New System.Windows.Forms.Label()
        Me.LabelGrp5 = New System.Windows.Forms.Label()
        Me.LabelGrp4 = New System.Windows.Forms.Label()
        Me.LabelGrp3 = New System.Windows.Forms.Label()
        Me.LabelGrp2 = New System.Windows.Forms.Label()
        Me.LabelGrp1 = New System.Windows.Forms.Label()
        Me.ButtonExit = New System.Windows.Forms.Button()
        Me.ButtonImport = New System.Windows.Forms.Button()
        Me.ButtonExit2 = New System.Windows.Forms.Button()
        Me.ButtonOk = New System.Windows.Forms.Button()
        Me.pbExcel = New System.Windows.Forms.ProgressBar()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtquery = New System.Windows.Forms.TextBox()
        Me.Cmdtest = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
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
        Me.Label7.Size = New System.Drawing.Size(624, 32)
        Me.Label7.TabIndex = 37
        Me.Label7.Text = "Import Data from EXCEL File"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(12, 66)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(140, 21)
        Me.Label14.TabIndex = 38
        Me.Label14.Text = "Full path to Excel File :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxFullPath
        '
        Me.TextBoxFullPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxFullPath.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxFullPath.ForeColor = System.Drawing.Color.Black
        Me.TextBoxFullPath.Location = New System.Drawing.Point(174, 66)
        Me.TextBoxFullPath.Name = "TextBoxFullPath"
        Me.TextBoxFullPath.Size = New System.Drawing.Size(381, 20)
        Me.TextBoxFullPath.TabIndex = 39
        '
        'ButtonBrowse
        '
        Me.ButtonBrowse.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonBrowse.ForeColor = System.Drawing.Color.Black
        Me.ButtonBrowse.Location = New System.Drawing.Point(561, 64)
        Me.ButtonBrowse.Name = "ButtonBrowse"
        Me.ButtonBrowse.Size = New System.Drawing.Size(75, 25)
        Me.ButtonBrowse.TabIndex = 40
        Me.ButtonBrowse.Text = "Browse"
        Me.ButtonBrowse.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(12, 103)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(156, 21)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "Select excel sheet name :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'comboexcelsheet
        '
        Me.comboexcelsheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboexcelsheet.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboexcelsheet.ForeColor = System.Drawing.Color.Black
        Me.comboexcelsheet.FormattingEnabled = True
        Me.comboexcelsheet.Location = New System.Drawing.Point(174, 103)
        Me.comboexcelsheet.Name = "comboexcelsheet"
        Me.comboexcelsheet.Size = New System.Drawing.Size(121, 22)
        Me.comboexcelsheet.TabIndex = 42
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(12, 163)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 21)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "Variables List"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ListViewVariables
        '
        Me.ListViewVariables.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListViewVariables.CheckBoxes = True
        Me.ListViewVariables.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.ListViewVariables.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListViewVariables.ForeColor = System.Drawing.Color.Black
        Me.ListViewVariables.HideSelection = False
        Me.ListViewVariables.Location = New System.Drawing.Point(12, 187)
        Me.ListViewVariables.Name = "ListViewVariables"
        Me.ListViewVariables.Size = New System.Drawing.Size(140, 136)
        Me.ListViewVariables.TabIndex = 44
        Me.ListViewVariables.UseCompatibleStateImageBehavior = False
        Me.ListViewVariables.View = System.Windows.Forms.View.List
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
        Me.Label3.Location = New System.Drawing.Point(166, 163)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(140, 21)
        Me.Label3.TabIndex = 45
        Me.Label3.Text = "Columns List"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ListViewColumns
        '
        Me.ListViewColumns.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListViewColumns.CheckBoxes = True
        Me.ListViewColumns.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2})
        Me.ListViewColumns.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListViewColumns.ForeColor = System.Drawing.Color.Black
        Me.ListViewColumns.HideSelection = False
        Me.ListViewColumns.Location = New System.Drawing.Point(166, 187)
        Me.ListViewColumns.Name = "ListViewColumns"
        Me.ListViewColumns.Size = New System.Drawing.Size(140, 136)
        Me.ListViewColumns.TabIndex = 46
        Me.ListViewColumns.UseCompatibleStateImageBehavior = False
        Me.ListViewColumns.View = System.Windows.Forms.View.List
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Width = 200
        '
        'ButtonForward
        '
        Me.ButtonForward.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonForward.ForeColor = System.Drawing.Color.Black
        Me.ButtonForward.Location = New System.Drawing.Point(312, 222)
        Me.ButtonForward.Name = "ButtonForward"
        Me.ButtonForward.Size = New System.Drawing.Size(51, 28)
        Me.ButtonForward.TabIndex = 47
        Me.ButtonForward.Text = ">>"
        Me.ButtonForward.UseVisualStyleBackColor = True
        '
        'ButtonBackward
        '
        Me.ButtonBackward.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonBackward.ForeColor = System.Drawing.Color.Black
        Me.ButtonBackward.Location = New System.Drawing.Point(312, 257)
        Me.ButtonBackward.Name = "ButtonBackward"
        Me.ButtonBackward.Size = New System.Drawing.Size(51, 28)
        Me.ButtonBackward.TabIndex = 48
        Me.ButtonBackward.Text = "<<"
        Me.ButtonBackward.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ListViewVarcol
        '
        Me.ListViewVarcol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListViewVarcol.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6, Me.ColumnHeader3})
        Me.ListViewVarcol.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListViewVarcol.ForeColor = System.Drawing.Color.Black
        Me.ListViewVarcol.FullRowSelect = True
        Me.ListViewVarcol.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewVarcol.HideSelection = False
        Me.ListViewVarcol.Location = New System.Drawing.Point(374, 187)
        Me.ListViewVarcol.Name = "ListViewVarcol"
        Me.ListViewVarcol.Size = New System.Drawing.Size(262, 136)
        Me.ListViewVarcol.TabIndex = 49
        Me.ListViewVarcol.UseCompatibleStateImageBehavior = False
        Me.ListViewVarcol.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Width = 130
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Width = 133
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(374, 163)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(130, 21)
        Me.Label5.TabIndex = 51
        Me.Label5.Text = "Columns"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(503, 163)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(133, 21)
        Me.Label4.TabIndex = 50
        Me.Label4.Text = "Variables"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.GroupBox1.Location = New System.Drawing.Point(14, 458)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(624, 149)
        Me.GroupBox1.TabIndex = 52
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Groups"
        '
        'ComboBox5
        '
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox5.ForeColor = System.Drawing.Color.Black
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Location = New System.Drawing.Point(477, 22)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(121, 22)
        Me.ComboBox5.TabIndex = 15
        '
        'ComboBox6
        '
        Me.ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox6.ForeColor = System.Drawing.Color.Black
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Location = New System.Drawing.Point(477, 51)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(121, 22)
        Me.ComboBox6.TabIndex = 14
        '
        'ComboBox7
        '
        Me.ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox7.ForeColor = System.Drawing.Color.Black
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Location = New System.Drawing.Point(477, 83)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(121, 22)
        Me.ComboBox7.TabIndex = 13
        '
        'ComboBox8
        '
        Me.ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox8.ForeColor = System.Drawing.Color.Black
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Location = New System.Drawing.Point(477, 113)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(121, 22)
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
        Me.ComboBox4.Size = New System.Drawing.Size(121, 22)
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
        Me.ComboBox3.Size = New System.Drawing.Size(121, 22)
        Me.ComboBox3.TabIndex = 10
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox2.ForeColor = System.Drawing.Color.Black
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(136, 52)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(121, 22)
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
        Me.ComboBox1.Size = New System.Drawing.Size(121, 22)
        Me.ComboBox1.TabIndex = 8
        '
        'LabelGrp8
        '
        Me.LabelGrp8.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp8.ForeColor = System.Drawing.Color.Black
        Me.LabelGrp8.Location = New System.Drawing.Point(357, 116)
        Me.LabelGrp8.Name = "LabelGrp8"
        Me.LabelGrp8.Size = New System.Drawing.Size(114, 18)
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
        Me.LabelGrp7.Location = New System.Drawing.Point(357, 85)
        Me.LabelGrp7.Name = "LabelGrp7"
        Me.LabelGrp7.Size = New System.Drawing.Size(114, 18)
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
        Me.LabelGrp6.Location = New System.Drawing.Point(357, 54)
        Me.LabelGrp6.Name = "LabelGrp6"
        Me.LabelGrp6.Size = New System.Drawing.Size(114, 18)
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
        Me.LabelGrp5.Location = New System.Drawing.Point(357, 24)
        Me.LabelGrp5.Name = "LabelGrp5"
        Me.LabelGrp5.Size = New System.Drawing.Size(114, 18)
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
        Me.LabelGrp4.Location = New System.Drawing.Point(16, 116)
        Me.LabelGrp4.Name = "LabelGrp4"
        Me.LabelGrp4.Size = New System.Drawing.Size(114, 18)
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
        Me.LabelGrp3.Location = New System.Drawing.Point(16, 85)
        Me.LabelGrp3.Name = "LabelGrp3"
        Me.LabelGrp3.Size = New System.Drawing.Size(114, 18)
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
        Me.LabelGrp2.Location = New System.Drawing.Point(16, 54)
        Me.LabelGrp2.Name = "LabelGrp2"
        Me.LabelGrp2.Size = New System.Drawing.Size(114, 18)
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
        Me.LabelGrp1.Location = New System.Drawing.Point(16, 24)
        Me.LabelGrp1.Name = "LabelGrp1"
        Me.LabelGrp1.Size = New System.Drawing.Size(114, 18)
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
        Me.ButtonExit.Location = New System.Drawing.Point(337, 613)
        Me.ButtonExit.Name = "ButtonExit"
        Me.ButtonExit.Size = New System.Drawing.Size(77, 33)
        Me.ButtonExit.TabIndex = 57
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
        Me.ButtonImport.Location = New System.Drawing.Point(217, 613)
        Me.ButtonImport.Name = "ButtonImport"
        Me.ButtonImport.Size = New System.Drawing.Size(89, 33)
        Me.ButtonImport.TabIndex = 56
        Me.ButtonImport.Text = "Import"
        Me.ButtonImport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonImport.UseVisualStyleBackColor = True
        '
        'ButtonExit2
        '
        Me.ButtonExit2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonExit2.ForeColor = System.Drawing.Color.Black
        Me.ButtonExit2.Image = CType(resources.GetObject("ButtonExit2.Image"), System.Drawing.Image)
        Me.ButtonExit2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonExit2.Location = New System.Drawing.Point(337, 425)
        Me.ButtonExit2.Name = "ButtonExit2"
        Me.ButtonExit2.Size = New System.Drawing.Size(87, 33)
        Me.ButtonExit2.TabIndex = 59
        Me.ButtonExit2.Text = "Exit"
        Me.ButtonExit2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonExit2.UseVisualStyleBackColor = True
        '
        'ButtonOk
        '
        Me.ButtonOk.Enabled = False
        Me.ButtonOk.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonOk.ForeColor = System.Drawing.Color.Black
        Me.ButtonOk.Image = CType(resources.GetObject("ButtonOk.Image"), System.Drawing.Image)
        Me.ButtonOk.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonOk.Location = New System.Drawing.Point(245, 425)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(80, 33)
        Me.ButtonOk.TabIndex = 58
        Me.ButtonOk.Text = "OK"
        Me.ButtonOk.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'pbExcel
        '
        Me.pbExcel.Location = New System.Drawing.Point(-1, 648)
        Me.pbExcel.Name = "pbExcel"
        Me.pbExcel.Size = New System.Drawing.Size(653, 10)
        Me.pbExcel.TabIndex = 66
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(419, 133)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(175, 18)
        Me.CheckBox2.TabIndex = 116
        Me.CheckBox2.Text = "Filter numbers from phonebook"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(14, 342)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(214, 19)
        Me.Label12.TabIndex = 118
        Me.Label12.Text = "Excel command Query to execute:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtquery
        '
        Me.txtquery.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtquery.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtquery.ForeColor = System.Drawing.Color.Black
        Me.txtquery.Location = New System.Drawing.Point(14, 362)
        Me.txtquery.Multiline = True
        Me.txtquery.Name = "txtquery"
        Me.txtquery.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtquery.Size = New System.Drawing.Size(480, 40)
        Me.txtquery.TabIndex = 117
        '
        'Cmdtest
        '
        Me.Cmdtest.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Cmdtest.ForeColor = System.Drawing.Color.Black
        Me.Cmdtest.Location = New System.Drawing.Point(513, 362)
        Me.Cmdtest.Name = "Cmdtest"
        Me.Cmdtest.Size = New System.Drawing.Size(123, 39)
        Me.Cmdtest.TabIndex = 119
        Me.Cmdtest.Text = "Test Command"
        Me.Cmdtest.UseVisualStyleBackColor = True
        '
        'Frmexcel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(650, 658)
        Me.Controls.Add(Me.Cmdtest)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtquery)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.pbExcel)
        Me.Controls.Add(Me.ButtonExit2)
        Me.Controls.Add(Me.ButtonExit)
        Me.Controls.Add(Me.ButtonImport)
        Me.Controls.Add(Me.ButtonOk)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ListViewVarcol)
        Me.Controls.Add(Me.ButtonBackward)
        Me.Controls.Add(Me.ButtonForward)
        Me.Controls.Add(Me.ListViewColumns)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ListViewVariables)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.comboexcelsheet)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButtonBrowse)
        Me.Controls.Add(Me.TextBoxFullPath)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label7)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Frmexcel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Excel file"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TextBoxFullPath As System.Windows.Forms.TextBox
    Friend WithEvents ButtonBrowse As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents comboexcelsheet As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ListViewVariables As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ListViewColumns As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ButtonForward As System.Windows.Forms.Button
    Friend WithEvents ButtonBackward As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ListViewVarcol As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents LabelGrp8 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp7 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp6 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp5 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp4 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp3 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp2 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp1 As System.Windows.Forms.Label
    Friend WithEvents ButtonExit As System.Windows.Forms.Button
    Friend WithEvents ButtonImport As System.Windows.Forms.Button
    Friend WithEvents ButtonExit2 As System.Windows.Forms.Button
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents pbExcel As System.Windows.Forms.ProgressBar
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtquery As System.Windows.Forms.TextBox
    Friend WithEvents Cmdtest As System.Windows.Forms.Button
End Class
