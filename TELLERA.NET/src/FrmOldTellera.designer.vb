<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FrmOldTellera
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.cmdbrowse = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.TextBoxFullPath = New System.Windows.Forms.TextBox
        Me.cmdimportphonebook = New System.Windows.Forms.Button
        Me.cmdimportoutbox = New System.Windows.Forms.Button
        Me.cmdimportsmshistory = New System.Windows.Forms.Button
        Me.TextBoxFullPath1 = New System.Windows.Forms.TextBox
        Me.cmdquicklist = New System.Windows.Forms.Button
        Me.cmdexcludelist = New System.Windows.Forms.Button
        Me.cmdaccount = New System.Windows.Forms.Button
        Me.butImportOldData = New System.Windows.Forms.Button
        Me.chkPhonebook = New System.Windows.Forms.CheckBox
        Me.chkAccount = New System.Windows.Forms.CheckBox
        Me.chkQuickList = New System.Windows.Forms.CheckBox
        Me.chkHistory = New System.Windows.Forms.CheckBox
        Me.chkExclude = New System.Windows.Forms.CheckBox
        Me.chkOutbox = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdtemplate = New System.Windows.Forms.Button
        Me.template = New System.Windows.Forms.CheckBox
        Me.pbOldTELLERA = New System.Windows.Forms.ProgressBar
        Me.ChKRules = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'cmdbrowse
        '
        Me.cmdbrowse.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdbrowse.Location = New System.Drawing.Point(381, 65)
        Me.cmdbrowse.Name = "cmdbrowse"
        Me.cmdbrowse.Size = New System.Drawing.Size(63, 22)
        Me.cmdbrowse.TabIndex = 0
        Me.cmdbrowse.Text = "Browse"
        Me.cmdbrowse.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(12, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(432, 27)
        Me.Label7.TabIndex = 37
        Me.Label7.Text = "Import Data from Old TELLERA"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(12, 65)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(133, 22)
        Me.Label14.TabIndex = 38
        Me.Label14.Text = "Path to TELLERA.exe  :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxFullPath
        '
        Me.TextBoxFullPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxFullPath.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxFullPath.ForeColor = System.Drawing.Color.Black
        Me.TextBoxFullPath.Location = New System.Drawing.Point(151, 66)
        Me.TextBoxFullPath.Name = "TextBoxFullPath"
        Me.TextBoxFullPath.Size = New System.Drawing.Size(224, 20)
        Me.TextBoxFullPath.TabIndex = 39
        '
        'cmdimportphonebook
        '
        Me.cmdimportphonebook.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdimportphonebook.Location = New System.Drawing.Point(8, 213)
        Me.cmdimportphonebook.Name = "cmdimportphonebook"
        Me.cmdimportphonebook.Size = New System.Drawing.Size(137, 22)
        Me.cmdimportphonebook.TabIndex = 40
        Me.cmdimportphonebook.Text = "Import to Phonebook"
        Me.cmdimportphonebook.UseVisualStyleBackColor = True
        Me.cmdimportphonebook.Visible = False
        '
        'cmdimportoutbox
        '
        Me.cmdimportoutbox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdimportoutbox.Location = New System.Drawing.Point(296, 249)
        Me.cmdimportoutbox.Name = "cmdimportoutbox"
        Me.cmdimportoutbox.Size = New System.Drawing.Size(153, 23)
        Me.cmdimportoutbox.TabIndex = 41
        Me.cmdimportoutbox.Text = "Import to Outbox"
        Me.cmdimportoutbox.UseVisualStyleBackColor = True
        Me.cmdimportoutbox.Visible = False
        '
        'cmdimportsmshistory
        '
        Me.cmdimportsmshistory.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdimportsmshistory.Location = New System.Drawing.Point(296, 213)
        Me.cmdimportsmshistory.Name = "cmdimportsmshistory"
        Me.cmdimportsmshistory.Size = New System.Drawing.Size(153, 23)
        Me.cmdimportsmshistory.TabIndex = 42
        Me.cmdimportsmshistory.Text = "Import to SMS history"
        Me.cmdimportsmshistory.UseVisualStyleBackColor = True
        Me.cmdimportsmshistory.Visible = False
        '
        'TextBoxFullPath1
        '
        Me.TextBoxFullPath1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxFullPath1.ForeColor = System.Drawing.Color.Black
        Me.TextBoxFullPath1.Location = New System.Drawing.Point(489, 66)
        Me.TextBoxFullPath1.Name = "TextBoxFullPath1"
        Me.TextBoxFullPath1.Size = New System.Drawing.Size(192, 20)
        Me.TextBoxFullPath1.TabIndex = 43
        '
        'cmdquicklist
        '
        Me.cmdquicklist.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdquicklist.Location = New System.Drawing.Point(8, 250)
        Me.cmdquicklist.Name = "cmdquicklist"
        Me.cmdquicklist.Size = New System.Drawing.Size(137, 22)
        Me.cmdquicklist.TabIndex = 44
        Me.cmdquicklist.Text = "Import to Quicklist"
        Me.cmdquicklist.UseVisualStyleBackColor = True
        Me.cmdquicklist.Visible = False
        '
        'cmdexcludelist
        '
        Me.cmdexcludelist.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdexcludelist.Location = New System.Drawing.Point(151, 250)
        Me.cmdexcludelist.Name = "cmdexcludelist"
        Me.cmdexcludelist.Size = New System.Drawing.Size(139, 22)
        Me.cmdexcludelist.TabIndex = 45
        Me.cmdexcludelist.Text = "Import to Excludelist"
        Me.cmdexcludelist.UseVisualStyleBackColor = True
        Me.cmdexcludelist.Visible = False
        '
        'cmdaccount
        '
        Me.cmdaccount.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdaccount.Location = New System.Drawing.Point(151, 213)
        Me.cmdaccount.Name = "cmdaccount"
        Me.cmdaccount.Size = New System.Drawing.Size(139, 22)
        Me.cmdaccount.TabIndex = 46
        Me.cmdaccount.Text = "Import to Account"
        Me.cmdaccount.UseVisualStyleBackColor = True
        Me.cmdaccount.Visible = False
        '
        'butImportOldData
        '
        Me.butImportOldData.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butImportOldData.Location = New System.Drawing.Point(10, 154)
        Me.butImportOldData.Name = "butImportOldData"
        Me.butImportOldData.Size = New System.Drawing.Size(432, 26)
        Me.butImportOldData.TabIndex = 47
        Me.butImportOldData.Text = "Import Old Data"
        Me.butImportOldData.UseVisualStyleBackColor = True
        '
        'chkPhonebook
        '
        Me.chkPhonebook.AutoSize = True
        Me.chkPhonebook.Location = New System.Drawing.Point(18, 106)
        Me.chkPhonebook.Name = "chkPhonebook"
        Me.chkPhonebook.Size = New System.Drawing.Size(79, 18)
        Me.chkPhonebook.TabIndex = 48
        Me.chkPhonebook.Text = "Phonebook"
        Me.chkPhonebook.UseVisualStyleBackColor = True
        '
        'chkAccount
        '
        Me.chkAccount.AutoSize = True
        Me.chkAccount.Location = New System.Drawing.Point(18, 130)
        Me.chkAccount.Name = "chkAccount"
        Me.chkAccount.Size = New System.Drawing.Size(67, 18)
        Me.chkAccount.TabIndex = 49
        Me.chkAccount.Text = "Account"
        Me.chkAccount.UseVisualStyleBackColor = True
        '
        'chkQuickList
        '
        Me.chkQuickList.AutoSize = True
        Me.chkQuickList.Location = New System.Drawing.Point(268, 130)
        Me.chkQuickList.Name = "chkQuickList"
        Me.chkQuickList.Size = New System.Drawing.Size(73, 18)
        Me.chkQuickList.TabIndex = 50
        Me.chkQuickList.Text = "Quick List"
        Me.chkQuickList.UseVisualStyleBackColor = True
        '
        'chkHistory
        '
        Me.chkHistory.AutoSize = True
        Me.chkHistory.Location = New System.Drawing.Point(153, 106)
        Me.chkHistory.Name = "chkHistory"
        Me.chkHistory.Size = New System.Drawing.Size(60, 18)
        Me.chkHistory.TabIndex = 51
        Me.chkHistory.Text = "History"
        Me.chkHistory.UseVisualStyleBackColor = True
        '
        'chkExclude
        '
        Me.chkExclude.AutoSize = True
        Me.chkExclude.Location = New System.Drawing.Point(269, 106)
        Me.chkExclude.Name = "chkExclude"
        Me.chkExclude.Size = New System.Drawing.Size(105, 18)
        Me.chkExclude.TabIndex = 52
        Me.chkExclude.Text = "QuickExlude List"
        Me.chkExclude.UseVisualStyleBackColor = True
        '
        'chkOutbox
        '
        Me.chkOutbox.AutoSize = True
        Me.chkOutbox.Location = New System.Drawing.Point(153, 130)
        Me.chkOutbox.Name = "chkOutbox"
        Me.chkOutbox.Size = New System.Drawing.Size(61, 18)
        Me.chkOutbox.TabIndex = 53
        Me.chkOutbox.Text = "Outbox"
        Me.chkOutbox.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(110, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(231, 16)
        Me.Label1.TabIndex = 54
        Me.Label1.Text = "Select Data you wish to Import..."
        '
        'cmdtemplate
        '
        Me.cmdtemplate.Location = New System.Drawing.Point(151, 290)
        Me.cmdtemplate.Name = "cmdtemplate"
        Me.cmdtemplate.Size = New System.Drawing.Size(124, 23)
        Me.cmdtemplate.TabIndex = 55
        Me.cmdtemplate.Text = "import to template"
        Me.cmdtemplate.UseVisualStyleBackColor = True
        '
        'template
        '
        Me.template.AutoSize = True
        Me.template.Location = New System.Drawing.Point(375, 106)
        Me.template.Name = "template"
        Me.template.Size = New System.Drawing.Size(68, 18)
        Me.template.TabIndex = 56
        Me.template.Text = "Template"
        Me.template.UseVisualStyleBackColor = True
        '
        'pbOldTELLERA
        '
        Me.pbOldTELLERA.Location = New System.Drawing.Point(-2, 185)
        Me.pbOldTELLERA.Name = "pbOldTELLERA"
        Me.pbOldTELLERA.Size = New System.Drawing.Size(454, 10)
        Me.pbOldTELLERA.TabIndex = 57
        '
        'ChKRules
        '
        Me.ChKRules.AutoSize = True
        Me.ChKRules.Location = New System.Drawing.Point(375, 130)
        Me.ChKRules.Name = "ChKRules"
        Me.ChKRules.Size = New System.Drawing.Size(53, 18)
        Me.ChKRules.TabIndex = 58
        Me.ChKRules.Text = "Rules"
        Me.ChKRules.UseVisualStyleBackColor = True
        '
        'FrmOldTellera
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(451, 194)
        Me.Controls.Add(Me.ChKRules)
        Me.Controls.Add(Me.pbOldTELLERA)
        Me.Controls.Add(Me.template)
        Me.Controls.Add(Me.cmdtemplate)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkOutbox)
        Me.Controls.Add(Me.chkExclude)
        Me.Controls.Add(Me.chkHistory)
        Me.Controls.Add(Me.chkQuickList)
        Me.Controls.Add(Me.chkAccount)
        Me.Controls.Add(Me.chkPhonebook)
        Me.Controls.Add(Me.butImportOldData)
        Me.Controls.Add(Me.cmdaccount)
        Me.Controls.Add(Me.cmdexcludelist)
        Me.Controls.Add(Me.cmdquicklist)
        Me.Controls.Add(Me.TextBoxFullPath1)
        Me.Controls.Add(Me.cmdimportsmshistory)
        Me.Controls.Add(Me.cmdimportoutbox)
        Me.Controls.Add(Me.cmdimportphonebook)
        Me.Controls.Add(Me.TextBoxFullPath)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmdbrowse)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmOldTellera"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "OLD TELLERA"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmdbrowse As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TextBoxFullPath As System.Windows.Forms.TextBox
    Friend WithEvents cmdimportphonebook As System.Windows.Forms.Button
    Friend WithEvents cmdimportoutbox As System.Windows.Forms.Button
    Friend WithEvents cmdimportsmshistory As System.Windows.Forms.Button
    Friend WithEvents TextBoxFullPath1 As System.Windows.Forms.TextBox
    Friend WithEvents cmdquicklist As System.Windows.Forms.Button
    Friend WithEvents cmdexcludelist As System.Windows.Forms.Button
    Friend WithEvents cmdaccount As System.Windows.Forms.Button
    Friend WithEvents butImportOldData As System.Windows.Forms.Button
    Friend WithEvents chkOutbox As System.Windows.Forms.CheckBox
    Friend WithEvents chkExclude As System.Windows.Forms.CheckBox
    Friend WithEvents chkHistory As System.Windows.Forms.CheckBox
    Friend WithEvents chkQuickList As System.Windows.Forms.CheckBox
    Friend WithEvents chkAccount As System.Windows.Forms.CheckBox
    Friend WithEvents chkPhonebook As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents template As System.Windows.Forms.CheckBox
    Friend WithEvents cmdtemplate As System.Windows.Forms.Button
    Friend WithEvents pbOldTELLERA As System.Windows.Forms.ProgressBar
    Friend WithEvents ChKRules As System.Windows.Forms.CheckBox
End Class
