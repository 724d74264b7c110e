''' <summary>
''' Switches the application's forms to a grey colour scheme by assigning fixed RGB colours to the
''' BackColor and ForeColor of named controls on each form in turn. It also shows one explorer bar,
''' hides the other navigation and quick list controls, and records the choice in the shared flags
''' boolGreyDesign and boolOriginalDesign. Controls not named here keep whatever colours they had
''' when the sub runs. Assignments execute top to bottom, so a later write to the same property
''' replaces an earlier one. A runtime error stops the sequence part way, shows the error text and
''' hands it to StoreError.
''' </summary>
Module Module1

    ''' <summary>
    ''' Takes no arguments and returns nothing; its whole result is the change to form controls and
    ''' the two design flags. The colours form a small palette: 234 grey mostly for form and
    ''' container backgrounds, 224 grey for labels and panels, 198,199,215 bluish grey for some
    ''' labels on the main and settings forms, and 1,1,1 or 4,4,4 near black for text.
    ''' Color.FromArgb with three arguments gives fully opaque colours.
    ''' </summary>
    Public Sub SilverGrey()
        ' Any error raised after this point jumps to err_, and the assignments after the failing
        ' one are skipped, so forms earlier in the list end up grey while later ones keep their
        ' previous colours.
        On Error GoTo err_

        'settings
        FrmSettings.Panel1.BackColor = Color.FromArgb(230, 230, 230)
        ' Panel1 and Panel10 match at 230 grey, and the four labels get the same bluish grey that
        ' the main form's labels receive below, so both forms show one label tint.
        FrmSettings.Panel10.BackColor = Color.FromArgb(230, 230, 230)
        FrmSettings.Label9.BackColor = Color.FromArgb(198, 199, 215)
        FrmSettings.Label8.BackColor = Color.FromArgb(198, 199, 215)
        FrmSettings.Label7.BackColor = Color.FromArgb(198, 199, 215)
        FrmSettings.Label40.BackColor = Color.FromArgb(198, 199, 215)

        'main form
        FrmMain.UltraExplorerBar1.Visible = True
        ' Only UltraExplorerBar1 stays visible, while UltraExplorerBar2 and TreeView1 are hidden,
        ' so the grey design shows just one of these three controls.
        FrmMain.UltraExplorerBar2.Visible = False
        FrmMain.TreeView1.Visible = False
        ' The flags are written before most colours are applied, so if a later assignment fails
        ' they already report the grey design even though some forms were never recoloured. Within
        ' this sub the two flags always receive opposite values.
        boolGreyDesign = True
        boolOriginalDesign = False
        Rules.BackColor = Color.FromArgb(224, 224, 224)

        FrmMain.UltraExplorerBar1.Visible = True
        ' The menu strip uses the named colour GhostWhite rather than an RGB value. The three
        ' labels and the From and To text boxes below share the 198,199,215 bluish grey used on
        ' the settings form.
        FrmMain.MenuStrip1.BackColor = Color.GhostWhite
        FrmMain.Label1.BackColor = Color.FromArgb(198, 199, 215)
        FrmMain.Label4.BackColor = Color.FromArgb(198, 199, 215)
        FrmMain.Label3.BackColor = Color.FromArgb(198, 199, 215)
        ' This tool strip gets a faint blue-tinted 230,230,240 instead of one of the neutral greys
        ' used elsewhere.
        FrmMain.ToolStrip2.BackColor = Color.FromArgb(230, 230, 240)
        FrmMain.TextBoxFrom.BackColor = Color.FromArgb(198, 199, 215)
        FrmMain.TextBoxTo.BackColor = Color.FromArgb(198, 199, 215)

        'send text sms
        FrmSend.ToolStrip2.BackColor = Color.FromArgb(240, 240, 240)
        ' Panel1 here and ToolStrip2 on the line above are assigned again in the send block
        ' further down with 234. Those later values are the ones left when the sub finishes, so a
        ' colour change for either control belongs there.
        FrmSend.Panel1.BackColor = Color.FromArgb(230, 230, 230)
        ' Sets the task list's style enum to the _XP value rather than a colour. Nothing else in
        ' this sub touches that setting.
        FrmSend.AiTaskList1.StyleType = AlviMex.aiTaskList.AIStyleTypes._XP

        ' The quick list and its label are hidden in this design. The If guards only skip writing
        ' False to a control that is already hidden, so the outcome matches an unconditional
        ' assignment.
        If FrmMain.ListViewQuickList.Visible = True Then FrmMain.ListViewQuickList.Visible = False
        If FrmMain.LabelQuickList.Visible = True Then FrmMain.LabelQuickList.Visible = False

        'excel
        Frmexcel.BackColor = Color.FromArgb(234, 234, 234)
        ' The excel, text, access, oracle, odbc and SQL blocks share one pattern: a 234 form
        ' background, one leading label at 224 with black text, and LabelGrp1 through LabelGrp8 at
        ' 224. They differ only in which extra labels are solid grey, 234 or transparent.
        Frmexcel.Label7.BackColor = Color.FromArgb(224, 224, 224)
        Frmexcel.Label7.ForeColor = Color.Black
        ' Transparent labels show their parent's background behind them, so these two follow the
        ' container's colour instead of holding a fixed value.
        Frmexcel.Label14.BackColor = Color.Transparent
        Frmexcel.Label1.BackColor = Color.Transparent
        Frmexcel.Label2.BackColor = Color.FromArgb(224, 224, 224)
        Frmexcel.Label3.BackColor = Color.FromArgb(224, 224, 224)
        Frmexcel.Label4.BackColor = Color.FromArgb(224, 224, 224)
        Frmexcel.Label5.BackColor = Color.FromArgb(224, 224, 224)
        Frmexcel.LabelGrp1.BackColor = Color.FromArgb(224, 224, 224)
        Frmexcel.LabelGrp2.BackColor = Color.FromArgb(224, 224, 224)
        Frmexcel.LabelGrp3.BackColor = Color.FromArgb(224, 224, 224)
        Frmexcel.LabelGrp4.BackColor = Color.FromArgb(224, 224, 224)
        Frmexcel.LabelGrp5.BackColor = Color.FromArgb(224, 224, 224)
        Frmexcel.LabelGrp6.BackColor = Color.FromArgb(224, 224, 224)
        Frmexcel.LabelGrp7.BackColor = Color.FromArgb(224, 224, 224)
        Frmexcel.LabelGrp8.BackColor = Color.FromArgb(224, 224, 224)
        ' Panel3 belongs to FrmPhonebook even though it sits in the excel block. The phonebook
        ' block below colours Panel1 and Panel2 but not Panel3, so this line is Panel3's only
        ' assignment in the sub.
        FrmPhonebook.Panel3.BackColor = Color.FromArgb(224, 224, 224)

        'text
        FrmText.BackColor = Color.FromArgb(234, 234, 234)
        ' The text form repeats the excel form's assignments control for control. Keeping the two
        ' blocks identical keeps the two forms looking alike.
        FrmText.Label7.BackColor = Color.FromArgb(224, 224, 224)
        FrmText.Label7.ForeColor = Color.Black
        FrmText.Label14.BackColor = Color.Transparent
        FrmText.Label1.BackColor = Color.Transparent
        FrmText.Label2.BackColor = Color.FromArgb(224, 224, 224)
        FrmText.Label3.BackColor = Color.FromArgb(224, 224, 224)
        FrmText.Label4.BackColor = Color.FromArgb(224, 224, 224)
        FrmText.Label5.BackColor = Color.FromArgb(224, 224, 224)
        FrmText.LabelGrp1.BackColor = Color.FromArgb(224, 224, 224)
        FrmText.LabelGrp2.BackColor = Color.FromArgb(224, 224, 224)
        FrmText.LabelGrp3.BackColor = Color.FromArgb(224, 224, 224)
        FrmText.LabelGrp4.BackColor = Color.FromArgb(224, 224, 224)
        FrmText.LabelGrp5.BackColor = Color.FromArgb(224, 224, 224)
        FrmText.LabelGrp6.BackColor = Color.FromArgb(224, 224, 224)
        FrmText.LabelGrp7.BackColor = Color.FromArgb(224, 224, 224)
        FrmText.LabelGrp8.BackColor = Color.FromArgb(224, 224, 224)

        'access
        FrmAccess.BackColor = Color.FromArgb(234, 234, 234)
        FrmAccess.Label7.BackColor = Color.FromArgb(224, 224, 224)
        FrmAccess.Label7.ForeColor = Color.Black
        FrmAccess.Label14.BackColor = Color.Transparent
        ' Unlike the excel and text forms, Label1 here is solid 224 grey rather than transparent.
        ' Label6 and Label8 are also coloured.
        FrmAccess.Label1.BackColor = Color.FromArgb(224, 224, 224)
        FrmAccess.Label2.BackColor = Color.FromArgb(224, 224, 224)
        FrmAccess.Label3.BackColor = Color.FromArgb(224, 224, 224)
        FrmAccess.Label4.BackColor = Color.FromArgb(224, 224, 224)
        FrmAccess.Label5.BackColor = Color.FromArgb(224, 224, 224)
        FrmAccess.Label6.BackColor = Color.FromArgb(224, 224, 224)
        FrmAccess.Label8.BackColor = Color.FromArgb(224, 224, 224)

        FrmAccess.LabelGrp1.BackColor = Color.FromArgb(224, 224, 224)
        FrmAccess.LabelGrp2.BackColor = Color.FromArgb(224, 224, 224)
        FrmAccess.LabelGrp3.BackColor = Color.FromArgb(224, 224, 224)
        FrmAccess.LabelGrp4.BackColor = Color.FromArgb(224, 224, 224)
        FrmAccess.LabelGrp5.BackColor = Color.FromArgb(224, 224, 224)
        FrmAccess.LabelGrp6.BackColor = Color.FromArgb(224, 224, 224)
        FrmAccess.LabelGrp7.BackColor = Color.FromArgb(224, 224, 224)
        FrmAccess.LabelGrp8.BackColor = Color.FromArgb(224, 224, 224)


        'oracle
        Frmoracle.BackColor = Color.FromArgb(234, 234, 234)
        Frmoracle.Label7.BackColor = Color.FromArgb(224, 224, 224)
        Frmoracle.Label7.ForeColor = Color.Black
        ' Label14 and Labels 3 to 5 take the fixed 234 form colour instead of Transparent. They
        ' match the form only while the form background stays 234, so change them together with
        ' the form colour above.
        Frmoracle.Label14.BackColor = Color.FromArgb(234, 234, 234)
        Frmoracle.Label3.BackColor = Color.FromArgb(234, 234, 234)
        Frmoracle.Label4.BackColor = Color.FromArgb(234, 234, 234)
        Frmoracle.Label5.BackColor = Color.FromArgb(234, 234, 234)
        Frmoracle.Label10.BackColor = Color.FromArgb(224, 224, 224)
        Frmoracle.Label11.BackColor = Color.FromArgb(224, 224, 224)
        Frmoracle.Label8.BackColor = Color.FromArgb(224, 224, 224)
        Frmoracle.Label9.BackColor = Color.FromArgb(224, 224, 224)
        Frmoracle.Label12.BackColor = Color.FromArgb(224, 224, 224)
        Frmoracle.LabelGrp1.BackColor = Color.FromArgb(224, 224, 224)
        Frmoracle.LabelGrp2.BackColor = Color.FromArgb(224, 224, 224)
        Frmoracle.LabelGrp3.BackColor = Color.FromArgb(224, 224, 224)
        Frmoracle.LabelGrp4.BackColor = Color.FromArgb(224, 224, 224)
        Frmoracle.LabelGrp5.BackColor = Color.FromArgb(224, 224, 224)
        Frmoracle.LabelGrp6.BackColor = Color.FromArgb(224, 224, 224)
        Frmoracle.LabelGrp7.BackColor = Color.FromArgb(224, 224, 224)
        Frmoracle.LabelGrp8.BackColor = Color.FromArgb(224, 224, 224)


        'odbc
        FrmODBC.BackColor = Color.FromArgb(234, 234, 234)
        FrmODBC.Label7.BackColor = Color.FromArgb(224, 224, 224)
        FrmODBC.Label7.ForeColor = Color.Black
        ' Labels 1 to 5 use the 234 form colour and the remaining labels use 224. Label12 also
        ' gets black text, like Label7.
        FrmODBC.Label1.BackColor = Color.FromArgb(234, 234, 234)
        FrmODBC.Label2.BackColor = Color.FromArgb(234, 234, 234)
        FrmODBC.Label3.BackColor = Color.FromArgb(234, 234, 234)
        FrmODBC.Label4.BackColor = Color.FromArgb(234, 234, 234)
        FrmODBC.Label5.BackColor = Color.FromArgb(234, 234, 234)
        FrmODBC.Label8.BackColor = Color.FromArgb(224, 224, 224)
        FrmODBC.Label6.BackColor = Color.FromArgb(224, 224, 224)
        FrmODBC.Label12.BackColor = Color.FromArgb(224, 224, 224)
        FrmODBC.Label12.ForeColor = Color.Black
        FrmODBC.Label11.BackColor = Color.FromArgb(224, 224, 224)
        FrmODBC.Label13.BackColor = Color.FromArgb(224, 224, 224)
        FrmODBC.Label9.BackColor = Color.FromArgb(224, 224, 224)
        FrmODBC.Label10.BackColor = Color.FromArgb(224, 224, 224)

        FrmODBC.LabelGrp1.BackColor = Color.FromArgb(224, 224, 224)
        FrmODBC.LabelGrp2.BackColor = Color.FromArgb(224, 224, 224)
        FrmODBC.LabelGrp3.BackColor = Color.FromArgb(224, 224, 224)
        FrmODBC.LabelGrp4.BackColor = Color.FromArgb(224, 224, 224)
        FrmODBC.LabelGrp5.BackColor = Color.FromArgb(224, 224, 224)
        FrmODBC.LabelGrp6.BackColor = Color.FromArgb(224, 224, 224)
        FrmODBC.LabelGrp7.BackColor = Color.FromArgb(224, 224, 224)
        FrmODBC.LabelGrp8.BackColor = Color.FromArgb(224, 224, 224)


        'SQL
        FrmSQL.BackColor = Color.FromArgb(234, 234, 234)
        ' On this form Label1 takes the role that Label7 has on the other data forms, with a 224
        ' background and black text. Label14 and Labels 2 to 4 use the 234 form colour.
        FrmSQL.Label1.BackColor = Color.FromArgb(224, 224, 224)
        FrmSQL.Label1.ForeColor = Color.Black
        FrmSQL.Label14.BackColor = Color.FromArgb(234, 234, 234)
        FrmSQL.Label2.BackColor = Color.FromArgb(234, 234, 234)
        FrmSQL.Label3.BackColor = Color.FromArgb(234, 234, 234)
        FrmSQL.Label4.BackColor = Color.FromArgb(234, 234, 234)
        FrmSQL.Label5.BackColor = Color.FromArgb(224, 224, 224)
        FrmSQL.Label6.BackColor = Color.FromArgb(224, 224, 224)
        FrmSQL.Label7.BackColor = Color.FromArgb(224, 224, 224)
        FrmSQL.Label8.BackColor = Color.FromArgb(224, 224, 224)
        FrmSQL.Label9.BackColor = Color.FromArgb(224, 224, 224)
        FrmSQL.Label10.BackColor = Color.FromArgb(224, 224, 224)
        FrmSQL.Label11.BackColor = Color.FromArgb(224, 224, 224)
        FrmSQL.Label12.BackColor = Color.FromArgb(224, 224, 224)

        FrmSQL.LabelGrp1.BackColor = Color.FromArgb(224, 224, 224)
        FrmSQL.LabelGrp2.BackColor = Color.FromArgb(224, 224, 224)
        FrmSQL.LabelGrp3.BackColor = Color.FromArgb(224, 224, 224)
        FrmSQL.LabelGrp4.BackColor = Color.FromArgb(224, 224, 224)
        FrmSQL.LabelGrp5.BackColor = Color.FromArgb(224, 224, 224)
        FrmSQL.LabelGrp6.BackColor = Color.FromArgb(224, 224, 224)
        FrmSQL.LabelGrp7.BackColor = Color.FromArgb(224, 224, 224)
        FrmSQL.LabelGrp8.BackColor = Color.FromArgb(224, 224, 224)


        'frm change group
        FrmChangeGroup.BackColor = Color.FromArgb(234, 234, 234)
        ' The tool strip matches the form at 234, while the three panels are one step darker at
        ' 224. The phonebook block below uses the same split.
        FrmChangeGroup.ToolStrip1.BackColor = Color.FromArgb(234, 234, 234)
        FrmChangeGroup.Panel1.BackColor = Color.FromArgb(224, 224, 224)
        FrmChangeGroup.Panel2.BackColor = Color.FromArgb(224, 224, 224)
        FrmChangeGroup.Panel3.BackColor = Color.FromArgb(224, 224, 224)


        'frm phonebook
        FrmPhonebook.BackColor = Color.FromArgb(234, 234, 234)
        FrmPhonebook.ToolStripPhonebook.BackColor = Color.FromArgb(234, 234, 234)
        FrmPhonebook.Panel1.BackColor = Color.FromArgb(224, 224, 224)
        FrmPhonebook.Panel2.BackColor = Color.FromArgb(224, 224, 224)
        FrmPhonebook.Label6.BackColor = Color.FromArgb(224, 224, 224)

        FrmPhonebook.LabelGrp1.BackColor = Color.FromArgb(224, 224, 224)
        FrmPhonebook.LabelGrp2.BackColor = Color.FromArgb(224, 224, 224)
        FrmPhonebook.LabelGrp3.BackColor = Color.FromArgb(224, 224, 224)
        FrmPhonebook.LabelGrp4.BackColor = Color.FromArgb(224, 224, 224)
        FrmPhonebook.LabelGrp5.BackColor = Color.FromArgb(224, 224, 224)
        FrmPhonebook.LabelGrp6.BackColor = Color.FromArgb(224, 224, 224)
        FrmPhonebook.LabelGrp7.BackColor = Color.FromArgb(224, 224, 224)
        FrmPhonebook.LabelGrp8.BackColor = Color.FromArgb(224, 224, 224)


        'diplayquery
        FrmDiplayquery.BackColor = Color.FromArgb(234, 234, 234)


        'create contact
        FrmCreateContact.BackColor = Color.FromArgb(234, 234, 234)

        ' Each group box on this form gets the form's 234 background and a 1,1,1 near-black
        ' ForeColor. On a GroupBox, ForeColor colours the caption and is inherited by child
        ' controls that do not set their own.
        FrmCreateContact.GroupBoxGroups.BackColor = Color.FromArgb(234, 234, 234)
        FrmCreateContact.GroupBoxGroups.ForeColor = Color.FromArgb(1, 1, 1) 'GroupBoxGroups

        FrmCreateContact.LabelGrp1.BackColor = Color.FromArgb(224, 224, 224)
        FrmCreateContact.LabelGrp2.BackColor = Color.FromArgb(224, 224, 224)
        FrmCreateContact.LabelGrp3.BackColor = Color.FromArgb(224, 224, 224)
        FrmCreateContact.LabelGrp4.BackColor = Color.FromArgb(224, 224, 224)
        FrmCreateContact.LabelGrp5.BackColor = Color.FromArgb(224, 224, 224)
        FrmCreateContact.LabelGrp6.BackColor = Color.FromArgb(224, 224, 224)
        FrmCreateContact.LabelGrp7.BackColor = Color.FromArgb(224, 224, 224)
        FrmCreateContact.LabelGrp8.BackColor = Color.FromArgb(224, 224, 224)

        FrmCreateContact.GroupBoxGeneral.BackColor = Color.FromArgb(234, 234, 234)
        FrmCreateContact.GroupBoxGeneral.ForeColor = Color.FromArgb(1, 1, 1)

        FrmCreateContact.GroupBoxGender.BackColor = Color.FromArgb(234, 234, 234)
        FrmCreateContact.GroupBoxGender.ForeColor = Color.FromArgb(1, 1, 1)

        FrmCreateContact.GroupBoxTitle.BackColor = Color.FromArgb(234, 234, 234)
        FrmCreateContact.GroupBoxTitle.ForeColor = Color.FromArgb(1, 1, 1)

        FrmCreateContact.GroupBoxCountry.BackColor = Color.FromArgb(234, 234, 234)
        FrmCreateContact.GroupBoxCountry.ForeColor = Color.FromArgb(1, 1, 1)

        FrmCreateContact.GroupBoxDoB.BackColor = Color.FromArgb(234, 234, 234)
        FrmCreateContact.GroupBoxDoB.ForeColor = Color.FromArgb(1, 1, 1)

        FrmCreateContact.GroupBoxPersonalInfo.BackColor = Color.FromArgb(234, 234, 234)
        FrmCreateContact.GroupBoxPersonalInfo.ForeColor = Color.FromArgb(1, 1, 1)

        ' The field labels inside the group boxes use 224, one step darker than the 234 boxes
        ' around them.
        FrmCreateContact.LabelFN.BackColor = Color.FromArgb(224, 224, 224)
        FrmCreateContact.LabelLN.BackColor = Color.FromArgb(224, 224, 224)
        FrmCreateContact.LabelMobile.BackColor = Color.FromArgb(224, 224, 224)
        FrmCreateContact.LabelEmail.BackColor = Color.FromArgb(224, 224, 224)

        FrmCreateContact.GroupBoxAddress.BackColor = Color.FromArgb(234, 234, 234)
        FrmCreateContact.GroupBoxAddress.ForeColor = Color.FromArgb(1, 1, 1)

        FrmCreateContact.LabelCompany.BackColor = Color.FromArgb(224, 224, 224)
        FrmCreateContact.LabelAddress.BackColor = Color.FromArgb(224, 224, 224)
        FrmCreateContact.LabelBusinessphone.BackColor = Color.FromArgb(224, 224, 224)

        FrmCreateContact.Label5.BackColor = Color.FromArgb(224, 224, 224)

        'progress bar
        FrmProgressBar.BackColor = Color.FromArgb(234, 234, 234)
        ' The progress form's label, picture box and group box all get the same 234 as the form,
        ' so no part of it shows a separate shade.
        FrmProgressBar.LabelProgressBar.BackColor = Color.FromArgb(234, 234, 234)
        FrmProgressBar.PictureBox1.BackColor = Color.FromArgb(234, 234, 234)
        FrmProgressBar.GroupBoxUnitsRemaining.BackColor = Color.FromArgb(234, 234, 234)

        'send
        FrmSend.BackColor = Color.FromArgb(234, 234, 234)
        ' These repeat the ToolStrip2 and Panel1 assignments from the start of the sub, now with
        ' 234. Because they run later, they decide the final colours of both controls.
        FrmSend.ToolStrip2.BackColor = Color.FromArgb(234, 234, 234)
        FrmSend.Panel1.BackColor = Color.FromArgb(234, 234, 234)
        FrmSend.Panel3.BackColor = Color.FromArgb(234, 234, 234)
        FrmSend.Panelsingle.BackColor = Color.FromArgb(234, 234, 234)
        FrmSend.PanelMulti.BackColor = Color.FromArgb(234, 234, 234)
        FrmSend.PanelRecurrent.BackColor = Color.FromArgb(234, 234, 234)
        ' The combo boxes use 172, the darkest background in this sub. ComboHours and ComboMinutes
        ' are each assigned the same value twice, and the second write changes nothing.
        FrmSend.ComboBoxNbMobilesPerMessage.BackColor = Color.FromArgb(172, 172, 172)
        FrmSend.ComboHours.BackColor = Color.FromArgb(172, 172, 172)
        FrmSend.ComboMinutes.BackColor = Color.FromArgb(172, 172, 172)
        FrmSend.ComboHours.BackColor = Color.FromArgb(172, 172, 172)
        FrmSend.ComboMinutes.BackColor = Color.FromArgb(172, 172, 172)

        ' Only ForeColor is set here, so GroupBoxGroups keeps whatever background it had. The
        ' 4,4,4 near black is the text colour used throughout the settings blocks below.
        FrmSend.GroupBoxGroups.ForeColor = Color.FromArgb(4, 4, 4)

        'setting
        FrmSettings.TabAccSettings.BackColor = Color.FromArgb(234, 234, 234)
        ' Both settings tabs take the 234 form colour, and Panel14 and Panel11 take the darker 224
        ' used for panels.
        FrmSettings.TabAppSettings.BackColor = Color.FromArgb(234, 234, 234)
        FrmSettings.Panel14.BackColor = Color.FromArgb(224, 224, 224)
        FrmSettings.Panel11.BackColor = Color.FromArgb(224, 224, 224)
        FrmSettings.GroupBoxAccount.BackColor = Color.FromArgb(234, 234, 234)

        FrmSettings.GroupBoxAccount.ForeColor = Color.FromArgb(4, 4, 4)
        FrmSettings.Label1.BackColor = Color.FromArgb(224, 224, 224)
        FrmSettings.Label2.BackColor = Color.FromArgb(224, 224, 224)
        FrmSettings.Label3.BackColor = Color.FromArgb(224, 224, 224)
        FrmSettings.Label6.BackColor = Color.FromArgb(224, 224, 224)
        FrmSettings.CheckSave.ForeColor = Color.FromArgb(4, 4, 4)

        FrmSettings.GroupBoxSignature.BackColor = Color.FromArgb(234, 234, 234)
        FrmSettings.GroupBoxSignature.ForeColor = Color.FromArgb(4, 4, 4)
        FrmSettings.Label4.BackColor = Color.FromArgb(224, 224, 224)
        FrmSettings.Label5.BackColor = Color.FromArgb(224, 224, 224)

        FrmSettings.Label4.ForeColor = Color.FromArgb(4, 4, 4)
        FrmSettings.Label16.BackColor = Color.FromArgb(224, 224, 224)

        ' GroupBoxDisplay first gets a light violet background and blue text, then both are
        ' overwritten two lines later with 234 grey and 4,4,4 text. Only the second pair remains
        ' after the sub, so edit that pair to change this box.
        FrmSettings.GroupBoxDisplay.BackColor = Color.FromArgb(239, 236, 255)
        FrmSettings.GroupBoxDisplay.ForeColor = Color.FromArgb(46, 55, 239)
        FrmSettings.GroupBox10.BackColor = Color.FromArgb(234, 234, 234)
        FrmSettings.GroupBoxDisplay.BackColor = Color.FromArgb(234, 234, 234)
        FrmSettings.GroupBoxDisplay.ForeColor = Color.FromArgb(4, 4, 4)

        'exclude list
        FrmSettings.TabExcludeList.BackColor = Color.FromArgb(234, 234, 234)
        ' Panels 2, 7 and 13 use the darker 224, while PanelExclude and the group boxes use 234
        ' with near-black captions. The quick list and group tab blocks below follow the same
        ' split.
        FrmSettings.Panel2.BackColor = Color.FromArgb(224, 224, 224)
        FrmSettings.Panel7.BackColor = Color.FromArgb(224, 224, 224)
        FrmSettings.Panel13.BackColor = Color.FromArgb(224, 224, 224)
        FrmSettings.PanelExclude.BackColor = Color.FromArgb(234, 234, 234)
        FrmSettings.GroupBox2.BackColor = Color.FromArgb(234, 234, 234)
        FrmSettings.GroupBox2.ForeColor = Color.FromArgb(4, 4, 4)
        FrmSettings.GroupBox7.BackColor = Color.FromArgb(234, 234, 234)
        FrmSettings.GroupBox7.ForeColor = Color.FromArgb(4, 4, 4)
        FrmSettings.GroupBox8.BackColor = Color.FromArgb(234, 234, 234)
        FrmSettings.GroupBox8.ForeColor = Color.FromArgb(4, 4, 4)
        FrmSettings.GroupBox9.BackColor = Color.FromArgb(234, 234, 234)
        FrmSettings.GroupBox9.ForeColor = Color.FromArgb(4, 4, 4)

        'quick list
        FrmSettings.TabQuickList.BackColor = Color.FromArgb(234, 234, 234)
        FrmSettings.TabQuickList.BackColor = Color.FromArgb(234, 234, 234)
        FrmSettings.Panel8.BackColor = Color.FromArgb(224, 224, 224)
        FrmSettings.Panel9.BackColor = Color.FromArgb(224, 224, 224)
        FrmSettings.Panel12.BackColor = Color.FromArgb(224, 224, 224)
        FrmSettings.PanelQuick.BackColor = Color.FromArgb(234, 234, 234)
        FrmSettings.GroupBox3.BackColor = Color.FromArgb(234, 234, 234)
        FrmSettings.GroupBox3.ForeColor = Color.FromArgb(4, 4, 4)
        FrmSettings.GroupBox4.BackColor = Color.FromArgb(234, 234, 234)
        FrmSettings.GroupBox4.ForeColor = Color.FromArgb(4, 4, 4)
        FrmSettings.GroupBox5.BackColor = Color.FromArgb(234, 234, 234)
        FrmSettings.GroupBox5.ForeColor = Color.FromArgb(4, 4, 4)
        FrmSettings.GroupBox6.BackColor = Color.FromArgb(234, 234, 234)
        FrmSettings.GroupBox6.ForeColor = Color.FromArgb(4, 4, 4)


        'group tab
        FrmSettings.TabGroups.BackColor = Color.FromArgb(234, 234, 234)
        ' Panels 3 to 6 and Labels 11 to 13 get 224 grey.
        FrmSettings.Panel3.BackColor = Color.FromArgb(224, 224, 224)
        FrmSettings.Panel4.BackColor = Color.FromArgb(224, 224, 224)
        FrmSettings.Panel5.BackColor = Color.FromArgb(224, 224, 224)
        FrmSettings.Panel6.BackColor = Color.FromArgb(224, 224, 224)
        FrmSettings.Label11.BackColor = Color.FromArgb(224, 224, 224)
        FrmSettings.Label12.BackColor = Color.FromArgb(224, 224, 224)
        FrmSettings.Label13.BackColor = Color.FromArgb(224, 224, 224)
        ' Label14 and Label15 only get a text colour, so their backgrounds stay as they were
        ' before this sub ran.
        FrmSettings.Label14.ForeColor = Color.FromArgb(4, 4, 4)
        FrmSettings.Label15.ForeColor = Color.FromArgb(4, 4, 4)
        FrmSettings.PanelNewName.BackColor = Color.FromArgb(234, 234, 234)
        FrmSettings.GroupBox1.BackColor = Color.FromArgb(234, 234, 234)
        FrmSettings.GroupBox1.ForeColor = Color.FromArgb(4, 4, 4)

        'frm multi
        FrmTemplateSend.BackColor = Color.FromArgb(234, 234, 234)
        ' The two labels get 224 on a 234 form, the same label-on-form contrast used throughout.
        FrmTemplateSend.Label1.BackColor = Color.FromArgb(224, 224, 224)
        FrmTemplateSend.Label2.BackColor = Color.FromArgb(224, 224, 224)

        'frm text template
        FrmTemplate.BackColor = Color.FromArgb(234, 234, 234)
        FrmTemplate.Label1.BackColor = Color.FromArgb(224, 224, 224)
        FrmTemplate.Label1.ForeColor = Color.FromArgb(1, 1, 1)
        FrmTemplate.Label.BackColor = Color.FromArgb(224, 224, 224)
        ' GroupBoxVariables is the only control in the sub set to pure white, which makes it the
        ' one bright area on the otherwise grey template form.
        FrmTemplate.GroupBoxVariables.BackColor = Color.White
        FrmTemplate.GroupBoxVariables.ForeColor = Color.FromArgb(1, 1, 1)
        FrmTemplate.Label2.BackColor = Color.FromArgb(224, 224, 224)
        FrmTemplate.Label5.BackColor = Color.FromArgb(224, 224, 224)
        FrmTemplate.Label8.BackColor = Color.FromArgb(224, 224, 224)
        FrmTemplate.Label3.BackColor = Color.FromArgb(224, 224, 224)
        FrmTemplate.Label6.BackColor = Color.FromArgb(224, 224, 224)
        FrmTemplate.Label4.BackColor = Color.FromArgb(224, 224, 224)

        FrmTemplate.Label7.BackColor = Color.FromArgb(224, 224, 224)
        FrmTemplate.PanelDB.BackColor = Color.FromArgb(234, 234, 234)

        'old TELLERA

        FrmOldTellera.BackColor = Color.FromArgb(234, 234, 234)
        ' Label7 and Label14 both get 224 grey with 1,1,1 text, so each has a background and text
        ' colour set explicitly.
        FrmOldTellera.Label7.BackColor = Color.FromArgb(224, 224, 224)
        FrmOldTellera.Label7.ForeColor = Color.FromArgb(1, 1, 1)
        FrmOldTellera.Label14.BackColor = Color.FromArgb(224, 224, 224)
        FrmOldTellera.Label14.ForeColor = Color.FromArgb(1, 1, 1)

        'outlook
        FrmOutlook.BackColor = Color.FromArgb(234, 234, 234)
        ' GroupBox3 matches the 234 form background, and the eight group labels use 224, as on the
        ' phonebook and contact forms.
        FrmOutlook.GroupBox3.BackColor = Color.FromArgb(234, 234, 234)
        FrmOutlook.GroupBox3.ForeColor = Color.FromArgb(1, 1, 1)
        FrmOutlook.LabelGrp1.BackColor = Color.FromArgb(224, 224, 224)
        FrmOutlook.LabelGrp2.BackColor = Color.FromArgb(224, 224, 224)
        FrmOutlook.LabelGrp3.BackColor = Color.FromArgb(224, 224, 224)
        FrmOutlook.LabelGrp4.BackColor = Color.FromArgb(224, 224, 224)
        FrmOutlook.LabelGrp5.BackColor = Color.FromArgb(224, 224, 224)
        FrmOutlook.LabelGrp6.BackColor = Color.FromArgb(224, 224, 224)
        FrmOutlook.LabelGrp7.BackColor = Color.FromArgb(224, 224, 224)
        FrmOutlook.LabelGrp8.BackColor = Color.FromArgb(224, 224, 224)


        'personalize
        FrmPersonalize.BackColor = Color.FromArgb(234, 234, 234)

        ' The two title labels get 224 grey. The three check boxes below only get black text, so
        ' their backgrounds are left unchanged.
        FrmPersonalize.TitleMale.BackColor = Color.FromArgb(224, 224, 224)
        FrmPersonalize.titlefemale.BackColor = Color.FromArgb(224, 224, 224)

        FrmPersonalize.Chekfirstname.ForeColor = Color.Black
        FrmPersonalize.Chklastname.ForeColor = Color.Black
        FrmPersonalize.Chkprefix.ForeColor = Color.Black

        ' Exit Sub keeps the successful path from falling through into the error handler below.
        Exit Sub
err_:
        ' The handler shows the error description in a message box, then passes it to StoreError
        ' prefixed with the sub's name in angle brackets so the entry can be traced here. Because
        ' there is no Resume, the sub ends after logging and nothing past the failing assignment
        ' is retried.
        MessageBox.Show(Err.Description)
        StoreError("<SilverGrey> " & Err.Description)
    End Sub

End Module
