Partial Class FrmSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSettings))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabAccSettings = New System.Windows.Forms.TabPage()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ButtonCancelandExit = New System.Windows.Forms.Button()
        Me.ButtonSaveandExit = New System.Windows.Forms.Button()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtproxyPWD = New System.Windows.Forms.TextBox()
        Me.chkProxy = New System.Windows.Forms.CheckBox()
        Me.txtproxyUN = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtproxyPort = New System.Windows.Forms.TextBox()
        Me.chkProxyCr = New System.Windows.Forms.CheckBox()
        Me.txtproxyIP = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBoxAccount = New System.Windows.Forms.GroupBox()
        Me.LabelUnits = New System.Windows.Forms.Label()
        Me.ComboBoxDefaultSenderID = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextUserName = New System.Windows.Forms.TextBox()
        Me.TextPassword = New System.Windows.Forms.TextBox()
        Me.CheckSave = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabAppSettings = New System.Windows.Forms.TabPage()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.CheckBoxCloseSendingWindow = New System.Windows.Forms.CheckBox()
        Me.GroupBoxDisplay = New System.Windows.Forms.GroupBox()
        Me.RadioButtonNumbers = New System.Windows.Forms.RadioButton()
        Me.RadioButtonNames = New System.Windows.Forms.RadioButton()
        Me.GroupBoxSignature = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBoxDefaultSignature = New System.Windows.Forms.ComboBox()
        Me.ButtonDeleteSignature = New System.Windows.Forms.Button()
        Me.ButtonAddSignature = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ListViewSignature = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TextBoxNewSignature = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.TxtNbOfTemplte = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.RadioButtonAzerty = New System.Windows.Forms.RadioButton()
        Me.RadioButtonQwerty = New System.Windows.Forms.RadioButton()
        Me.ButtonDeleteRule = New System.Windows.Forms.Button()
        Me.ButtonAddRule = New System.Windows.Forms.Button()
        Me.ListViewRules = New System.Windows.Forms.ListView()
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ComboBoxCountry = New System.Windows.Forms.ComboBox()
        Me.TabExcludeList = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.LabelExcludeRecords = New System.Windows.Forms.Label()
        Me.PanelExclude = New System.Windows.Forms.Panel()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.CmbSendID = New System.Windows.Forms.ComboBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.TextBoxExcludeMobile = New System.Windows.Forms.TextBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.TextBoxExcludeLN = New System.Windows.Forms.TextBox()
        Me.ButtonPanelExcludeCancel = New System.Windows.Forms.Button()
        Me.ButtonPanelExcludeOk = New System.Windows.Forms.Button()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.TextBoxExcludeFN = New System.Windows.Forms.TextBox()
        Me.ButtonDeleteExclude = New System.Windows.Forms.Button()
        Me.ButtonAddExclude = New System.Windows.Forms.Button()
        Me.UltraGridExcludeList = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TabQuickList = New System.Windows.Forms.TabPage()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.LabelQuickRecords = New System.Windows.Forms.Label()
        Me.PanelQuick = New System.Windows.Forms.Panel()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.CmbSenderID = New System.Windows.Forms.ComboBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.TextBoxQuickMobile = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.TextBoxQuickLN = New System.Windows.Forms.TextBox()
        Me.ButtonPanelQuickCancel = New System.Windows.Forms.Button()
        Me.ButtonPanelQuickOk = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TextBoxQuickFN = New System.Windows.Forms.TextBox()
        Me.ButtonDeleteQuick = New System.Windows.Forms.Button()
        Me.ButtonAddQuick = New System.Windows.Forms.Button()
        Me.UltraGridQuickList = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.TabGroups = New System.Windows.Forms.TabPage()
        Me.ButtonCancel2 = New System.Windows.Forms.Button()
        Me.ButtonSave2 = New System.Windows.Forms.Button()
        Me.PanelNewName = New System.Windows.Forms.Panel()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonOk = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBoxNewName = New System.Windows.Forms.TextBox()
        Me.ListViewGroups = New System.Windows.Forms.ListView()
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ButtonAddSub = New System.Windows.Forms.Button()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBoxNewSub = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ButtonRenameSub = New System.Windows.Forms.Button()
        Me.ButtonRenameGroup = New System.Windows.Forms.Button()
        Me.ButtonDeleteSub = New System.Windows.Forms.Button()
        Me.ButtonDeleteGroup = New System.Windows.Forms.Button()
        Me.ListViewSubgroups = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabControl1.SuspendLayout()
        Me.TabAccSettings.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBoxAccount.SuspendLayout()
        Me.TabAppSettings.SuspendLayout()
        Me.GroupBoxDisplay.SuspendLayout()
        Me.GroupBoxSignature.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.TabExcludeList.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.PanelExclude.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.UltraGridExcludeList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabQuickList.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.PanelQuick.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.UltraGridQuickList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabGroups.SuspendLayout()
        Me.PanelNewName.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabAccSettings)
        Me.TabControl1.Controls.Add(Me.TabAppSettings)
        Me.TabControl1.Controls.Add(Me.TabExcludeList)
        Me.TabControl1.Controls.Add(Me.TabQuickList)
        Me.TabControl1.Controls.Add(Me.TabGroups)
        Me.TabControl1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.ItemSize = New System.Drawing.Size(50, 18)
        Me.TabControl1.Location = New System.Drawing.Point(-2, 4)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(852, 600)
        Me.TabControl1.TabIndex = 0
        '
        'TabAccSettings
        '
        Me.TabAccSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabAccSettings.Controls.Add(Me.WebBrowser1)
        Me.TabAccSettings.Controls.Add(Me.Panel10)
        Me.TabAccSettings.Controls.Add(Me.Panel1)
        Me.TabAccSettings.Controls.Add(Me.ButtonCancelandExit)
        Me.TabAccSettings.Controls.Add(Me.ButtonSaveandExit)
        Me.TabAccSettings.Controls.Add(Me.GroupBox12)
        Me.TabAccSettings.Controls.Add(Me.GroupBoxAccount)
        Me.TabAccSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabAccSettings.Location = New System.Drawing.Point(4, 22)
        Me.TabAccSettings.Name = "TabAccSettings"
        Me.TabAccSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAccSettings.Size = New System.Drawing.Size(844, 574)
        Me.TabAccSettings.TabIndex = 0
        Me.TabAccSettings.Text = "Account Settings"
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(881, 249)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.TabIndex = 146
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel10.Location = New System.Drawing.Point(679, 24)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(76, 512)
        Me.Panel10.TabIndex = 145
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(106, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(76, 512)
        Me.Panel1.TabIndex = 144
        '
        'ButtonCancelandExit
        '
        Me.ButtonCancelandExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancelandExit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonCancelandExit.ForeColor = System.Drawing.Color.Black
        Me.ButtonCancelandExit.Image = CType(resources.GetObject("ButtonCancelandExit.Image"), System.Drawing.Image)
        Me.ButtonCancelandExit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonCancelandExit.Location = New System.Drawing.Point(444, 498)
        Me.ButtonCancelandExit.Name = "ButtonCancelandExit"
        Me.ButtonCancelandExit.Size = New System.Drawing.Size(115, 37)
        Me.ButtonCancelandExit.TabIndex = 143
        Me.ButtonCancelandExit.Text = "Cancel  +  Exit"
        Me.ButtonCancelandExit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonCancelandExit.UseVisualStyleBackColor = True
        '
        'ButtonSaveandExit
        '
        Me.ButtonSaveandExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSaveandExit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonSaveandExit.ForeColor = System.Drawing.Color.Black
        Me.ButtonSaveandExit.Image = CType(resources.GetObject("ButtonSaveandExit.Image"), System.Drawing.Image)
        Me.ButtonSaveandExit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonSaveandExit.Location = New System.Drawing.Point(292, 498)
        Me.ButtonSaveandExit.Name = "ButtonSaveandExit"
        Me.ButtonSaveandExit.Size = New System.Drawing.Size(115, 37)
        Me.ButtonSaveandExit.TabIndex = 142
        Me.ButtonSaveandExit.Text = "Save +  Exit"
        Me.ButtonSaveandExit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonSaveandExit.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label8)
        Me.GroupBox12.Controls.Add(Me.txtproxyPWD)
        Me.GroupBox12.Controls.Add(Me.chkProxy)
        Me.GroupBox12.Controls.Add(Me.txtproxyUN)
        Me.GroupBox12.Controls.Add(Me.Label9)
        Me.GroupBox12.Controls.Add(Me.txtproxyPort)
        Me.GroupBox12.Controls.Add(Me.chkProxyCr)
        Me.GroupBox12.Controls.Add(Me.txtproxyIP)
        Me.GroupBox12.Controls.Add(Me.Label40)
        Me.GroupBox12.Controls.Add(Me.Label7)
        Me.GroupBox12.Location = New System.Drawing.Point(264, 300)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(361, 183)
        Me.GroupBox12.TabIndex = 141
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Proxy Settings"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(92, 58)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(74, 18)
        Me.Label8.TabIndex = 133
        Me.Label8.Text = "Port "
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtproxyPWD
        '
        Me.txtproxyPWD.Location = New System.Drawing.Point(171, 132)
        Me.txtproxyPWD.Name = "txtproxyPWD"
        Me.txtproxyPWD.PasswordChar = Global.Microsoft.VisualBasic.ChrW(35)
        Me.txtproxyPWD.Size = New System.Drawing.Size(145, 20)
        Me.txtproxyPWD.TabIndex = 140
        '
        'chkProxy
        '
        Me.chkProxy.AutoSize = True
        Me.chkProxy.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkProxy.Location = New System.Drawing.Point(13, 35)
        Me.chkProxy.Name = "chkProxy"
        Me.chkProxy.Size = New System.Drawing.Size(75, 17)
        Me.chkProxy.TabIndex = 131
        Me.chkProxy.Text = "Use Proxy"
        Me.chkProxy.UseVisualStyleBackColor = True
        '
        'txtproxyUN
        '
        Me.txtproxyUN.Enabled = False
        Me.txtproxyUN.Location = New System.Drawing.Point(172, 109)
        Me.txtproxyUN.Name = "txtproxyUN"
        Me.txtproxyUN.Size = New System.Drawing.Size(144, 20)
        Me.txtproxyUN.TabIndex = 139
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(92, 35)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(74, 18)
        Me.Label9.TabIndex = 132
        Me.Label9.Text = "IP "
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtproxyPort
        '
        Me.txtproxyPort.Enabled = False
        Me.txtproxyPort.Location = New System.Drawing.Point(172, 56)
        Me.txtproxyPort.Name = "txtproxyPort"
        Me.txtproxyPort.Size = New System.Drawing.Size(144, 20)
        Me.txtproxyPort.TabIndex = 138
        '
        'chkProxyCr
        '
        Me.chkProxyCr.AutoSize = True
        Me.chkProxyCr.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkProxyCr.Location = New System.Drawing.Point(13, 89)
        Me.chkProxyCr.Name = "chkProxyCr"
        Me.chkProxyCr.Size = New System.Drawing.Size(139, 17)
        Me.chkProxyCr.TabIndex = 134
        Me.chkProxyCr.Text = "Use Default Credentials"
        Me.chkProxyCr.UseVisualStyleBackColor = True
        '
        'txtproxyIP
        '
        Me.txtproxyIP.Enabled = False
        Me.txtproxyIP.Location = New System.Drawing.Point(172, 35)
        Me.txtproxyIP.Name = "txtproxyIP"
        Me.txtproxyIP.Size = New System.Drawing.Size(144, 20)
        Me.txtproxyIP.TabIndex = 137
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label40.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label40.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(92, 109)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(74, 18)
        Me.Label40.TabIndex = 135
        Me.Label40.Text = "UN"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(92, 132)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(73, 18)
        Me.Label7.TabIndex = 136
        Me.Label7.Text = "PWD"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBoxAccount
        '
        Me.GroupBoxAccount.Controls.Add(Me.LabelUnits)
        Me.GroupBoxAccount.Controls.Add(Me.ComboBoxDefaultSenderID)
        Me.GroupBoxAccount.Controls.Add(Me.Label3)
        Me.GroupBoxAccount.Controls.Add(Me.TextUserName)
        Me.GroupBoxAccount.Controls.Add(Me.TextPassword)
        Me.GroupBoxAccount.Controls.Add(Me.CheckSave)
        Me.GroupBoxAccount.Controls.Add(Me.Label1)
        Me.GroupBoxAccount.Controls.Add(Me.Label2)
        Me.GroupBoxAccount.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxAccount.Location = New System.Drawing.Point(264, 24)
        Me.GroupBoxAccount.Name = "GroupBoxAccount"
        Me.GroupBoxAccount.Size = New System.Drawing.Size(361, 261)
        Me.GroupBoxAccount.TabIndex = 130
        Me.GroupBoxAccount.TabStop = False
        Me.GroupBoxAccount.Text = "Account Information"
        '
        'LabelUnits
        '
        Me.LabelUnits.AutoSize = True
        Me.LabelUnits.Location = New System.Drawing.Point(307, 213)
        Me.LabelUnits.Name = "LabelUnits"
        Me.LabelUnits.Size = New System.Drawing.Size(0, 14)
        Me.LabelUnits.TabIndex = 42
        '
        'ComboBoxDefaultSenderID
        '
        Me.ComboBoxDefaultSenderID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxDefaultSenderID.ForeColor = System.Drawing.Color.Black
        Me.ComboBoxDefaultSenderID.FormattingEnabled = True
        Me.ComboBoxDefaultSenderID.Location = New System.Drawing.Point(15, 163)
        Me.ComboBoxDefaultSenderID.Name = "ComboBoxDefaultSenderID"
        Me.ComboBoxDefaultSenderID.Size = New System.Drawing.Size(303, 22)
        Me.ComboBoxDefaultSenderID.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(15, 146)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 16)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "Default SenderID" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'TextUserName
        '
        Me.TextUserName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextUserName.ForeColor = System.Drawing.Color.Black
        Me.TextUserName.Location = New System.Drawing.Point(15, 41)
        Me.TextUserName.Name = "TextUserName"
        Me.TextUserName.Size = New System.Drawing.Size(303, 20)
        Me.TextUserName.TabIndex = 1
        '
        'TextPassword
        '
        Me.TextPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextPassword.ForeColor = System.Drawing.Color.Black
        Me.TextPassword.Location = New System.Drawing.Point(15, 100)
        Me.TextPassword.Name = "TextPassword"
        Me.TextPassword.Size = New System.Drawing.Size(303, 20)
        Me.TextPassword.TabIndex = 2
        Me.TextPassword.UseSystemPasswordChar = True
        '
        'CheckSave
        '
        Me.CheckSave.AutoSize = True
        Me.CheckSave.ForeColor = System.Drawing.Color.Black
        Me.CheckSave.Location = New System.Drawing.Point(16, 196)
        Me.CheckSave.Name = "CheckSave"
        Me.CheckSave.Size = New System.Drawing.Size(194, 18)
        Me.CheckSave.TabIndex = 4
        Me.CheckSave.Text = "Save Username and Password"
        Me.CheckSave.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(15, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 16)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "UserName"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(15, 83)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 16)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "PassWord"
        '
        'TabAppSettings
        '
        Me.TabAppSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabAppSettings.Controls.Add(Me.Panel11)
        Me.TabAppSettings.Controls.Add(Me.Panel14)
        Me.TabAppSettings.Controls.Add(Me.CheckBoxCloseSendingWindow)
        Me.TabAppSettings.Controls.Add(Me.GroupBoxDisplay)
        Me.TabAppSettings.Controls.Add(Me.GroupBoxSignature)
        Me.TabAppSettings.Controls.Add(Me.GroupBox10)
        Me.TabAppSettings.Location = New System.Drawing.Point(4, 22)
        Me.TabAppSettings.Name = "TabAppSettings"
        Me.TabAppSettings.Size = New System.Drawing.Size(844, 574)
        Me.TabAppSettings.TabIndex = 4
        Me.TabAppSettings.Text = "Application Settings"
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel11.Location = New System.Drawing.Point(799, 18)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(44, 507)
        Me.Panel11.TabIndex = 147
        '
        'Panel14
        '
        Me.Panel14.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Panel14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel14.Location = New System.Drawing.Point(17, 18)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(44, 507)
        Me.Panel14.TabIndex = 146
        '
        'CheckBoxCloseSendingWindow
        '
        Me.CheckBoxCloseSendingWindow.AutoSize = True
        Me.CheckBoxCloseSendingWindow.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxCloseSendingWindow.Location = New System.Drawing.Point(442, 235)
        Me.CheckBoxCloseSendingWindow.Name = "CheckBoxCloseSendingWindow"
        Me.CheckBoxCloseSendingWindow.Size = New System.Drawing.Size(234, 18)
        Me.CheckBoxCloseSendingWindow.TabIndex = 58
        Me.CheckBoxCloseSendingWindow.Text = "Close window when sending is done."
        Me.CheckBoxCloseSendingWindow.UseVisualStyleBackColor = True
        '
        'GroupBoxDisplay
        '
        Me.GroupBoxDisplay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxDisplay.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBoxDisplay.Controls.Add(Me.RadioButtonNumbers)
        Me.GroupBoxDisplay.Controls.Add(Me.RadioButtonNames)
        Me.GroupBoxDisplay.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxDisplay.Location = New System.Drawing.Point(442, 307)
        Me.GroupBoxDisplay.Name = "GroupBoxDisplay"
        Me.GroupBoxDisplay.Size = New System.Drawing.Size(353, 81)
        Me.GroupBoxDisplay.TabIndex = 56
        Me.GroupBoxDisplay.TabStop = False
        Me.GroupBoxDisplay.Text = "Display Settings"
        '
        'RadioButtonNumbers
        '
        Me.RadioButtonNumbers.AutoSize = True
        Me.RadioButtonNumbers.Location = New System.Drawing.Point(21, 43)
        Me.RadioButtonNumbers.Name = "RadioButtonNumbers"
        Me.RadioButtonNumbers.Size = New System.Drawing.Size(154, 18)
        Me.RadioButtonNumbers.TabIndex = 1
        Me.RadioButtonNumbers.TabStop = True
        Me.RadioButtonNumbers.Text = "Show Numbers in Lists"
        Me.RadioButtonNumbers.UseVisualStyleBackColor = True
        '
        'RadioButtonNames
        '
        Me.RadioButtonNames.AutoSize = True
        Me.RadioButtonNames.Location = New System.Drawing.Point(21, 19)
        Me.RadioButtonNames.Name = "RadioButtonNames"
        Me.RadioButtonNames.Size = New System.Drawing.Size(141, 18)
        Me.RadioButtonNames.TabIndex = 0
        Me.RadioButtonNames.TabStop = True
        Me.RadioButtonNames.Text = "Show Names in Lists"
        Me.RadioButtonNames.UseVisualStyleBackColor = True
        '
        'GroupBoxSignature
        '
        Me.GroupBoxSignature.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxSignature.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBoxSignature.Controls.Add(Me.Label6)
        Me.GroupBoxSignature.Controls.Add(Me.ComboBoxDefaultSignature)
        Me.GroupBoxSignature.Controls.Add(Me.ButtonDeleteSignature)
        Me.GroupBoxSignature.Controls.Add(Me.ButtonAddSignature)
        Me.GroupBoxSignature.Controls.Add(Me.Label5)
        Me.GroupBoxSignature.Controls.Add(Me.ListViewSignature)
        Me.GroupBoxSignature.Controls.Add(Me.TextBoxNewSignature)
        Me.GroupBoxSignature.Controls.Add(Me.Label4)
        Me.GroupBoxSignature.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxSignature.Location = New System.Drawing.Point(442, 18)
        Me.GroupBoxSignature.Name = "GroupBoxSignature"
        Me.GroupBoxSignature.Size = New System.Drawing.Size(353, 214)
        Me.GroupBoxSignature.TabIndex = 55
        Me.GroupBoxSignature.TabStop = False
        Me.GroupBoxSignature.Text = "Signature"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(17, 184)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 21)
        Me.Label6.TabIndex = 41
        Me.Label6.Text = "Default"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboBoxDefaultSignature
        '
        Me.ComboBoxDefaultSignature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxDefaultSignature.Enabled = False
        Me.ComboBoxDefaultSignature.ForeColor = System.Drawing.Color.Black
        Me.ComboBoxDefaultSignature.FormattingEnabled = True
        Me.ComboBoxDefaultSignature.Location = New System.Drawing.Point(73, 184)
        Me.ComboBoxDefaultSignature.Name = "ComboBoxDefaultSignature"
        Me.ComboBoxDefaultSignature.Size = New System.Drawing.Size(190, 22)
        Me.ComboBoxDefaultSignature.TabIndex = 40
        '
        'ButtonDeleteSignature
        '
        Me.ButtonDeleteSignature.Enabled = False
        Me.ButtonDeleteSignature.ForeColor = System.Drawing.Color.Black
        Me.ButtonDeleteSignature.Location = New System.Drawing.Point(270, 150)
        Me.ButtonDeleteSignature.Name = "ButtonDeleteSignature"
        Me.ButtonDeleteSignature.Size = New System.Drawing.Size(75, 23)
        Me.ButtonDeleteSignature.TabIndex = 39
        Me.ButtonDeleteSignature.Text = "Delete"
        Me.ButtonDeleteSignature.UseVisualStyleBackColor = True
        '
        'ButtonAddSignature
        '
        Me.ButtonAddSignature.Enabled = False
        Me.ButtonAddSignature.ForeColor = System.Drawing.Color.Black
        Me.ButtonAddSignature.Location = New System.Drawing.Point(270, 112)
        Me.ButtonAddSignature.Name = "ButtonAddSignature"
        Me.ButtonAddSignature.Size = New System.Drawing.Size(75, 23)
        Me.ButtonAddSignature.TabIndex = 38
        Me.ButtonAddSignature.Text = "Add"
        Me.ButtonAddSignature.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(17, 60)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(246, 18)
        Me.Label5.TabIndex = 37
        Me.Label5.Text = "Existing Signature(s)"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ListViewSignature
        '
        Me.ListViewSignature.BackColor = System.Drawing.Color.White
        Me.ListViewSignature.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListViewSignature.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.ListViewSignature.Enabled = False
        Me.ListViewSignature.ForeColor = System.Drawing.Color.Black
        Me.ListViewSignature.Location = New System.Drawing.Point(17, 79)
        Me.ListViewSignature.Name = "ListViewSignature"
        Me.ListViewSignature.Size = New System.Drawing.Size(246, 102)
        Me.ListViewSignature.TabIndex = 36
        Me.ListViewSignature.UseCompatibleStateImageBehavior = False
        Me.ListViewSignature.View = System.Windows.Forms.View.List
        '
        'TextBoxNewSignature
        '
        Me.TextBoxNewSignature.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxNewSignature.Enabled = False
        Me.TextBoxNewSignature.ForeColor = System.Drawing.Color.Black
        Me.TextBoxNewSignature.Location = New System.Drawing.Point(17, 35)
        Me.TextBoxNewSignature.Name = "TextBoxNewSignature"
        Me.TextBoxNewSignature.Size = New System.Drawing.Size(246, 20)
        Me.TextBoxNewSignature.TabIndex = 35
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(17, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 16)
        Me.Label4.TabIndex = 34
        Me.Label4.Text = "New"
        '
        'GroupBox10
        '
        Me.GroupBox10.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBox10.Controls.Add(Me.TxtNbOfTemplte)
        Me.GroupBox10.Controls.Add(Me.Label10)
        Me.GroupBox10.Controls.Add(Me.GroupBox11)
        Me.GroupBox10.Controls.Add(Me.ButtonDeleteRule)
        Me.GroupBox10.Controls.Add(Me.ButtonAddRule)
        Me.GroupBox10.Controls.Add(Me.ListViewRules)
        Me.GroupBox10.Controls.Add(Me.Label16)
        Me.GroupBox10.Controls.Add(Me.ComboBoxCountry)
        Me.GroupBox10.Location = New System.Drawing.Point(80, 18)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(356, 372)
        Me.GroupBox10.TabIndex = 54
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Rules for Mobile Numbers"
        '
        'TxtNbOfTemplte
        '
        Me.TxtNbOfTemplte.Location = New System.Drawing.Point(256, 251)
        Me.TxtNbOfTemplte.Name = "TxtNbOfTemplte"
        Me.TxtNbOfTemplte.Size = New System.Drawing.Size(67, 20)
        Me.TxtNbOfTemplte.TabIndex = 60
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 254)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(207, 14)
        Me.Label10.TabIndex = 59
        Me.Label10.Text = "Number of Template SMS per batch :"
        '
        'GroupBox11
        '
        Me.GroupBox11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox11.Controls.Add(Me.RadioButtonAzerty)
        Me.GroupBox11.Controls.Add(Me.RadioButtonQwerty)
        Me.GroupBox11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox11.Location = New System.Drawing.Point(6, 290)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(344, 82)
        Me.GroupBox11.TabIndex = 58
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Default Keyboard Layout"
        '
        'RadioButtonAzerty
        '
        Me.RadioButtonAzerty.AutoSize = True
        Me.RadioButtonAzerty.Location = New System.Drawing.Point(21, 48)
        Me.RadioButtonAzerty.Name = "RadioButtonAzerty"
        Me.RadioButtonAzerty.Size = New System.Drawing.Size(61, 18)
        Me.RadioButtonAzerty.TabIndex = 1
        Me.RadioButtonAzerty.TabStop = True
        Me.RadioButtonAzerty.Text = "Azerty"
        Me.RadioButtonAzerty.UseVisualStyleBackColor = True
        '
        'RadioButtonQwerty
        '
        Me.RadioButtonQwerty.AutoSize = True
        Me.RadioButtonQwerty.Checked = True
        Me.RadioButtonQwerty.Location = New System.Drawing.Point(21, 24)
        Me.RadioButtonQwerty.Name = "RadioButtonQwerty"
        Me.RadioButtonQwerty.Size = New System.Drawing.Size(65, 18)
        Me.RadioButtonQwerty.TabIndex = 0
        Me.RadioButtonQwerty.TabStop = True
        Me.RadioButtonQwerty.Text = "Qwerty"
        Me.RadioButtonQwerty.UseVisualStyleBackColor = True
        '
        'ButtonDeleteRule
        '
        Me.ButtonDeleteRule.Location = New System.Drawing.Point(6, 148)
        Me.ButtonDeleteRule.Name = "ButtonDeleteRule"
        Me.ButtonDeleteRule.Size = New System.Drawing.Size(85, 24)
        Me.ButtonDeleteRule.TabIndex = 50
        Me.ButtonDeleteRule.Text = "Delete Rule"
        Me.ButtonDeleteRule.UseVisualStyleBackColor = True
        '
        'ButtonAddRule
        '
        Me.ButtonAddRule.Location = New System.Drawing.Point(6, 106)
        Me.ButtonAddRule.Name = "ButtonAddRule"
        Me.ButtonAddRule.Size = New System.Drawing.Size(85, 24)
        Me.ButtonAddRule.TabIndex = 49
        Me.ButtonAddRule.Text = "Add Rule"
        Me.ButtonAddRule.UseVisualStyleBackColor = True
        '
        'ListViewRules
        '
        Me.ListViewRules.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListViewRules.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.ListViewRules.FullRowSelect = True
        Me.ListViewRules.Location = New System.Drawing.Point(97, 19)
        Me.ListViewRules.Name = "ListViewRules"
        Me.ListViewRules.Size = New System.Drawing.Size(226, 208)
        Me.ListViewRules.TabIndex = 48
        Me.ListViewRules.UseCompatibleStateImageBehavior = False
        Me.ListViewRules.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "AreaCode"
        Me.ColumnHeader4.Width = 71
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Length"
        Me.ColumnHeader5.Width = 56
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "International"
        Me.ColumnHeader6.Width = 92
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(6, 16)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(120, 20)
        Me.Label16.TabIndex = 44
        Me.Label16.Text = "Default Country"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label16.Visible = False
        '
        'ComboBoxCountry
        '
        Me.ComboBoxCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCountry.ForeColor = System.Drawing.Color.Black
        Me.ComboBoxCountry.FormattingEnabled = True
        Me.ComboBoxCountry.Location = New System.Drawing.Point(5, 39)
        Me.ComboBoxCountry.Name = "ComboBoxCountry"
        Me.ComboBoxCountry.Size = New System.Drawing.Size(308, 22)
        Me.ComboBoxCountry.TabIndex = 45
        Me.ComboBoxCountry.Visible = False
        '
        'TabExcludeList
        '
        Me.TabExcludeList.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabExcludeList.Controls.Add(Me.GroupBox2)
        Me.TabExcludeList.Controls.Add(Me.Panel7)
        Me.TabExcludeList.Controls.Add(Me.Panel2)
        Me.TabExcludeList.Location = New System.Drawing.Point(4, 22)
        Me.TabExcludeList.Name = "TabExcludeList"
        Me.TabExcludeList.Size = New System.Drawing.Size(844, 574)
        Me.TabExcludeList.TabIndex = 2
        Me.TabExcludeList.Text = "Exclude List"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Panel13)
        Me.GroupBox2.Controls.Add(Me.LabelExcludeRecords)
        Me.GroupBox2.Controls.Add(Me.PanelExclude)
        Me.GroupBox2.Controls.Add(Me.ButtonDeleteExclude)
        Me.GroupBox2.Controls.Add(Me.ButtonAddExclude)
        Me.GroupBox2.Controls.Add(Me.UltraGridExcludeList)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(65, 14)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(686, 504)
        Me.GroupBox2.TabIndex = 78
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "EXCLUDE LIST"
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Panel13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel13.Location = New System.Drawing.Point(48, 439)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(592, 10)
        Me.Panel13.TabIndex = 77
        '
        'LabelExcludeRecords
        '
        Me.LabelExcludeRecords.AutoSize = True
        Me.LabelExcludeRecords.ForeColor = System.Drawing.Color.Red
        Me.LabelExcludeRecords.Location = New System.Drawing.Point(525, 15)
        Me.LabelExcludeRecords.Name = "LabelExcludeRecords"
        Me.LabelExcludeRecords.Size = New System.Drawing.Size(10, 14)
        Me.LabelExcludeRecords.TabIndex = 77
        Me.LabelExcludeRecords.Text = "|"
        '
        'PanelExclude
        '
        Me.PanelExclude.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelExclude.Controls.Add(Me.GroupBox13)
        Me.PanelExclude.Controls.Add(Me.GroupBox7)
        Me.PanelExclude.Controls.Add(Me.GroupBox8)
        Me.PanelExclude.Controls.Add(Me.ButtonPanelExcludeCancel)
        Me.PanelExclude.Controls.Add(Me.ButtonPanelExcludeOk)
        Me.PanelExclude.Controls.Add(Me.GroupBox9)
        Me.PanelExclude.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelExclude.Location = New System.Drawing.Point(210, 117)
        Me.PanelExclude.Name = "PanelExclude"
        Me.PanelExclude.Size = New System.Drawing.Size(268, 234)
        Me.PanelExclude.TabIndex = 59
        Me.PanelExclude.Visible = False
        '
        'GroupBox13
        '
        Me.GroupBox13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.GroupBox13.Controls.Add(Me.CmbSendID)
        Me.GroupBox13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox13.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox13.Location = New System.Drawing.Point(10, 153)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(247, 45)
        Me.GroupBox13.TabIndex = 59
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Enter Sender ID"
        '
        'CmbSendID
        '
        Me.CmbSendID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSendID.Location = New System.Drawing.Point(6, 15)
        Me.CmbSendID.Name = "CmbSendID"
        Me.CmbSendID.Size = New System.Drawing.Size(235, 22)
        Me.CmbSendID.TabIndex = 0
        '
        'GroupBox7
        '
        Me.GroupBox7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.GroupBox7.Controls.Add(Me.TextBoxExcludeMobile)
        Me.GroupBox7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(10, 98)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(247, 45)
        Me.GroupBox7.TabIndex = 58
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Enter Mobile Number"
        '
        'TextBoxExcludeMobile
        '
        Me.TextBoxExcludeMobile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExcludeMobile.ForeColor = System.Drawing.Color.Black
        Me.TextBoxExcludeMobile.Location = New System.Drawing.Point(6, 19)
        Me.TextBoxExcludeMobile.Name = "TextBoxExcludeMobile"
        Me.TextBoxExcludeMobile.Size = New System.Drawing.Size(235, 20)
        Me.TextBoxExcludeMobile.TabIndex = 3
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.TextBoxExcludeLN)
        Me.GroupBox8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox8.Location = New System.Drawing.Point(10, 48)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(247, 48)
        Me.GroupBox8.TabIndex = 57
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Enter Last Name"
        '
        'TextBoxExcludeLN
        '
        Me.TextBoxExcludeLN.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExcludeLN.ForeColor = System.Drawing.Color.Black
        Me.TextBoxExcludeLN.Location = New System.Drawing.Point(6, 19)
        Me.TextBoxExcludeLN.Name = "TextBoxExcludeLN"
        Me.TextBoxExcludeLN.Size = New System.Drawing.Size(235, 20)
        Me.TextBoxExcludeLN.TabIndex = 2
        '
        'ButtonPanelExcludeCancel
        '
        Me.ButtonPanelExcludeCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonPanelExcludeCancel.ForeColor = System.Drawing.Color.Black
        Me.ButtonPanelExcludeCancel.Location = New System.Drawing.Point(71, 203)
        Me.ButtonPanelExcludeCancel.Name = "ButtonPanelExcludeCancel"
        Me.ButtonPanelExcludeCancel.Size = New System.Drawing.Size(59, 22)
        Me.ButtonPanelExcludeCancel.TabIndex = 5
        Me.ButtonPanelExcludeCancel.Text = "Cancel"
        Me.ButtonPanelExcludeCancel.UseVisualStyleBackColor = True
        '
        'ButtonPanelExcludeOk
        '
        Me.ButtonPanelExcludeOk.Enabled = False
        Me.ButtonPanelExcludeOk.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonPanelExcludeOk.ForeColor = System.Drawing.Color.Black
        Me.ButtonPanelExcludeOk.Location = New System.Drawing.Point(149, 203)
        Me.ButtonPanelExcludeOk.Name = "ButtonPanelExcludeOk"
        Me.ButtonPanelExcludeOk.Size = New System.Drawing.Size(59, 22)
        Me.ButtonPanelExcludeOk.TabIndex = 4
        Me.ButtonPanelExcludeOk.Text = "Ok"
        Me.ButtonPanelExcludeOk.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.TextBoxExcludeFN)
        Me.GroupBox9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox9.Location = New System.Drawing.Point(10, 3)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(247, 43)
        Me.GroupBox9.TabIndex = 56
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Enter First Name"
        '
        'TextBoxExcludeFN
        '
        Me.TextBoxExcludeFN.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxExcludeFN.ForeColor = System.Drawing.Color.Black
        Me.TextBoxExcludeFN.Location = New System.Drawing.Point(6, 16)
        Me.TextBoxExcludeFN.Name = "TextBoxExcludeFN"
        Me.TextBoxExcludeFN.Size = New System.Drawing.Size(235, 20)
        Me.TextBoxExcludeFN.TabIndex = 1
        '
        'ButtonDeleteExclude
        '
        Me.ButtonDeleteExclude.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonDeleteExclude.ForeColor = System.Drawing.Color.Black
        Me.ButtonDeleteExclude.Image = CType(resources.GetObject("ButtonDeleteExclude.Image"), System.Drawing.Image)
        Me.ButtonDeleteExclude.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonDeleteExclude.Location = New System.Drawing.Point(372, 462)
        Me.ButtonDeleteExclude.Name = "ButtonDeleteExclude"
        Me.ButtonDeleteExclude.Size = New System.Drawing.Size(96, 33)
        Me.ButtonDeleteExclude.TabIndex = 73
        Me.ButtonDeleteExclude.Text = "Delete"
        Me.ButtonDeleteExclude.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonDeleteExclude.UseVisualStyleBackColor = True
        '
        'ButtonAddExclude
        '
        Me.ButtonAddExclude.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonAddExclude.ForeColor = System.Drawing.Color.Black
        Me.ButtonAddExclude.Image = CType(resources.GetObject("ButtonAddExclude.Image"), System.Drawing.Image)
        Me.ButtonAddExclude.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonAddExclude.Location = New System.Drawing.Point(221, 462)
        Me.ButtonAddExclude.Name = "ButtonAddExclude"
        Me.ButtonAddExclude.Size = New System.Drawing.Size(98, 33)
        Me.ButtonAddExclude.TabIndex = 72
        Me.ButtonAddExclude.Text = "Add"
        Me.ButtonAddExclude.UseVisualStyleBackColor = True
        '
        'UltraGridExcludeList
        '
        Me.UltraGridExcludeList.AllowDrop = True
        Appearance1.BackColor = System.Drawing.SystemColors.Window
        Appearance1.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.UltraGridExcludeList.DisplayLayout.Appearance = Appearance1
        Me.UltraGridExcludeList.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.UltraGridExcludeList.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance2.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance2.BorderColor = System.Drawing.SystemColors.Window
        Me.UltraGridExcludeList.DisplayLayout.GroupByBox.Appearance = Appearance2
        Appearance3.ForeColor = System.Drawing.SystemColors.GrayText
        Me.UltraGridExcludeList.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance3
        Me.UltraGridExcludeList.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance4.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance4.BackColor2 = System.Drawing.SystemColors.Control
        Appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance4.ForeColor = System.Drawing.SystemColors.GrayText
        Me.UltraGridExcludeList.DisplayLayout.GroupByBox.PromptAppearance = Appearance4
        Me.UltraGridExcludeList.DisplayLayout.MaxColScrollRegions = 1
        Me.UltraGridExcludeList.DisplayLayout.MaxRowScrollRegions = 1
        Appearance5.BackColor = System.Drawing.Color.White
        Appearance5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UltraGridExcludeList.DisplayLayout.Override.ActiveCellAppearance = Appearance5
        Appearance6.BackColor = System.Drawing.Color.LightGray
        Appearance6.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.UltraGridExcludeList.DisplayLayout.Override.ActiveRowAppearance = Appearance6
        Me.UltraGridExcludeList.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraGridExcludeList.DisplayLayout.Override.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraGridExcludeList.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraGridExcludeList.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.UltraGridExcludeList.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance7.BackColor = System.Drawing.SystemColors.Window
        Me.UltraGridExcludeList.DisplayLayout.Override.CardAreaAppearance = Appearance7
        Appearance8.BackColor = System.Drawing.Color.White
        Appearance8.BorderColor = System.Drawing.Color.Silver
        Appearance8.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.UltraGridExcludeList.DisplayLayout.Override.CellAppearance = Appearance8
        Me.UltraGridExcludeList.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.UltraGridExcludeList.DisplayLayout.Override.CellPadding = 0
        Me.UltraGridExcludeList.DisplayLayout.Override.FilterClearButtonLocation = Infragistics.Win.UltraWinGrid.FilterClearButtonLocation.RowAndCell
        Me.UltraGridExcludeList.DisplayLayout.Override.FilterEvaluationTrigger = Infragistics.Win.UltraWinGrid.FilterEvaluationTrigger.OnCellValueChange
        Me.UltraGridExcludeList.DisplayLayout.Override.FilterOperatorLocation = Infragistics.Win.UltraWinGrid.FilterOperatorLocation.WithOperand
        Me.UltraGridExcludeList.DisplayLayout.Override.FilterUIType = Infragistics.Win.UltraWinGrid.FilterUIType.FilterRow
        Appearance9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Appearance9.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UltraGridExcludeList.DisplayLayout.Override.FixedRowAppearance = Appearance9
        Me.UltraGridExcludeList.DisplayLayout.Override.FixedRowIndicator = Infragistics.Win.UltraWinGrid.FixedRowIndicator.Button
        Appearance10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UltraGridExcludeList.DisplayLayout.Override.FixedRowSelectorAppearance = Appearance10
        Me.UltraGridExcludeList.DisplayLayout.Override.FixedRowSortOrder = Infragistics.Win.UltraWinGrid.FixedRowSortOrder.Sorted
        Appearance11.BackColor = System.Drawing.SystemColors.Control
        Appearance11.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance11.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance11.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance11.BorderColor = System.Drawing.SystemColors.Window
        Me.UltraGridExcludeList.DisplayLayout.Override.GroupByRowAppearance = Appearance11
        Appearance12.TextHAlignAsString = "Left"
        Me.UltraGridExcludeList.DisplayLayout.Override.HeaderAppearance = Appearance12
        Me.UltraGridExcludeList.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.UltraGridExcludeList.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance13.BackColor = System.Drawing.SystemColors.Window
        Appearance13.BorderColor = System.Drawing.Color.Silver
        Me.UltraGridExcludeList.DisplayLayout.Override.RowAppearance = Appearance13
        Me.UltraGridExcludeList.DisplayLayout.Override.RowFilterAction = Infragistics.Win.UltraWinGrid.RowFilterAction.HideFilteredOutRows
        Me.UltraGridExcludeList.DisplayLayout.Override.RowFilterMode = Infragistics.Win.UltraWinGrid.RowFilterMode.AllRowsInBand
        Me.UltraGridExcludeList.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.ColumnChooserButton
        Me.UltraGridExcludeList.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Appearance14.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.UltraGridExcludeList.DisplayLayout.Override.SelectedCellAppearance = Appearance14
        Appearance15.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Appearance15.BorderColor = System.Drawing.Color.Black
        Me.UltraGridExcludeList.DisplayLayout.Override.SelectedRowAppearance = Appearance15
        Me.UltraGridExcludeList.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.UltraGridExcludeList.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.Extended
        Me.UltraGridExcludeList.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
        Appearance16.BackColor = System.Drawing.SystemColors.ControlLight
        Me.UltraGridExcludeList.DisplayLayout.Override.TemplateAddRowAppearance = Appearance16
        Me.UltraGridExcludeList.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.UltraGridExcludeList.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.UltraGridExcludeList.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.UltraGridExcludeList.Dock = System.Windows.Forms.DockStyle.Top
        Me.UltraGridExcludeList.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraGridExcludeList.Location = New System.Drawing.Point(3, 16)
        Me.UltraGridExcludeList.Name = "UltraGridExcludeList"
        Me.UltraGridExcludeList.Size = New System.Drawing.Size(680, 411)
        Me.UltraGridExcludeList.TabIndex = 71
        Me.UltraGridExcludeList.Text = "UltraGrid1"
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Location = New System.Drawing.Point(767, 14)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(39, 512)
        Me.Panel7.TabIndex = 73
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Location = New System.Drawing.Point(10, 14)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(39, 512)
        Me.Panel2.TabIndex = 72
        '
        'TabQuickList
        '
        Me.TabQuickList.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabQuickList.Controls.Add(Me.Panel8)
        Me.TabQuickList.Controls.Add(Me.GroupBox3)
        Me.TabQuickList.Controls.Add(Me.Panel9)
        Me.TabQuickList.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabQuickList.Location = New System.Drawing.Point(4, 22)
        Me.TabQuickList.Name = "TabQuickList"
        Me.TabQuickList.Size = New System.Drawing.Size(844, 574)
        Me.TabQuickList.TabIndex = 3
        Me.TabQuickList.Text = "Quick List"
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Location = New System.Drawing.Point(767, 12)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(39, 512)
        Me.Panel8.TabIndex = 76
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Panel12)
        Me.GroupBox3.Controls.Add(Me.LabelQuickRecords)
        Me.GroupBox3.Controls.Add(Me.PanelQuick)
        Me.GroupBox3.Controls.Add(Me.ButtonDeleteQuick)
        Me.GroupBox3.Controls.Add(Me.ButtonAddQuick)
        Me.GroupBox3.Controls.Add(Me.UltraGridQuickList)
        Me.GroupBox3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(64, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(686, 510)
        Me.GroupBox3.TabIndex = 77
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "QUICK LIST"
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Panel12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel12.Location = New System.Drawing.Point(47, 439)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(593, 10)
        Me.Panel12.TabIndex = 77
        '
        'LabelQuickRecords
        '
        Me.LabelQuickRecords.AutoSize = True
        Me.LabelQuickRecords.ForeColor = System.Drawing.Color.Red
        Me.LabelQuickRecords.Location = New System.Drawing.Point(527, 15)
        Me.LabelQuickRecords.Name = "LabelQuickRecords"
        Me.LabelQuickRecords.Size = New System.Drawing.Size(10, 14)
        Me.LabelQuickRecords.TabIndex = 77
        Me.LabelQuickRecords.Text = "|"
        '
        'PanelQuick
        '
        Me.PanelQuick.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelQuick.Controls.Add(Me.GroupBox14)
        Me.PanelQuick.Controls.Add(Me.GroupBox6)
        Me.PanelQuick.Controls.Add(Me.GroupBox5)
        Me.PanelQuick.Controls.Add(Me.ButtonPanelQuickCancel)
        Me.PanelQuick.Controls.Add(Me.ButtonPanelQuickOk)
        Me.PanelQuick.Controls.Add(Me.GroupBox4)
        Me.PanelQuick.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelQuick.Location = New System.Drawing.Point(210, 117)
        Me.PanelQuick.Name = "PanelQuick"
        Me.PanelQuick.Size = New System.Drawing.Size(268, 239)
        Me.PanelQuick.TabIndex = 59
        Me.PanelQuick.Visible = False
        '
        'GroupBox14
        '
        Me.GroupBox14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.GroupBox14.Controls.Add(Me.CmbSenderID)
        Me.GroupBox14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox14.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox14.Location = New System.Drawing.Point(10, 162)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(247, 45)
        Me.GroupBox14.TabIndex = 60
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Enter Sender ID"
        '
        'CmbSenderID
        '
        Me.CmbSenderID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSenderID.Location = New System.Drawing.Point(6, 15)
        Me.CmbSenderID.Name = "CmbSenderID"
        Me.CmbSenderID.Size = New System.Drawing.Size(235, 22)
        Me.CmbSenderID.TabIndex = 0
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.TextBoxQuickMobile)
        Me.GroupBox6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(10, 111)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(247, 54)
        Me.GroupBox6.TabIndex = 58
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Enter Mobile Number"
        '
        'TextBoxQuickMobile
        '
        Me.TextBoxQuickMobile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxQuickMobile.ForeColor = System.Drawing.Color.Black
        Me.TextBoxQuickMobile.Location = New System.Drawing.Point(6, 21)
        Me.TextBoxQuickMobile.Name = "TextBoxQuickMobile"
        Me.TextBoxQuickMobile.Size = New System.Drawing.Size(235, 20)
        Me.TextBoxQuickMobile.TabIndex = 3
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.TextBoxQuickLN)
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(10, 56)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(247, 54)
        Me.GroupBox5.TabIndex = 57
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Enter Last Name"
        '
        'TextBoxQuickLN
        '
        Me.TextBoxQuickLN.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxQuickLN.ForeColor = System.Drawing.Color.Black
        Me.TextBoxQuickLN.Location = New System.Drawing.Point(6, 19)
        Me.TextBoxQuickLN.Name = "TextBoxQuickLN"
        Me.TextBoxQuickLN.Size = New System.Drawing.Size(235, 20)
        Me.TextBoxQuickLN.TabIndex = 2
        '
        'ButtonPanelQuickCancel
        '
        Me.ButtonPanelQuickCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonPanelQuickCancel.ForeColor = System.Drawing.Color.Black
        Me.ButtonPanelQuickCancel.Location = New System.Drawing.Point(114, 209)
        Me.ButtonPanelQuickCancel.Name = "ButtonPanelQuickCancel"
        Me.ButtonPanelQuickCancel.Size = New System.Drawing.Size(59, 22)
        Me.ButtonPanelQuickCancel.TabIndex = 5
        Me.ButtonPanelQuickCancel.Text = "Cancel"
        Me.ButtonPanelQuickCancel.UseVisualStyleBackColor = True
        '
        'ButtonPanelQuickOk
        '
        Me.ButtonPanelQuickOk.Enabled = False
        Me.ButtonPanelQuickOk.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonPanelQuickOk.ForeColor = System.Drawing.Color.Black
        Me.ButtonPanelQuickOk.Location = New System.Drawing.Point(192, 209)
        Me.ButtonPanelQuickOk.Name = "ButtonPanelQuickOk"
        Me.ButtonPanelQuickOk.Size = New System.Drawing.Size(59, 22)
        Me.ButtonPanelQuickOk.TabIndex = 4
        Me.ButtonPanelQuickOk.Text = "Ok"
        Me.ButtonPanelQuickOk.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TextBoxQuickFN)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(10, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(247, 51)
        Me.GroupBox4.TabIndex = 56
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Enter First Name"
        '
        'TextBoxQuickFN
        '
        Me.TextBoxQuickFN.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxQuickFN.ForeColor = System.Drawing.Color.Black
        Me.TextBoxQuickFN.Location = New System.Drawing.Point(6, 20)
        Me.TextBoxQuickFN.Name = "TextBoxQuickFN"
        Me.TextBoxQuickFN.Size = New System.Drawing.Size(235, 20)
        Me.TextBoxQuickFN.TabIndex = 1
        '
        'ButtonDeleteQuick
        '
        Me.ButtonDeleteQuick.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonDeleteQuick.ForeColor = System.Drawing.Color.Black
        Me.ButtonDeleteQuick.Image = CType(resources.GetObject("ButtonDeleteQuick.Image"), System.Drawing.Image)
        Me.ButtonDeleteQuick.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonDeleteQuick.Location = New System.Drawing.Point(368, 462)
        Me.ButtonDeleteQuick.Name = "ButtonDeleteQuick"
        Me.ButtonDeleteQuick.Size = New System.Drawing.Size(100, 33)
        Me.ButtonDeleteQuick.TabIndex = 73
        Me.ButtonDeleteQuick.Text = "Delete"
        Me.ButtonDeleteQuick.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonDeleteQuick.UseVisualStyleBackColor = True
        '
        'ButtonAddQuick
        '
        Me.ButtonAddQuick.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonAddQuick.ForeColor = System.Drawing.Color.Black
        Me.ButtonAddQuick.Image = CType(resources.GetObject("ButtonAddQuick.Image"), System.Drawing.Image)
        Me.ButtonAddQuick.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonAddQuick.Location = New System.Drawing.Point(227, 462)
        Me.ButtonAddQuick.Name = "ButtonAddQuick"
        Me.ButtonAddQuick.Size = New System.Drawing.Size(98, 33)
        Me.ButtonAddQuick.TabIndex = 72
        Me.ButtonAddQuick.Text = "Add"
        Me.ButtonAddQuick.UseVisualStyleBackColor = True
        '
        'UltraGridQuickList
        '
        Me.UltraGridQuickList.AllowDrop = True
        Appearance17.BackColor = System.Drawing.SystemColors.Window
        Appearance17.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.UltraGridQuickList.DisplayLayout.Appearance = Appearance17
        Me.UltraGridQuickList.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.UltraGridQuickList.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance18.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance18.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance18.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance18.BorderColor = System.Drawing.SystemColors.Window
        Me.UltraGridQuickList.DisplayLayout.GroupByBox.Appearance = Appearance18
        Appearance19.ForeColor = System.Drawing.SystemColors.GrayText
        Me.UltraGridQuickList.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance19
        Me.UltraGridQuickList.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance20.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance20.BackColor2 = System.Drawing.SystemColors.Control
        Appearance20.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance20.ForeColor = System.Drawing.SystemColors.GrayText
        Me.UltraGridQuickList.DisplayLayout.GroupByBox.PromptAppearance = Appearance20
        Me.UltraGridQuickList.DisplayLayout.MaxColScrollRegions = 1
        Me.UltraGridQuickList.DisplayLayout.MaxRowScrollRegions = 1
        Appearance21.BackColor = System.Drawing.Color.White
        Appearance21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UltraGridQuickList.DisplayLayout.Override.ActiveCellAppearance = Appearance21
        Appearance22.BackColor = System.Drawing.Color.LightGray
        Appearance22.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.UltraGridQuickList.DisplayLayout.Override.ActiveRowAppearance = Appearance22
        Me.UltraGridQuickList.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraGridQuickList.DisplayLayout.Override.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraGridQuickList.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraGridQuickList.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.UltraGridQuickList.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance23.BackColor = System.Drawing.SystemColors.Window
        Me.UltraGridQuickList.DisplayLayout.Override.CardAreaAppearance = Appearance23
        Appearance24.BackColor = System.Drawing.Color.White
        Appearance24.BorderColor = System.Drawing.Color.Silver
        Appearance24.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.UltraGridQuickList.DisplayLayout.Override.CellAppearance = Appearance24
        Me.UltraGridQuickList.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.UltraGridQuickList.DisplayLayout.Override.CellPadding = 0
        Me.UltraGridQuickList.DisplayLayout.Override.FilterClearButtonLocation = Infragistics.Win.UltraWinGrid.FilterClearButtonLocation.RowAndCell
        Me.UltraGridQuickList.DisplayLayout.Override.FilterEvaluationTrigger = Infragistics.Win.UltraWinGrid.FilterEvaluationTrigger.OnCellValueChange
        Me.UltraGridQuickList.DisplayLayout.Override.FilterOperatorLocation = Infragistics.Win.UltraWinGrid.FilterOperatorLocation.WithOperand
        Me.UltraGridQuickList.DisplayLayout.Override.FilterUIType = Infragistics.Win.UltraWinGrid.FilterUIType.FilterRow
        Appearance25.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Appearance25.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UltraGridQuickList.DisplayLayout.Override.FixedRowAppearance = Appearance25
        Me.UltraGridQuickList.DisplayLayout.Override.FixedRowIndicator = Infragistics.Win.UltraWinGrid.FixedRowIndicator.Button
        Appearance26.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UltraGridQuickList.DisplayLayout.Override.FixedRowSelectorAppearance = Appearance26
        Me.UltraGridQuickList.DisplayLayout.Override.FixedRowSortOrder = Infragistics.Win.UltraWinGrid.FixedRowSortOrder.Sorted
        Appearance27.BackColor = System.Drawing.SystemColors.Control
        Appearance27.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance27.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance27.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance27.BorderColor = System.Drawing.SystemColors.Window
        Me.UltraGridQuickList.DisplayLayout.Override.GroupByRowAppearance = Appearance27
        Appearance28.TextHAlignAsString = "Left"
        Me.UltraGridQuickList.DisplayLayout.Override.HeaderAppearance = Appearance28
        Me.UltraGridQuickList.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.UltraGridQuickList.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance29.BackColor = System.Drawing.SystemColors.Window
        Appearance29.BorderColor = System.Drawing.Color.Silver
        Me.UltraGridQuickList.DisplayLayout.Override.RowAppearance = Appearance29
        Me.UltraGridQuickList.DisplayLayout.Override.RowFilterAction = Infragistics.Win.UltraWinGrid.RowFilterAction.HideFilteredOutRows
        Me.UltraGridQuickList.DisplayLayout.Override.RowFilterMode = Infragistics.Win.UltraWinGrid.RowFilterMode.AllRowsInBand
        Me.UltraGridQuickList.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.ColumnChooserButton
        Me.UltraGridQuickList.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Appearance30.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.UltraGridQuickList.DisplayLayout.Override.SelectedCellAppearance = Appearance30
        Appearance31.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Appearance31.BorderColor = System.Drawing.Color.Black
        Me.UltraGridQuickList.DisplayLayout.Override.SelectedRowAppearance = Appearance31
        Me.UltraGridQuickList.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.UltraGridQuickList.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.Extended
        Me.UltraGridQuickList.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
        Appearance32.BackColor = System.Drawing.SystemColors.ControlLight
        Me.UltraGridQuickList.DisplayLayout.Override.TemplateAddRowAppearance = Appearance32
        Me.UltraGridQuickList.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.UltraGridQuickList.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.UltraGridQuickList.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.UltraGridQuickList.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraGridQuickList.Location = New System.Drawing.Point(57, 30)
        Me.UltraGridQuickList.Name = "UltraGridQuickList"
        Me.UltraGridQuickList.Size = New System.Drawing.Size(572, 411)
        Me.UltraGridQuickList.TabIndex = 71
        Me.UltraGridQuickList.Text = "UltraGrid1"
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Location = New System.Drawing.Point(10, 12)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(39, 512)
        Me.Panel9.TabIndex = 75
        '
        'TabGroups
        '
        Me.TabGroups.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabGroups.Controls.Add(Me.ButtonCancel2)
        Me.TabGroups.Controls.Add(Me.ButtonSave2)
        Me.TabGroups.Controls.Add(Me.PanelNewName)
        Me.TabGroups.Controls.Add(Me.ListViewGroups)
        Me.TabGroups.Controls.Add(Me.Panel5)
        Me.TabGroups.Controls.Add(Me.Panel4)
        Me.TabGroups.Controls.Add(Me.ButtonAddSub)
        Me.TabGroups.Controls.Add(Me.Panel6)
        Me.TabGroups.Controls.Add(Me.Label13)
        Me.TabGroups.Controls.Add(Me.Panel3)
        Me.TabGroups.Controls.Add(Me.TextBoxNewSub)
        Me.TabGroups.Controls.Add(Me.Label11)
        Me.TabGroups.Controls.Add(Me.Label12)
        Me.TabGroups.Controls.Add(Me.ButtonRenameSub)
        Me.TabGroups.Controls.Add(Me.ButtonRenameGroup)
        Me.TabGroups.Controls.Add(Me.ButtonDeleteSub)
        Me.TabGroups.Controls.Add(Me.ButtonDeleteGroup)
        Me.TabGroups.Controls.Add(Me.ListViewSubgroups)
        Me.TabGroups.Location = New System.Drawing.Point(4, 22)
        Me.TabGroups.Name = "TabGroups"
        Me.TabGroups.Padding = New System.Windows.Forms.Padding(3)
        Me.TabGroups.Size = New System.Drawing.Size(844, 574)
        Me.TabGroups.TabIndex = 1
        Me.TabGroups.Text = "Groups"
        '
        'ButtonCancel2
        '
        Me.ButtonCancel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonCancel2.ForeColor = System.Drawing.Color.Black
        Me.ButtonCancel2.Image = CType(resources.GetObject("ButtonCancel2.Image"), System.Drawing.Image)
        Me.ButtonCancel2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonCancel2.Location = New System.Drawing.Point(427, 498)
        Me.ButtonCancel2.Name = "ButtonCancel2"
        Me.ButtonCancel2.Size = New System.Drawing.Size(115, 37)
        Me.ButtonCancel2.TabIndex = 58
        Me.ButtonCancel2.Text = "Cancel  +  Exit"
        Me.ButtonCancel2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonCancel2.UseVisualStyleBackColor = True
        '
        'ButtonSave2
        '
        Me.ButtonSave2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSave2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonSave2.ForeColor = System.Drawing.Color.Black
        Me.ButtonSave2.Image = CType(resources.GetObject("ButtonSave2.Image"), System.Drawing.Image)
        Me.ButtonSave2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonSave2.Location = New System.Drawing.Point(295, 498)
        Me.ButtonSave2.Name = "ButtonSave2"
        Me.ButtonSave2.Size = New System.Drawing.Size(115, 37)
        Me.ButtonSave2.TabIndex = 57
        Me.ButtonSave2.Text = "Save +  Exit"
        Me.ButtonSave2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonSave2.UseVisualStyleBackColor = True
        '
        'PanelNewName
        '
        Me.PanelNewName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelNewName.Controls.Add(Me.ButtonCancel)
        Me.PanelNewName.Controls.Add(Me.ButtonOk)
        Me.PanelNewName.Controls.Add(Me.GroupBox1)
        Me.PanelNewName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelNewName.Location = New System.Drawing.Point(297, 242)
        Me.PanelNewName.Name = "PanelNewName"
        Me.PanelNewName.Size = New System.Drawing.Size(268, 74)
        Me.PanelNewName.TabIndex = 56
        Me.PanelNewName.Visible = False
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonCancel.Location = New System.Drawing.Point(97, 47)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(59, 22)
        Me.ButtonCancel.TabIndex = 3
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOk
        '
        Me.ButtonOk.Enabled = False
        Me.ButtonOk.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonOk.Location = New System.Drawing.Point(173, 47)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(59, 22)
        Me.ButtonOk.TabIndex = 2
        Me.ButtonOk.Text = "Ok"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBoxNewName)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(10, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(247, 54)
        Me.GroupBox1.TabIndex = 56
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Enter The New Name"
        '
        'TextBoxNewName
        '
        Me.TextBoxNewName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxNewName.Location = New System.Drawing.Point(6, 19)
        Me.TextBoxNewName.Name = "TextBoxNewName"
        Me.TextBoxNewName.Size = New System.Drawing.Size(235, 20)
        Me.TextBoxNewName.TabIndex = 1
        '
        'ListViewGroups
        '
        Me.ListViewGroups.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListViewGroups.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2})
        Me.ListViewGroups.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListViewGroups.HideSelection = False
        Me.ListViewGroups.Location = New System.Drawing.Point(235, 184)
        Me.ListViewGroups.MultiSelect = False
        Me.ListViewGroups.Name = "ListViewGroups"
        Me.ListViewGroups.Size = New System.Drawing.Size(175, 292)
        Me.ListViewGroups.TabIndex = 53
        Me.ListViewGroups.UseCompatibleStateImageBehavior = False
        Me.ListViewGroups.View = System.Windows.Forms.View.List
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Width = 170
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Location = New System.Drawing.Point(775, 15)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(41, 520)
        Me.Panel5.TabIndex = 41
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Label15)
        Me.Panel4.ForeColor = System.Drawing.Color.Black
        Me.Panel4.Location = New System.Drawing.Point(427, 15)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(330, 41)
        Me.Panel4.TabIndex = 42
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(1, 6)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(83, 22)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "Manager"
        '
        'ButtonAddSub
        '
        Me.ButtonAddSub.Enabled = False
        Me.ButtonAddSub.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonAddSub.ForeColor = System.Drawing.Color.Black
        Me.ButtonAddSub.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonAddSub.Location = New System.Drawing.Point(676, 109)
        Me.ButtonAddSub.Name = "ButtonAddSub"
        Me.ButtonAddSub.Size = New System.Drawing.Size(93, 22)
        Me.ButtonAddSub.TabIndex = 47
        Me.ButtonAddSub.Text = "Add"
        Me.ButtonAddSub.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Location = New System.Drawing.Point(10, 15)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(41, 520)
        Me.Panel6.TabIndex = 42
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(427, 158)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(175, 25)
        Me.Label13.TabIndex = 43
        Me.Label13.Text = "SUBGROUPS"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.ForeColor = System.Drawing.Color.Black
        Me.Panel3.Location = New System.Drawing.Point(67, 15)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(304, 41)
        Me.Panel3.TabIndex = 41
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(225, 6)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(73, 22)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Groups"
        '
        'TextBoxNewSub
        '
        Me.TextBoxNewSub.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxNewSub.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxNewSub.ForeColor = System.Drawing.Color.Black
        Me.TextBoxNewSub.Location = New System.Drawing.Point(427, 109)
        Me.TextBoxNewSub.Name = "TextBoxNewSub"
        Me.TextBoxNewSub.Size = New System.Drawing.Size(243, 20)
        Me.TextBoxNewSub.TabIndex = 35
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label11.Location = New System.Drawing.Point(427, 92)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(115, 16)
        Me.Label11.TabIndex = 37
        Me.Label11.Text = "Add New Subgroup"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(235, 158)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(175, 25)
        Me.Label12.TabIndex = 38
        Me.Label12.Text = "GROUPS"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonRenameSub
        '
        Me.ButtonRenameSub.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonRenameSub.ForeColor = System.Drawing.Color.Black
        Me.ButtonRenameSub.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonRenameSub.Location = New System.Drawing.Point(625, 242)
        Me.ButtonRenameSub.Name = "ButtonRenameSub"
        Me.ButtonRenameSub.Size = New System.Drawing.Size(128, 38)
        Me.ButtonRenameSub.TabIndex = 51
        Me.ButtonRenameSub.Text = "Rename SubGroup"
        Me.ButtonRenameSub.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonRenameSub.UseVisualStyleBackColor = True
        '
        'ButtonRenameGroup
        '
        Me.ButtonRenameGroup.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonRenameGroup.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonRenameGroup.Location = New System.Drawing.Point(90, 242)
        Me.ButtonRenameGroup.Name = "ButtonRenameGroup"
        Me.ButtonRenameGroup.Size = New System.Drawing.Size(128, 38)
        Me.ButtonRenameGroup.TabIndex = 50
        Me.ButtonRenameGroup.Text = "Rename Group"
        Me.ButtonRenameGroup.UseVisualStyleBackColor = True
        '
        'ButtonDeleteSub
        '
        Me.ButtonDeleteSub.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonDeleteSub.ForeColor = System.Drawing.Color.Black
        Me.ButtonDeleteSub.Image = My.Resources.Resources.NO01A
        Me.ButtonDeleteSub.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonDeleteSub.Location = New System.Drawing.Point(625, 305)
        Me.ButtonDeleteSub.Name = "ButtonDeleteSub"
        Me.ButtonDeleteSub.Size = New System.Drawing.Size(129, 40)
        Me.ButtonDeleteSub.TabIndex = 52
        Me.ButtonDeleteSub.Text = " Delete Subgr"
        Me.ButtonDeleteSub.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonDeleteSub.UseVisualStyleBackColor = True
        '
        'ButtonDeleteGroup
        '
        Me.ButtonDeleteGroup.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonDeleteGroup.Image = My.Resources.Resources.NO01A1
        Me.ButtonDeleteGroup.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonDeleteGroup.Location = New System.Drawing.Point(90, 305)
        Me.ButtonDeleteGroup.Name = "ButtonDeleteGroup"
        Me.ButtonDeleteGroup.Size = New System.Drawing.Size(128, 40)
        Me.ButtonDeleteGroup.TabIndex = 49
        Me.ButtonDeleteGroup.Text = " Delete Group"
        Me.ButtonDeleteGroup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonDeleteGroup.UseVisualStyleBackColor = True
        '
        'ListViewSubgroups
        '
        Me.ListViewSubgroups.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListViewSubgroups.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3})
        Me.ListViewSubgroups.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListViewSubgroups.HideSelection = False
        Me.ListViewSubgroups.Location = New System.Drawing.Point(427, 184)
        Me.ListViewSubgroups.MultiSelect = False
        Me.ListViewSubgroups.Name = "ListViewSubgroups"
        Me.ListViewSubgroups.Size = New System.Drawing.Size(175, 292)
        Me.ListViewSubgroups.TabIndex = 54
        Me.ListViewSubgroups.UseCompatibleStateImageBehavior = False
        Me.ListViewSubgroups.View = System.Windows.Forms.View.List
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Width = 170
        '
        'FrmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(850, 604)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Settings"
        Me.TabControl1.ResumeLayout(False)
        Me.TabAccSettings.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBoxAccount.ResumeLayout(False)
        Me.GroupBoxAccount.PerformLayout()
        Me.TabAppSettings.ResumeLayout(False)
        Me.TabAppSettings.PerformLayout()
        Me.GroupBoxDisplay.ResumeLayout(False)
        Me.GroupBoxDisplay.PerformLayout()
        Me.GroupBoxSignature.ResumeLayout(False)
        Me.GroupBoxSignature.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.TabExcludeList.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.PanelExclude.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.UltraGridExcludeList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabQuickList.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.PanelQuick.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.UltraGridQuickList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabGroups.ResumeLayout(False)
        Me.TabGroups.PerformLayout()
        Me.PanelNewName.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
