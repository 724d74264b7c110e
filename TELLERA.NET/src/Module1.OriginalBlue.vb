' Switches the program's forms into the original blue colour scheme. It shows one explorer bar and
' hides the other navigation controls, sets two shared design flags, and then writes fixed RGB
' colours onto controls across many forms. It takes no input and reads no state before writing, so
' each call leaves the same end state. Where a control is assigned more than once, the later
' assignment is the one that stays. Any runtime error stops the run and is both shown to the user
' and logged.
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win
Imports System.IO.Ports
Imports System.Security.Cryptography
Imports System.Reflection
Imports System.ComponentModel
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinGrid.UltraCombo
Imports Infragistics.Win.UltraWinExplorerBar
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Outlook
Imports Outlook = Microsoft.Office.Interop.Outlook
Partial Module Module1

    ''' <summary>
    ''' Reaches the forms through their class names and only assigns constant values. Calling it
    ''' again reapplies the same scheme, whichever design was active before.
    ''' </summary>
    Sub OriginalBlue()
        ' On any runtime error, control jumps to label 90. Colours set before the failing line
        ' stay in place, the rest are skipped, and there is no Resume, so the sub ends after
        ' reporting the error.
        On Error GoTo 90


        ' Navigation swap for this scheme: UltraExplorerBar2 is shown, while UltraExplorerBar1 and
        ' TreeView1 are hidden.
        FrmMain.UltraExplorerBar2.Visible = True

        FrmMain.UltraExplorerBar1.Visible = False
        FrmMain.TreeView1.Visible = False
        ' The two flags are set before any colouring. If a later assignment fails, the flags
        ' already report the original design even though only part of the colours were applied.
        boolGreyDesign = False
        boolOriginalDesign = True
        FrmMain.UltraExplorerBar1.Visible = False

        ' The menu strip is plain white, and the tool strip uses the page shade (239,236,255),
        ' which most form backgrounds below also use.
        FrmMain.MenuStrip1.BackColor = Color.White
        FrmMain.ToolStrip2.BackColor = Color.FromArgb(239, 236, 255)


        'In the FrmMain form:
        FrmMain.Label1.BackColor = Color.FromArgb(160, 176, 248)
        ' FrmMain's header labels and the From/To text boxes share (160,176,248). This shade is
        ' stronger than the panel shade (200,210,240) and is used nowhere else in the scheme.
        FrmMain.Label4.BackColor = Color.FromArgb(160, 176, 248)
        FrmMain.Label3.BackColor = Color.FromArgb(160, 176, 248)

        FrmMain.TextBoxFrom.BackColor = Color.FromArgb(160, 176, 248)
        FrmMain.TextBoxTo.BackColor = Color.FromArgb(160, 176, 248)

        ' Forms named by their class go through Visual Basic default instances. Touching one here
        ' creates it if it does not yet exist. A form opened elsewhere with New keeps its designer
        ' colours and is not affected.
        FrmSend.ToolStrip2.BackColor = Color.FromArgb(224, 225, 245)
        ' This Panel1 value does not last. The FrmSend block further down sets Panel1 again to
        ' (205,210,240), and that is the value the form ends with.
        FrmSend.Panel1.BackColor = Color.FromArgb(200, 210, 240)
        ' The task list takes a named style instead of a colour. Its look follows the control's
        ' own blue preset (_VISTA) rather than the values used elsewhere here.
        FrmSend.AiTaskList1.StyleType = AlviMex.aiTaskList.AIStyleTypes._VISTA

        FrmSend.BackColor = Color.FromArgb(239, 236, 255)
        If FrmMain.TreeView1.Visible = True Then

            FrmMain.TreeView1.Visible = False
        End If


        ' Frmexcel layout: the form is on the page shade, and Label7 is the title, with the panel
        ' shade and navy text. Label14 and Label1 use the page shade so they blend into the form,
        ' while Label2–Label5 and the eight group labels stand out on the panel shade.
        Frmexcel.BackColor = Color.FromArgb(239, 236, 255)

        Frmexcel.Label7.BackColor = Color.FromArgb(200, 210, 240)
        Frmexcel.Label7.ForeColor = Color.Navy
        Frmexcel.Label14.BackColor = Color.FromArgb(239, 236, 255)
        Frmexcel.Label1.BackColor = Color.FromArgb(239, 236, 255)
        Frmexcel.Label2.BackColor = Color.FromArgb(200, 210, 240)
        Frmexcel.Label3.BackColor = Color.FromArgb(200, 210, 240)
        Frmexcel.Label4.BackColor = Color.FromArgb(200, 210, 240)
        Frmexcel.Label5.BackColor = Color.FromArgb(200, 210, 240)
        Frmexcel.LabelGrp1.BackColor = Color.FromArgb(200, 210, 240)
        Frmexcel.LabelGrp2.BackColor = Color.FromArgb(200, 210, 240)
        Frmexcel.LabelGrp3.BackColor = Color.FromArgb(200, 210, 240)
        Frmexcel.LabelGrp4.BackColor = Color.FromArgb(200, 210, 240)
        Frmexcel.LabelGrp5.BackColor = Color.FromArgb(200, 210, 240)
        Frmexcel.LabelGrp6.BackColor = Color.FromArgb(200, 210, 240)
        Frmexcel.LabelGrp7.BackColor = Color.FromArgb(200, 210, 240)
        Frmexcel.LabelGrp8.BackColor = Color.FromArgb(200, 210, 240)


        ''In the FrmOldTellera form:
        FrmOldTellera.BackColor = Color.FromArgb(239, 236, 255)
        ' Unlike the other forms, FrmOldTellera puts Label14 on the panel shade with black text
        ' instead of blending it into the page background.
        FrmOldTellera.Label7.BackColor = Color.FromArgb(200, 210, 240)
        FrmOldTellera.Label7.ForeColor = Color.Navy

        FrmOldTellera.Label14.BackColor = Color.FromArgb(200, 210, 240)
        FrmOldTellera.Label14.ForeColor = Color.Black

        ''In the Frmtext form:
        FrmText.BackColor = Color.FromArgb(239, 236, 255)
        ' FrmText repeats the Frmexcel assignments control for control. Keeping the two forms
        ' matching means editing both blocks.
        FrmText.Label7.BackColor = Color.FromArgb(200, 210, 240)
        FrmText.Label7.ForeColor = Color.Navy
        FrmText.Label14.BackColor = Color.FromArgb(239, 236, 255)
        FrmText.Label1.BackColor = Color.FromArgb(239, 236, 255)
        FrmText.Label2.BackColor = Color.FromArgb(200, 210, 240)
        FrmText.Label3.BackColor = Color.FromArgb(200, 210, 240)
        FrmText.Label4.BackColor = Color.FromArgb(200, 210, 240)
        FrmText.Label5.BackColor = Color.FromArgb(200, 210, 240)
        FrmText.LabelGrp1.BackColor = Color.FromArgb(200, 210, 240)
        FrmText.LabelGrp2.BackColor = Color.FromArgb(200, 210, 240)
        FrmText.LabelGrp3.BackColor = Color.FromArgb(200, 210, 240)
        FrmText.LabelGrp4.BackColor = Color.FromArgb(200, 210, 240)
        FrmText.LabelGrp5.BackColor = Color.FromArgb(200, 210, 240)
        FrmText.LabelGrp6.BackColor = Color.FromArgb(200, 210, 240)
        FrmText.LabelGrp7.BackColor = Color.FromArgb(200, 210, 240)
        FrmText.LabelGrp8.BackColor = Color.FromArgb(200, 210, 240)

        '' In the FrmAccess form:
        FrmAccess.BackColor = Color.FromArgb(239, 236, 255)
        ' FrmAccess differs from Frmexcel and FrmText: only the Label7 title gets the panel shade.
        ' Every other label, including all eight group labels, sits on the page shade.
        FrmAccess.Label7.BackColor = Color.FromArgb(200, 210, 240)
        FrmAccess.Label7.ForeColor = Color.Navy
        FrmAccess.Label14.BackColor = Color.FromArgb(239, 236, 255)
        FrmAccess.Label1.BackColor = Color.FromArgb(239, 236, 255)
        FrmAccess.Label2.BackColor = Color.FromArgb(239, 236, 255)
        FrmAccess.Label3.BackColor = Color.FromArgb(239, 236, 255)
        FrmAccess.Label4.BackColor = Color.FromArgb(239, 236, 255)
        FrmAccess.Label5.BackColor = Color.FromArgb(239, 236, 255)
        FrmAccess.Label6.BackColor = Color.FromArgb(239, 236, 255)
        FrmAccess.Label8.BackColor = Color.FromArgb(239, 236, 255)
        FrmAccess.LabelGrp1.BackColor = Color.FromArgb(239, 236, 255)
        FrmAccess.LabelGrp2.BackColor = Color.FromArgb(239, 236, 255)
        FrmAccess.LabelGrp3.BackColor = Color.FromArgb(239, 236, 255)
        FrmAccess.LabelGrp4.BackColor = Color.FromArgb(239, 236, 255)
        FrmAccess.LabelGrp5.BackColor = Color.FromArgb(239, 236, 255)
        FrmAccess.LabelGrp6.BackColor = Color.FromArgb(239, 236, 255)
        FrmAccess.LabelGrp7.BackColor = Color.FromArgb(239, 236, 255)
        FrmAccess.LabelGrp8.BackColor = Color.FromArgb(239, 236, 255)
        ''In the Frmoracle form:
        Frmoracle.BackColor = Color.FromArgb(239, 236, 255)
        ' Frmoracle: Label14 and Label3–Label5 blend into the page shade, while Label8–Label12 and
        ' the group labels take the panel shade.
        Frmoracle.Label7.BackColor = Color.FromArgb(200, 210, 240)
        Frmoracle.Label7.ForeColor = Color.Navy
        Frmoracle.Label14.BackColor = Color.FromArgb(239, 236, 255)
        Frmoracle.Label3.BackColor = Color.FromArgb(239, 236, 255)
        Frmoracle.Label4.BackColor = Color.FromArgb(239, 236, 255)
        Frmoracle.Label5.BackColor = Color.FromArgb(239, 236, 255)
        Frmoracle.Label10.BackColor = Color.FromArgb(200, 210, 240)
        Frmoracle.Label11.BackColor = Color.FromArgb(200, 210, 240)
        Frmoracle.Label8.BackColor = Color.FromArgb(200, 210, 240)
        Frmoracle.Label9.BackColor = Color.FromArgb(200, 210, 240)
        Frmoracle.Label12.BackColor = Color.FromArgb(200, 210, 240)

        Frmoracle.LabelGrp1.BackColor = Color.FromArgb(200, 210, 240)
        Frmoracle.LabelGrp2.BackColor = Color.FromArgb(200, 210, 240)
        Frmoracle.LabelGrp3.BackColor = Color.FromArgb(200, 210, 240)
        Frmoracle.LabelGrp4.BackColor = Color.FromArgb(200, 210, 240)
        Frmoracle.LabelGrp5.BackColor = Color.FromArgb(200, 210, 240)
        Frmoracle.LabelGrp6.BackColor = Color.FromArgb(200, 210, 240)
        Frmoracle.LabelGrp7.BackColor = Color.FromArgb(200, 210, 240)
        Frmoracle.LabelGrp8.BackColor = Color.FromArgb(200, 210, 240)
        ''FrmOdBC is the form name
        'In the FrmOdbc form:
        FrmODBC.BackColor = Color.FromArgb(239, 236, 255)
        ' FrmODBC follows the Frmoracle split: Label1–Label5 are on the page shade, and Label6
        ' plus Label8–Label13 and the group labels are on the panel shade.
        FrmODBC.Label7.BackColor = Color.FromArgb(200, 210, 240)
        FrmODBC.Label7.ForeColor = Color.Navy
        FrmODBC.Label1.BackColor = Color.FromArgb(239, 236, 255)
        FrmODBC.Label2.BackColor = Color.FromArgb(239, 236, 255)
        FrmODBC.Label3.BackColor = Color.FromArgb(239, 236, 255)
        FrmODBC.Label4.BackColor = Color.FromArgb(239, 236, 255)
        FrmODBC.Label5.BackColor = Color.FromArgb(239, 236, 255)
        FrmODBC.Label8.BackColor = Color.FromArgb(200, 210, 240)
        FrmODBC.Label6.BackColor = Color.FromArgb(200, 210, 240)
        FrmODBC.Label12.BackColor = Color.FromArgb(200, 210, 240)
        FrmODBC.Label11.BackColor = Color.FromArgb(200, 210, 240)
        FrmODBC.Label13.BackColor = Color.FromArgb(200, 210, 240)
        FrmODBC.Label9.BackColor = Color.FromArgb(200, 210, 240)
        FrmODBC.Label10.BackColor = Color.FromArgb(200, 210, 240)
        FrmODBC.LabelGrp1.BackColor = Color.FromArgb(200, 210, 240)
        FrmODBC.LabelGrp2.BackColor = Color.FromArgb(200, 210, 240)
        FrmODBC.LabelGrp3.BackColor = Color.FromArgb(200, 210, 240)
        FrmODBC.LabelGrp4.BackColor = Color.FromArgb(200, 210, 240)
        FrmODBC.LabelGrp5.BackColor = Color.FromArgb(200, 210, 240)
        FrmODBC.LabelGrp6.BackColor = Color.FromArgb(200, 210, 240)
        FrmODBC.LabelGrp7.BackColor = Color.FromArgb(200, 210, 240)
        FrmODBC.LabelGrp8.BackColor = Color.FromArgb(200, 210, 240)

        ''In the FrmSQL form:
        FrmSQL.BackColor = Color.FromArgb(239, 236, 255)
        ' On FrmSQL the navy title role belongs to Label1, not Label7. Label2–Label4 and Label14
        ' blend into the page, and Label5–Label12 are on the panel shade.
        FrmSQL.Label1.BackColor = Color.FromArgb(200, 210, 240)
        FrmSQL.Label1.ForeColor = Color.Navy
        FrmSQL.Label14.BackColor = Color.FromArgb(239, 236, 255)
        FrmSQL.Label2.BackColor = Color.FromArgb(239, 236, 255)
        FrmSQL.Label3.BackColor = Color.FromArgb(239, 236, 255)
        FrmSQL.Label4.BackColor = Color.FromArgb(239, 236, 255)
        FrmSQL.Label5.BackColor = Color.FromArgb(200, 210, 240)
        FrmSQL.Label6.BackColor = Color.FromArgb(200, 210, 240)
        FrmSQL.Label7.BackColor = Color.FromArgb(200, 210, 240)
        FrmSQL.Label8.BackColor = Color.FromArgb(200, 210, 240)
        FrmSQL.Label9.BackColor = Color.FromArgb(200, 210, 240)
        FrmSQL.Label10.BackColor = Color.FromArgb(200, 210, 240)
        FrmSQL.Label11.BackColor = Color.FromArgb(200, 210, 240)
        FrmSQL.Label12.BackColor = Color.FromArgb(200, 210, 240)
        FrmSQL.LabelGrp1.BackColor = Color.FromArgb(200, 210, 240)
        FrmSQL.LabelGrp2.BackColor = Color.FromArgb(200, 210, 240)
        FrmSQL.LabelGrp3.BackColor = Color.FromArgb(200, 210, 240)
        FrmSQL.LabelGrp4.BackColor = Color.FromArgb(200, 210, 240)
        FrmSQL.LabelGrp5.BackColor = Color.FromArgb(200, 210, 240)
        FrmSQL.LabelGrp6.BackColor = Color.FromArgb(200, 210, 240)
        FrmSQL.LabelGrp7.BackColor = Color.FromArgb(200, 210, 240)
        FrmSQL.LabelGrp8.BackColor = Color.FromArgb(200, 210, 240)

        'In the FrmChangeGroup form:
        FrmChangeGroup.BackColor = Color.FromArgb(239, 236, 255)
        ' FrmChangeGroup's tool strip matches the form background, so only its three panels stand
        ' out in the panel shade.
        FrmChangeGroup.ToolStrip1.BackColor = Color.FromArgb(239, 236, 255)

        FrmChangeGroup.Panel1.BackColor = Color.FromArgb(200, 210, 240)
        FrmChangeGroup.Panel2.BackColor = Color.FromArgb(200, 210, 240)
        FrmChangeGroup.Panel3.BackColor = Color.FromArgb(200, 210, 240)


        ''In the FrmPhonebook form:
        FrmPhonebook.BackColor = Color.FromArgb(239, 236, 255)
        ' FrmPhonebook: the tool strip blends with the form, while both panels, Label6 and the
        ' eight group labels take the panel shade.
        FrmPhonebook.ToolStripPhonebook.BackColor = Color.FromArgb(239, 236, 255)
        FrmPhonebook.Panel1.BackColor = Color.FromArgb(200, 210, 240)
        FrmPhonebook.Panel2.BackColor = Color.FromArgb(200, 210, 240)
        FrmPhonebook.Label6.BackColor = Color.FromArgb(200, 210, 240)
        FrmPhonebook.LabelGrp1.BackColor = Color.FromArgb(200, 210, 240)
        FrmPhonebook.LabelGrp2.BackColor = Color.FromArgb(200, 210, 240)
        FrmPhonebook.LabelGrp3.BackColor = Color.FromArgb(200, 210, 240)
        FrmPhonebook.LabelGrp4.BackColor = Color.FromArgb(200, 210, 240)
        FrmPhonebook.LabelGrp5.BackColor = Color.FromArgb(200, 210, 240)
        FrmPhonebook.LabelGrp6.BackColor = Color.FromArgb(200, 210, 240)
        FrmPhonebook.LabelGrp7.BackColor = Color.FromArgb(200, 210, 240)
        FrmPhonebook.LabelGrp8.BackColor = Color.FromArgb(200, 210, 240)

        ''In the FrmDiplayquery form:
        FrmDiplayquery.BackColor = Color.FromArgb(239, 236, 255)

        ''In the FrmAddcontact form:
        FrmCreateContact.BackColor = Color.FromArgb(239, 236, 255)
        ' Every group box on FrmCreateContact gets the page shade with navy text. In WinForms a
        ' group box's ForeColor colours its caption and is inherited by child controls that have
        ' no ForeColor of their own.
        FrmCreateContact.GroupBoxGroups.BackColor = Color.FromArgb(239, 236, 255)
        FrmCreateContact.GroupBoxGroups.ForeColor = Color.Navy

        ' The eight group labels follow the same panel-shade convention used on FrmPhonebook,
        ' FrmOutlook and the import forms.
        FrmCreateContact.LabelGrp1.BackColor = Color.FromArgb(200, 210, 240)
        FrmCreateContact.LabelGrp2.BackColor = Color.FromArgb(200, 210, 240)
        FrmCreateContact.LabelGrp3.BackColor = Color.FromArgb(200, 210, 240)
        FrmCreateContact.LabelGrp4.BackColor = Color.FromArgb(200, 210, 240)
        FrmCreateContact.LabelGrp5.BackColor = Color.FromArgb(200, 210, 240)
        FrmCreateContact.LabelGrp6.BackColor = Color.FromArgb(200, 210, 240)
        FrmCreateContact.LabelGrp7.BackColor = Color.FromArgb(200, 210, 240)
        FrmCreateContact.LabelGrp8.BackColor = Color.FromArgb(200, 210, 240)

        FrmCreateContact.GroupBoxGeneral.BackColor = Color.FromArgb(239, 236, 255)
        FrmCreateContact.GroupBoxGeneral.ForeColor = Color.Navy
        FrmCreateContact.GroupBoxGender.BackColor = Color.FromArgb(239, 236, 255)
        FrmCreateContact.GroupBoxGender.ForeColor = Color.Navy
        FrmCreateContact.GroupBoxTitle.BackColor = Color.FromArgb(239, 236, 255)
        FrmCreateContact.GroupBoxTitle.ForeColor = Color.Navy
        FrmCreateContact.GroupBoxCountry.BackColor = Color.FromArgb(239, 236, 255)
        FrmCreateContact.GroupBoxCountry.ForeColor = Color.Navy
        FrmCreateContact.GroupBoxDoB.BackColor = Color.FromArgb(239, 236, 255)
        FrmCreateContact.GroupBoxDoB.ForeColor = Color.Navy
        FrmCreateContact.GroupBoxPersonalInfo.BackColor = Color.FromArgb(239, 236, 255)
        FrmCreateContact.GroupBoxPersonalInfo.ForeColor = Color.Navy
        ' The field caption labels inside the general/personal and address boxes take the panel
        ' shade so they stand out from their page-shaded group boxes.
        FrmCreateContact.LabelFN.BackColor = Color.FromArgb(200, 210, 240)
        FrmCreateContact.LabelLN.BackColor = Color.FromArgb(200, 210, 240)
        FrmCreateContact.LabelMobile.BackColor = Color.FromArgb(200, 210, 240)
        FrmCreateContact.LabelEmail.BackColor = Color.FromArgb(200, 210, 240)
        FrmCreateContact.GroupBoxAddress.BackColor = Color.FromArgb(239, 236, 255)
        FrmCreateContact.GroupBoxAddress.ForeColor = Color.Navy
        FrmCreateContact.LabelCompany.BackColor = Color.FromArgb(200, 210, 240)
        FrmCreateContact.LabelAddress.BackColor = Color.FromArgb(200, 210, 240)
        FrmCreateContact.LabelBusinessphone.BackColor = Color.FromArgb(200, 210, 240)
        FrmCreateContact.Label5.BackColor = Color.FromArgb(200, 210, 240)
        'In the Form ; FrmProgressBar:
        FrmProgressBar.BackColor = Color.FromArgb(245, 244, 255)
        ' FrmProgressBar alone uses (245,244,255), a lighter shade than the page shade. The label,
        ' picture box and group box get the same value so they merge with the form.
        FrmProgressBar.LabelProgressBar.BackColor = Color.FromArgb(245, 244, 255)
        FrmProgressBar.PictureBox1.BackColor = Color.FromArgb(245, 244, 255)
        FrmProgressBar.GroupBoxUnitsRemaining.BackColor = Color.FromArgb(245, 244, 255)

        'In the FrmSend form:
        FrmSend.BackColor = Color.FromArgb(239, 236, 255)

        ' These FrmSend values are the ones that stay, because they come after the earlier FrmSend
        ' assignments near the top. Its panels use (205,210,240), whose red part is 5 higher than
        ' the panel shade used on other forms.
        FrmSend.ToolStrip2.BackColor = Color.FromArgb(224, 225, 245)
        FrmSend.Panel1.BackColor = Color.FromArgb(205, 210, 240)
        FrmSend.Panel3.BackColor = Color.FromArgb(205, 210, 240)
        FrmSend.Panelsingle.BackColor = Color.FromArgb(205, 210, 240)
        FrmSend.PanelMulti.BackColor = Color.FromArgb(205, 210, 240)
        FrmSend.PanelRecurrent.BackColor = Color.FromArgb(205, 210, 240)
        ' The mobiles-per-message combo gets (164,184,236), a shade darker than the panels it sits
        ' beside.
        FrmSend.ComboBoxNbMobilesPerMessage.BackColor = Color.FromArgb(164, 184, 236)
        FrmSend.ComboHours.BackColor = Color.FromArgb(164, 184, 236)
        FrmSend.ComboMinutes.BackColor = Color.FromArgb(164, 184, 236)
        ' ComboHours and ComboMinutes were just given (164,184,236). This second pair overrides
        ' that, so both end at the darker (142,164,236) and differ from
        ' ComboBoxNbMobilesPerMessage.
        FrmSend.ComboHours.BackColor = Color.FromArgb(142, 164, 236)
        FrmSend.ComboMinutes.BackColor = Color.FromArgb(142, 164, 236)
        ' Only the caption colour of GroupBoxGroups is set. Its background is left as it was.
        FrmSend.GroupBoxGroups.ForeColor = Color.Navy

        'In the FrmSettings form:
        FrmSettings.TabAccSettings.BackColor = Color.FromArgb(239, 236, 255)
        ' In FrmSettings, tab pages take the page shade. Group box captions and CheckSave use
        ' (46,55,239) instead of the navy used on other forms.
        FrmSettings.TabAppSettings.BackColor = Color.FromArgb(239, 236, 255)
        'In the FrmAccSettings form:

        FrmSettings.Panel14.BackColor = Color.FromArgb(200, 210, 240)
        FrmSettings.Panel11.BackColor = Color.FromArgb(200, 210, 240)
        ' GroupBox10, GroupBoxSignature and GroupBoxDisplay get the panel shade here, but each is
        ' set again a few lines on to the page shade. Those later values are the ones the controls
        ' keep.
        FrmSettings.GroupBox10.BackColor = Color.FromArgb(200, 210, 240)
        FrmSettings.GroupBoxSignature.BackColor = Color.FromArgb(200, 210, 240)
        FrmSettings.GroupBoxDisplay.BackColor = Color.FromArgb(200, 210, 240)
        FrmSettings.GroupBoxAccount.BackColor = Color.FromArgb(239, 236, 255)
        FrmSettings.GroupBoxAccount.ForeColor = Color.FromArgb(46, 55, 239)
        FrmSettings.Label1.BackColor = Color.FromArgb(200, 210, 240)
        FrmSettings.Label2.BackColor = Color.FromArgb(200, 210, 240)
        FrmSettings.Label3.BackColor = Color.FromArgb(200, 210, 240)

        ' CheckSave shares the settings caption blue so it reads like the group box titles around
        ' it.
        FrmSettings.CheckSave.ForeColor = Color.FromArgb(46, 55, 239)

        ' Final value for GroupBoxSignature: the page shade overrides the panel shade set above,
        ' and the caption becomes the settings blue.
        FrmSettings.GroupBoxSignature.BackColor = Color.FromArgb(239, 236, 255)
        FrmSettings.GroupBoxSignature.ForeColor = Color.FromArgb(46, 55, 239)

        FrmSettings.Label4.BackColor = Color.FromArgb(200, 210, 240)
        FrmSettings.Label5.BackColor = Color.FromArgb(200, 210, 240)
        FrmSettings.Label6.BackColor = Color.FromArgb(200, 210, 240)
        FrmSettings.Label16.BackColor = Color.FromArgb(200, 210, 240)
        ' Final values for GroupBoxDisplay and GroupBox10: both end on the page shade. Only
        ' GroupBoxDisplay also gets the settings caption blue.
        FrmSettings.GroupBoxDisplay.BackColor = Color.FromArgb(239, 236, 255)
        FrmSettings.GroupBoxDisplay.ForeColor = Color.FromArgb(46, 55, 239)
        FrmSettings.GroupBox10.BackColor = Color.FromArgb(239, 236, 255)
        FrmSettings.Panel1.BackColor = Color.FromArgb(200, 210, 240)

        'In the FrmAppSettings:

        FrmSettings.TabExcludeList.BackColor = Color.FromArgb(239, 236, 255)
        ' Exclude-list tab: Panel2, Panel7 and Panel13 take the panel shade, while PanelExclude
        ' and the group boxes blend into the tab's page shade.
        FrmSettings.Panel2.BackColor = Color.FromArgb(200, 210, 240)
        FrmSettings.Panel7.BackColor = Color.FromArgb(200, 210, 240)
        FrmSettings.Panel13.BackColor = Color.FromArgb(200, 210, 240)

        FrmSettings.PanelExclude.BackColor = Color.FromArgb(239, 236, 255)

        FrmSettings.GroupBox2.BackColor = Color.FromArgb(239, 236, 255)
        FrmSettings.GroupBox2.ForeColor = Color.FromArgb(46, 55, 239)

        FrmSettings.GroupBox7.BackColor = Color.FromArgb(239, 236, 255)
        FrmSettings.GroupBox7.ForeColor = Color.FromArgb(46, 55, 239)
        FrmSettings.GroupBox8.BackColor = Color.FromArgb(239, 236, 255)
        FrmSettings.GroupBox8.ForeColor = Color.FromArgb(46, 55, 239)
        FrmSettings.GroupBox9.BackColor = Color.FromArgb(239, 236, 255)
        FrmSettings.GroupBox9.ForeColor = Color.FromArgb(46, 55, 239)

        FrmSettings.TabQuickList.BackColor = Color.FromArgb(239, 236, 255)
        FrmSettings.TabQuickList.BackColor = Color.FromArgb(239, 236, 255)

        ' Quick-list tab: Panel8–Panel10 and Panel12 stand out in the panel shade. PanelQuick and
        ' GroupBox3–GroupBox6 stay on the page shade with the settings caption blue.
        FrmSettings.Panel8.BackColor = Color.FromArgb(200, 210, 240)
        FrmSettings.Panel9.BackColor = Color.FromArgb(200, 210, 240)
        FrmSettings.Panel10.BackColor = Color.FromArgb(200, 210, 240)
        FrmSettings.Panel12.BackColor = Color.FromArgb(200, 210, 240)
        FrmSettings.PanelQuick.BackColor = Color.FromArgb(239, 236, 255)

        FrmSettings.GroupBox3.BackColor = Color.FromArgb(239, 236, 255)
        FrmSettings.GroupBox3.ForeColor = Color.FromArgb(46, 55, 239)
        FrmSettings.GroupBox4.BackColor = Color.FromArgb(239, 236, 255)
        FrmSettings.GroupBox4.ForeColor = Color.FromArgb(46, 55, 239)
        FrmSettings.GroupBox5.BackColor = Color.FromArgb(239, 236, 255)
        FrmSettings.GroupBox5.ForeColor = Color.FromArgb(46, 55, 239)
        FrmSettings.GroupBox6.BackColor = Color.FromArgb(239, 236, 255)
        FrmSettings.GroupBox6.ForeColor = Color.FromArgb(46, 55, 239)

        ' Groups tab: same split, with Panel3–Panel6 and Label11–Label13 on the panel shade, and
        ' PanelNewName and GroupBox1 on the page shade.
        FrmSettings.TabGroups.BackColor = Color.FromArgb(239, 236, 255)
        FrmSettings.Panel3.BackColor = Color.FromArgb(200, 210, 240)
        FrmSettings.Panel4.BackColor = Color.FromArgb(200, 210, 240)
        FrmSettings.Panel5.BackColor = Color.FromArgb(200, 210, 240)
        FrmSettings.Panel6.BackColor = Color.FromArgb(200, 210, 240)

        FrmSettings.Label11.BackColor = Color.FromArgb(200, 210, 240)
        FrmSettings.Label12.BackColor = Color.FromArgb(200, 210, 240)
        FrmSettings.Label13.BackColor = Color.FromArgb(200, 210, 240)
        FrmSettings.PanelNewName.BackColor = Color.FromArgb(239, 236, 255)
        FrmSettings.GroupBox1.BackColor = Color.FromArgb(239, 236, 255)
        FrmSettings.GroupBox1.ForeColor = Color.FromArgb(46, 55, 239)

        'In the FrmTemplateSend form:
        FrmTemplateSend.BackColor = Color.FromArgb(239, 236, 255)
        ' FrmTemplateSend sets only the form background and its two labels.
        FrmTemplateSend.Label1.BackColor = Color.FromArgb(200, 210, 240)
        FrmTemplateSend.Label2.BackColor = Color.FromArgb(200, 210, 240)

        'In the FrmTemplate form:
        FrmTemplate.BackColor = Color.FromArgb(239, 236, 255)
        ' FrmTemplate uses Label1 as its navy title. The control named Label is a separate
        ' control, also given the panel shade.
        FrmTemplate.Label1.BackColor = Color.FromArgb(200, 210, 240)
        FrmTemplate.Label1.ForeColor = Color.Navy
        FrmTemplate.Label.BackColor = Color.FromArgb(200, 210, 240)
        ' GroupBoxVariables is the only group box in the scheme with a white background. Its
        ' caption is navy like the other non-settings group boxes.
        FrmTemplate.GroupBoxVariables.BackColor = Color.White
        FrmTemplate.GroupBoxVariables.ForeColor = Color.Navy
        FrmTemplate.Label2.BackColor = Color.FromArgb(200, 210, 240)
        FrmTemplate.Label5.BackColor = Color.FromArgb(200, 210, 240)
        FrmTemplate.Label8.BackColor = Color.FromArgb(200, 210, 240)
        FrmTemplate.Label3.BackColor = Color.FromArgb(200, 210, 240)
        FrmTemplate.Label6.BackColor = Color.FromArgb(200, 210, 240)
        FrmTemplate.Label4.BackColor = Color.FromArgb(200, 210, 240)
        FrmTemplate.Label7.BackColor = Color.FromArgb(200, 210, 240)
        ' PanelDB blends into the FrmTemplate background instead of standing out like the labels
        ' above it.
        FrmTemplate.PanelDB.BackColor = Color.FromArgb(239, 236, 255)
        'In the FrmOutlook form:
        FrmOutlook.BackColor = Color.FromArgb(239, 236, 255)
        ' FrmOutlook: GroupBox3 blends into the page with a navy caption, and the eight group
        ' labels take the panel shade.
        FrmOutlook.GroupBox3.BackColor = Color.FromArgb(239, 236, 255)
        FrmOutlook.GroupBox3.ForeColor = Color.Navy
        FrmOutlook.LabelGrp1.BackColor = Color.FromArgb(200, 210, 240)
        FrmOutlook.LabelGrp2.BackColor = Color.FromArgb(200, 210, 240)
        FrmOutlook.LabelGrp3.BackColor = Color.FromArgb(200, 210, 240)
        FrmOutlook.LabelGrp4.BackColor = Color.FromArgb(200, 210, 240)
        FrmOutlook.LabelGrp5.BackColor = Color.FromArgb(200, 210, 240)
        FrmOutlook.LabelGrp6.BackColor = Color.FromArgb(200, 210, 240)
        FrmOutlook.LabelGrp7.BackColor = Color.FromArgb(200, 210, 240)
        FrmOutlook.LabelGrp8.BackColor = Color.FromArgb(200, 210, 240)

        ' Rules only has its background set to the page shade. None of its child controls are
        ' coloured here.
        Rules.BackColor = Color.FromArgb(239, 236, 255)

        'In the FrmPersonalize form :
        FrmPersonalize.BackColor = Color.FromArgb(239, 236, 255)

        ' FrmPersonalize: the two title controls take the panel shade, and the three check boxes
        ' get black text.
        FrmPersonalize.TitleMale.BackColor = Color.FromArgb(200, 210, 240)
        FrmPersonalize.titlefemale.BackColor = Color.FromArgb(200, 210, 240)
        FrmPersonalize.Chekfirstname.ForeColor = Color.Black
        FrmPersonalize.Chklastname.ForeColor = Color.Black
        FrmPersonalize.Chkprefix.ForeColor = Color.Black

        ' Ends the successful path here, so a run with no error does not fall through into the
        ' handler below and report.
        Exit Sub

90:
        ' The error description is shown to the user first, then passed to StoreError with the
        ' routine name in angle brackets in front, so a logged entry shows which scheme routine
        ' failed.
        MessageBox.Show(Err.Description)
        StoreError("<OriginalBlue> " & Err.Description)
    End Sub


End Module
