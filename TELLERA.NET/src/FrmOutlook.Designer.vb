<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOutlook
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmOutlook))
        Me.checkallowduplicate = New System.Windows.Forms.CheckBox()
        Me.ComboBox11 = New System.Windows.Forms.ComboBox()
        Me.Labeloutlook = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.LabelGrp8 = New System.Windows.Forms.Label()
        Me.LabelGrp7 = New System.Windows.Forms.Label()
        Me.LabelGrp6 = New System.Windows.Forms.Label()
        Me.LabelGrp5 = New System.Windows.Forms.Label()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.LabelGrp4 = New System.Windows.Forms.Label()
        Me.LabelGrp3 = New System.Windows.Forms.Label()
        Me.LabelGrp2 = New System.Windows.Forms.Label()
        Me.LabelGrp1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ButtonExit = New System.Windows.Forms.Button()
        Me.ButtonImport = New System.Windows.Forms.Button()
        Me.ButtonRules = New System.Windows.Forms.Button()
        Me.pbOutlook = New System.Windows.Forms.ProgressBar()
        Me.GroupBoxrules = New System.Windows.Forms.GroupBox()
        Me.ListViewOutlook = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ButtonDelete = New System.Windows.Forms.Button()
        Me.ButtonAdd = New System.Windows.Forms.Button()
        Me.ButtonOkRules = New System.Windows.Forms.Button()
        Me.TextBoxInter1 = New System.Windows.Forms.TextBox()
        Me.TextBoxLength1 = New System.Windows.Forms.TextBox()
        Me.TextBoxstarting1 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBoxrules.SuspendLayout()
        Me.SuspendLayout()
        '
        'checkallowduplicate
        '
        Me.checkallowduplicate.AutoSize = True
        Me.checkallowduplicate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkallowduplicate.Location = New System.Drawing.Point(314, 206)
        Me.checkallowduplicate.Name = "checkallowduplicate"
        Me.checkallowduplicate.Size = New System.Drawing.Size(153, 18)
        Me.checkallowduplicate.TabIndex = 64
        Me.checkallowduplicate.Text = "Allow duplicate entries"
        Me.checkallowduplicate.UseVisualStyleBackColor = True
        '
        'ComboBox11
        '
        Me.ComboBox11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox11.FormattingEnabled = True
        Me.ComboBox11.Location = New System.Drawing.Point(314, 32)
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.Size = New System.Drawing.Size(170, 22)
        Me.ComboBox11.TabIndex = 62
        '
        'Labeloutlook
        '
        Me.Labeloutlook.AutoSize = True
        Me.Labeloutlook.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labeloutlook.Location = New System.Drawing.Point(313, 16)
        Me.Labeloutlook.Name = "Labeloutlook"
        Me.Labeloutlook.Size = New System.Drawing.Size(84, 14)
        Me.Labeloutlook.TabIndex = 61
        Me.Labeloutlook.Text = "Select contact"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ComboBox5)
        Me.GroupBox3.Controls.Add(Me.ComboBox6)
        Me.GroupBox3.Controls.Add(Me.ComboBox7)
        Me.GroupBox3.Controls.Add(Me.ComboBox8)
        Me.GroupBox3.Controls.Add(Me.LabelGrp8)
        Me.GroupBox3.Controls.Add(Me.LabelGrp7)
        Me.GroupBox3.Controls.Add(Me.LabelGrp6)
        Me.GroupBox3.Controls.Add(Me.LabelGrp5)
        Me.GroupBox3.Controls.Add(Me.ComboBox4)
        Me.GroupBox3.Controls.Add(Me.ComboBox3)
        Me.GroupBox3.Controls.Add(Me.ComboBox2)
        Me.GroupBox3.Controls.Add(Me.ComboBox1)
        Me.GroupBox3.Controls.Add(Me.LabelGrp4)
        Me.GroupBox3.Controls.Add(Me.LabelGrp3)
        Me.GroupBox3.Controls.Add(Me.LabelGrp2)
        Me.GroupBox3.Controls.Add(Me.LabelGrp1)
        Me.GroupBox3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(10, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(284, 275)
        Me.GroupBox3.TabIndex = 60
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Add Contact(s) To"
        '
        'ComboBox5
        '
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Location = New System.Drawing.Point(135, 150)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(133, 22)
        Me.ComboBox5.TabIndex = 27
        '
        'ComboBox6
        '
        Me.ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Location = New System.Drawing.Point(135, 183)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(133, 22)
        Me.ComboBox6.TabIndex = 26
        '
        'ComboBox7
        '
        Me.ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Location = New System.Drawing.Point(135, 212)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(133, 22)
        Me.ComboBox7.TabIndex = 25
        '
        'ComboBox8
        '
        Me.ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Location = New System.Drawing.Point(135, 242)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(133, 22)
        Me.ComboBox8.TabIndex = 24
        '
        'LabelGrp8
        '
        Me.LabelGrp8.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp8.Location = New System.Drawing.Point(16, 242)
        Me.LabelGrp8.Name = "LabelGrp8"
        Me.LabelGrp8.Size = New System.Drawing.Size(113, 22)
        Me.LabelGrp8.TabIndex = 23
        Me.LabelGrp8.Text = "LabelGrp8"
        Me.LabelGrp8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelGrp7
        '
        Me.LabelGrp7.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp7.Location = New System.Drawing.Point(16, 212)
        Me.LabelGrp7.Name = "LabelGrp7"
        Me.LabelGrp7.Size = New System.Drawing.Size(113, 22)
        Me.LabelGrp7.TabIndex = 22
        Me.LabelGrp7.Text = "LabelGrp7"
        Me.LabelGrp7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelGrp6
        '
        Me.LabelGrp6.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp6.Location = New System.Drawing.Point(16, 182)
        Me.LabelGrp6.Name = "LabelGrp6"
        Me.LabelGrp6.Size = New System.Drawing.Size(113, 22)
        Me.LabelGrp6.TabIndex = 21
        Me.LabelGrp6.Text = "LabelGrp6"
        Me.LabelGrp6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelGrp5
        '
        Me.LabelGrp5.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp5.Location = New System.Drawing.Point(16, 150)
        Me.LabelGrp5.Name = "LabelGrp5"
        Me.LabelGrp5.Size = New System.Drawing.Size(113, 22)
        Me.LabelGrp5.TabIndex = 20
        Me.LabelGrp5.Text = "LabelGrp5"
        Me.LabelGrp5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox4
        '
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Location = New System.Drawing.Point(135, 118)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(133, 22)
        Me.ComboBox4.TabIndex = 19
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(135, 86)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(133, 22)
        Me.ComboBox3.TabIndex = 18
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(135, 55)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(133, 22)
        Me.ComboBox2.TabIndex = 17
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(135, 24)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(133, 22)
        Me.ComboBox1.TabIndex = 16
        '
        'LabelGrp4
        '
        Me.LabelGrp4.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp4.Location = New System.Drawing.Point(16, 120)
        Me.LabelGrp4.Name = "LabelGrp4"
        Me.LabelGrp4.Size = New System.Drawing.Size(113, 20)
        Me.LabelGrp4.TabIndex = 15
        Me.LabelGrp4.Text = "LabelGrp4"
        Me.LabelGrp4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelGrp3
        '
        Me.LabelGrp3.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp3.Location = New System.Drawing.Point(16, 87)
        Me.LabelGrp3.Name = "LabelGrp3"
        Me.LabelGrp3.Size = New System.Drawing.Size(113, 20)
        Me.LabelGrp3.TabIndex = 14
        Me.LabelGrp3.Text = "LabelGrp3"
        Me.LabelGrp3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelGrp2
        '
        Me.LabelGrp2.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp2.Location = New System.Drawing.Point(16, 56)
        Me.LabelGrp2.Name = "LabelGrp2"
        Me.LabelGrp2.Size = New System.Drawing.Size(113, 20)
        Me.LabelGrp2.TabIndex = 13
        Me.LabelGrp2.Text = "LabelGrp2"
        Me.LabelGrp2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelGrp1
        '
        Me.LabelGrp1.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp1.Location = New System.Drawing.Point(16, 24)
        Me.LabelGrp1.Name = "LabelGrp1"
        Me.LabelGrp1.Size = New System.Drawing.Size(113, 22)
        Me.LabelGrp1.TabIndex = 12
        Me.LabelGrp1.Text = "LabelGrp1"
        Me.LabelGrp1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(388, 75)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(0, 14)
        Me.Label7.TabIndex = 73
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(388, 102)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(0, 14)
        Me.Label6.TabIndex = 72
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(388, 132)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(0, 14)
        Me.Label5.TabIndex = 71
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(313, 159)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 14)
        Me.Label4.TabIndex = 70
        Me.Label4.Text = "Email"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(313, 102)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 14)
        Me.Label3.TabIndex = 69
        Me.Label3.Text = "lastname"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(313, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 14)
        Me.Label2.TabIndex = 68
        Me.Label2.Text = "firstname"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(388, 159)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(0, 14)
        Me.Label10.TabIndex = 75
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(313, 132)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(44, 14)
        Me.Label8.TabIndex = 74
        Me.Label8.Text = "Mobile"
        '
        'ButtonExit
        '
        Me.ButtonExit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonExit.Image = CType(resources.GetObject("ButtonExit.Image"), System.Drawing.Image)
        Me.ButtonExit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonExit.Location = New System.Drawing.Point(417, 251)
        Me.ButtonExit.Name = "ButtonExit"
        Me.ButtonExit.Size = New System.Drawing.Size(67, 33)
        Me.ButtonExit.TabIndex = 66
        Me.ButtonExit.Text = "Exit"
        Me.ButtonExit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonExit.UseVisualStyleBackColor = True
        '
        'ButtonImport
        '
        Me.ButtonImport.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonImport.Image = CType(resources.GetObject("ButtonImport.Image"), System.Drawing.Image)
        Me.ButtonImport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonImport.Location = New System.Drawing.Point(314, 251)
        Me.ButtonImport.Name = "ButtonImport"
        Me.ButtonImport.Size = New System.Drawing.Size(83, 33)
        Me.ButtonImport.TabIndex = 65
        Me.ButtonImport.Text = "Import"
        Me.ButtonImport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonImport.UseVisualStyleBackColor = True
        '
        'ButtonRules
        '
        Me.ButtonRules.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonRules.ForeColor = System.Drawing.Color.Black
        Me.ButtonRules.Location = New System.Drawing.Point(314, 8)
        Me.ButtonRules.Name = "ButtonRules"
        Me.ButtonRules.Size = New System.Drawing.Size(140, 22)
        Me.ButtonRules.TabIndex = 76
        Me.ButtonRules.Text = "Rules"
        Me.ButtonRules.UseVisualStyleBackColor = True
        '
        'pbOutlook
        '
        Me.pbOutlook.Location = New System.Drawing.Point(-5, 289)
        Me.pbOutlook.Name = "pbOutlook"
        Me.pbOutlook.Size = New System.Drawing.Size(532, 10)
        Me.pbOutlook.TabIndex = 77
        '
        'GroupBoxrules
        '
        Me.GroupBoxrules.Controls.Add(Me.ListViewOutlook)
        Me.GroupBoxrules.Controls.Add(Me.ButtonDelete)
        Me.GroupBoxrules.Controls.Add(Me.ButtonAdd)
        Me.GroupBoxrules.Controls.Add(Me.ButtonOkRules)
        Me.GroupBoxrules.Controls.Add(Me.TextBoxInter1)
        Me.GroupBoxrules.Controls.Add(Me.TextBoxLength1)
        Me.GroupBoxrules.Controls.Add(Me.TextBoxstarting1)
        Me.GroupBoxrules.Controls.Add(Me.Label13)
        Me.GroupBoxrules.Controls.Add(Me.Label15)
        Me.GroupBoxrules.Controls.Add(Me.Label16)
        Me.GroupBoxrules.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxrules.Location = New System.Drawing.Point(10, 22)
        Me.GroupBoxrules.Name = "GroupBoxrules"
        Me.GroupBoxrules.Size = New System.Drawing.Size(498, 255)
        Me.GroupBoxrules.TabIndex = 96
        Me.GroupBoxrules.TabStop = False
        Me.GroupBoxrules.Text = "Import Rules (If Used Settings Rules Will be Ignored)"
        Me.GroupBoxrules.Visible = False
        '
        'ListViewOutlook
        '
        Me.ListViewOutlook.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListViewOutlook.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.ListViewOutlook.FullRowSelect = True
        Me.ListViewOutlook.GridLines = True
        Me.ListViewOutlook.Location = New System.Drawing.Point(27, 89)
        Me.ListViewOutlook.Name = "ListViewOutlook"
        Me.ListViewOutlook.Size = New System.Drawing.Size(416, 103)
        Me.ListViewOutlook.TabIndex = 105
        Me.ListViewOutlook.UseCompatibleStateImageBehavior = False
        Me.ListViewOutlook.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Area Code"
        Me.ColumnHeader1.Width = 138
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Length"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader2.Width = 142
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "International Code"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader3.Width = 132
        '
        'ButtonDelete
        '
        Me.ButtonDelete.Location = New System.Drawing.Point(362, 196)
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.Size = New System.Drawing.Size(82, 25)
        Me.ButtonDelete.TabIndex = 104
        Me.ButtonDelete.Text = "Delete"
        Me.ButtonDelete.UseVisualStyleBackColor = True
        '
        'ButtonAdd
        '
        Me.ButtonAdd.Location = New System.Drawing.Point(28, 198)
        Me.ButtonAdd.Name = "ButtonAdd"
        Me.ButtonAdd.Size = New System.Drawing.Size(82, 23)
        Me.ButtonAdd.TabIndex = 103
        Me.ButtonAdd.Text = "Add"
        Me.ButtonAdd.UseVisualStyleBackColor = True
        '
        'ButtonOkRules
        '
        Me.ButtonOkRules.Location = New System.Drawing.Point(194, 198)
        Me.ButtonOkRules.Name = "ButtonOkRules"
        Me.ButtonOkRules.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOkRules.TabIndex = 102
        Me.ButtonOkRules.Text = "OK"
        Me.ButtonOkRules.UseVisualStyleBackColor = True
        '
        'TextBoxInter1
        '
        Me.TextBoxInter1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxInter1.Location = New System.Drawing.Point(309, 57)
        Me.TextBoxInter1.Name = "TextBoxInter1"
        Me.TextBoxInter1.Size = New System.Drawing.Size(135, 20)
        Me.TextBoxInter1.TabIndex = 89
        '
        'TextBoxLength1
        '
        Me.TextBoxLength1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxLength1.Location = New System.Drawing.Point(168, 57)
        Me.TextBoxLength1.Name = "TextBoxLength1"
        Me.TextBoxLength1.Size = New System.Drawing.Size(135, 20)
        Me.TextBoxLength1.TabIndex = 88
        '
        'TextBoxstarting1
        '
        Me.TextBoxstarting1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxstarting1.Location = New System.Drawing.Point(27, 57)
        Me.TextBoxstarting1.Name = "TextBoxstarting1"
        Me.TextBoxstarting1.Size = New System.Drawing.Size(135, 20)
        Me.TextBoxstarting1.TabIndex = 87
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(322, 36)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(113, 13)
        Me.Label13.TabIndex = 86
        Me.Label13.Text = "International Code"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(27, 25)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(151, 27)
        Me.Label15.TabIndex = 84
        Me.Label15.Text = "Mobile Numbers starting with Area Code"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(207, 35)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(62, 15)
        Me.Label16.TabIndex = 85
        Me.Label16.Text = "Length"
        '
        'FrmOutlook
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(523, 297)
        Me.Controls.Add(Me.ButtonRules)
        Me.Controls.Add(Me.pbOutlook)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ButtonExit)
        Me.Controls.Add(Me.ButtonImport)
        Me.Controls.Add(Me.checkallowduplicate)
        Me.Controls.Add(Me.ComboBox11)
        Me.Controls.Add(Me.Labeloutlook)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GroupBoxrules)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmOutlook"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MS Outlook"
        Me.TopMost = True
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBoxrules.ResumeLayout(False)
        Me.GroupBoxrules.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonExit As System.Windows.Forms.Button
    Friend WithEvents ButtonImport As System.Windows.Forms.Button
    Friend WithEvents checkallowduplicate As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox11 As System.Windows.Forms.ComboBox
    Friend WithEvents Labeloutlook As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents LabelGrp8 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp7 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp6 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp5 As System.Windows.Forms.Label
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents LabelGrp4 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp3 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp2 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ButtonRules As System.Windows.Forms.Button
    Friend WithEvents pbOutlook As System.Windows.Forms.ProgressBar
    Friend WithEvents GroupBoxrules As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonOkRules As System.Windows.Forms.Button
    Friend WithEvents TextBoxInter1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLength1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxstarting1 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ButtonDelete As System.Windows.Forms.Button
    Friend WithEvents ButtonAdd As System.Windows.Forms.Button
    Friend WithEvents ListViewOutlook As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
End Class
