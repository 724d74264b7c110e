Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Dim UltraExplorerBarGroup1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarItem1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem3 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarGroup2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarItem4 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem5 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem6 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem7 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem8 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem9 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarGroup3 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarItem10 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem11 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarGroup4 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarItem12 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem13 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem14 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarGroup5 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarItem15 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem16 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem17 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem18 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem19 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarGroup6 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarGroup7 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarItem20 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem21 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportContactsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccessDBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MSSQLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OracleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ODBCConnectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OutlookToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OLDEMSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HistoryReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeliveryStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NormalSMSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TemplateSMSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CampaignSMSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateTemplateMessageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CalculateBalanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContactToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewContactToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchContactToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DesignToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OriginalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SilverGreyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckForUpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxTo = New System.Windows.Forms.TextBox()
        Me.TextBoxFrom = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxMsg = New System.Windows.Forms.TextBox()
        Me.flowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.UltraExplorerBar2 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar()
        Me.LabelQuickList = New System.Windows.Forms.Label()
        Me.ListViewQuickList = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label5 = New System.Windows.Forms.Label()
        Me.UltraExplorerBar1 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSplitButtonCreateNew = New System.Windows.Forms.ToolStripSplitButton()
        Me.SMSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddDataEntryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonFilter = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSplitButtonSendSmS = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonDetectPhone = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonSettings = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonPhonebook = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonSearch = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripTextBoxSearch = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripComboBoxSearch = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonExit = New System.Windows.Forms.ToolStripButton()
        Me.ID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Time = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Mobile = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Units = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Notify = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SenderID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SmsType = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Message = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ScheduleDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ListViewMain = New System.Windows.Forms.ListView()
        Me.MessageID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.UniCodee = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Personalize = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.CampaignID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MobileCount = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MobileDelivery = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LabelCountList = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.ListViewFilter = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.LinkLabel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.txtoutorsent = New System.Windows.Forms.TextBox()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.MenuStrip1.SuspendLayout()
        Me.flowLayoutPanel1.SuspendLayout()
        CType(Me.UltraExplorerBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraExplorerBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.SendToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.ContactToolStripMenuItem, Me.DesignToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportContactsToolStripMenuItem, Me.PrintToolStripMenuItem, Me.HistoryReportToolStripMenuItem, Me.DeliveryStatusToolStripMenuItem})
        Me.FileToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        resources.ApplyResources(Me.FileToolStripMenuItem, "FileToolStripMenuItem")
        '
        'ImportContactsToolStripMenuItem
        '
        Me.ImportContactsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TextToolStripMenuItem, Me.ExcelFileToolStripMenuItem, Me.AccessDBToolStripMenuItem, Me.MSSQLToolStripMenuItem, Me.OracleToolStripMenuItem, Me.ODBCConnectionToolStripMenuItem, Me.OutlookToolStripMenuItem, Me.OLDEMSToolStripMenuItem})
        Me.ImportContactsToolStripMenuItem.Name = "ImportContactsToolStripMenuItem"
        resources.ApplyResources(Me.ImportContactsToolStripMenuItem, "ImportContactsToolStripMenuItem")
        '
        'TextToolStripMenuItem
        '
        Me.TextToolStripMenuItem.Name = "TextToolStripMenuItem"
        resources.ApplyResources(Me.TextToolStripMenuItem, "TextToolStripMenuItem")
        '
        'ExcelFileToolStripMenuItem
        '
        Me.ExcelFileToolStripMenuItem.Name = "ExcelFileToolStripMenuItem"
        resources.ApplyResources(Me.ExcelFileToolStripMenuItem, "ExcelFileToolStripMenuItem")
        '
        'AccessDBToolStripMenuItem
        '
        Me.AccessDBToolStripMenuItem.Name = "AccessDBToolStripMenuItem"
        resources.ApplyResources(Me.AccessDBToolStripMenuItem, "AccessDBToolStripMenuItem")
        '
        'MSSQLToolStripMenuItem
        '
        Me.MSSQLToolStripMenuItem.Name = "MSSQLToolStripMenuItem"
        resources.ApplyResources(Me.MSSQLToolStripMenuItem, "MSSQLToolStripMenuItem")
        '
        'OracleToolStripMenuItem
        '
        Me.OracleToolStripMenuItem.Name = "OracleToolStripMenuItem"
        resources.ApplyResources(Me.OracleToolStripMenuItem, "OracleToolStripMenuItem")
        '
        'ODBCConnectionToolStripMenuItem
        '
        Me.ODBCConnectionToolStripMenuItem.Name = "ODBCConnectionToolStripMenuItem"
        resources.ApplyResources(Me.ODBCConnectionToolStripMenuItem, "ODBCConnectionToolStripMenuItem")
        '
        'OutlookToolStripMenuItem
        '
        Me.OutlookToolStripMenuItem.Name = "OutlookToolStripMenuItem"
        resources.ApplyResources(Me.OutlookToolStripMenuItem, "OutlookToolStripMenuItem")
        '
        'OLDEMSToolStripMenuItem
        '
        Me.OLDEMSToolStripMenuItem.Name = "OLDEMSToolStripMenuItem"
        resources.ApplyResources(Me.OLDEMSToolStripMenuItem, "OLDEMSToolStripMenuItem")
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        resources.ApplyResources(Me.PrintToolStripMenuItem, "PrintToolStripMenuItem")
        '
        'HistoryReportToolStripMenuItem
        '
        Me.HistoryReportToolStripMenuItem.Name = "HistoryReportToolStripMenuItem"
        resources.ApplyResources(Me.HistoryReportToolStripMenuItem, "HistoryReportToolStripMenuItem")
        '
        'DeliveryStatusToolStripMenuItem
        '
        Me.DeliveryStatusToolStripMenuItem.Name = "DeliveryStatusToolStripMenuItem"
        resources.ApplyResources(Me.DeliveryStatusToolStripMenuItem, "DeliveryStatusToolStripMenuItem")
        '
        'SendToolStripMenuItem
        '
        Me.SendToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NormalSMSToolStripMenuItem, Me.TemplateSMSToolStripMenuItem, Me.CampaignSMSToolStripMenuItem})
        Me.SendToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.SendToolStripMenuItem.Name = "SendToolStripMenuItem"
        resources.ApplyResources(Me.SendToolStripMenuItem, "SendToolStripMenuItem")
        '
        'NormalSMSToolStripMenuItem
        '
        Me.NormalSMSToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.NormalSMSToolStripMenuItem.Name = "NormalSMSToolStripMenuItem"
        resources.ApplyResources(Me.NormalSMSToolStripMenuItem, "NormalSMSToolStripMenuItem")
        '
        'TemplateSMSToolStripMenuItem
        '
        Me.TemplateSMSToolStripMenuItem.Name = "TemplateSMSToolStripMenuItem"
        resources.ApplyResources(Me.TemplateSMSToolStripMenuItem, "TemplateSMSToolStripMenuItem")
        '
        'CampaignSMSToolStripMenuItem
        '
        Me.CampaignSMSToolStripMenuItem.Name = "CampaignSMSToolStripMenuItem"
        resources.ApplyResources(Me.CampaignSMSToolStripMenuItem, "CampaignSMSToolStripMenuItem")
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SettingsToolStripMenuItem, Me.CreateTemplateMessageToolStripMenuItem, Me.CalculateBalanceToolStripMenuItem})
        Me.ToolsToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        resources.ApplyResources(Me.ToolsToolStripMenuItem, "ToolsToolStripMenuItem")
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        resources.ApplyResources(Me.SettingsToolStripMenuItem, "SettingsToolStripMenuItem")
        '
        'CreateTemplateMessageToolStripMenuItem
        '
        Me.CreateTemplateMessageToolStripMenuItem.Name = "CreateTemplateMessageToolStripMenuItem"
        resources.ApplyResources(Me.CreateTemplateMessageToolStripMenuItem, "CreateTemplateMessageToolStripMenuItem")
        '
        'CalculateBalanceToolStripMenuItem
        '
        Me.CalculateBalanceToolStripMenuItem.Name = "CalculateBalanceToolStripMenuItem"
        resources.ApplyResources(Me.CalculateBalanceToolStripMenuItem, "CalculateBalanceToolStripMenuItem")
        '
        'ContactToolStripMenuItem
        '
        Me.ContactToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewContactToolStripMenuItem, Me.SearchContactToolStripMenuItem})
        Me.ContactToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.ContactToolStripMenuItem.Name = "ContactToolStripMenuItem"
        resources.ApplyResources(Me.ContactToolStripMenuItem, "ContactToolStripMenuItem")
        '
        'NewContactToolStripMenuItem
        '
        Me.NewContactToolStripMenuItem.Name = "NewContactToolStripMenuItem"
        resources.ApplyResources(Me.NewContactToolStripMenuItem, "NewContactToolStripMenuItem")
        '
        'SearchContactToolStripMenuItem
        '
        Me.SearchContactToolStripMenuItem.Name = "SearchContactToolStripMenuItem"
        resources.ApplyResources(Me.SearchContactToolStripMenuItem, "SearchContactToolStripMenuItem")
        '
        'DesignToolStripMenuItem
        '
        Me.DesignToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OriginalToolStripMenuItem, Me.SilverGreyToolStripMenuItem})
        Me.DesignToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.DesignToolStripMenuItem.Name = "DesignToolStripMenuItem"
        resources.ApplyResources(Me.DesignToolStripMenuItem, "DesignToolStripMenuItem")
        '
        'OriginalToolStripMenuItem
        '
        Me.OriginalToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.OriginalToolStripMenuItem.Name = "OriginalToolStripMenuItem"
        resources.ApplyResources(Me.OriginalToolStripMenuItem, "OriginalToolStripMenuItem")
        '
        'SilverGreyToolStripMenuItem
        '
        Me.SilverGreyToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.SilverGreyToolStripMenuItem.Name = "SilverGreyToolStripMenuItem"
        resources.ApplyResources(Me.SilverGreyToolStripMenuItem, "SilverGreyToolStripMenuItem")
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem1, Me.CheckForUpdateToolStripMenuItem})
        Me.AboutToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        resources.ApplyResources(Me.AboutToolStripMenuItem, "AboutToolStripMenuItem")
        '
        'AboutToolStripMenuItem1
        '
        Me.AboutToolStripMenuItem1.ForeColor = System.Drawing.Color.Black
        Me.AboutToolStripMenuItem1.Name = "AboutToolStripMenuItem1"
        resources.ApplyResources(Me.AboutToolStripMenuItem1, "AboutToolStripMenuItem1")
        '
        'CheckForUpdateToolStripMenuItem
        '
        Me.CheckForUpdateToolStripMenuItem.Name = "CheckForUpdateToolStripMenuItem"
        resources.ApplyResources(Me.CheckForUpdateToolStripMenuItem, "CheckForUpdateToolStripMenuItem")
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "ico00001.ico")
        Me.ImageList1.Images.SetKeyName(1, "wi0122-24.ico")
        Me.ImageList1.Images.SetKeyName(2, "cell.ico")
        Me.ImageList1.Images.SetKeyName(3, "_active__add.ico")
        Me.ImageList1.Images.SetKeyName(4, "documents_white_edit.ico")
        Me.ImageList1.Images.SetKeyName(5, "theE.ico")
        Me.ImageList1.Images.SetKeyName(6, "Envelope.ico")
        Me.ImageList1.Images.SetKeyName(7, "Navigate History.ico")
        Me.ImageList1.Images.SetKeyName(8, "wi0064-32.gif")
        Me.ImageList1.Images.SetKeyName(9, "valsanoLogo2.ico")
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(176, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(176, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Name = "Label3"
        '
        'TextBoxTo
        '
        Me.TextBoxTo.BackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(176, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.TextBoxTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.TextBoxTo, "TextBoxTo")
        Me.TextBoxTo.ForeColor = System.Drawing.Color.White
        Me.TextBoxTo.Name = "TextBoxTo"
        Me.TextBoxTo.ReadOnly = True
        '
        'TextBoxFrom
        '
        Me.TextBoxFrom.BackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(176, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.TextBoxFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.TextBoxFrom, "TextBoxFrom")
        Me.TextBoxFrom.ForeColor = System.Drawing.Color.White
        Me.TextBoxFrom.Name = "TextBoxFrom"
        Me.TextBoxFrom.ReadOnly = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(176, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'TextBoxMsg
        '
        Me.TextBoxMsg.BackColor = System.Drawing.Color.White
        Me.TextBoxMsg.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.TextBoxMsg, "TextBoxMsg")
        Me.TextBoxMsg.ForeColor = System.Drawing.Color.Black
        Me.TextBoxMsg.Name = "TextBoxMsg"
        Me.TextBoxMsg.ReadOnly = True
        '
        'flowLayoutPanel1
        '
        Me.flowLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.flowLayoutPanel1.Controls.Add(Me.UltraExplorerBar2)
        Me.flowLayoutPanel1.Controls.Add(Me.LabelQuickList)
        Me.flowLayoutPanel1.Controls.Add(Me.ListViewQuickList)
        Me.flowLayoutPanel1.Controls.Add(Me.Label5)
        Me.flowLayoutPanel1.Controls.Add(Me.UltraExplorerBar1)
        Me.flowLayoutPanel1.Controls.Add(Me.TreeView1)
        resources.ApplyResources(Me.flowLayoutPanel1, "flowLayoutPanel1")
        Me.flowLayoutPanel1.Name = "flowLayoutPanel1"
        '
        'UltraExplorerBar2
        '
        Me.UltraExplorerBar2.BorderStyle = Infragistics.Win.UIElementBorderStyle.Dotted
        resources.ApplyResources(Me.UltraExplorerBar2, "UltraExplorerBar2")
        Appearance18.Image = resources.GetObject("Appearance18.Image")
        resources.ApplyResources(Appearance18.FontData, "Appearance18.FontData")
        resources.ApplyResources(Appearance18, "Appearance18")
        Appearance18.ForceApplyResources = "FontData|"
        UltraExplorerBarItem1.Settings.AppearancesLarge.Appearance = Appearance18
        Appearance19.Image = resources.GetObject("Appearance19.Image")
        resources.ApplyResources(Appearance19.FontData, "Appearance19.FontData")
        resources.ApplyResources(Appearance19, "Appearance19")
        Appearance19.ForceApplyResources = "FontData|"
        UltraExplorerBarItem1.Settings.AppearancesSmall.Appearance = Appearance19
        resources.ApplyResources(UltraExplorerBarItem1, "UltraExplorerBarItem1")
        UltraExplorerBarItem2.Checked = True
        Appearance20.Image = resources.GetObject("Appearance20.Image")
        resources.ApplyResources(Appearance20.FontData, "Appearance20.FontData")
        resources.ApplyResources(Appearance20, "Appearance20")
        Appearance20.ForceApplyResources = "FontData|"
        UltraExplorerBarItem2.Settings.AppearancesLarge.Appearance = Appearance20
        resources.ApplyResources(UltraExplorerBarItem2, "UltraExplorerBarItem2")
        Appearance21.Image = resources.GetObject("Appearance21.Image")
        resources.ApplyResources(Appearance21.FontData, "Appearance21.FontData")
        resources.ApplyResources(Appearance21, "Appearance21")
        Appearance21.ForceApplyResources = "FontData|"
        UltraExplorerBarItem3.Settings.AppearancesLarge.Appearance = Appearance21
        resources.ApplyResources(UltraExplorerBarItem3, "UltraExplorerBarItem3")
        UltraExplorerBarGroup1.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem1, UltraExplorerBarItem2, UltraExplorerBarItem3})
        Appearance17.Image = resources.GetObject("Appearance17.Image")
        resources.ApplyResources(Appearance17.FontData, "Appearance17.FontData")
        resources.ApplyResources(Appearance17, "Appearance17")
        Appearance17.ForceApplyResources = "FontData|"
        UltraExplorerBarGroup1.ItemSettings.AppearancesLarge.Appearance = Appearance17
        resources.ApplyResources(UltraExplorerBarGroup1, "UltraExplorerBarGroup1")
        Appearance22.Image = resources.GetObject("Appearance22.Image")
        resources.ApplyResources(Appearance22.FontData, "Appearance22.FontData")
        resources.ApplyResources(Appearance22, "Appearance22")
        Appearance22.ForceApplyResources = "FontData|"
        UltraExplorerBarItem4.Settings.AppearancesLarge.Appearance = Appearance22
        resources.ApplyResources(UltraExplorerBarItem4, "UltraExplorerBarItem4")
        Appearance23.Image = resources.GetObject("Appearance23.Image")
        resources.ApplyResources(Appearance23.FontData, "Appearance23.FontData")
        resources.ApplyResources(Appearance23, "Appearance23")
        Appearance23.ForceApplyResources = "FontData|"
        UltraExplorerBarItem5.Settings.AppearancesLarge.Appearance = Appearance23
        resources.ApplyResources(UltraExplorerBarItem5, "UltraExplorerBarItem5")
        Appearance24.Image = resources.GetObject("Appearance24.Image")
        resources.ApplyResources(Appearance24.FontData, "Appearance24.FontData")
        resources.ApplyResources(Appearance24, "Appearance24")
        Appearance24.ForceApplyResources = "FontData|"
        UltraExplorerBarItem6.Settings.AppearancesLarge.Appearance = Appearance24
        resources.ApplyResources(UltraExplorerBarItem6, "UltraExplorerBarItem6")
        Appearance25.Image = resources.GetObject("Appearance25.Image")
        resources.ApplyResources(Appearance25.FontData, "Appearance25.FontData")
        resources.ApplyResources(Appearance25, "Appearance25")
        Appearance25.ForceApplyResources = "FontData|"
        UltraExplorerBarItem7.Settings.AppearancesLarge.Appearance = Appearance25
        resources.ApplyResources(UltraExplorerBarItem7, "UltraExplorerBarItem7")
        Appearance26.Image = resources.GetObject("Appearance26.Image")
        resources.ApplyResources(Appearance26.FontData, "Appearance26.FontData")
        resources.ApplyResources(Appearance26, "Appearance26")
        Appearance26.ForceApplyResources = "FontData|"
        UltraExplorerBarItem8.Settings.AppearancesLarge.Appearance = Appearance26
        resources.ApplyResources(UltraExplorerBarItem8, "UltraExplorerBarItem8")
        resources.ApplyResources(UltraExplorerBarItem9, "UltraExplorerBarItem9")
        UltraExplorerBarGroup2.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem4, UltraExplorerBarItem5, UltraExplorerBarItem6, UltraExplorerBarItem7, UltraExplorerBarItem8, UltraExplorerBarItem9})
        resources.ApplyResources(UltraExplorerBarGroup2, "UltraExplorerBarGroup2")
        Appearance27.Image = resources.GetObject("Appearance27.Image")
        resources.ApplyResources(Appearance27.FontData, "Appearance27.FontData")
        resources.ApplyResources(Appearance27, "Appearance27")
        Appearance27.ForceApplyResources = "FontData|"
        UltraExplorerBarItem10.Settings.AppearancesLarge.Appearance = Appearance27
        resources.ApplyResources(UltraExplorerBarItem10, "UltraExplorerBarItem10")
        Appearance28.Image = resources.GetObject("Appearance28.Image")
        resources.ApplyResources(Appearance28.FontData, "Appearance28.FontData")
        resources.ApplyResources(Appearance28, "Appearance28")
        Appearance28.ForceApplyResources = "FontData|"
        UltraExplorerBarItem11.Settings.AppearancesLarge.Appearance = Appearance28
        resources.ApplyResources(UltraExplorerBarItem11, "UltraExplorerBarItem11")
        UltraExplorerBarGroup3.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem10, UltraExplorerBarItem11})
        resources.ApplyResources(UltraExplorerBarGroup3, "UltraExplorerBarGroup3")
        Me.UltraExplorerBar2.Groups.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup() {UltraExplorerBarGroup1, UltraExplorerBarGroup2, UltraExplorerBarGroup3})
        Me.UltraExplorerBar2.GroupSettings.Style = Infragistics.Win.UltraWinExplorerBar.GroupStyle.LargeImagesWithText
        Me.UltraExplorerBar2.ImageListLarge = Me.ImageList1
        Me.UltraExplorerBar2.Name = "UltraExplorerBar2"
        Me.UltraExplorerBar2.Scrollbars = Infragistics.Win.UltraWinExplorerBar.ScrollbarStyle.Automatic
        Me.UltraExplorerBar2.UseAppStyling = False
        Me.UltraExplorerBar2.ViewStyle = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarViewStyle.Office2000
        '
        'LabelQuickList
        '
        Me.LabelQuickList.BackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(176, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.LabelQuickList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelQuickList, "LabelQuickList")
        Me.LabelQuickList.Name = "LabelQuickList"
        '
        'ListViewQuickList
        '
        Me.ListViewQuickList.BackColor = System.Drawing.Color.White
        Me.ListViewQuickList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListViewQuickList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        resources.ApplyResources(Me.ListViewQuickList, "ListViewQuickList")
        Me.ListViewQuickList.ForeColor = System.Drawing.Color.Black
        Me.ListViewQuickList.FullRowSelect = True
        Me.ListViewQuickList.GridLines = True
        Me.ListViewQuickList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewQuickList.HideSelection = False
        Me.ListViewQuickList.Name = "ListViewQuickList"
        Me.ListViewQuickList.UseCompatibleStateImageBehavior = False
        Me.ListViewQuickList.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        '
        'ColumnHeader2
        '
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'UltraExplorerBar1
        '
        Me.UltraExplorerBar1.BorderStyle = Infragistics.Win.UIElementBorderStyle.Dotted
        resources.ApplyResources(Me.UltraExplorerBar1, "UltraExplorerBar1")
        UltraExplorerBarGroup4.Expanded = False
        Appearance1.Image = resources.GetObject("Appearance1.Image")
        resources.ApplyResources(Appearance1.FontData, "Appearance1.FontData")
        resources.ApplyResources(Appearance1, "Appearance1")
        Appearance1.ForceApplyResources = "FontData|"
        UltraExplorerBarItem12.Settings.AppearancesLarge.Appearance = Appearance1
        Appearance2.Image = resources.GetObject("Appearance2.Image")
        resources.ApplyResources(Appearance2.FontData, "Appearance2.FontData")
        resources.ApplyResources(Appearance2, "Appearance2")
        Appearance2.ForceApplyResources = "FontData|"
        UltraExplorerBarItem12.Settings.AppearancesSmall.Appearance = Appearance2
        resources.ApplyResources(UltraExplorerBarItem12, "UltraExplorerBarItem12")
        UltraExplorerBarItem13.Checked = True
        Appearance3.Image = resources.GetObject("Appearance3.Image")
        resources.ApplyResources(Appearance3.FontData, "Appearance3.FontData")
        resources.ApplyResources(Appearance3, "Appearance3")
        Appearance3.ForceApplyResources = "FontData|"
        UltraExplorerBarItem13.Settings.AppearancesLarge.Appearance = Appearance3
        resources.ApplyResources(UltraExplorerBarItem13, "UltraExplorerBarItem13")
        Appearance4.Image = resources.GetObject("Appearance4.Image")
        resources.ApplyResources(Appearance4.FontData, "Appearance4.FontData")
        resources.ApplyResources(Appearance4, "Appearance4")
        Appearance4.ForceApplyResources = "FontData|"
        UltraExplorerBarItem14.Settings.AppearancesLarge.Appearance = Appearance4
        resources.ApplyResources(UltraExplorerBarItem14, "UltraExplorerBarItem14")
        UltraExplorerBarGroup4.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem12, UltraExplorerBarItem13, UltraExplorerBarItem14})
        Appearance5.Image = resources.GetObject("Appearance5.Image")
        resources.ApplyResources(Appearance5.FontData, "Appearance5.FontData")
        resources.ApplyResources(Appearance5, "Appearance5")
        Appearance5.ForceApplyResources = "FontData|"
        UltraExplorerBarGroup4.ItemSettings.AppearancesLarge.Appearance = Appearance5
        resources.ApplyResources(UltraExplorerBarGroup4, "UltraExplorerBarGroup4")
        UltraExplorerBarGroup5.Expanded = False
        Appearance6.Image = resources.GetObject("Appearance6.Image")
        resources.ApplyResources(Appearance6.FontData, "Appearance6.FontData")
        resources.ApplyResources(Appearance6, "Appearance6")
        Appearance6.ForceApplyResources = "FontData|"
        UltraExplorerBarItem15.Settings.AppearancesLarge.Appearance = Appearance6
        resources.ApplyResources(UltraExplorerBarItem15, "UltraExplorerBarItem15")
        Appearance7.Image = resources.GetObject("Appearance7.Image")
        resources.ApplyResources(Appearance7.FontData, "Appearance7.FontData")
        resources.ApplyResources(Appearance7, "Appearance7")
        Appearance7.ForceApplyResources = "FontData|"
        UltraExplorerBarItem16.Settings.AppearancesLarge.Appearance = Appearance7
        resources.ApplyResources(UltraExplorerBarItem16, "UltraExplorerBarItem16")
        Appearance8.Image = resources.GetObject("Appearance8.Image")
        resources.ApplyResources(Appearance8.FontData, "Appearance8.FontData")
        resources.ApplyResources(Appearance8, "Appearance8")
        Appearance8.ForceApplyResources = "FontData|"
        UltraExplorerBarItem17.Settings.AppearancesLarge.Appearance = Appearance8
        resources.ApplyResources(UltraExplorerBarItem17, "UltraExplorerBarItem17")
        Appearance9.Image = resources.GetObject("Appearance9.Image")
        resources.ApplyResources(Appearance9.FontData, "Appearance9.FontData")
        resources.ApplyResources(Appearance9, "Appearance9")
        Appearance9.ForceApplyResources = "FontData|"
        UltraExplorerBarItem18.Settings.AppearancesLarge.Appearance = Appearance9
        resources.ApplyResources(UltraExplorerBarItem18, "UltraExplorerBarItem18")
        Appearance10.Image = resources.GetObject("Appearance10.Image")
        resources.ApplyResources(Appearance10.FontData, "Appearance10.FontData")
        resources.ApplyResources(Appearance10, "Appearance10")
        Appearance10.ForceApplyResources = "FontData|"
        UltraExplorerBarItem19.Settings.AppearancesLarge.Appearance = Appearance10
        resources.ApplyResources(UltraExplorerBarItem19, "UltraExplorerBarItem19")
        UltraExplorerBarGroup5.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem15, UltraExplorerBarItem16, UltraExplorerBarItem17, UltraExplorerBarItem18, UltraExplorerBarItem19})
        resources.ApplyResources(UltraExplorerBarGroup5, "UltraExplorerBarGroup5")
        UltraExplorerBarGroup6.Expanded = False
        resources.ApplyResources(UltraExplorerBarGroup6, "UltraExplorerBarGroup6")
        UltraExplorerBarGroup7.Expanded = False
        Appearance11.Image = resources.GetObject("Appearance11.Image")
        resources.ApplyResources(Appearance11.FontData, "Appearance11.FontData")
        resources.ApplyResources(Appearance11, "Appearance11")
        Appearance11.ForceApplyResources = "FontData|"
        UltraExplorerBarItem20.Settings.AppearancesLarge.Appearance = Appearance11
        resources.ApplyResources(UltraExplorerBarItem20, "UltraExplorerBarItem20")
        Appearance12.Image = resources.GetObject("Appearance12.Image")
        resources.ApplyResources(Appearance12.FontData, "Appearance12.FontData")
        resources.ApplyResources(Appearance12, "Appearance12")
        Appearance12.ForceApplyResources = "FontData|"
        UltraExplorerBarItem21.Settings.AppearancesLarge.Appearance = Appearance12
        resources.ApplyResources(UltraExplorerBarItem21, "UltraExplorerBarItem21")
        UltraExplorerBarGroup7.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem20, UltraExplorerBarItem21})
        resources.ApplyResources(UltraExplorerBarGroup7, "UltraExplorerBarGroup7")
        Me.UltraExplorerBar1.Groups.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup() {UltraExplorerBarGroup4, UltraExplorerBarGroup5, UltraExplorerBarGroup6, UltraExplorerBarGroup7})
        Me.UltraExplorerBar1.GroupSettings.Style = Infragistics.Win.UltraWinExplorerBar.GroupStyle.LargeImagesWithText
        Me.UltraExplorerBar1.ImageListLarge = Me.ImageList1
        Me.UltraExplorerBar1.Name = "UltraExplorerBar1"
        Me.UltraExplorerBar1.Scrollbars = Infragistics.Win.UltraWinExplorerBar.ScrollbarStyle.Automatic
        Me.UltraExplorerBar1.Style = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle.Listbar
        Me.UltraExplorerBar1.UseAppStyling = False
        Me.UltraExplorerBar1.ViewStyle = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarViewStyle.Office2000
        '
        'TreeView1
        '
        Me.TreeView1.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.TreeView1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TreeView1, "TreeView1")
        Me.TreeView1.FullRowSelect = True
        Me.TreeView1.ImageList = Me.ImageList2
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.ShowPlusMinus = False
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "Employees48.ICO")
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.flowLayoutPanel1)
        Me.Panel1.Name = "Panel1"
        '
        'ToolStrip2
        '
        resources.ApplyResources(Me.ToolStrip2, "ToolStrip2")
        Me.ToolStrip2.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSplitButtonCreateNew, Me.ToolStripSeparator5, Me.ToolStripButtonDelete, Me.ToolStripButtonFilter, Me.ToolStripSplitButtonSendSmS, Me.ToolStripSeparator6, Me.ToolStripButtonDetectPhone, Me.ToolStripButtonSettings, Me.ToolStripSeparator1, Me.ToolStripButtonPhonebook, Me.ToolStripSeparator2, Me.ToolStripButtonSearch, Me.ToolStripTextBoxSearch, Me.ToolStripLabel2, Me.ToolStripComboBoxSearch, Me.ToolStripSeparator8, Me.ToolStripButtonExit})
        Me.ToolStrip2.Name = "ToolStrip2"
        '
        'ToolStripSplitButtonCreateNew
        '
        resources.ApplyResources(Me.ToolStripSplitButtonCreateNew, "ToolStripSplitButtonCreateNew")
        Me.ToolStripSplitButtonCreateNew.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SMSToolStripMenuItem, Me.ToolStripMenuItem2, Me.AddDataEntryToolStripMenuItem})
        Me.ToolStripSplitButtonCreateNew.ForeColor = System.Drawing.Color.Black
        Me.ToolStripSplitButtonCreateNew.Name = "ToolStripSplitButtonCreateNew"
        '
        'SMSToolStripMenuItem
        '
        Me.SMSToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.SMSToolStripMenuItem.Name = "SMSToolStripMenuItem"
        resources.ApplyResources(Me.SMSToolStripMenuItem, "SMSToolStripMenuItem")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'AddDataEntryToolStripMenuItem
        '
        Me.AddDataEntryToolStripMenuItem.Name = "AddDataEntryToolStripMenuItem"
        resources.ApplyResources(Me.AddDataEntryToolStripMenuItem, "AddDataEntryToolStripMenuItem")
        '
        'ToolStripSeparator5
        '
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'ToolStripButtonDelete
        '
        resources.ApplyResources(Me.ToolStripButtonDelete, "ToolStripButtonDelete")
        Me.ToolStripButtonDelete.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButtonDelete.Name = "ToolStripButtonDelete"
        '
        'ToolStripButtonFilter
        '
        resources.ApplyResources(Me.ToolStripButtonFilter, "ToolStripButtonFilter")
        Me.ToolStripButtonFilter.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButtonFilter.Name = "ToolStripButtonFilter"
        '
        'ToolStripSplitButtonSendSmS
        '
        resources.ApplyResources(Me.ToolStripSplitButtonSendSmS, "ToolStripSplitButtonSendSmS")
        Me.ToolStripSplitButtonSendSmS.ForeColor = System.Drawing.Color.Black
        Me.ToolStripSplitButtonSendSmS.Name = "ToolStripSplitButtonSendSmS"
        '
        'ToolStripSeparator6
        '
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        '
        'ToolStripButtonDetectPhone
        '
        resources.ApplyResources(Me.ToolStripButtonDetectPhone, "ToolStripButtonDetectPhone")
        Me.ToolStripButtonDetectPhone.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButtonDetectPhone.Name = "ToolStripButtonDetectPhone"
        '
        'ToolStripButtonSettings
        '
        resources.ApplyResources(Me.ToolStripButtonSettings, "ToolStripButtonSettings")
        Me.ToolStripButtonSettings.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButtonSettings.Name = "ToolStripButtonSettings"
        '
        'ToolStripSeparator1
        '
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'ToolStripButtonPhonebook
        '
        resources.ApplyResources(Me.ToolStripButtonPhonebook, "ToolStripButtonPhonebook")
        Me.ToolStripButtonPhonebook.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButtonPhonebook.Name = "ToolStripButtonPhonebook"
        '
        'ToolStripSeparator2
        '
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'ToolStripButtonSearch
        '
        resources.ApplyResources(Me.ToolStripButtonSearch, "ToolStripButtonSearch")
        Me.ToolStripButtonSearch.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButtonSearch.Name = "ToolStripButtonSearch"
        '
        'ToolStripTextBoxSearch
        '
        resources.ApplyResources(Me.ToolStripTextBoxSearch, "ToolStripTextBoxSearch")
        Me.ToolStripTextBoxSearch.AutoToolTip = True
        Me.ToolStripTextBoxSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ' Mono's tool strip sizes a text box to its text: the minimum keeps the size of FrmMain.resx.
        Me.ToolStripTextBoxSearch.TextBox.MinimumSize = Me.ToolStripTextBoxSearch.Size
        Me.ToolStripTextBoxSearch.ForeColor = System.Drawing.Color.Black
        Me.ToolStripTextBoxSearch.Name = "ToolStripTextBoxSearch"
        '
        'ToolStripLabel2
        '
        resources.ApplyResources(Me.ToolStripLabel2, "ToolStripLabel2")
        Me.ToolStripLabel2.ForeColor = System.Drawing.Color.Black
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        '
        'ToolStripComboBoxSearch
        '
        resources.ApplyResources(Me.ToolStripComboBoxSearch, "ToolStripComboBoxSearch")
        Me.ToolStripComboBoxSearch.AutoToolTip = True
        Me.ToolStripComboBoxSearch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBoxSearch.ForeColor = System.Drawing.Color.Black
        Me.ToolStripComboBoxSearch.Name = "ToolStripComboBoxSearch"
        '
        'ToolStripSeparator8
        '
        resources.ApplyResources(Me.ToolStripSeparator8, "ToolStripSeparator8")
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'ToolStripButtonExit
        '
        resources.ApplyResources(Me.ToolStripButtonExit, "ToolStripButtonExit")
        Me.ToolStripButtonExit.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButtonExit.Name = "ToolStripButtonExit"
        '
        'ID
        '
        resources.ApplyResources(Me.ID, "ID")
        '
        'Time
        '
        resources.ApplyResources(Me.Time, "Time")
        '
        'Mobile
        '
        resources.ApplyResources(Me.Mobile, "Mobile")
        '
        'Units
        '
        resources.ApplyResources(Me.Units, "Units")
        '
        'Notify
        '
        resources.ApplyResources(Me.Notify, "Notify")
        '
        'SenderID
        '
        resources.ApplyResources(Me.SenderID, "SenderID")
        '
        'SmsType
        '
        resources.ApplyResources(Me.SmsType, "SmsType")
        '
        'Message
        '
        resources.ApplyResources(Me.Message, "Message")
        '
        'ScheduleDate
        '
        resources.ApplyResources(Me.ScheduleDate, "ScheduleDate")
        '
        'ListViewMain
        '
        Me.ListViewMain.BackColor = System.Drawing.Color.White
        Me.ListViewMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListViewMain.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ID, Me.MessageID, Me.Time, Me.Mobile, Me.Units, Me.Notify, Me.SenderID, Me.SmsType, Me.Message, Me.ScheduleDate, Me.UniCodee, Me.Personalize, Me.CampaignID, Me.MobileCount, Me.MobileDelivery})
        resources.ApplyResources(Me.ListViewMain, "ListViewMain")
        Me.ListViewMain.ForeColor = System.Drawing.Color.Black
        Me.ListViewMain.FullRowSelect = True
        Me.ListViewMain.HideSelection = False
        Me.ListViewMain.Name = "ListViewMain"
        Me.ListViewMain.SmallImageList = Me.ImageList1
        Me.ListViewMain.UseCompatibleStateImageBehavior = False
        Me.ListViewMain.View = System.Windows.Forms.View.Details
        Me.ListViewMain.VirtualListSize = 100000
        '
        'MessageID
        '
        resources.ApplyResources(Me.MessageID, "MessageID")
        '
        'UniCodee
        '
        resources.ApplyResources(Me.UniCodee, "UniCodee")
        '
        'Personalize
        '
        resources.ApplyResources(Me.Personalize, "Personalize")
        '
        'CampaignID
        '
        resources.ApplyResources(Me.CampaignID, "CampaignID")
        '
        'MobileCount
        '
        resources.ApplyResources(Me.MobileCount, "MobileCount")
        '
        'MobileDelivery
        '
        resources.ApplyResources(Me.MobileDelivery, "MobileDelivery")
        '
        'LabelCountList
        '
        resources.ApplyResources(Me.LabelCountList, "LabelCountList")
        Me.LabelCountList.BackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(176, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.LabelCountList.ForeColor = System.Drawing.Color.White
        Me.LabelCountList.Name = "LabelCountList"
        '
        'PrintPreviewDialog1
        '
        resources.ApplyResources(Me.PrintPreviewDialog1, "PrintPreviewDialog1")
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        '
        'ListViewFilter
        '
        Me.ListViewFilter.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3})
        Me.ListViewFilter.HideSelection = False
        resources.ApplyResources(Me.ListViewFilter, "ListViewFilter")
        Me.ListViewFilter.Name = "ListViewFilter"
        Me.ListViewFilter.UseCompatibleStateImageBehavior = False
        Me.ListViewFilter.View = System.Windows.Forms.View.Details
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label6)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.LinkColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        Me.Label6.TabStop = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 10
        '
        'txtoutorsent
        '
        resources.ApplyResources(Me.txtoutorsent, "txtoutorsent")
        Me.txtoutorsent.Name = "txtoutorsent"
        '
        'WebBrowser1
        '
        resources.ApplyResources(Me.WebBrowser1, "WebBrowser1")
        Me.WebBrowser1.Name = "WebBrowser1"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'FrmMain
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.txtoutorsent)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.LabelCountList)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.TextBoxMsg)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBoxTo)
        Me.Controls.Add(Me.TextBoxFrom)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ListViewMain)
        Me.Controls.Add(Me.ListViewFilter)
        Me.ForeColor = System.Drawing.Color.White
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "FrmMain"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.flowLayoutPanel1.ResumeLayout(False)
        Me.flowLayoutPanel1.PerformLayout()
        CType(Me.UltraExplorerBar2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraExplorerBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
