Partial Class FrmTemplate

    'The designer part of FrmTemplate, the template message wizard: name and variables, message,
    'links of the variables to their sources, schedule. Each step is a page whose tab the Next and
    'Back buttons show and hide. The compiler-made constructor calls this (DesignerGenerated);
    'handlers are joined by the Handles clauses in the code files.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim hours As Object() = {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"}
        Dim minutes As Object() = {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59"}
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UltraTabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.page1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.Label = New System.Windows.Forms.Label()
        Me.TextBoxMessageName = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ComboBoxSenderID = New System.Windows.Forms.ComboBox()
        Me.GroupBoxVariables = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxVarName = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBoxMaxLenght = New System.Windows.Forms.TextBox()
        Me.ButtonAdd = New System.Windows.Forms.Button()
        Me.ButtonClear = New System.Windows.Forms.Button()
        Me.ListViewVariables = New System.Windows.Forms.ListView()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.page2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ListViewChooseVar = New System.Windows.Forms.ListView()
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxMessage = New System.Windows.Forms.TextBox()
        Me.LabelCountMsgLength = New System.Windows.Forms.Label()
        Me.LabelLong = New System.Windows.Forms.Label()
        Me.RadioButtonLatin = New System.Windows.Forms.RadioButton()
        Me.RadioButtonArabic = New System.Windows.Forms.RadioButton()
        Me.CheckBoxFlash = New System.Windows.Forms.CheckBox()
        Me.page3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ListViewLinkVar = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ButtonClearList = New System.Windows.Forms.Button()
        Me.ChkSchedule = New System.Windows.Forms.CheckBox()
        Me.PanelDB = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.RadioButtonText = New System.Windows.Forms.RadioButton()
        Me.RadioButtonExcel = New System.Windows.Forms.RadioButton()
        Me.RadioButtonAccess = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSQL = New System.Windows.Forms.RadioButton()
        Me.RadioButtonOracle = New System.Windows.Forms.RadioButton()
        Me.RadioButtonODBC = New System.Windows.Forms.RadioButton()
        Me.PageTrigger = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.Panelsingle = New System.Windows.Forms.Panel()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.DTPicker = New System.Windows.Forms.DateTimePicker()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.ComboHour = New System.Windows.Forms.ComboBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.ComboMin = New System.Windows.Forms.ComboBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.DtPickerOnceDate = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ButtonBack = New System.Windows.Forms.Button()
        Me.ButtonNext = New System.Windows.Forms.Button()
        Me.ButtonFinish = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.UltraTabControl1.SuspendLayout()
        Me.page1.SuspendLayout()
        Me.GroupBoxVariables.SuspendLayout()
        Me.page2.SuspendLayout()
        Me.page3.SuspendLayout()
        Me.PanelDB.SuspendLayout()
        Me.PageTrigger.SuspendLayout()
        Me.Panelsingle.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1: the title band
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(12, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(616, 30)
        Me.Label1.Text = "Template Message Wizard"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UltraTabControl1: one page per step
        '
        Me.UltraTabControl1.Controls.Add(Me.page1)
        Me.UltraTabControl1.Controls.Add(Me.page2)
        Me.UltraTabControl1.Controls.Add(Me.page3)
        Me.UltraTabControl1.Controls.Add(Me.PageTrigger)
        Me.UltraTabControl1.Location = New System.Drawing.Point(12, 48)
        Me.UltraTabControl1.Name = "UltraTabControl1"
        Me.UltraTabControl1.Size = New System.Drawing.Size(616, 370)
        Me.UltraTabControl1.TabIndex = 0
        '
        'page1: the message name, the sender and the variables with their maximum lengths
        '
        Me.page1.Controls.Add(Me.Label)
        Me.page1.Controls.Add(Me.TextBoxMessageName)
        Me.page1.Controls.Add(Me.Label9)
        Me.page1.Controls.Add(Me.ComboBoxSenderID)
        Me.page1.Controls.Add(Me.GroupBoxVariables)
        Me.page1.Name = "page1"
        Me.page1.Text = "Name and variables"
        Me.Label.AutoSize = True
        Me.Label.Location = New System.Drawing.Point(10, 15)
        Me.Label.Name = "Label"
        Me.Label.Text = "Message name:"
        Me.TextBoxMessageName.Location = New System.Drawing.Point(130, 12)
        Me.TextBoxMessageName.Name = "TextBoxMessageName"
        Me.TextBoxMessageName.Size = New System.Drawing.Size(200, 20)
        Me.TextBoxMessageName.TabIndex = 0
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 45)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Sender ID:"
        Me.ComboBoxSenderID.Location = New System.Drawing.Point(130, 42)
        Me.ComboBoxSenderID.Name = "ComboBoxSenderID"
        Me.ComboBoxSenderID.Size = New System.Drawing.Size(200, 21)
        Me.ComboBoxSenderID.TabIndex = 1
        Me.GroupBoxVariables.Controls.Add(Me.Label5)
        Me.GroupBoxVariables.Controls.Add(Me.TextBoxVarName)
        Me.GroupBoxVariables.Controls.Add(Me.Label8)
        Me.GroupBoxVariables.Controls.Add(Me.TextBoxMaxLenght)
        Me.GroupBoxVariables.Controls.Add(Me.ButtonAdd)
        Me.GroupBoxVariables.Controls.Add(Me.ButtonClear)
        Me.GroupBoxVariables.Controls.Add(Me.ListViewVariables)
        Me.GroupBoxVariables.Location = New System.Drawing.Point(10, 75)
        Me.GroupBoxVariables.Name = "GroupBoxVariables"
        Me.GroupBoxVariables.Size = New System.Drawing.Size(586, 255)
        Me.GroupBoxVariables.TabIndex = 2
        Me.GroupBoxVariables.TabStop = False
        Me.GroupBoxVariables.Text = "Variables"
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Variable name:"
        Me.TextBoxVarName.Location = New System.Drawing.Point(100, 22)
        Me.TextBoxVarName.Name = "TextBoxVarName"
        Me.TextBoxVarName.Size = New System.Drawing.Size(150, 20)
        Me.TextBoxVarName.TabIndex = 0
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(260, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Max length:"
        Me.TextBoxMaxLenght.Location = New System.Drawing.Point(335, 22)
        Me.TextBoxMaxLenght.Name = "TextBoxMaxLenght"
        Me.TextBoxMaxLenght.Size = New System.Drawing.Size(60, 20)
        Me.TextBoxMaxLenght.TabIndex = 1
        Me.ButtonAdd.Location = New System.Drawing.Point(410, 20)
        Me.ButtonAdd.Name = "ButtonAdd"
        Me.ButtonAdd.Size = New System.Drawing.Size(75, 23)
        Me.ButtonAdd.TabIndex = 2
        Me.ButtonAdd.Text = "Add"
        Me.ButtonClear.Location = New System.Drawing.Point(495, 20)
        Me.ButtonClear.Name = "ButtonClear"
        Me.ButtonClear.Size = New System.Drawing.Size(75, 23)
        Me.ButtonClear.TabIndex = 3
        Me.ButtonClear.Text = "Remove"
        Me.ListViewVariables.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7})
        Me.ListViewVariables.FullRowSelect = True
        Me.ListViewVariables.HideSelection = False
        Me.ListViewVariables.Location = New System.Drawing.Point(10, 55)
        Me.ListViewVariables.Name = "ListViewVariables"
        Me.ListViewVariables.Size = New System.Drawing.Size(560, 188)
        Me.ListViewVariables.TabIndex = 4
        Me.ListViewVariables.UseCompatibleStateImageBehavior = False
        Me.ListViewVariables.View = System.Windows.Forms.View.Details
        Me.ColumnHeader7.Text = "Length;[Variable]"
        Me.ColumnHeader7.Width = 300
        '
        'page2: the message text; a click on a variable inserts it
        '
        Me.page2.Controls.Add(Me.Label3)
        Me.page2.Controls.Add(Me.ListViewChooseVar)
        Me.page2.Controls.Add(Me.Label6)
        Me.page2.Controls.Add(Me.TextBoxMessage)
        Me.page2.Controls.Add(Me.LabelCountMsgLength)
        Me.page2.Controls.Add(Me.LabelLong)
        Me.page2.Controls.Add(Me.RadioButtonLatin)
        Me.page2.Controls.Add(Me.RadioButtonArabic)
        Me.page2.Controls.Add(Me.CheckBoxFlash)
        Me.page2.Name = "page2"
        Me.page2.Text = "Message"
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Variables (click to insert):"
        Me.ListViewChooseVar.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader8})
        Me.ListViewChooseVar.FullRowSelect = True
        Me.ListViewChooseVar.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewChooseVar.HideSelection = False
        Me.ListViewChooseVar.Location = New System.Drawing.Point(10, 32)
        Me.ListViewChooseVar.Name = "ListViewChooseVar"
        Me.ListViewChooseVar.Size = New System.Drawing.Size(180, 290)
        Me.ListViewChooseVar.TabIndex = 0
        Me.ListViewChooseVar.UseCompatibleStateImageBehavior = False
        Me.ListViewChooseVar.View = System.Windows.Forms.View.Details
        Me.ColumnHeader8.Width = 170
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(200, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Message:"
        Me.TextBoxMessage.Location = New System.Drawing.Point(200, 32)
        Me.TextBoxMessage.Multiline = True
        Me.TextBoxMessage.Name = "TextBoxMessage"
        Me.TextBoxMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxMessage.Size = New System.Drawing.Size(396, 200)
        Me.TextBoxMessage.TabIndex = 1
        Me.LabelCountMsgLength.AutoSize = True
        Me.LabelCountMsgLength.Location = New System.Drawing.Point(200, 238)
        Me.LabelCountMsgLength.Name = "LabelCountMsgLength"
        Me.LabelLong.AutoSize = True
        Me.LabelLong.Location = New System.Drawing.Point(480, 238)
        Me.LabelLong.Name = "LabelLong"
        Me.LabelLong.Text = "1 Units"
        Me.LabelLong.Visible = False
        Me.RadioButtonLatin.Checked = True
        Me.RadioButtonLatin.Location = New System.Drawing.Point(200, 262)
        Me.RadioButtonLatin.Name = "RadioButtonLatin"
        Me.RadioButtonLatin.Size = New System.Drawing.Size(65, 20)
        Me.RadioButtonLatin.TabIndex = 2
        Me.RadioButtonLatin.TabStop = True
        Me.RadioButtonLatin.Text = "Latin"
        Me.RadioButtonArabic.Location = New System.Drawing.Point(280, 262)
        Me.RadioButtonArabic.Name = "RadioButtonArabic"
        Me.RadioButtonArabic.Size = New System.Drawing.Size(75, 20)
        Me.RadioButtonArabic.TabIndex = 3
        Me.RadioButtonArabic.Text = "Arabic"
        Me.CheckBoxFlash.Location = New System.Drawing.Point(370, 262)
        Me.CheckBoxFlash.Name = "CheckBoxFlash"
        Me.CheckBoxFlash.Size = New System.Drawing.Size(70, 20)
        Me.CheckBoxFlash.TabIndex = 4
        Me.CheckBoxFlash.Text = "Flash"
        '
        'page3: where each variable's values come from (sub-items Source, Connection, Command,
        'LinkField); a click on a variable shows the source choice
        '
        Me.page3.Controls.Add(Me.PanelDB)
        Me.page3.Controls.Add(Me.Label4)
        Me.page3.Controls.Add(Me.ListViewLinkVar)
        Me.page3.Controls.Add(Me.ButtonClearList)
        Me.page3.Controls.Add(Me.ChkSchedule)
        Me.page3.Name = "page3"
        Me.page3.Text = "Link variables"
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Click a variable, then choose where its values come from:"
        Me.ListViewLinkVar.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.ListViewLinkVar.FullRowSelect = True
        Me.ListViewLinkVar.HideSelection = False
        Me.ListViewLinkVar.Location = New System.Drawing.Point(10, 32)
        Me.ListViewLinkVar.Name = "ListViewLinkVar"
        Me.ListViewLinkVar.Size = New System.Drawing.Size(586, 240)
        Me.ListViewLinkVar.TabIndex = 0
        Me.ListViewLinkVar.UseCompatibleStateImageBehavior = False
        Me.ListViewLinkVar.View = System.Windows.Forms.View.Details
        Me.ColumnHeader1.Text = "Variable"
        Me.ColumnHeader1.Width = 130
        Me.ColumnHeader2.Text = "Source"
        Me.ColumnHeader2.Width = 70
        Me.ColumnHeader3.Text = "Connection"
        Me.ColumnHeader3.Width = 170
        Me.ColumnHeader4.Text = "Command"
        Me.ColumnHeader4.Width = 120
        Me.ColumnHeader5.Text = "Link Field"
        Me.ColumnHeader5.Width = 90
        Me.ButtonClearList.Location = New System.Drawing.Point(10, 282)
        Me.ButtonClearList.Name = "ButtonClearList"
        Me.ButtonClearList.Size = New System.Drawing.Size(90, 23)
        Me.ButtonClearList.TabIndex = 1
        Me.ButtonClearList.Text = "Reset List"
        Me.ChkSchedule.Location = New System.Drawing.Point(120, 286)
        Me.ChkSchedule.Name = "ChkSchedule"
        Me.ChkSchedule.Size = New System.Drawing.Size(200, 20)
        Me.ChkSchedule.TabIndex = 2
        Me.ChkSchedule.Text = "Schedule the message"
        Me.PanelDB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelDB.Controls.Add(Me.Label7)
        Me.PanelDB.Controls.Add(Me.RadioButtonText)
        Me.PanelDB.Controls.Add(Me.RadioButtonExcel)
        Me.PanelDB.Controls.Add(Me.RadioButtonAccess)
        Me.PanelDB.Controls.Add(Me.RadioButtonSQL)
        Me.PanelDB.Controls.Add(Me.RadioButtonOracle)
        Me.PanelDB.Controls.Add(Me.RadioButtonODBC)
        Me.PanelDB.Location = New System.Drawing.Point(356, 182)
        Me.PanelDB.Name = "PanelDB"
        Me.PanelDB.Size = New System.Drawing.Size(240, 120)
        Me.PanelDB.TabIndex = 3
        Me.PanelDB.Visible = False
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Source of the values:"
        Me.RadioButtonText.Location = New System.Drawing.Point(10, 28)
        Me.RadioButtonText.Name = "RadioButtonText"
        Me.RadioButtonText.Size = New System.Drawing.Size(100, 20)
        Me.RadioButtonText.TabIndex = 0
        Me.RadioButtonText.Text = "Text file"
        Me.RadioButtonExcel.Location = New System.Drawing.Point(120, 28)
        Me.RadioButtonExcel.Name = "RadioButtonExcel"
        Me.RadioButtonExcel.Size = New System.Drawing.Size(100, 20)
        Me.RadioButtonExcel.TabIndex = 1
        Me.RadioButtonExcel.Text = "Excel file"
        Me.RadioButtonAccess.Location = New System.Drawing.Point(10, 56)
        Me.RadioButtonAccess.Name = "RadioButtonAccess"
        Me.RadioButtonAccess.Size = New System.Drawing.Size(100, 20)
        Me.RadioButtonAccess.TabIndex = 2
        Me.RadioButtonAccess.Text = "Access DB"
        Me.RadioButtonSQL.Location = New System.Drawing.Point(120, 56)
        Me.RadioButtonSQL.Name = "RadioButtonSQL"
        Me.RadioButtonSQL.Size = New System.Drawing.Size(100, 20)
        Me.RadioButtonSQL.TabIndex = 3
        Me.RadioButtonSQL.Text = "MS SQL"
        Me.RadioButtonOracle.Location = New System.Drawing.Point(10, 84)
        Me.RadioButtonOracle.Name = "RadioButtonOracle"
        Me.RadioButtonOracle.Size = New System.Drawing.Size(100, 20)
        Me.RadioButtonOracle.TabIndex = 4
        Me.RadioButtonOracle.Text = "Oracle"
        Me.RadioButtonODBC.Location = New System.Drawing.Point(120, 84)
        Me.RadioButtonODBC.Name = "RadioButtonODBC"
        Me.RadioButtonODBC.Size = New System.Drawing.Size(100, 20)
        Me.RadioButtonODBC.TabIndex = 5
        Me.RadioButtonODBC.Text = "ODBC"
        '
        'PageTrigger: the date and time of a scheduled template
        '
        Me.PageTrigger.Controls.Add(Me.Panelsingle)
        Me.PageTrigger.Controls.Add(Me.DtPickerOnceDate)
        Me.PageTrigger.Name = "PageTrigger"
        Me.PageTrigger.Text = "Schedule"
        Me.Panelsingle.Controls.Add(Me.Label75)
        Me.Panelsingle.Controls.Add(Me.DTPicker)
        Me.Panelsingle.Controls.Add(Me.Label76)
        Me.Panelsingle.Controls.Add(Me.ComboHour)
        Me.Panelsingle.Controls.Add(Me.Label77)
        Me.Panelsingle.Controls.Add(Me.ComboMin)
        Me.Panelsingle.Controls.Add(Me.Label78)
        Me.Panelsingle.Location = New System.Drawing.Point(10, 10)
        Me.Panelsingle.Name = "Panelsingle"
        Me.Panelsingle.Size = New System.Drawing.Size(586, 120)
        Me.Panelsingle.TabIndex = 0
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(10, 15)
        Me.Label75.Name = "Label75"
        Me.Label75.Text = "Date:"
        Me.DTPicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DTPicker.Location = New System.Drawing.Point(90, 12)
        Me.DTPicker.Name = "DTPicker"
        Me.DTPicker.Size = New System.Drawing.Size(110, 20)
        Me.DTPicker.TabIndex = 0
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(10, 45)
        Me.Label76.Name = "Label76"
        Me.Label76.Text = "Hour:"
        Me.ComboHour.Items.AddRange(hours)
        Me.ComboHour.Location = New System.Drawing.Point(90, 42)
        Me.ComboHour.Name = "ComboHour"
        Me.ComboHour.Size = New System.Drawing.Size(50, 21)
        Me.ComboHour.TabIndex = 1
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(150, 45)
        Me.Label77.Name = "Label77"
        Me.Label77.Text = "Minute:"
        Me.ComboMin.Items.AddRange(minutes)
        Me.ComboMin.Location = New System.Drawing.Point(210, 42)
        Me.ComboMin.Name = "ComboMin"
        Me.ComboMin.Size = New System.Drawing.Size(50, 21)
        Me.ComboMin.TabIndex = 2
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(10, 80)
        Me.Label78.Name = "Label78"
        Me.Label78.Text = "The template is sent once, at this date and time."
        Me.DtPickerOnceDate.Name = "DtPickerOnceDate"
        Me.DtPickerOnceDate.Visible = False
        '
        'Wizard buttons
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 435)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Fill in each step, then press Next."
        Me.ButtonBack.Location = New System.Drawing.Point(380, 428)
        Me.ButtonBack.Name = "ButtonBack"
        Me.ButtonBack.Size = New System.Drawing.Size(75, 27)
        Me.ButtonBack.TabIndex = 1
        Me.ButtonBack.Text = "< Back"
        Me.ButtonBack.Visible = False
        Me.ButtonNext.Location = New System.Drawing.Point(465, 428)
        Me.ButtonNext.Name = "ButtonNext"
        Me.ButtonNext.Size = New System.Drawing.Size(75, 27)
        Me.ButtonNext.TabIndex = 2
        Me.ButtonNext.Text = "Next >"
        Me.ButtonFinish.Location = New System.Drawing.Point(465, 428)
        Me.ButtonFinish.Name = "ButtonFinish"
        Me.ButtonFinish.Size = New System.Drawing.Size(75, 27)
        Me.ButtonFinish.TabIndex = 3
        Me.ButtonFinish.Text = "Finish"
        Me.ButtonFinish.Visible = False
        Me.ButtonClose.Location = New System.Drawing.Point(553, 428)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(75, 27)
        Me.ButtonClose.TabIndex = 4
        Me.ButtonClose.Text = "Close"
        '
        'FrmTemplate
        '
        Me.ClientSize = New System.Drawing.Size(640, 466)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.UltraTabControl1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ButtonBack)
        Me.Controls.Add(Me.ButtonNext)
        Me.Controls.Add(Me.ButtonFinish)
        Me.Controls.Add(Me.ButtonClose)
        Me.MaximizeBox = False
        Me.Name = "FrmTemplate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Message Template Wizard"
        Me.page2.Tab.Visible = False
        Me.page3.Tab.Visible = False
        Me.PageTrigger.Tab.Visible = False
        Me.UltraTabControl1.ResumeLayout(False)
        Me.page1.ResumeLayout(False)
        Me.page1.PerformLayout()
        Me.GroupBoxVariables.ResumeLayout(False)
        Me.GroupBoxVariables.PerformLayout()
        Me.page2.ResumeLayout(False)
        Me.page2.PerformLayout()
        Me.page3.ResumeLayout(False)
        Me.page3.PerformLayout()
        Me.PanelDB.ResumeLayout(False)
        Me.PanelDB.PerformLayout()
        Me.PageTrigger.ResumeLayout(False)
        Me.PageTrigger.PerformLayout()
        Me.Panelsingle.ResumeLayout(False)
        Me.Panelsingle.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
