<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPersonalize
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
        Me.TitleMale = New System.Windows.Forms.Label()
        Me.texttitlemale = New System.Windows.Forms.TextBox()
        Me.titlefemale = New System.Windows.Forms.Label()
        Me.texttitlefemale = New System.Windows.Forms.TextBox()
        Me.cmdok = New System.Windows.Forms.Button()
        Me.cmdclear = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Chklastname = New System.Windows.Forms.CheckBox()
        Me.Chekfirstname = New System.Windows.Forms.CheckBox()
        Me.Chkprefix = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Txtlenghtpersonnalise = New System.Windows.Forms.TextBox()
        Me.Buttonsave = New System.Windows.Forms.Button()
        Me.Btnclose = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TitleMale
        '
        Me.TitleMale.AutoSize = True
        Me.TitleMale.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleMale.ForeColor = System.Drawing.Color.Blue
        Me.TitleMale.Location = New System.Drawing.Point(2, 9)
        Me.TitleMale.Name = "TitleMale"
        Me.TitleMale.Size = New System.Drawing.Size(63, 14)
        Me.TitleMale.TabIndex = 0
        Me.TitleMale.Text = "Title Male:"
        '
        'texttitlemale
        '
        Me.texttitlemale.Location = New System.Drawing.Point(5, 25)
        Me.texttitlemale.Name = "texttitlemale"
        Me.texttitlemale.Size = New System.Drawing.Size(81, 20)
        Me.texttitlemale.TabIndex = 1
        '
        'titlefemale
        '
        Me.titlefemale.AutoSize = True
        Me.titlefemale.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.titlefemale.Location = New System.Drawing.Point(89, 9)
        Me.titlefemale.Name = "titlefemale"
        Me.titlefemale.Size = New System.Drawing.Size(77, 14)
        Me.titlefemale.TabIndex = 2
        Me.titlefemale.Text = "Title Female:"
        '
        'texttitlefemale
        '
        Me.texttitlefemale.Location = New System.Drawing.Point(92, 25)
        Me.texttitlefemale.Name = "texttitlefemale"
        Me.texttitlefemale.Size = New System.Drawing.Size(89, 20)
        Me.texttitlefemale.TabIndex = 3
        '
        'cmdok
        '
        Me.cmdok.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdok.ForeColor = System.Drawing.Color.Black
        Me.cmdok.Location = New System.Drawing.Point(5, 79)
        Me.cmdok.Name = "cmdok"
        Me.cmdok.Size = New System.Drawing.Size(60, 22)
        Me.cmdok.TabIndex = 5
        Me.cmdok.Text = "OK"
        Me.cmdok.UseVisualStyleBackColor = True
        '
        'cmdclear
        '
        Me.cmdclear.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdclear.ForeColor = System.Drawing.Color.Black
        Me.cmdclear.Location = New System.Drawing.Point(73, 79)
        Me.cmdclear.Name = "cmdclear"
        Me.cmdclear.Size = New System.Drawing.Size(62, 22)
        Me.cmdclear.TabIndex = 6
        Me.cmdclear.Text = "Clear"
        Me.cmdclear.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(5, 108)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(312, 15)
        Me.ProgressBar1.TabIndex = 8
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Chklastname)
        Me.Panel1.Controls.Add(Me.Chekfirstname)
        Me.Panel1.Controls.Add(Me.Chkprefix)
        Me.Panel1.Location = New System.Drawing.Point(210, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(101, 77)
        Me.Panel1.TabIndex = 9
        '
        'Chklastname
        '
        Me.Chklastname.AutoSize = True
        Me.Chklastname.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chklastname.ForeColor = System.Drawing.Color.Black
        Me.Chklastname.Location = New System.Drawing.Point(3, 49)
        Me.Chklastname.Name = "Chklastname"
        Me.Chklastname.Size = New System.Drawing.Size(84, 18)
        Me.Chklastname.TabIndex = 2
        Me.Chklastname.Text = "Last Name"
        Me.Chklastname.UseVisualStyleBackColor = True
        '
        'Chekfirstname
        '
        Me.Chekfirstname.AutoSize = True
        Me.Chekfirstname.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chekfirstname.ForeColor = System.Drawing.Color.Black
        Me.Chekfirstname.Location = New System.Drawing.Point(3, 26)
        Me.Chekfirstname.Name = "Chekfirstname"
        Me.Chekfirstname.Size = New System.Drawing.Size(85, 18)
        Me.Chekfirstname.TabIndex = 1
        Me.Chekfirstname.Text = "First Name"
        Me.Chekfirstname.UseVisualStyleBackColor = True
        '
        'Chkprefix
        '
        Me.Chkprefix.AutoSize = True
        Me.Chkprefix.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chkprefix.ForeColor = System.Drawing.Color.Black
        Me.Chkprefix.Location = New System.Drawing.Point(3, 3)
        Me.Chkprefix.Name = "Chkprefix"
        Me.Chkprefix.Size = New System.Drawing.Size(58, 18)
        Me.Chkprefix.TabIndex = 0
        Me.Chkprefix.Text = "Prefix"
        Me.Chkprefix.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(47, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Example : Dear "
        '
        'Txtlenghtpersonnalise
        '
        Me.Txtlenghtpersonnalise.Location = New System.Drawing.Point(331, 196)
        Me.Txtlenghtpersonnalise.Name = "Txtlenghtpersonnalise"
        Me.Txtlenghtpersonnalise.Size = New System.Drawing.Size(100, 20)
        Me.Txtlenghtpersonnalise.TabIndex = 11
        '
        'Buttonsave
        '
        Me.Buttonsave.Enabled = False
        Me.Buttonsave.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Buttonsave.ForeColor = System.Drawing.Color.Black
        Me.Buttonsave.Location = New System.Drawing.Point(5, 80)
        Me.Buttonsave.Name = "Buttonsave"
        Me.Buttonsave.Size = New System.Drawing.Size(60, 22)
        Me.Buttonsave.TabIndex = 12
        Me.Buttonsave.Text = "Save"
        Me.Buttonsave.UseVisualStyleBackColor = True
        '
        'Btnclose
        '
        Me.Btnclose.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btnclose.ForeColor = System.Drawing.Color.Black
        Me.Btnclose.Location = New System.Drawing.Point(141, 79)
        Me.Btnclose.Name = "Btnclose"
        Me.Btnclose.Size = New System.Drawing.Size(62, 22)
        Me.Btnclose.TabIndex = 13
        Me.Btnclose.Text = "Close"
        Me.Btnclose.UseVisualStyleBackColor = True
        '
        'FrmPersonalize
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(318, 130)
        Me.Controls.Add(Me.Btnclose)
        Me.Controls.Add(Me.Txtlenghtpersonnalise)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.cmdclear)
        Me.Controls.Add(Me.texttitlefemale)
        Me.Controls.Add(Me.titlefemale)
        Me.Controls.Add(Me.texttitlemale)
        Me.Controls.Add(Me.TitleMale)
        Me.Controls.Add(Me.Buttonsave)
        Me.Controls.Add(Me.cmdok)
        Me.ForeColor = System.Drawing.Color.Blue
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FrmPersonalize"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Personalize"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TitleMale As System.Windows.Forms.Label
    Friend WithEvents texttitlemale As System.Windows.Forms.TextBox
    Friend WithEvents titlefemale As System.Windows.Forms.Label
    Friend WithEvents texttitlefemale As System.Windows.Forms.TextBox
    Friend WithEvents cmdok As System.Windows.Forms.Button
    Friend WithEvents cmdclear As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Chklastname As System.Windows.Forms.CheckBox
    Friend WithEvents Chekfirstname As System.Windows.Forms.CheckBox
    Friend WithEvents Chkprefix As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Txtlenghtpersonnalise As System.Windows.Forms.TextBox
    Friend WithEvents Buttonsave As System.Windows.Forms.Button
    Friend WithEvents Btnclose As System.Windows.Forms.Button
End Class
