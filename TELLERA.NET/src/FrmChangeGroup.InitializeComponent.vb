Partial Public Class FrmChangeGroup
    Inherits System.Windows.Forms.Form
    Implements IComparer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmChangeGroup))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSplitButtonTopGrid = New System.Windows.Forms.ToolStripSplitButton
        Me.FreeContactsToolStripMenuItemTop = New System.Windows.Forms.ToolStripMenuItem
        Me.Group1ToolStripMenuItemTop = New System.Windows.Forms.ToolStripMenuItem
        Me.Group2ToolStripMenuItemTop = New System.Windows.Forms.ToolStripMenuItem
        Me.Group3ToolStripMenuItemTop = New System.Windows.Forms.ToolStripMenuItem
        Me.Group4ToolStripMenuItemTop = New System.Windows.Forms.ToolStripMenuItem
        Me.Group5ToolStripMenuItemTop = New System.Windows.Forms.ToolStripMenuItem
        Me.Group6ToolStripMenuItemTop = New System.Windows.Forms.ToolStripMenuItem
        Me.Group7ToolStripMenuItemTop = New System.Windows.Forms.ToolStripMenuItem
        Me.Group8ToolStripMenuItemTop = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSplitButtonBottomGrid = New System.Windows.Forms.ToolStripSplitButton
        Me.FreeContactsToolStripMenuItemBottom = New System.Windows.Forms.ToolStripMenuItem
        Me.Group1ToolStripMenuItemBottom = New System.Windows.Forms.ToolStripMenuItem
        Me.Group2ToolStripMenuItemBottom = New System.Windows.Forms.ToolStripMenuItem
        Me.Group3ToolStripMenuItemBottom = New System.Windows.Forms.ToolStripMenuItem
        Me.Group4ToolStripMenuItemBottom = New System.Windows.Forms.ToolStripMenuItem
        Me.Group5ToolStripMenuItemBottom = New System.Windows.Forms.ToolStripMenuItem
        Me.Group6ToolStripMenuItemBottom = New System.Windows.Forms.ToolStripMenuItem
        Me.Group7ToolStripMenuItemBottom = New System.Windows.Forms.ToolStripMenuItem
        Me.Group8ToolStripMenuItemBottom = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonClearGridTop = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonClearGridBottom = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonExit = New System.Windows.Forms.ToolStripButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.UltraGrid2 = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.UltraGrid1 = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.LabelRecordsUltra1 = New System.Windows.Forms.Label
        Me.LabelRecordsUltra2 = New System.Windows.Forms.Label
        Me.TextBoxToUltra1 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TextBoxSelectFromUltra1 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TextBoxToUltra2 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TextBoxSelectFromUltra2 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.ToolStrip1.SuspendLayout()
        CType(Me.UltraGrid2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.ToolStripSplitButtonTopGrid, Me.ToolStripSeparator1, Me.ToolStripSplitButtonBottomGrid, Me.ToolStripSeparator3, Me.ToolStripButtonClearGridTop, Me.ToolStripSeparator4, Me.ToolStripButtonClearGridBottom, Me.ToolStripSeparator5, Me.ToolStripButtonExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(901, 51)
        Me.ToolStrip1.TabIndex = 73
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.AutoSize = False
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(20, 38)
        '
        'ToolStripSplitButtonTopGrid
        '
        Me.ToolStripSplitButtonTopGrid.AutoSize = False
        Me.ToolStripSplitButtonTopGrid.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FreeContactsToolStripMenuItemTop, Me.Group1ToolStripMenuItemTop, Me.Group2ToolStripMenuItemTop, Me.Group3ToolStripMenuItemTop, Me.Group4ToolStripMenuItemTop, Me.Group5ToolStripMenuItemTop, Me.Group6ToolStripMenuItemTop, Me.Group7ToolStripMenuItemTop, Me.Group8ToolStripMenuItemTop})
        Me.ToolStripSplitButtonTopGrid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripSplitButtonTopGrid.ForeColor = System.Drawing.Color.Black
        Me.ToolStripSplitButtonTopGrid.Image = CType(resources.GetObject("ToolStripSplitButtonTopGrid.Image"), System.Drawing.Image)
        Me.ToolStripSplitButtonTopGrid.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButtonTopGrid.Name = "ToolStripSplitButtonTopGrid"
        Me.ToolStripSplitButtonTopGrid.Size = New System.Drawing.Size(200, 35)
        Me.ToolStripSplitButtonTopGrid.Text = "Choose Top Grid Subgroup"
        '
        'FreeContactsToolStripMenuItemTop
        '
        Me.FreeContactsToolStripMenuItemTop.Name = "FreeContactsToolStripMenuItemTop"
        Me.FreeContactsToolStripMenuItemTop.Size = New System.Drawing.Size(152, 22)
        Me.FreeContactsToolStripMenuItemTop.Text = "Free Contacts"
        '
        'Group1ToolStripMenuItemTop
        '
        Me.Group1ToolStripMenuItemTop.Name = "Group1ToolStripMenuItemTop"
        Me.Group1ToolStripMenuItemTop.Size = New System.Drawing.Size(152, 22)
        Me.Group1ToolStripMenuItemTop.Text = "Group1"
        '
        'Group2ToolStripMenuItemTop
        '
        Me.Group2ToolStripMenuItemTop.Name = "Group2ToolStripMenuItemTop"
        Me.Group2ToolStripMenuItemTop.Size = New System.Drawing.Size(152, 22)
        Me.Group2ToolStripMenuItemTop.Text = "Group2"
        '
        'Group3ToolStripMenuItemTop
        '
        Me.Group3ToolStripMenuItemTop.Name = "Group3ToolStripMenuItemTop"
        Me.Group3ToolStripMenuItemTop.Size = New System.Drawing.Size(152, 22)
        Me.Group3ToolStripMenuItemTop.Text = "Group3"
        '
        'Group4ToolStripMenuItemTop
        '
        Me.Group4ToolStripMenuItemTop.Name = "Group4ToolStripMenuItemTop"
        Me.Group4ToolStripMenuItemTop.Size = New System.Drawing.Size(152, 22)
        Me.Group4ToolStripMenuItemTop.Text = "Group4"
        '
        'Group5ToolStripMenuItemTop
        '
        Me.Group5ToolStripMenuItemTop.Name = "Group5ToolStripMenuItemTop"
        Me.Group5ToolStripMenuItemTop.Size = New System.Drawing.Size(152, 22)
        Me.Group5ToolStripMenuItemTop.Text = "Group5"
        '
        'Group6ToolStripMenuItemTop
        '
        Me.Group6ToolStripMenuItemTop.Name = "Group6ToolStripMenuItemTop"
        Me.Group6ToolStripMenuItemTop.Size = New System.Drawing.Size(152, 22)
        Me.Group6ToolStripMenuItemTop.Text = "Group6"
        '
        'Group7ToolStripMenuItemTop
        '
        Me.Group7ToolStripMenuItemTop.Name = "Group7ToolStripMenuItemTop"
        Me.Group7ToolStripMenuItemTop.Size = New System.Drawing.Size(152, 22)
        Me.Group7ToolStripMenuItemTop.Text = "Group7"
        '
        'Group8ToolStripMenuItemTop
        '
        Me.Group8ToolStripMenuItemTop.Name = "Group8ToolStripMenuItemTop"
        Me.Group8ToolStripMenuItemTop.Size = New System.Drawing.Size(152, 22)
        Me.Group8ToolStripMenuItemTop.Text = "Group8"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.AutoSize = False
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(20, 38)
        '
        'ToolStripSplitButtonBottomGrid
        '
        Me.ToolStripSplitButtonBottomGrid.AutoSize = False
        Me.ToolStripSplitButtonBottomGrid.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FreeContactsToolStripMenuItemBottom, Me.Group1ToolStripMenuItemBottom, Me.Group2ToolStripMenuItemBottom, Me.Group3ToolStripMenuItemBottom, Me.Group4ToolStripMenuItemBottom, Me.Group5ToolStripMenuItemBottom, Me.Group6ToolStripMenuItemBottom, Me.Group7ToolStripMenuItemBottom, Me.Group8ToolStripMenuItemBottom})
        Me.ToolStripSplitButtonBottomGrid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripSplitButtonBottomGrid.ForeColor = System.Drawing.Color.Black
        Me.ToolStripSplitButtonBottomGrid.Image = CType(resources.GetObject("ToolStripSplitButtonBottomGrid.Image"), System.Drawing.Image)
        Me.ToolStripSplitButtonBottomGrid.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButtonBottomGrid.Name = "ToolStripSplitButtonBottomGrid"
        Me.ToolStripSplitButtonBottomGrid.Size = New System.Drawing.Size(220, 35)
        Me.ToolStripSplitButtonBottomGrid.Text = "Choose Bottom Grid Subgroup"
        '
        'FreeContactsToolStripMenuItemBottom
        '
        Me.FreeContactsToolStripMenuItemBottom.Name = "FreeContactsToolStripMenuItemBottom"
        Me.FreeContactsToolStripMenuItemBottom.Size = New System.Drawing.Size(152, 22)
        Me.FreeContactsToolStripMenuItemBottom.Text = "Free Contacts"
        '
        'Group1ToolStripMenuItemBottom
        '
        Me.Group1ToolStripMenuItemBottom.Name = "Group1ToolStripMenuItemBottom"
        Me.Group1ToolStripMenuItemBottom.Size = New System.Drawing.Size(152, 22)
        Me.Group1ToolStripMenuItemBottom.Text = "Group1"
        '
        'Group2ToolStripMenuItemBottom
        '
        Me.Group2ToolStripMenuItemBottom.Name = "Group2ToolStripMenuItemBottom"
        Me.Group2ToolStripMenuItemBottom.Size = New System.Drawing.Size(152, 22)
        Me.Group2ToolStripMenuItemBottom.Text = "Group2"
        '
        'Group3ToolStripMenuItemBottom
        '
        Me.Group3ToolStripMenuItemBottom.Name = "Group3ToolStripMenuItemBottom"
        Me.Group3ToolStripMenuItemBottom.Size = New System.Drawing.Size(152, 22)
        Me.Group3ToolStripMenuItemBottom.Text = "Group3"
        '
        'Group4ToolStripMenuItemBottom
        '
        Me.Group4ToolStripMenuItemBottom.Name = "Group4ToolStripMenuItemBottom"
        Me.Group4ToolStripMenuItemBottom.Size = New System.Drawing.Size(152, 22)
        Me.Group4ToolStripMenuItemBottom.Text = "Group4"
        '
        'Group5ToolStripMenuItemBottom
        '
        Me.Group5ToolStripMenuItemBottom.Name = "Group5ToolStripMenuItemBottom"
        Me.Group5ToolStripMenuItemBottom.Size = New System.Drawing.Size(152, 22)
        Me.Group5ToolStripMenuItemBottom.Text = "Group5"
        '
        'Group6ToolStripMenuItemBottom
        '
        Me.Group6ToolStripMenuItemBottom.Name = "Group6ToolStripMenuItemBottom"
        Me.Group6ToolStripMenuItemBottom.Size = New System.Drawing.Size(152, 22)
        Me.Group6ToolStripMenuItemBottom.Text = "Group6"
        '
        'Group7ToolStripMenuItemBottom
        '
        Me.Group7ToolStripMenuItemBottom.Name = "Group7ToolStripMenuItemBottom"
        Me.Group7ToolStripMenuItemBottom.Size = New System.Drawing.Size(152, 22)
        Me.Group7ToolStripMenuItemBottom.Text = "Group7"
        '
        'Group8ToolStripMenuItemBottom
        '
        Me.Group8ToolStripMenuItemBottom.Name = "Group8ToolStripMenuItemBottom"
        Me.Group8ToolStripMenuItemBottom.Size = New System.Drawing.Size(152, 22)
        Me.Group8ToolStripMenuItemBottom.Text = "Group8"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.AutoSize = False
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(18, 38)
        '
        'ToolStripButtonClearGridTop
        '
        Me.ToolStripButtonClearGridTop.AutoSize = False
        Me.ToolStripButtonClearGridTop.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonClearGridTop.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButtonClearGridTop.Image = CType(resources.GetObject("ToolStripButtonClearGridTop.Image"), System.Drawing.Image)
        Me.ToolStripButtonClearGridTop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonClearGridTop.Name = "ToolStripButtonClearGridTop"
        Me.ToolStripButtonClearGridTop.Size = New System.Drawing.Size(110, 35)
        Me.ToolStripButtonClearGridTop.Text = "Clear Top Grid"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.AutoSize = False
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(15, 38)
        '
        'ToolStripButtonClearGridBottom
        '
        Me.ToolStripButtonClearGridBottom.AutoSize = False
        Me.ToolStripButtonClearGridBottom.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonClearGridBottom.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButtonClearGridBottom.Image = CType(resources.GetObject("ToolStripButtonClearGridBottom.Image"), System.Drawing.Image)
        Me.ToolStripButtonClearGridBottom.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonClearGridBottom.Name = "ToolStripButtonClearGridBottom"
        Me.ToolStripButtonClearGridBottom.Size = New System.Drawing.Size(130, 35)
        Me.ToolStripButtonClearGridBottom.Text = "Clear Bottom Grid"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.AutoSize = False
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(15, 38)
        '
        'ToolStripButtonExit
        '
        Me.ToolStripButtonExit.AutoSize = False
        Me.ToolStripButtonExit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonExit.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButtonExit.Image = CType(resources.GetObject("ToolStripButtonExit.Image"), System.Drawing.Image)
        Me.ToolStripButtonExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonExit.Name = "ToolStripButtonExit"
        Me.ToolStripButtonExit.Size = New System.Drawing.Size(60, 35)
        Me.ToolStripButtonExit.Text = "Exit"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(3, 54)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(16, 538)
        Me.Panel1.TabIndex = 74
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Location = New System.Drawing.Point(882, 54)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(16, 538)
        Me.Panel2.TabIndex = 75
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Location = New System.Drawing.Point(22, 315)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(857, 15)
        Me.Panel3.TabIndex = 76
        '
        'UltraGrid2
        '
        Me.UltraGrid2.AllowDrop = True
        Appearance1.BackColor = System.Drawing.SystemColors.Window
        Appearance1.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.UltraGrid2.DisplayLayout.Appearance = Appearance1
        Me.UltraGrid2.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.UltraGrid2.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance2.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance2.BorderColor = System.Drawing.SystemColors.Window
        Me.UltraGrid2.DisplayLayout.GroupByBox.Appearance = Appearance2
        Appearance3.ForeColor = System.Drawing.SystemColors.GrayText
        Me.UltraGrid2.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance3
        Me.UltraGrid2.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance4.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance4.BackColor2 = System.Drawing.SystemColors.Control
        Appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance4.ForeColor = System.Drawing.SystemColors.GrayText
        Me.UltraGrid2.DisplayLayout.GroupByBox.PromptAppearance = Appearance4
        Me.UltraGrid2.DisplayLayout.MaxColScrollRegions = 1
        Me.UltraGrid2.DisplayLayout.MaxRowScrollRegions = 1
        Appearance5.BackColor = System.Drawing.Color.White
        Appearance5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UltraGrid2.DisplayLayout.Override.ActiveCellAppearance = Appearance5
        Appearance6.BackColor = System.Drawing.Color.LightGray
        Appearance6.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.UltraGrid2.DisplayLayout.Override.ActiveRowAppearance = Appearance6
        Me.UltraGrid2.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraGrid2.DisplayLayout.Override.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraGrid2.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraGrid2.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.UltraGrid2.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance7.BackColor = System.Drawing.SystemColors.Window
        Me.UltraGrid2.DisplayLayout.Override.CardAreaAppearance = Appearance7
        Appearance8.BackColor = System.Drawing.Color.White
        Appearance8.BorderColor = System.Drawing.Color.Silver
        Appearance8.TextTrimming = Infragistics.Win.TextTrimming.Word
        Me.UltraGrid2.DisplayLayout.Override.CellAppearance = Appearance8
        Me.UltraGrid2.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.UltraGrid2.DisplayLayout.Override.CellPadding = 0
        Me.UltraGrid2.DisplayLayout.Override.FilterClearButtonLocation = Infragistics.Win.UltraWinGrid.FilterClearButtonLocation.RowAndCell
        Me.UltraGrid2.DisplayLayout.Override.FilterEvaluationTrigger = Infragistics.Win.UltraWinGrid.FilterEvaluationTrigger.OnCellValueChange
        Me.UltraGrid2.DisplayLayout.Override.FilterOperatorLocation = Infragistics.Win.UltraWinGrid.FilterOperatorLocation.WithOperand
        Me.UltraGrid2.DisplayLayout.Override.FilterUIType = Infragistics.Win.UltraWinGrid.FilterUIType.FilterRow
        Appearance9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Appearance9.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UltraGrid2.DisplayLayout.Override.FixedRowAppearance = Appearance9
        Me.UltraGrid2.DisplayLayout.Override.FixedRowIndicator = Infragistics.Win.UltraWinGrid.FixedRowIndicator.Button
        Appearance10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UltraGrid2.DisplayLayout.Override.FixedRowSelectorAppearance = Appearance10
        Me.UltraGrid2.DisplayLayout.Override.FixedRowSortOrder = Infragistics.Win.UltraWinGrid.FixedRowSortOrder.Sorted
        Appearance11.BackColor = System.Drawing.SystemColors.Control
        Appearance11.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance11.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance11.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance11.BorderColor = System.Drawing.SystemColors.Window
        Me.UltraGrid2.DisplayLayout.Override.GroupByRowAppearance = Appearance11
        Appearance12.TextHAlignAsString = "Left"
        Me.UltraGrid2.DisplayLayout.Override.HeaderAppearance = Appearance12
        Me.UltraGrid2.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.UltraGrid2.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance13.BackColor = System.Drawing.SystemColors.Window
        Appearance13.BorderColor = System.Drawing.Color.Silver
        Me.UltraGrid2.DisplayLayout.Override.RowAppearance = Appearance13
        Me.UltraGrid2.DisplayLayout.Override.RowFilterAction = Infragistics.Win.UltraWinGrid.RowFilterAction.HideFilteredOutRows
        Me.UltraGrid2.DisplayLayout.Override.RowFilterMode = Infragistics.Win.UltraWinGrid.RowFilterMode.AllRowsInBand
        Me.UltraGrid2.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.ColumnChooserButton
        Me.UltraGrid2.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Appearance14.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.UltraGrid2.DisplayLayout.Override.SelectedCellAppearance = Appearance14
        Appearance23.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Appearance23.BorderColor = System.Drawing.Color.Black
        Me.UltraGrid2.DisplayLayout.Override.SelectedRowAppearance = Appearance23
        Me.UltraGrid2.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.UltraGrid2.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.SingleAutoDrag
        Me.UltraGrid2.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.SingleAutoDrag
        Appearance24.BackColor = System.Drawing.SystemColors.ControlLight
        Me.UltraGrid2.DisplayLayout.Override.TemplateAddRowAppearance = Appearance24
        Me.UltraGrid2.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
        Me.UltraGrid2.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.UltraGrid2.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.UltraGrid2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraGrid2.Location = New System.Drawing.Point(22, 351)
        Me.UltraGrid2.Name = "UltraGrid2"
        Me.UltraGrid2.Size = New System.Drawing.Size(856, 241)
        Me.UltraGrid2.TabIndex = 77
        Me.UltraGrid2.Text = "UltraGrid1"
        '
        'UltraGrid1
        '
        Me.UltraGrid1.AllowDrop = True
        Appearance25.BackColor = System.Drawing.SystemColors.Window
        Appearance25.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.UltraGrid1.DisplayLayout.Appearance = Appearance25
        Me.UltraGrid1.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.UltraGrid1.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance26.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance26.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance26.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance26.BorderColor = System.Drawing.SystemColors.Window
        Me.UltraGrid1.DisplayLayout.GroupByBox.Appearance = Appearance26
        Appearance27.ForeColor = System.Drawing.SystemColors.GrayText
        Me.UltraGrid1.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance27
        Me.UltraGrid1.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance28.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance28.BackColor2 = System.Drawing.SystemColors.Control
        Appearance28.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance28.ForeColor = System.Drawing.SystemColors.GrayText
        Me.UltraGrid1.DisplayLayout.GroupByBox.PromptAppearance = Appearance28
        Me.UltraGrid1.DisplayLayout.MaxColScrollRegions = 1
        Me.UltraGrid1.DisplayLayout.MaxRowScrollRegions = 1
        Appearance29.BackColor = System.Drawing.Color.White
        Appearance29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UltraGrid1.DisplayLayout.Override.ActiveCellAppearance = Appearance29
        Appearance30.BackColor = System.Drawing.Color.LightGray
        Appearance30.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.UltraGrid1.DisplayLayout.Override.ActiveRowAppearance = Appearance30
        Me.UltraGrid1.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraGrid1.DisplayLayout.Override.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraGrid1.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraGrid1.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.UltraGrid1.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance31.BackColor = System.Drawing.SystemColors.Window
        Me.UltraGrid1.DisplayLayout.Override.CardAreaAppearance = Appearance31
        Appearance32.BackColor = System.Drawing.Color.White
        Appearance32.BorderColor = System.Drawing.Color.Silver
        Appearance32.TextTrimming = Infragistics.Win.TextTrimming.Word
        Me.UltraGrid1.DisplayLayout.Override.CellAppearance = Appearance32
        Me.UltraGrid1.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.UltraGrid1.DisplayLayout.Override.CellPadding = 0
        Me.UltraGrid1.DisplayLayout.Override.FilterClearButtonLocation = Infragistics.Win.UltraWinGrid.FilterClearButtonLocation.RowAndCell
        Me.UltraGrid1.DisplayLayout.Override.FilterEvaluationTrigger = Infragistics.Win.UltraWinGrid.FilterEvaluationTrigger.OnCellValueChange
        Me.UltraGrid1.DisplayLayout.Override.FilterOperatorLocation = Infragistics.Win.UltraWinGrid.FilterOperatorLocation.WithOperand
        Me.UltraGrid1.DisplayLayout.Override.FilterUIType = Infragistics.Win.UltraWinGrid.FilterUIType.FilterRow
        Appearance33.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Appearance33.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UltraGrid1.DisplayLayout.Override.FixedRowAppearance = Appearance33
        Me.UltraGrid1.DisplayLayout.Override.FixedRowIndicator = Infragistics.Win.UltraWinGrid.FixedRowIndicator.Button
        Appearance34.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UltraGrid1.DisplayLayout.Override.FixedRowSelectorAppearance = Appearance34
        Me.UltraGrid1.DisplayLayout.Override.FixedRowSortOrder = Infragistics.Win.UltraWinGrid.FixedRowSortOrder.Sorted
        Appearance35.BackColor = System.Drawing.SystemColors.Control
        Appearance35.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance35.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance35.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance35.BorderColor = System.Drawing.SystemColors.Window
        Me.UltraGrid1.DisplayLayout.Override.GroupByRowAppearance = Appearance35
        Appearance36.TextHAlignAsString = "Left"
        Me.UltraGrid1.DisplayLayout.Override.HeaderAppearance = Appearance36
        Me.UltraGrid1.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.UltraGrid1.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance37.BackColor = System.Drawing.SystemColors.Window
        Appearance37.BorderColor = System.Drawing.Color.Silver
        Me.UltraGrid1.DisplayLayout.Override.RowAppearance = Appearance37
        Me.UltraGrid1.DisplayLayout.Override.RowFilterAction = Infragistics.Win.UltraWinGrid.RowFilterAction.HideFilteredOutRows
        Me.UltraGrid1.DisplayLayout.Override.RowFilterMode = Infragistics.Win.UltraWinGrid.RowFilterMode.AllRowsInBand
        Me.UltraGrid1.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.ColumnChooserButton
        Me.UltraGrid1.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Appearance38.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.UltraGrid1.DisplayLayout.Override.SelectedCellAppearance = Appearance38
        Appearance39.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Appearance39.BorderColor = System.Drawing.Color.Black
        Me.UltraGrid1.DisplayLayout.Override.SelectedRowAppearance = Appearance39
        Me.UltraGrid1.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.UltraGrid1.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.SingleAutoDrag
        Me.UltraGrid1.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.SingleAutoDrag
        Appearance40.BackColor = System.Drawing.SystemColors.ControlLight
        Me.UltraGrid1.DisplayLayout.Override.TemplateAddRowAppearance = Appearance40
        Me.UltraGrid1.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
        Me.UltraGrid1.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.UltraGrid1.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.UltraGrid1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraGrid1.Location = New System.Drawing.Point(22, 72)
        Me.UltraGrid1.Name = "UltraGrid1"
        Me.UltraGrid1.Size = New System.Drawing.Size(856, 237)
        Me.UltraGrid1.TabIndex = 78
        Me.UltraGrid1.Text = "UltraGrid1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(103, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(2, 16)
        Me.Label2.TabIndex = 83
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(26, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(2, 16)
        Me.Label1.TabIndex = 84
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(25, 333)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(2, 16)
        Me.Label3.TabIndex = 85
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(103, 333)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(2, 16)
        Me.Label4.TabIndex = 86
        '
        'LabelRecordsUltra1
        '
        Me.LabelRecordsUltra1.AutoSize = True
        Me.LabelRecordsUltra1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRecordsUltra1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LabelRecordsUltra1.Location = New System.Drawing.Point(316, 55)
        Me.LabelRecordsUltra1.Name = "LabelRecordsUltra1"
        Me.LabelRecordsUltra1.Size = New System.Drawing.Size(10, 14)
        Me.LabelRecordsUltra1.TabIndex = 87
        Me.LabelRecordsUltra1.Text = "|"
        '
        'LabelRecordsUltra2
        '
        Me.LabelRecordsUltra2.AutoSize = True
        Me.LabelRecordsUltra2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRecordsUltra2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LabelRecordsUltra2.Location = New System.Drawing.Point(316, 334)
        Me.LabelRecordsUltra2.Name = "LabelRecordsUltra2"
        Me.LabelRecordsUltra2.Size = New System.Drawing.Size(10, 14)
        Me.LabelRecordsUltra2.TabIndex = 88
        Me.LabelRecordsUltra2.Text = "|"
        '
        'TextBoxToUltra1
        '
        Me.TextBoxToUltra1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxToUltra1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxToUltra1.Location = New System.Drawing.Point(794, 52)
        Me.TextBoxToUltra1.Name = "TextBoxToUltra1"
        Me.TextBoxToUltra1.Size = New System.Drawing.Size(82, 20)
        Me.TextBoxToUltra1.TabIndex = 92
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(770, 54)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(23, 14)
        Me.Label5.TabIndex = 91
        Me.Label5.Text = "To:"
        '
        'TextBoxSelectFromUltra1
        '
        Me.TextBoxSelectFromUltra1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSelectFromUltra1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxSelectFromUltra1.Location = New System.Drawing.Point(665, 52)
        Me.TextBoxSelectFromUltra1.Name = "TextBoxSelectFromUltra1"
        Me.TextBoxSelectFromUltra1.Size = New System.Drawing.Size(82, 20)
        Me.TextBoxSelectFromUltra1.TabIndex = 90
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(591, 54)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(74, 14)
        Me.Label6.TabIndex = 89
        Me.Label6.Text = "Select from:"
        '
        'TextBoxToUltra2
        '
        Me.TextBoxToUltra2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxToUltra2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxToUltra2.Location = New System.Drawing.Point(797, 331)
        Me.TextBoxToUltra2.Name = "TextBoxToUltra2"
        Me.TextBoxToUltra2.Size = New System.Drawing.Size(82, 20)
        Me.TextBoxToUltra2.TabIndex = 96
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(770, 333)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(23, 14)
        Me.Label7.TabIndex = 95
        Me.Label7.Text = "To:"
        '
        'TextBoxSelectFromUltra2
        '
        Me.TextBoxSelectFromUltra2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSelectFromUltra2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxSelectFromUltra2.Location = New System.Drawing.Point(665, 331)
        Me.TextBoxSelectFromUltra2.Name = "TextBoxSelectFromUltra2"
        Me.TextBoxSelectFromUltra2.Size = New System.Drawing.Size(82, 20)
        Me.TextBoxSelectFromUltra2.TabIndex = 94
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(591, 333)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(74, 14)
        Me.Label8.TabIndex = 93
        Me.Label8.Text = "Select from:"
        '
        'FrmChangeGroup
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(901, 596)
        Me.Controls.Add(Me.TextBoxToUltra2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBoxSelectFromUltra2)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TextBoxToUltra1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBoxSelectFromUltra1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.LabelRecordsUltra2)
        Me.Controls.Add(Me.LabelRecordsUltra1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.UltraGrid1)
        Me.Controls.Add(Me.UltraGrid2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmChangeGroup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Drag n Drop between Groups"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.UltraGrid2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
