Partial Class FrmSend

    'The designer part of FrmSend: it builds the controls that the form's code and the other forms
    'use. Handlers are joined by the Handles clauses in the code files.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim hours As Object() = {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"}
        Dim minutes As Object() = {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59"}
        Dim periods As Object() = {"Hourly", "Daily", "Weekly", "Monthly"}
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonSend = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonOutbox = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonClear = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonSendtoGroup = New System.Windows.Forms.ToolStripButton()
        Me.PhonebookToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Group1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Group2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Group3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Group4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Group5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Group6ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Group7ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Group8ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButtonQuick = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonExclude = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSplitButtonFilter = New System.Windows.Forms.ToolStripSplitButton()
        Me.SentMessagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButtonPersonalize = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonClose = New System.Windows.Forms.ToolStripButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ComboBoxSenderID = New System.Windows.Forms.ComboBox()
        Me.BtnAddOptOut = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.labidcamp = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxMobile = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ListViewSendToMobiles = New System.Windows.Forms.ListView()
        Me.Mobile = New System.Windows.Forms.ColumnHeader()
        Me.FirstName = New System.Windows.Forms.ColumnHeader()
        Me.LastName = New System.Windows.Forms.ColumnHeader()
        Me.Gender = New System.Windows.Forms.ColumnHeader()
        Me.Title = New System.Windows.Forms.ColumnHeader()
        Me.LabelCountMobilesInLIst = New System.Windows.Forms.Label()
        Me.CheckBoxSplitMessagePerMobiles = New System.Windows.Forms.CheckBox()
        Me.ComboBoxNbMobilesPerMessage = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panelgr = New System.Windows.Forms.Panel()
        Me.GroupBoxGroups = New System.Windows.Forms.GroupBox()
        Me.chkGroups = New System.Windows.Forms.CheckBox()
        Me.trGroups = New System.Windows.Forms.TreeView()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.AiTaskList1 = New AlviMex.aiTaskList()
        Me.TextBoxMsg = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.groupboxlenght = New System.Windows.Forms.GroupBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Txtprefixe = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Txtfstname = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Txtlstname = New System.Windows.Forms.TextBox()
        Me.btnok = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.RadioButtonLatin = New System.Windows.Forms.RadioButton()
        Me.RadioButtonArabic = New System.Windows.Forms.RadioButton()
        Me.CheckBoxFlash = New System.Windows.Forms.CheckBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.OptionSendNow = New System.Windows.Forms.RadioButton()
        Me.OptionSendLater = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBoxChoseSchedType = New System.Windows.Forms.ComboBox()
        Me.Panelsingle = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DTPicker = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboHours = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ComboMinutes = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PanelMulti = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.DTPickerMulti = New System.Windows.Forms.DateTimePicker()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ComboBoxMultiSend = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBoxMobperMess = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.ComboBoxMultiHours = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ComboBoxMultiMinutes = New System.Windows.Forms.ComboBox()
        Me.PanelRecurrent = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.DTPickerRecuStart = New System.Windows.Forms.DateTimePicker()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.DTPickerRecuEnd = New System.Windows.Forms.DateTimePicker()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ComboBoxRecuSend = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.ComboBoxRecuHours = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.ComboBoxRecuMinutes = New System.Windows.Forms.ComboBox()
        Me.ListViewStrAll = New System.Windows.Forms.ListView()
        Me.ListViewMobilesBackUp = New System.Windows.Forms.ListView()
        Me.ListViewstrAllBackup = New System.Windows.Forms.ListView()
        Me.ListViewRules2 = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.txtoutboxid = New System.Windows.Forms.TextBox()
        Me.TxtMsgStatus = New System.Windows.Forms.TextBox()
        Me.toolStripTextBox1 = New System.Windows.Forms.TextBox()
        Me.GoButton = New System.Windows.Forms.Button()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.TimerTimeOut = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStrip2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panelgr.SuspendLayout()
        Me.GroupBoxGroups.SuspendLayout()
        Me.groupboxlenght.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panelsingle.SuspendLayout()
        Me.PanelMulti.SuspendLayout()
        Me.PanelRecurrent.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip2: the actions. The Phonebook drop-down lists the groups (FrmSend_Load names them).
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonSend, Me.ToolStripSeparator1, Me.ToolStripButtonOutbox, Me.ToolStripButtonClear, Me.ToolStripSeparator2, Me.ToolStripButtonSendtoGroup, Me.PhonebookToolStripMenuItem, Me.ToolStripButtonQuick, Me.ToolStripButtonExclude, Me.ToolStripSplitButtonFilter, Me.ToolStripButtonPersonalize, Me.ToolStripSeparator3, Me.ToolStripButtonClose})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(780, 25)
        Me.ToolStrip2.TabIndex = 0
        Me.ToolStripButtonSend.Enabled = False
        Me.ToolStripButtonSend.Name = "ToolStripButtonSend"
        Me.ToolStripButtonSend.Text = "Send"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripButtonOutbox.Name = "ToolStripButtonOutbox"
        Me.ToolStripButtonOutbox.Text = "To Outbox"
        Me.ToolStripButtonClear.Name = "ToolStripButtonClear"
        Me.ToolStripButtonClear.Text = "Clear"
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripButtonSendtoGroup.Name = "ToolStripButtonSendtoGroup"
        Me.ToolStripButtonSendtoGroup.Text = "Groups"
        Me.PhonebookToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Group1ToolStripMenuItem, Me.Group2ToolStripMenuItem, Me.Group3ToolStripMenuItem, Me.Group4ToolStripMenuItem, Me.Group5ToolStripMenuItem, Me.Group6ToolStripMenuItem, Me.Group7ToolStripMenuItem, Me.Group8ToolStripMenuItem})
        Me.PhonebookToolStripMenuItem.Name = "PhonebookToolStripMenuItem"
        Me.PhonebookToolStripMenuItem.Text = "Phonebook"
        Me.Group1ToolStripMenuItem.Name = "Group1ToolStripMenuItem"
        Me.Group1ToolStripMenuItem.Text = "Group 1"
        Me.Group2ToolStripMenuItem.Name = "Group2ToolStripMenuItem"
        Me.Group2ToolStripMenuItem.Text = "Group 2"
        Me.Group3ToolStripMenuItem.Name = "Group3ToolStripMenuItem"
        Me.Group3ToolStripMenuItem.Text = "Group 3"
        Me.Group4ToolStripMenuItem.Name = "Group4ToolStripMenuItem"
        Me.Group4ToolStripMenuItem.Text = "Group 4"
        Me.Group5ToolStripMenuItem.Name = "Group5ToolStripMenuItem"
        Me.Group5ToolStripMenuItem.Text = "Group 5"
        Me.Group6ToolStripMenuItem.Name = "Group6ToolStripMenuItem"
        Me.Group6ToolStripMenuItem.Text = "Group 6"
        Me.Group7ToolStripMenuItem.Name = "Group7ToolStripMenuItem"
        Me.Group7ToolStripMenuItem.Text = "Group 7"
        Me.Group8ToolStripMenuItem.Name = "Group8ToolStripMenuItem"
        Me.Group8ToolStripMenuItem.Text = "Group 8"
        Me.ToolStripButtonQuick.Name = "ToolStripButtonQuick"
        Me.ToolStripButtonQuick.Text = "Quick List"
        Me.ToolStripButtonExclude.Name = "ToolStripButtonExclude"
        Me.ToolStripButtonExclude.Text = "Exclude"
        Me.ToolStripSplitButtonFilter.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SentMessagesToolStripMenuItem})
        Me.ToolStripSplitButtonFilter.Name = "ToolStripSplitButtonFilter"
        Me.ToolStripSplitButtonFilter.Text = "Filter"
        Me.SentMessagesToolStripMenuItem.Name = "SentMessagesToolStripMenuItem"
        Me.SentMessagesToolStripMenuItem.Text = "Sent Messages"
        Me.ToolStripButtonPersonalize.Name = "ToolStripButtonPersonalize"
        Me.ToolStripButtonPersonalize.Text = "Personalize"
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripButtonClose.Name = "ToolStripButtonClose"
        Me.ToolStripButtonClose.Text = "Close"
        '
        'Panel1: the sender band under the toolbar.
        '
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.ComboBoxSenderID)
        Me.Panel1.Controls.Add(Me.BtnAddOptOut)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.labidcamp)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(780, 36)
        Me.Panel1.TabIndex = 1
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(8, 11)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Sender ID:"
        Me.ComboBoxSenderID.Location = New System.Drawing.Point(80, 7)
        Me.ComboBoxSenderID.Name = "ComboBoxSenderID"
        Me.ComboBoxSenderID.Size = New System.Drawing.Size(160, 21)
        Me.ComboBoxSenderID.TabIndex = 0
        Me.BtnAddOptOut.Location = New System.Drawing.Point(250, 6)
        Me.BtnAddOptOut.Name = "BtnAddOptOut"
        Me.BtnAddOptOut.Size = New System.Drawing.Size(110, 23)
        Me.BtnAddOptOut.TabIndex = 1
        Me.BtnAddOptOut.Text = "Opt-Out Number"
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(370, 11)
        Me.Label1.Name = "Label1"
        Me.labidcamp.AutoSize = True
        Me.labidcamp.Location = New System.Drawing.Point(700, 11)
        Me.labidcamp.Name = "labidcamp"
        Me.labidcamp.Visible = False
        '
        'Recipients: typed numbers, the phonebook button and the list (mobile, first name, last name,
        'gender, title: FrmPersonalize reads sub-items 1 to 4).
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 71)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Mobile:"
        Me.TextBoxMobile.Location = New System.Drawing.Point(60, 68)
        Me.TextBoxMobile.Name = "TextBoxMobile"
        Me.TextBoxMobile.Size = New System.Drawing.Size(230, 20)
        Me.TextBoxMobile.TabIndex = 2
        Me.Button1.Location = New System.Drawing.Point(296, 66)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(92, 23)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Phonebook..."
        Me.ListViewSendToMobiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Mobile, Me.FirstName, Me.LastName, Me.Gender, Me.Title})
        Me.ListViewSendToMobiles.FullRowSelect = True
        Me.ListViewSendToMobiles.HideSelection = False
        Me.ListViewSendToMobiles.Location = New System.Drawing.Point(8, 95)
        Me.ListViewSendToMobiles.Name = "ListViewSendToMobiles"
        Me.ListViewSendToMobiles.Size = New System.Drawing.Size(380, 330)
        Me.ListViewSendToMobiles.TabIndex = 4
        Me.ListViewSendToMobiles.UseCompatibleStateImageBehavior = False
        Me.ListViewSendToMobiles.View = System.Windows.Forms.View.Details
        Me.Mobile.Text = "Mobile"
        Me.Mobile.Width = 120
        Me.FirstName.Text = "First Name"
        Me.FirstName.Width = 80
        Me.LastName.Text = "Last Name"
        Me.LastName.Width = 80
        Me.Gender.Text = "Gender"
        Me.Gender.Width = 50
        Me.Title.Text = "Title"
        Me.Title.Width = 45
        Me.LabelCountMobilesInLIst.AutoSize = True
        Me.LabelCountMobilesInLIst.Location = New System.Drawing.Point(8, 430)
        Me.LabelCountMobilesInLIst.Name = "LabelCountMobilesInLIst"
        Me.LabelCountMobilesInLIst.Text = "0 Mobile(s)"
        Me.CheckBoxSplitMessagePerMobiles.Location = New System.Drawing.Point(8, 452)
        Me.CheckBoxSplitMessagePerMobiles.Name = "CheckBoxSplitMessagePerMobiles"
        Me.CheckBoxSplitMessagePerMobiles.Size = New System.Drawing.Size(100, 20)
        Me.CheckBoxSplitMessagePerMobiles.TabIndex = 5
        Me.CheckBoxSplitMessagePerMobiles.Text = "Split, sending"
        Me.ComboBoxNbMobilesPerMessage.Items.AddRange(New Object() {"10", "50", "100", "500", "1000", "5000", "10000"})
        Me.ComboBoxNbMobilesPerMessage.Location = New System.Drawing.Point(110, 450)
        Me.ComboBoxNbMobilesPerMessage.Name = "ComboBoxNbMobilesPerMessage"
        Me.ComboBoxNbMobilesPerMessage.Size = New System.Drawing.Size(70, 21)
        Me.ComboBoxNbMobilesPerMessage.TabIndex = 6
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(186, 454)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "mobiles per message"
        '
        'Panelgr: the group picker, shown over the list by the Groups button.
        '
        Me.Panelgr.Controls.Add(Me.GroupBoxGroups)
        Me.Panelgr.Location = New System.Drawing.Point(8, 95)
        Me.Panelgr.Name = "Panelgr"
        Me.Panelgr.Size = New System.Drawing.Size(380, 330)
        Me.Panelgr.TabIndex = 7
        Me.Panelgr.Visible = False
        Me.GroupBoxGroups.Controls.Add(Me.chkGroups)
        Me.GroupBoxGroups.Controls.Add(Me.trGroups)
        Me.GroupBoxGroups.Controls.Add(Me.ButtonOK)
        Me.GroupBoxGroups.Controls.Add(Me.ButtonCancel)
        Me.GroupBoxGroups.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxGroups.Name = "GroupBoxGroups"
        Me.GroupBoxGroups.Text = "Groups"
        Me.chkGroups.Location = New System.Drawing.Point(10, 20)
        Me.chkGroups.Name = "chkGroups"
        Me.chkGroups.Size = New System.Drawing.Size(100, 20)
        Me.chkGroups.TabIndex = 0
        Me.chkGroups.Text = "Select all"
        Me.trGroups.CheckBoxes = True
        Me.trGroups.Location = New System.Drawing.Point(10, 44)
        Me.trGroups.Name = "trGroups"
        Me.trGroups.Size = New System.Drawing.Size(360, 242)
        Me.trGroups.TabIndex = 1
        Me.ButtonOK.Location = New System.Drawing.Point(214, 295)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 2
        Me.ButtonOK.Text = "OK"
        Me.ButtonCancel.Location = New System.Drawing.Point(295, 295)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 3
        Me.ButtonCancel.Text = "Cancel"
        '
        'The message: header, text, counters and type.
        '
        Me.AiTaskList1.Location = New System.Drawing.Point(398, 66)
        Me.AiTaskList1.Name = "AiTaskList1"
        Me.AiTaskList1.Size = New System.Drawing.Size(374, 31)
        Me.AiTaskList1.TabIndex = 8
        Me.AiTaskList1.Title = "Message"
        Me.TextBoxMsg.Location = New System.Drawing.Point(398, 100)
        Me.TextBoxMsg.Multiline = True
        Me.TextBoxMsg.Name = "TextBoxMsg"
        Me.TextBoxMsg.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxMsg.Size = New System.Drawing.Size(374, 150)
        Me.TextBoxMsg.TabIndex = 9
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(398, 255)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "0  Characters of 160"
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(650, 255)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "1 Units"
        Me.Label12.Visible = False
        '
        'groupboxlenght: the personalisation lengths, shown over the message by Personalize.
        '
        Me.groupboxlenght.Controls.Add(Me.Label30)
        Me.groupboxlenght.Controls.Add(Me.Txtprefixe)
        Me.groupboxlenght.Controls.Add(Me.Label31)
        Me.groupboxlenght.Controls.Add(Me.Txtfstname)
        Me.groupboxlenght.Controls.Add(Me.Label32)
        Me.groupboxlenght.Controls.Add(Me.Txtlstname)
        Me.groupboxlenght.Controls.Add(Me.btnok)
        Me.groupboxlenght.Controls.Add(Me.btnCancel)
        Me.groupboxlenght.Location = New System.Drawing.Point(398, 100)
        Me.groupboxlenght.Name = "groupboxlenght"
        Me.groupboxlenght.Size = New System.Drawing.Size(374, 150)
        Me.groupboxlenght.TabIndex = 10
        Me.groupboxlenght.Text = "Personalize: characters to keep"
        Me.groupboxlenght.Visible = False
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(12, 27)
        Me.Label30.Name = "Label30"
        Me.Label30.Text = "Title:"
        Me.Txtprefixe.Location = New System.Drawing.Point(110, 24)
        Me.Txtprefixe.Name = "Txtprefixe"
        Me.Txtprefixe.Size = New System.Drawing.Size(60, 20)
        Me.Txtprefixe.TabIndex = 0
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(12, 57)
        Me.Label31.Name = "Label31"
        Me.Label31.Text = "First name:"
        Me.Txtfstname.Location = New System.Drawing.Point(110, 54)
        Me.Txtfstname.Name = "Txtfstname"
        Me.Txtfstname.Size = New System.Drawing.Size(60, 20)
        Me.Txtfstname.TabIndex = 1
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(12, 87)
        Me.Label32.Name = "Label32"
        Me.Label32.Text = "Last name:"
        Me.Txtlstname.Location = New System.Drawing.Point(110, 84)
        Me.Txtlstname.Name = "Txtlstname"
        Me.Txtlstname.Size = New System.Drawing.Size(60, 20)
        Me.Txtlstname.TabIndex = 2
        Me.btnok.Location = New System.Drawing.Point(206, 116)
        Me.btnok.Name = "btnok"
        Me.btnok.Size = New System.Drawing.Size(75, 23)
        Me.btnok.TabIndex = 3
        Me.btnok.Text = "OK"
        Me.btnCancel.Location = New System.Drawing.Point(287, 116)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.RadioButtonLatin)
        Me.Panel2.Controls.Add(Me.RadioButtonArabic)
        Me.Panel2.Controls.Add(Me.CheckBoxFlash)
        Me.Panel2.Location = New System.Drawing.Point(398, 274)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(374, 28)
        Me.Panel2.TabIndex = 11
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(3, 7)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Type:"
        Me.RadioButtonLatin.Checked = True
        Me.RadioButtonLatin.Location = New System.Drawing.Point(50, 5)
        Me.RadioButtonLatin.Name = "RadioButtonLatin"
        Me.RadioButtonLatin.Size = New System.Drawing.Size(65, 20)
        Me.RadioButtonLatin.TabIndex = 0
        Me.RadioButtonLatin.TabStop = True
        Me.RadioButtonLatin.Text = "Latin"
        Me.RadioButtonArabic.Location = New System.Drawing.Point(120, 5)
        Me.RadioButtonArabic.Name = "RadioButtonArabic"
        Me.RadioButtonArabic.Size = New System.Drawing.Size(75, 20)
        Me.RadioButtonArabic.TabIndex = 1
        Me.RadioButtonArabic.Text = "Arabic"
        Me.CheckBoxFlash.Location = New System.Drawing.Point(200, 5)
        Me.CheckBoxFlash.Name = "CheckBoxFlash"
        Me.CheckBoxFlash.Size = New System.Drawing.Size(70, 20)
        Me.CheckBoxFlash.TabIndex = 2
        Me.CheckBoxFlash.Text = "Flash"
        '
        'Panel3: send now or later; the chosen schedule type shows its own panel.
        '
        Me.Panel3.Controls.Add(Me.OptionSendNow)
        Me.Panel3.Controls.Add(Me.OptionSendLater)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.ComboBoxChoseSchedType)
        Me.Panel3.Controls.Add(Me.Panelsingle)
        Me.Panel3.Controls.Add(Me.PanelMulti)
        Me.Panel3.Controls.Add(Me.PanelRecurrent)
        Me.Panel3.Location = New System.Drawing.Point(398, 306)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(374, 170)
        Me.Panel3.TabIndex = 12
        Me.OptionSendNow.Checked = True
        Me.OptionSendNow.Location = New System.Drawing.Point(6, 8)
        Me.OptionSendNow.Name = "OptionSendNow"
        Me.OptionSendNow.Size = New System.Drawing.Size(90, 20)
        Me.OptionSendNow.TabIndex = 0
        Me.OptionSendNow.TabStop = True
        Me.OptionSendNow.Text = "Send now"
        Me.OptionSendLater.Location = New System.Drawing.Point(100, 8)
        Me.OptionSendLater.Name = "OptionSendLater"
        Me.OptionSendLater.Size = New System.Drawing.Size(95, 20)
        Me.OptionSendLater.TabIndex = 1
        Me.OptionSendLater.Text = "Send later"
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(204, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Schedule:"
        Me.ComboBoxChoseSchedType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxChoseSchedType.Items.AddRange(New Object() {"Single", "Multi", "Recurrent"})
        Me.ComboBoxChoseSchedType.Location = New System.Drawing.Point(270, 6)
        Me.ComboBoxChoseSchedType.Name = "ComboBoxChoseSchedType"
        Me.ComboBoxChoseSchedType.Size = New System.Drawing.Size(98, 21)
        Me.ComboBoxChoseSchedType.TabIndex = 2
        Me.Panelsingle.Controls.Add(Me.Label6)
        Me.Panelsingle.Controls.Add(Me.DTPicker)
        Me.Panelsingle.Controls.Add(Me.Label3)
        Me.Panelsingle.Controls.Add(Me.ComboHours)
        Me.Panelsingle.Controls.Add(Me.Label9)
        Me.Panelsingle.Controls.Add(Me.ComboMinutes)
        Me.Panelsingle.Controls.Add(Me.Label8)
        Me.Panelsingle.Location = New System.Drawing.Point(2, 34)
        Me.Panelsingle.Name = "Panelsingle"
        Me.Panelsingle.Size = New System.Drawing.Size(370, 132)
        Me.Panelsingle.TabIndex = 3
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Date:"
        Me.DTPicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DTPicker.Location = New System.Drawing.Point(90, 6)
        Me.DTPicker.Name = "DTPicker"
        Me.DTPicker.Size = New System.Drawing.Size(110, 20)
        Me.DTPicker.TabIndex = 0
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Hour:"
        Me.ComboHours.Items.AddRange(hours)
        Me.ComboHours.Location = New System.Drawing.Point(90, 36)
        Me.ComboHours.Name = "ComboHours"
        Me.ComboHours.Size = New System.Drawing.Size(50, 21)
        Me.ComboHours.TabIndex = 1
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(150, 40)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Minute:"
        Me.ComboMinutes.Items.AddRange(minutes)
        Me.ComboMinutes.Location = New System.Drawing.Point(200, 36)
        Me.ComboMinutes.Name = "ComboMinutes"
        Me.ComboMinutes.Size = New System.Drawing.Size(50, 21)
        Me.ComboMinutes.TabIndex = 2
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 70)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "The message is sent once, at this date and time."
        Me.PanelMulti.Controls.Add(Me.Label15)
        Me.PanelMulti.Controls.Add(Me.DTPickerMulti)
        Me.PanelMulti.Controls.Add(Me.Label16)
        Me.PanelMulti.Controls.Add(Me.ComboBoxMultiSend)
        Me.PanelMulti.Controls.Add(Me.Label17)
        Me.PanelMulti.Controls.Add(Me.ComboBoxMobperMess)
        Me.PanelMulti.Controls.Add(Me.Label22)
        Me.PanelMulti.Controls.Add(Me.ComboBoxMultiHours)
        Me.PanelMulti.Controls.Add(Me.Label23)
        Me.PanelMulti.Controls.Add(Me.ComboBoxMultiMinutes)
        Me.PanelMulti.Location = New System.Drawing.Point(2, 34)
        Me.PanelMulti.Name = "PanelMulti"
        Me.PanelMulti.Size = New System.Drawing.Size(370, 132)
        Me.PanelMulti.TabIndex = 4
        Me.PanelMulti.Visible = False
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 10)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Start date:"
        Me.DTPickerMulti.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DTPickerMulti.Location = New System.Drawing.Point(90, 6)
        Me.DTPickerMulti.Name = "DTPickerMulti"
        Me.DTPickerMulti.Size = New System.Drawing.Size(110, 20)
        Me.DTPickerMulti.TabIndex = 0
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 40)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "Send every:"
        Me.ComboBoxMultiSend.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxMultiSend.Items.AddRange(periods)
        Me.ComboBoxMultiSend.Location = New System.Drawing.Point(90, 36)
        Me.ComboBoxMultiSend.Name = "ComboBoxMultiSend"
        Me.ComboBoxMultiSend.Size = New System.Drawing.Size(90, 21)
        Me.ComboBoxMultiSend.TabIndex = 1
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(190, 40)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Mobiles each:"
        Me.ComboBoxMobperMess.Items.AddRange(New Object() {"10", "50", "100", "500", "1000", "5000", "10000"})
        Me.ComboBoxMobperMess.Location = New System.Drawing.Point(280, 36)
        Me.ComboBoxMobperMess.Name = "ComboBoxMobperMess"
        Me.ComboBoxMobperMess.Size = New System.Drawing.Size(80, 21)
        Me.ComboBoxMobperMess.TabIndex = 2
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(6, 70)
        Me.Label22.Name = "Label22"
        Me.Label22.Text = "Hour:"
        Me.ComboBoxMultiHours.Items.AddRange(hours)
        Me.ComboBoxMultiHours.Location = New System.Drawing.Point(90, 66)
        Me.ComboBoxMultiHours.Name = "ComboBoxMultiHours"
        Me.ComboBoxMultiHours.Size = New System.Drawing.Size(50, 21)
        Me.ComboBoxMultiHours.TabIndex = 3
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(150, 70)
        Me.Label23.Name = "Label23"
        Me.Label23.Text = "Minute:"
        Me.ComboBoxMultiMinutes.Items.AddRange(minutes)
        Me.ComboBoxMultiMinutes.Location = New System.Drawing.Point(200, 66)
        Me.ComboBoxMultiMinutes.Name = "ComboBoxMultiMinutes"
        Me.ComboBoxMultiMinutes.Size = New System.Drawing.Size(50, 21)
        Me.ComboBoxMultiMinutes.TabIndex = 4
        Me.PanelRecurrent.Controls.Add(Me.Label18)
        Me.PanelRecurrent.Controls.Add(Me.DTPickerRecuStart)
        Me.PanelRecurrent.Controls.Add(Me.Label19)
        Me.PanelRecurrent.Controls.Add(Me.DTPickerRecuEnd)
        Me.PanelRecurrent.Controls.Add(Me.Label20)
        Me.PanelRecurrent.Controls.Add(Me.ComboBoxRecuSend)
        Me.PanelRecurrent.Controls.Add(Me.Label24)
        Me.PanelRecurrent.Controls.Add(Me.ComboBoxRecuHours)
        Me.PanelRecurrent.Controls.Add(Me.Label25)
        Me.PanelRecurrent.Controls.Add(Me.ComboBoxRecuMinutes)
        Me.PanelRecurrent.Location = New System.Drawing.Point(2, 34)
        Me.PanelRecurrent.Name = "PanelRecurrent"
        Me.PanelRecurrent.Size = New System.Drawing.Size(370, 132)
        Me.PanelRecurrent.TabIndex = 5
        Me.PanelRecurrent.Visible = False
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 10)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "Start date:"
        Me.DTPickerRecuStart.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DTPickerRecuStart.Location = New System.Drawing.Point(90, 6)
        Me.DTPickerRecuStart.Name = "DTPickerRecuStart"
        Me.DTPickerRecuStart.Size = New System.Drawing.Size(110, 20)
        Me.DTPickerRecuStart.TabIndex = 0
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 40)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "End date:"
        Me.DTPickerRecuEnd.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DTPickerRecuEnd.Location = New System.Drawing.Point(90, 36)
        Me.DTPickerRecuEnd.Name = "DTPickerRecuEnd"
        Me.DTPickerRecuEnd.Size = New System.Drawing.Size(110, 20)
        Me.DTPickerRecuEnd.TabIndex = 1
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(6, 70)
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "Repeat:"
        Me.ComboBoxRecuSend.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxRecuSend.Items.AddRange(periods)
        Me.ComboBoxRecuSend.Location = New System.Drawing.Point(90, 66)
        Me.ComboBoxRecuSend.Name = "ComboBoxRecuSend"
        Me.ComboBoxRecuSend.Size = New System.Drawing.Size(90, 21)
        Me.ComboBoxRecuSend.TabIndex = 2
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(6, 100)
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "Hour:"
        Me.ComboBoxRecuHours.Items.AddRange(hours)
        Me.ComboBoxRecuHours.Location = New System.Drawing.Point(90, 96)
        Me.ComboBoxRecuHours.Name = "ComboBoxRecuHours"
        Me.ComboBoxRecuHours.Size = New System.Drawing.Size(50, 21)
        Me.ComboBoxRecuHours.TabIndex = 3
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(150, 100)
        Me.Label25.Name = "Label25"
        Me.Label25.Text = "Minute:"
        Me.ComboBoxRecuMinutes.Items.AddRange(minutes)
        Me.ComboBoxRecuMinutes.Location = New System.Drawing.Point(200, 96)
        Me.ComboBoxRecuMinutes.Name = "ComboBoxRecuMinutes"
        Me.ComboBoxRecuMinutes.Size = New System.Drawing.Size(50, 21)
        Me.ComboBoxRecuMinutes.TabIndex = 4
        '
        'Working lists and fields the code keeps state in; not shown.
        '
        Me.ListViewStrAll.Name = "ListViewStrAll"
        Me.ListViewStrAll.Visible = False
        Me.ListViewMobilesBackUp.Name = "ListViewMobilesBackUp"
        Me.ListViewMobilesBackUp.Visible = False
        Me.ListViewstrAllBackup.Name = "ListViewstrAllBackup"
        Me.ListViewstrAllBackup.Visible = False
        Me.ListViewRules2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.ListViewRules2.Name = "ListViewRules2"
        Me.ListViewRules2.View = System.Windows.Forms.View.Details
        Me.ListViewRules2.Visible = False
        Me.ColumnHeader3.Text = "Area Code"
        Me.ColumnHeader4.Text = "Length"
        Me.ColumnHeader5.Text = "International Code"
        Me.txtoutboxid.Name = "txtoutboxid"
        Me.txtoutboxid.Visible = False
        Me.TxtMsgStatus.Name = "TxtMsgStatus"
        Me.TxtMsgStatus.Visible = False
        Me.toolStripTextBox1.Name = "toolStripTextBox1"
        Me.toolStripTextBox1.Visible = False
        Me.GoButton.Name = "GoButton"
        Me.GoButton.Text = "Go"
        Me.GoButton.Visible = False
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Visible = False
        Me.TimerTimeOut.Interval = 1000
        '
        'FrmSend
        '
        Me.ClientSize = New System.Drawing.Size(780, 484)
        Me.Controls.Add(Me.groupboxlenght)
        Me.Controls.Add(Me.Panelgr)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBoxMobile)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ListViewSendToMobiles)
        Me.Controls.Add(Me.LabelCountMobilesInLIst)
        Me.Controls.Add(Me.CheckBoxSplitMessagePerMobiles)
        Me.Controls.Add(Me.ComboBoxNbMobilesPerMessage)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.AiTaskList1)
        Me.Controls.Add(Me.TextBoxMsg)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.ListViewStrAll)
        Me.Controls.Add(Me.ListViewMobilesBackUp)
        Me.Controls.Add(Me.ListViewstrAllBackup)
        Me.Controls.Add(Me.ListViewRules2)
        Me.Controls.Add(Me.txtoutboxid)
        Me.Controls.Add(Me.TxtMsgStatus)
        Me.Controls.Add(Me.toolStripTextBox1)
        Me.Controls.Add(Me.GoButton)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Name = "FrmSend"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Send SMS"
        Me.ComboBoxChoseSchedType.SelectedIndex = 0
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panelgr.ResumeLayout(False)
        Me.GroupBoxGroups.ResumeLayout(False)
        Me.GroupBoxGroups.PerformLayout()
        Me.groupboxlenght.ResumeLayout(False)
        Me.groupboxlenght.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panelsingle.ResumeLayout(False)
        Me.Panelsingle.PerformLayout()
        Me.PanelMulti.ResumeLayout(False)
        Me.PanelMulti.PerformLayout()
        Me.PanelRecurrent.ResumeLayout(False)
        Me.PanelRecurrent.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
