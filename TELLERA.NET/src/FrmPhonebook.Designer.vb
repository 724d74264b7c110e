Imports Infragistics.Win.UltraWinGrid
Partial Public Class FrmPhonebook
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPhonebook))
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ToolStripPhonebook = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonNewContact = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonEdit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSplitButtonAddto = New System.Windows.Forms.ToolStripSplitButton()
        Me.QuickListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcludeListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonChangeGroup = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonEmptyGroup = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonSend = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSplitButtonClear = New System.Windows.Forms.ToolStripSplitButton()
        Me.GridToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonaddtosms = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonExit = New System.Windows.Forms.ToolStripButton()
        Me.LabelCountRecords = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TextBoxTo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxSelectFrom = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ListViewSMSList = New System.Windows.Forms.ListView()
        Me.Mobile = New System.Windows.Forms.ColumnHeader()
        Me.FirstName = New System.Windows.Forms.ColumnHeader()
        Me.LastName = New System.Windows.Forms.ColumnHeader()
        Me.Gender = New System.Windows.Forms.ColumnHeader()
        Me.Title = New System.Windows.Forms.ColumnHeader()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LabelSMSlistcount = New System.Windows.Forms.Label()
        Me.DataGridPhonebook = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.DataTable8 = New System.Data.DataTable()
        Me.DataTable7 = New System.Data.DataTable()
        Me.DataTable6 = New System.Data.DataTable()
        Me.DataTable5 = New System.Data.DataTable()
        Me.DataTable4 = New System.Data.DataTable()
        Me.DataTable3 = New System.Data.DataTable()
        Me.DataTable2 = New System.Data.DataTable()
        Me.DataTable1 = New System.Data.DataTable()
        Me.DataSet1 = New System.Data.DataSet()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CheckBoxDisplayAll = New System.Windows.Forms.CheckBox()
        Me.ButtonDisplay = New System.Windows.Forms.Button()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LabelGrp8 = New System.Windows.Forms.Label()
        Me.LabelGrp7 = New System.Windows.Forms.Label()
        Me.LabelGrp6 = New System.Windows.Forms.Label()
        Me.LabelGrp5 = New System.Windows.Forms.Label()
        Me.LabelGrp4 = New System.Windows.Forms.Label()
        Me.LabelGrp1 = New System.Windows.Forms.Label()
        Me.LabelGrp2 = New System.Windows.Forms.Label()
        Me.LabelGrp3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxAutoComplete = New System.Windows.Forms.CheckBox()
        Me.chkCaseSensitive = New System.Windows.Forms.CheckBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ToolStripPhonebook.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.DataGridPhonebook, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(3, 64)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(16, 611)
        Me.Panel1.TabIndex = 40
        '
        'ToolStripPhonebook
        '
        Me.ToolStripPhonebook.AutoSize = False
        Me.ToolStripPhonebook.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ToolStripPhonebook.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripPhonebook.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonNewContact, Me.ToolStripSeparator5, Me.ToolStripButtonDelete, Me.ToolStripButtonEdit, Me.ToolStripSplitButtonAddto, Me.ToolStripSeparator6, Me.ToolStripButtonChangeGroup, Me.ToolStripButtonEmptyGroup, Me.ToolStripSeparator7, Me.ToolStripButtonSend, Me.ToolStripSplitButtonClear, Me.ToolStripSeparator8, Me.ToolStripButtonaddtosms, Me.ToolStripButtonExit})
        Me.ToolStripPhonebook.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripPhonebook.Name = "ToolStripPhonebook"
        Me.ToolStripPhonebook.Size = New System.Drawing.Size(977, 61)
        Me.ToolStripPhonebook.TabIndex = 42
        Me.ToolStripPhonebook.Text = "ToolStrip2"
        '
        'ToolStripButtonNewContact
        '
        Me.ToolStripButtonNewContact.AutoSize = False
        Me.ToolStripButtonNewContact.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonNewContact.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButtonNewContact.Image = CType(resources.GetObject("ToolStripButtonNewContact.Image"), System.Drawing.Image)
        Me.ToolStripButtonNewContact.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonNewContact.Name = "ToolStripButtonNewContact"
        Me.ToolStripButtonNewContact.Size = New System.Drawing.Size(97, 45)
        Me.ToolStripButtonNewContact.Text = "New Contact"
        Me.ToolStripButtonNewContact.ToolTipText = "Create a new contact and add it to your phonebook."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.AutoSize = False
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(10, 48)
        '
        'ToolStripButtonDelete
        '
        Me.ToolStripButtonDelete.AutoSize = False
        Me.ToolStripButtonDelete.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonDelete.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButtonDelete.Image = CType(resources.GetObject("ToolStripButtonDelete.Image"), System.Drawing.Image)
        Me.ToolStripButtonDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDelete.Name = "ToolStripButtonDelete"
        Me.ToolStripButtonDelete.Size = New System.Drawing.Size(80, 45)
        Me.ToolStripButtonDelete.Text = "Delete"
        Me.ToolStripButtonDelete.ToolTipText = "Delete the selected contact in the grid below."
        '
        'ToolStripButtonEdit
        '
        Me.ToolStripButtonEdit.AutoSize = False
        Me.ToolStripButtonEdit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonEdit.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButtonEdit.Image = CType(resources.GetObject("ToolStripButtonEdit.Image"), System.Drawing.Image)
        Me.ToolStripButtonEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonEdit.Name = "ToolStripButtonEdit"
        Me.ToolStripButtonEdit.Size = New System.Drawing.Size(70, 45)
        Me.ToolStripButtonEdit.Text = "Edit"
        '
        'ToolStripSplitButtonAddto
        '
        Me.ToolStripSplitButtonAddto.AutoSize = False
        Me.ToolStripSplitButtonAddto.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.QuickListToolStripMenuItem, Me.ExcludeListToolStripMenuItem})
        Me.ToolStripSplitButtonAddto.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripSplitButtonAddto.ForeColor = System.Drawing.Color.Black
        Me.ToolStripSplitButtonAddto.Image = CType(resources.GetObject("ToolStripSplitButtonAddto.Image"), System.Drawing.Image)
        Me.ToolStripSplitButtonAddto.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButtonAddto.Name = "ToolStripSplitButtonAddto"
        Me.ToolStripSplitButtonAddto.Size = New System.Drawing.Size(75, 45)
        Me.ToolStripSplitButtonAddto.Text = "Add to"
        '
        'QuickListToolStripMenuItem
        '
        Me.QuickListToolStripMenuItem.Name = "QuickListToolStripMenuItem"
        Me.QuickListToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.QuickListToolStripMenuItem.Text = "Quick List"
        '
        'ExcludeListToolStripMenuItem
        '
        Me.ExcludeListToolStripMenuItem.Name = "ExcludeListToolStripMenuItem"
        Me.ExcludeListToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.ExcludeListToolStripMenuItem.Text = "Exclude List"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.AutoSize = False
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(10, 48)
        '
        'ToolStripButtonChangeGroup
        '
        Me.ToolStripButtonChangeGroup.AutoSize = False
        Me.ToolStripButtonChangeGroup.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonChangeGroup.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButtonChangeGroup.Image = CType(resources.GetObject("ToolStripButtonChangeGroup.Image"), System.Drawing.Image)
        Me.ToolStripButtonChangeGroup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonChangeGroup.Name = "ToolStripButtonChangeGroup"
        Me.ToolStripButtonChangeGroup.Size = New System.Drawing.Size(120, 45)
        Me.ToolStripButtonChangeGroup.Text = "Change Group"
        Me.ToolStripButtonChangeGroup.ToolTipText = "Load two subroups in two different grids in order to be able to drag and drop con" & _
    "tacts between these two subgroups. "
        '
        'ToolStripButtonEmptyGroup
        '
        Me.ToolStripButtonEmptyGroup.AutoSize = False
        Me.ToolStripButtonEmptyGroup.Enabled = False
        Me.ToolStripButtonEmptyGroup.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonEmptyGroup.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButtonEmptyGroup.Image = CType(resources.GetObject("ToolStripButtonEmptyGroup.Image"), System.Drawing.Image)
        Me.ToolStripButtonEmptyGroup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonEmptyGroup.Name = "ToolStripButtonEmptyGroup"
        Me.ToolStripButtonEmptyGroup.Size = New System.Drawing.Size(100, 45)
        Me.ToolStripButtonEmptyGroup.Text = "Empty Group"
        Me.ToolStripButtonEmptyGroup.ToolTipText = "Empty the group's contacts."
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.AutoSize = False
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(10, 57)
        '
        'ToolStripButtonSend
        '
        Me.ToolStripButtonSend.AutoSize = False
        Me.ToolStripButtonSend.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonSend.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButtonSend.Image = CType(resources.GetObject("ToolStripButtonSend.Image"), System.Drawing.Image)
        Me.ToolStripButtonSend.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSend.Name = "ToolStripButtonSend"
        Me.ToolStripButtonSend.Size = New System.Drawing.Size(90, 45)
        Me.ToolStripButtonSend.Text = "Send SMS"
        Me.ToolStripButtonSend.ToolTipText = "Clicking this button will add all your selected rows in this grid to the list of " & _
    "mobiles to be sent to, including the numbers in the sms list on the right of the" & _
    " grid as well."
        '
        'ToolStripSplitButtonClear
        '
        Me.ToolStripSplitButtonClear.AutoSize = False
        Me.ToolStripSplitButtonClear.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GridToolStripMenuItem, Me.ListToolStripMenuItem})
        Me.ToolStripSplitButtonClear.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripSplitButtonClear.ForeColor = System.Drawing.Color.Black
        Me.ToolStripSplitButtonClear.Image = CType(resources.GetObject("ToolStripSplitButtonClear.Image"), System.Drawing.Image)
        Me.ToolStripSplitButtonClear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButtonClear.Name = "ToolStripSplitButtonClear"
        Me.ToolStripSplitButtonClear.Size = New System.Drawing.Size(85, 45)
        Me.ToolStripSplitButtonClear.Text = "Clear"
        Me.ToolStripSplitButtonClear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolStripSplitButtonClear.ToolTipText = "Clear Grid/List"
        '
        'GridToolStripMenuItem
        '
        Me.GridToolStripMenuItem.Name = "GridToolStripMenuItem"
        Me.GridToolStripMenuItem.Size = New System.Drawing.Size(97, 22)
        Me.GridToolStripMenuItem.Text = "Grid"
        '
        'ListToolStripMenuItem
        '
        Me.ListToolStripMenuItem.Name = "ListToolStripMenuItem"
        Me.ListToolStripMenuItem.Size = New System.Drawing.Size(97, 22)
        Me.ListToolStripMenuItem.Text = "List"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.AutoSize = False
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(10, 48)
        '
        'ToolStripButtonaddtosms
        '
        Me.ToolStripButtonaddtosms.AutoSize = False
        Me.ToolStripButtonaddtosms.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonaddtosms.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButtonaddtosms.Image = CType(resources.GetObject("ToolStripButtonaddtosms.Image"), System.Drawing.Image)
        Me.ToolStripButtonaddtosms.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonaddtosms.Name = "ToolStripButtonaddtosms"
        Me.ToolStripButtonaddtosms.Size = New System.Drawing.Size(114, 45)
        Me.ToolStripButtonaddtosms.Text = "Add to SMS List"
        Me.ToolStripButtonaddtosms.ToolTipText = "Add numbers of the selected contacts in the grid to the sms list on the right."
        '
        'ToolStripButtonExit
        '
        Me.ToolStripButtonExit.AutoSize = False
        Me.ToolStripButtonExit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonExit.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButtonExit.Image = CType(resources.GetObject("ToolStripButtonExit.Image"), System.Drawing.Image)
        Me.ToolStripButtonExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonExit.Name = "ToolStripButtonExit"
        Me.ToolStripButtonExit.Size = New System.Drawing.Size(70, 45)
        Me.ToolStripButtonExit.Text = "Exit"
        Me.ToolStripButtonExit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolStripButtonExit.ToolTipText = "Exit this window."
        '
        'LabelCountRecords
        '
        Me.LabelCountRecords.AutoSize = True
        Me.LabelCountRecords.Font = New System.Drawing.Font("Tahoma", 9.25!, System.Drawing.FontStyle.Bold)
        Me.LabelCountRecords.ForeColor = System.Drawing.Color.Red
        Me.LabelCountRecords.Location = New System.Drawing.Point(26, 103)
        Me.LabelCountRecords.Name = "LabelCountRecords"
        Me.LabelCountRecords.Size = New System.Drawing.Size(85, 16)
        Me.LabelCountRecords.TabIndex = 65
        Me.LabelCountRecords.Text = "No Records."
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.TextBoxTo)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.TextBoxSelectFrom)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel2.Location = New System.Drawing.Point(25, 64)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(948, 31)
        Me.Panel2.TabIndex = 41
        '
        'TextBoxTo
        '
        Me.TextBoxTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxTo.Location = New System.Drawing.Point(447, 6)
        Me.TextBoxTo.Name = "TextBoxTo"
        Me.TextBoxTo.Size = New System.Drawing.Size(82, 20)
        Me.TextBoxTo.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.TextBoxTo, "Hit Enter to select.")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(423, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(23, 14)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "To:"
        '
        'TextBoxSelectFrom
        '
        Me.TextBoxSelectFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSelectFrom.Location = New System.Drawing.Point(318, 6)
        Me.TextBoxSelectFrom.Name = "TextBoxSelectFrom"
        Me.TextBoxSelectFrom.Size = New System.Drawing.Size(82, 20)
        Me.TextBoxSelectFrom.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.TextBoxSelectFrom, "Chose numbers of rows to begin selection from.")
        Me.TextBoxSelectFrom.UseWaitCursor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(244, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select from:"
        '
        'ListViewSMSList
        '
        Me.ListViewSMSList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListViewSMSList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Mobile, Me.FirstName, Me.LastName, Me.Gender, Me.Title})
        Me.ListViewSMSList.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListViewSMSList.ForeColor = System.Drawing.Color.Black
        Me.ListViewSMSList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewSMSList.Location = New System.Drawing.Point(854, 122)
        Me.ListViewSMSList.Name = "ListViewSMSList"
        Me.ListViewSMSList.Size = New System.Drawing.Size(119, 537)
        Me.ListViewSMSList.TabIndex = 66
        Me.ListViewSMSList.UseCompatibleStateImageBehavior = False
        Me.ListViewSMSList.View = System.Windows.Forms.View.Details
        '
        'Mobile
        '
        Me.Mobile.Text = "Mobile"
        Me.Mobile.Width = 119
        '
        'FirstName
        '
        Me.FirstName.Text = "FirstName"
        Me.FirstName.Width = 119
        '
        'LastName
        '
        Me.LastName.Text = "LastName"
        '
        'Gender
        '
        Me.Gender.Text = "Gender"
        '
        'Title
        '
        Me.Title.Text = "Title"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(854, 101)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(119, 18)
        Me.Label6.TabIndex = 67
        Me.Label6.Text = "SMS List"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelSMSlistcount
        '
        Me.LabelSMSlistcount.AutoSize = True
        Me.LabelSMSlistcount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSMSlistcount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LabelSMSlistcount.Location = New System.Drawing.Point(857, 662)
        Me.LabelSMSlistcount.Name = "LabelSMSlistcount"
        Me.LabelSMSlistcount.Size = New System.Drawing.Size(70, 13)
        Me.LabelSMSlistcount.TabIndex = 68
        Me.LabelSMSlistcount.Text = "No Records"
        '
        'DataGridPhonebook
        '
        Me.DataGridPhonebook.AllowDrop = True
        Appearance1.BackColor = System.Drawing.SystemColors.Window
        Appearance1.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.DataGridPhonebook.DisplayLayout.Appearance = Appearance1
        Me.DataGridPhonebook.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.DataGridPhonebook.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance2.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance2.BorderColor = System.Drawing.SystemColors.Window
        Me.DataGridPhonebook.DisplayLayout.GroupByBox.Appearance = Appearance2
        Appearance3.ForeColor = System.Drawing.SystemColors.GrayText
        Me.DataGridPhonebook.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance3
        Me.DataGridPhonebook.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance4.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance4.BackColor2 = System.Drawing.SystemColors.Control
        Appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance4.ForeColor = System.Drawing.SystemColors.GrayText
        Me.DataGridPhonebook.DisplayLayout.GroupByBox.PromptAppearance = Appearance4
        Me.DataGridPhonebook.DisplayLayout.MaxColScrollRegions = 1
        Me.DataGridPhonebook.DisplayLayout.MaxRowScrollRegions = 1
        Appearance5.BackColor = System.Drawing.Color.White
        Appearance5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridPhonebook.DisplayLayout.Override.ActiveCellAppearance = Appearance5
        Appearance6.BackColor = System.Drawing.Color.LightGray
        Appearance6.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.DataGridPhonebook.DisplayLayout.Override.ActiveRowAppearance = Appearance6
        Me.DataGridPhonebook.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[True]
        Me.DataGridPhonebook.DisplayLayout.Override.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.[True]
        Me.DataGridPhonebook.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.DataGridPhonebook.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.DataGridPhonebook.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance7.BackColor = System.Drawing.SystemColors.Window
        Me.DataGridPhonebook.DisplayLayout.Override.CardAreaAppearance = Appearance7
        Appearance8.BackColor = System.Drawing.Color.White
        Appearance8.BorderColor = System.Drawing.Color.Silver
        Appearance8.TextTrimming = Infragistics.Win.TextTrimming.Word
        Me.DataGridPhonebook.DisplayLayout.Override.CellAppearance = Appearance8
        Me.DataGridPhonebook.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.CellSelect
        Me.DataGridPhonebook.DisplayLayout.Override.CellPadding = 0
        Me.DataGridPhonebook.DisplayLayout.Override.FilterClearButtonLocation = Infragistics.Win.UltraWinGrid.FilterClearButtonLocation.RowAndCell
        Me.DataGridPhonebook.DisplayLayout.Override.FilterEvaluationTrigger = Infragistics.Win.UltraWinGrid.FilterEvaluationTrigger.OnCellValueChange
        Me.DataGridPhonebook.DisplayLayout.Override.FilterOperatorLocation = Infragistics.Win.UltraWinGrid.FilterOperatorLocation.Hidden
        Me.DataGridPhonebook.DisplayLayout.Override.FilterUIType = Infragistics.Win.UltraWinGrid.FilterUIType.FilterRow
        Appearance9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Appearance9.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridPhonebook.DisplayLayout.Override.FixedRowAppearance = Appearance9
        Me.DataGridPhonebook.DisplayLayout.Override.FixedRowIndicator = Infragistics.Win.UltraWinGrid.FixedRowIndicator.Button
        Appearance10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridPhonebook.DisplayLayout.Override.FixedRowSelectorAppearance = Appearance10
        Me.DataGridPhonebook.DisplayLayout.Override.FixedRowSortOrder = Infragistics.Win.UltraWinGrid.FixedRowSortOrder.Sorted
        Appearance11.BackColor = System.Drawing.SystemColors.Control
        Appearance11.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance11.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance11.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance11.BorderColor = System.Drawing.SystemColors.Window
        Me.DataGridPhonebook.DisplayLayout.Override.GroupByRowAppearance = Appearance11
        Appearance12.TextHAlignAsString = "Left"
        Me.DataGridPhonebook.DisplayLayout.Override.HeaderAppearance = Appearance12
        Me.DataGridPhonebook.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.DataGridPhonebook.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance13.BackColor = System.Drawing.SystemColors.Window
        Appearance13.BorderColor = System.Drawing.Color.Silver
        Me.DataGridPhonebook.DisplayLayout.Override.RowAppearance = Appearance13
        Me.DataGridPhonebook.DisplayLayout.Override.RowFilterAction = Infragistics.Win.UltraWinGrid.RowFilterAction.AppearancesOnly
        Me.DataGridPhonebook.DisplayLayout.Override.RowFilterMode = Infragistics.Win.UltraWinGrid.RowFilterMode.AllRowsInBand
        Me.DataGridPhonebook.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.ColumnChooserButton
        Me.DataGridPhonebook.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Appearance14.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.DataGridPhonebook.DisplayLayout.Override.SelectedCellAppearance = Appearance14
        Appearance15.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Appearance15.BorderColor = System.Drawing.Color.Black
        Me.DataGridPhonebook.DisplayLayout.Override.SelectedRowAppearance = Appearance15
        Me.DataGridPhonebook.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.DataGridPhonebook.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.SingleAutoDrag
        Me.DataGridPhonebook.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.SingleAutoDrag
        Appearance16.BackColor = System.Drawing.SystemColors.ControlLight
        Me.DataGridPhonebook.DisplayLayout.Override.TemplateAddRowAppearance = Appearance16
        Me.DataGridPhonebook.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
        Me.DataGridPhonebook.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.DataGridPhonebook.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.DataGridPhonebook.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridPhonebook.Location = New System.Drawing.Point(273, 101)
        Me.DataGridPhonebook.Name = "DataGridPhonebook"
        Me.DataGridPhonebook.Size = New System.Drawing.Size(578, 558)
        Me.DataGridPhonebook.TabIndex = 70
        Me.DataGridPhonebook.Text = "UltraGrid1"
        '
        'DataTable8
        '
        Me.DataTable8.TableName = "Table8"
        '
        'DataTable7
        '
        Me.DataTable7.TableName = "Table7"
        '
        'DataTable6
        '
        Me.DataTable6.TableName = "Table6"
        '
        'DataTable5
        '
        Me.DataTable5.TableName = "Table5"
        '
        'DataTable4
        '
        Me.DataTable4.TableName = "Table4"
        '
        'DataTable3
        '
        Me.DataTable3.TableName = "Table3"
        '
        'DataTable2
        '
        Me.DataTable2.TableName = "Table2"
        '
        'DataTable1
        '
        Me.DataTable1.TableName = "Table1"
        '
        'DataSet1
        '
        Me.DataSet1.DataSetName = "NewDataSet"
        Me.DataSet1.Tables.AddRange(New System.Data.DataTable() {Me.DataTable1, Me.DataTable2, Me.DataTable3, Me.DataTable4, Me.DataTable5, Me.DataTable6, Me.DataTable7, Me.DataTable8})
        '
        'ToolTip1
        '
        '
        'CheckBoxDisplayAll
        '
        Me.CheckBoxDisplayAll.Font = New System.Drawing.Font("Arial", 9.25!, System.Drawing.FontStyle.Bold)
        Me.CheckBoxDisplayAll.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxDisplayAll.Location = New System.Drawing.Point(25, 587)
        Me.CheckBoxDisplayAll.Name = "CheckBoxDisplayAll"
        Me.CheckBoxDisplayAll.Size = New System.Drawing.Size(244, 25)
        Me.CheckBoxDisplayAll.TabIndex = 82
        Me.CheckBoxDisplayAll.Text = "Display all Contacts in All groups"
        Me.ToolTip1.SetToolTip(Me.CheckBoxDisplayAll, "Display all contacts in the phonebook including free contacts and all groups cont" & _
        "acts.")
        Me.CheckBoxDisplayAll.UseVisualStyleBackColor = True
        '
        'ButtonDisplay
        '
        Me.ButtonDisplay.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ButtonDisplay.ForeColor = System.Drawing.Color.Black
        Me.ButtonDisplay.Image = CType(resources.GetObject("ButtonDisplay.Image"), System.Drawing.Image)
        Me.ButtonDisplay.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonDisplay.Location = New System.Drawing.Point(67, 618)
        Me.ButtonDisplay.Name = "ButtonDisplay"
        Me.ButtonDisplay.Size = New System.Drawing.Size(156, 39)
        Me.ButtonDisplay.TabIndex = 80
        Me.ButtonDisplay.Text = "Display Contacts"
        Me.ButtonDisplay.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.ButtonDisplay, "Display records in the grid.")
        Me.ButtonDisplay.UseVisualStyleBackColor = True
        '
        'ComboBox8
        '
        Me.ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox8.ForeColor = System.Drawing.Color.Black
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Location = New System.Drawing.Point(133, 299)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(113, 22)
        Me.ComboBox8.TabIndex = 92
        Me.ToolTip1.SetToolTip(Me.ComboBox8, "Choose the subgroup for this group.")
        '
        'ComboBox7
        '
        Me.ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox7.ForeColor = System.Drawing.Color.Black
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Location = New System.Drawing.Point(133, 257)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(113, 22)
        Me.ComboBox7.TabIndex = 93
        Me.ToolTip1.SetToolTip(Me.ComboBox7, "Choose the subgroup for this group.")
        '
        'ComboBox6
        '
        Me.ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox6.ForeColor = System.Drawing.Color.Black
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Location = New System.Drawing.Point(133, 216)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(113, 22)
        Me.ComboBox6.TabIndex = 94
        Me.ToolTip1.SetToolTip(Me.ComboBox6, "Choose the subgroup for this group.")
        '
        'ComboBox5
        '
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox5.ForeColor = System.Drawing.Color.Black
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Location = New System.Drawing.Point(133, 177)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(113, 22)
        Me.ComboBox5.TabIndex = 95
        Me.ToolTip1.SetToolTip(Me.ComboBox5, "Choose the subgroup for this group.")
        '
        'ComboBox4
        '
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox4.ForeColor = System.Drawing.Color.Black
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Location = New System.Drawing.Point(133, 139)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(113, 22)
        Me.ComboBox4.TabIndex = 87
        Me.ToolTip1.SetToolTip(Me.ComboBox4, "Choose the subgroup for this group.")
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox3.ForeColor = System.Drawing.Color.Black
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(133, 102)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(113, 22)
        Me.ComboBox3.TabIndex = 86
        Me.ToolTip1.SetToolTip(Me.ComboBox3, "Choose the subgroup for this group.")
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.ForeColor = System.Drawing.Color.Black
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(133, 24)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(113, 22)
        Me.ComboBox1.TabIndex = 84
        Me.ToolTip1.SetToolTip(Me.ComboBox1, "Choose the subgroup for this group.")
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox2.ForeColor = System.Drawing.Color.Black
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(133, 63)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(113, 22)
        Me.ComboBox2.TabIndex = 85
        Me.ToolTip1.SetToolTip(Me.ComboBox2, "Choose the subgroup for this group.")
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Location = New System.Drawing.Point(19, 46)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(215, 20)
        Me.TextBox1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.TextBox1, "Press ENTER to filter.")
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2})
        Me.ListView1.Location = New System.Drawing.Point(649, 734)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(58, 34)
        Me.ListView1.TabIndex = 72
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ComboBox8)
        Me.GroupBox1.Controls.Add(Me.ComboBox7)
        Me.GroupBox1.Controls.Add(Me.LabelGrp8)
        Me.GroupBox1.Controls.Add(Me.ComboBox6)
        Me.GroupBox1.Controls.Add(Me.ComboBox5)
        Me.GroupBox1.Controls.Add(Me.LabelGrp7)
        Me.GroupBox1.Controls.Add(Me.LabelGrp6)
        Me.GroupBox1.Controls.Add(Me.ComboBox4)
        Me.GroupBox1.Controls.Add(Me.LabelGrp5)
        Me.GroupBox1.Controls.Add(Me.LabelGrp4)
        Me.GroupBox1.Controls.Add(Me.LabelGrp1)
        Me.GroupBox1.Controls.Add(Me.LabelGrp2)
        Me.GroupBox1.Controls.Add(Me.LabelGrp3)
        Me.GroupBox1.Controls.Add(Me.ComboBox3)
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Controls.Add(Me.ComboBox2)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(25, 234)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(248, 339)
        Me.GroupBox1.TabIndex = 83
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Groups "
        '
        'LabelGrp8
        '
        Me.LabelGrp8.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp8.ForeColor = System.Drawing.Color.Black
        Me.LabelGrp8.Location = New System.Drawing.Point(4, 299)
        Me.LabelGrp8.Name = "LabelGrp8"
        Me.LabelGrp8.Size = New System.Drawing.Size(123, 22)
        Me.LabelGrp8.TabIndex = 91
        Me.LabelGrp8.Text = "LabelGrp8"
        Me.LabelGrp8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelGrp7
        '
        Me.LabelGrp7.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp7.ForeColor = System.Drawing.Color.Black
        Me.LabelGrp7.Location = New System.Drawing.Point(4, 257)
        Me.LabelGrp7.Name = "LabelGrp7"
        Me.LabelGrp7.Size = New System.Drawing.Size(123, 22)
        Me.LabelGrp7.TabIndex = 90
        Me.LabelGrp7.Text = "LabelGrp7"
        Me.LabelGrp7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelGrp6
        '
        Me.LabelGrp6.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp6.ForeColor = System.Drawing.Color.Black
        Me.LabelGrp6.Location = New System.Drawing.Point(4, 216)
        Me.LabelGrp6.Name = "LabelGrp6"
        Me.LabelGrp6.Size = New System.Drawing.Size(123, 22)
        Me.LabelGrp6.TabIndex = 89
        Me.LabelGrp6.Text = "LabelGrp6"
        Me.LabelGrp6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelGrp5
        '
        Me.LabelGrp5.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp5.ForeColor = System.Drawing.Color.Black
        Me.LabelGrp5.Location = New System.Drawing.Point(4, 177)
        Me.LabelGrp5.Name = "LabelGrp5"
        Me.LabelGrp5.Size = New System.Drawing.Size(123, 22)
        Me.LabelGrp5.TabIndex = 88
        Me.LabelGrp5.Text = "LabelGrp5"
        Me.LabelGrp5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelGrp4
        '
        Me.LabelGrp4.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp4.ForeColor = System.Drawing.Color.Black
        Me.LabelGrp4.Location = New System.Drawing.Point(4, 139)
        Me.LabelGrp4.Name = "LabelGrp4"
        Me.LabelGrp4.Size = New System.Drawing.Size(123, 22)
        Me.LabelGrp4.TabIndex = 83
        Me.LabelGrp4.Text = "LabelGrp4"
        Me.LabelGrp4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelGrp1
        '
        Me.LabelGrp1.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp1.ForeColor = System.Drawing.Color.Black
        Me.LabelGrp1.Location = New System.Drawing.Point(4, 24)
        Me.LabelGrp1.Name = "LabelGrp1"
        Me.LabelGrp1.Size = New System.Drawing.Size(123, 22)
        Me.LabelGrp1.TabIndex = 80
        Me.LabelGrp1.Text = "LabelGrp1"
        Me.LabelGrp1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelGrp2
        '
        Me.LabelGrp2.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp2.ForeColor = System.Drawing.Color.Black
        Me.LabelGrp2.Location = New System.Drawing.Point(4, 63)
        Me.LabelGrp2.Name = "LabelGrp2"
        Me.LabelGrp2.Size = New System.Drawing.Size(123, 22)
        Me.LabelGrp2.TabIndex = 81
        Me.LabelGrp2.Text = "LabelGrp2"
        Me.LabelGrp2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelGrp3
        '
        Me.LabelGrp3.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.LabelGrp3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGrp3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGrp3.ForeColor = System.Drawing.Color.Black
        Me.LabelGrp3.Location = New System.Drawing.Point(4, 102)
        Me.LabelGrp3.Name = "LabelGrp3"
        Me.LabelGrp3.Size = New System.Drawing.Size(123, 22)
        Me.LabelGrp3.TabIndex = 82
        Me.LabelGrp3.Text = "LabelGrp3"
        Me.LabelGrp3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.CheckBoxAutoComplete)
        Me.GroupBox2.Controls.Add(Me.chkCaseSensitive)
        Me.GroupBox2.Controls.Add(Me.TextBox1)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(25, 137)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(248, 75)
        Me.GroupBox2.TabIndex = 84
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Search All Criterias"
        '
        'CheckBoxAutoComplete
        '
        Me.CheckBoxAutoComplete.AutoSize = True
        Me.CheckBoxAutoComplete.Location = New System.Drawing.Point(126, 22)
        Me.CheckBoxAutoComplete.Name = "CheckBoxAutoComplete"
        Me.CheckBoxAutoComplete.Size = New System.Drawing.Size(109, 18)
        Me.CheckBoxAutoComplete.TabIndex = 2
        Me.CheckBoxAutoComplete.Text = "Auto Complete"
        Me.CheckBoxAutoComplete.UseVisualStyleBackColor = True
        '
        'chkCaseSensitive
        '
        Me.chkCaseSensitive.AutoSize = True
        Me.chkCaseSensitive.Location = New System.Drawing.Point(19, 22)
        Me.chkCaseSensitive.Name = "chkCaseSensitive"
        Me.chkCaseSensitive.Size = New System.Drawing.Size(108, 18)
        Me.chkCaseSensitive.TabIndex = 1
        Me.chkCaseSensitive.Text = "Case Sensitive"
        Me.chkCaseSensitive.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel3.Location = New System.Drawing.Point(25, 662)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(826, 13)
        Me.Panel3.TabIndex = 42
        '
        'FrmPhonebook
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(977, 676)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.CheckBoxDisplayAll)
        Me.Controls.Add(Me.ButtonDisplay)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.DataGridPhonebook)
        Me.Controls.Add(Me.LabelSMSlistcount)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ListViewSMSList)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.LabelCountRecords)
        Me.Controls.Add(Me.ToolStripPhonebook)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmPhonebook"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Phonebook"
        Me.ToolStripPhonebook.ResumeLayout(False)
        Me.ToolStripPhonebook.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.DataGridPhonebook, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
