' Handles the main window's menu and toolbar commands and its message list view. Command handlers
' open the send, settings and about forms. Exit writes the chosen colour theme into the design XML
' file before ending the program. A single click shows the selected message's sender, recipients
' and text. A double click copies a row's columns into FrmSend and splits the comma-separated
' recipients into that form's list, then rebuilds that list sorted and without duplicates.
' txtoutorsent should hold "o" or "s" before a double click, because the double click reads it and
' then clears it.
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports System.Xml
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Drawing.Drawing2D
Imports Microsoft.Office.Interop.Outlook
Imports Infragistics.Win.UltraWinExplorerBar

Imports System.Web.Services.Protocols
Imports System.Web.Services
Imports System.ComponentModel


Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Private CLSEVENT2 As New ClassEvents

    Dim StrTempserver As String = ""

    Private CLSEVENT As New ClassEvents

    Private listviewfinal As New ListView

    Private CurrRow As Integer = 0

    Private StrErrCode As String = ""

    Private StrErrDescription As String = ""

    Private StrUnits As String = ""

    Private StrSenderID As String = ""

    Private StrIsSequential As String = ""

    Private StrisMajorUpdate As String = ""

    Private StrisMinorUpdate As String = ""

    Private StrUpdateUrl As String = ""


    ''' <summary>
    ''' Errors raised while building the controls are shown and logged through StoreError rather
    ''' than passed to the caller.
    ''' </summary>
    Public Sub New()
        On Error GoTo err_err
        InitializeComponent()
        Exit Sub
err_err:
        MessageBox.Show(Err.Description)
        StoreError("< New/frmmain > " & Err.Description)
    End Sub

#Region ""


    Private Sub AboutToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem1.Click
        AboutBox1.Show()
    End Sub

    Private Sub NormalSMSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NormalSMSToolStripMenuItem.Click
        FrmSend.Show()
    End Sub

    Private Sub ToolStripSplitButtonCreateNew_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripSplitButtonCreateNew.ButtonClick
        FrmSend.Show()
    End Sub

    Private Sub SMSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SMSToolStripMenuItem.Click
        FrmSend.Show()
    End Sub

    ''' <summary>
    ''' Reapplies the current theme after opening settings. If both theme flags are set, the
    ''' original blue design wins.
    ''' </summary>
    Private Sub ToolStripButtonSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonSettings.Click
        FrmSettings.Show()

        If boolOriginalDesign = True Then
            OriginalBlue()
        ElseIf boolGreyDesign = True Then
            SilverGrey()
        End If
    End Sub

    Private Sub SettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsToolStripMenuItem.Click
        FrmSettings.Show()
    End Sub

    Private Sub ToolStripButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonExit.Click
        On Error GoTo err_err
        ' The theme is saved and the forms are closed only when the design file exists. The End
        ' after this block stops the process in every case that gets past the load.
        If My.Computer.FileSystem.FileExists(strDesign) Then
            Dim doc As New XmlDocument
            doc.Load(strDesign)
            If boolOriginalDesign = True Then
                doc.DocumentElement.InnerText = "Original"
                doc.Save(strDesign)
            End If


            ' When both flags are set, this second save replaces "Original" with "Silver", so the
            ' file ends up holding "Silver".
            If boolGreyDesign = True Then
                doc.DocumentElement.InnerText = "Silver"
                doc.Save(strDesign)
            End If

            doc = Nothing
            Me.Close()
            SplashScreen1.Close()

        End If
        End

        Exit Sub
err_err:
        MessageBox.Show(Err.Description)
        StoreError("<ToolStripButtonExit_Click/frmmain> " & Err.Description)
    End Sub


#End Region


    Private Sub ListViewMain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewMain.Click
        On Error GoTo err_err
        Dim index As Integer

        ' In sent-message filter mode a click only enables the filter button and leaves the detail
        ' boxes untouched.
        If boolFilterfromSentMessages = True Then
            ToolStripButtonFilter.Enabled = True
            Exit Sub
        End If

        ' Rows before the first selected one clear the boxes. The first selected row then fills
        ' them from columns 6 (sender), 3 (recipients) and 8 (text) and stops the loop. With
        ' several rows selected, only the lowest-index one is shown.
        For index = 0 To ListViewMain.Items.Count - 1
            If ListViewMain.Items.Item(index).Selected = True Then
                Label3.Visible = True
                Label4.Visible = True
                TextBoxFrom.Text = ListViewMain.Items(index).SubItems(6).Text
                TextBoxTo.Text = ListViewMain.Items(index).SubItems(3).Text
                TextBoxMsg.Text = ListViewMain.Items(index).SubItems(8).Text
                Exit For
            ElseIf ListViewMain.Items.Item(index).Selected = False Then
                Label3.Visible = False
                Label4.Visible = False
                TextBoxFrom.Text = ""
                TextBoxTo.Text = ""
                TextBoxMsg.Text = ""
            End If
        Next

        ' With an empty list the loop never runs, so the boxes are cleared here; the two labels
        ' keep their previous visibility.
        If ListViewMain.Items.Count = 0 Then
            TextBoxFrom.Text = ""
            TextBoxTo.Text = ""
            TextBoxMsg.Text = ""
        End If
        Exit Sub
err_err:
        MessageBox.Show(Err.Description)
        StoreError("<ListViewMain_Click/frmmain> " & Err.Description)
    End Sub

    Private Sub ListViewMain_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewMain.DoubleClick
        Dim x As Integer
        For x = 0 To ListViewMain.Items.Count - 1
            If ListViewMain.Items.Item(x).Selected = True Then

                FrmSend.labidcamp.Text = ""
                FrmSend.txtoutboxid.Text = ""
                FrmSend.TxtMsgStatus.Text = ""
                ' The recipient list is cleared for every selected row, so with several rows
                ' selected the last one's recipients and fields are what FrmSend ends up with.
                FrmSend.ListViewSendToMobiles.Items.Clear()

                ' Both globals take the first column's text, and the second assignment needs that
                ' text to convert to an Integer.
                strIDOutboxDoubleClick = ListViewMain.Items.Item(x).Text
                intIDdeleteRecordFromOutbox = ListViewMain.Items.Item(x).Text

                ' Sets the send form's options from the columns of the selected message.
                FrmSend.Show()
                ' Column 9 holds the schedule, and "none" means the message is sent immediately.
                If ListViewMain.Items.Item(x).SubItems(9).Text = "none" Then
                    FrmSend.OptionSendNow.Checked = True
                Else
                    FrmSend.OptionSendLater.Checked = True
                End If

                ' Column 7's message type sets the language and flash options. The Long variants
                ' clear flash, and an unrecognised type leaves these controls as they were.
                If ListViewMain.Items.Item(x).SubItems(7).Text = "Normal" Then
                    FrmSend.RadioButtonLatin.Checked = True
                ElseIf ListViewMain.Items.Item(x).SubItems(7).Text = "Arabic" Then
                    FrmSend.RadioButtonArabic.Checked = True
                ElseIf ListViewMain.Items.Item(x).SubItems(7).Text = "NormalFlash" Then
                    FrmSend.RadioButtonLatin.Checked = True
                    FrmSend.CheckBoxFlash.Checked = True
                ElseIf ListViewMain.Items.Item(x).SubItems(7).Text = "ArabicFlash" Then
                    FrmSend.RadioButtonArabic.Checked = True
                    FrmSend.CheckBoxFlash.Checked = True
                ElseIf ListViewMain.Items.Item(x).SubItems(7).Text = "Long" Then
                    FrmSend.CheckBoxFlash.Checked = False
                    FrmSend.RadioButtonLatin.Checked = True
                ElseIf ListViewMain.Items.Item(x).SubItems(7).Text = "LongArabic" Then
                    FrmSend.CheckBoxFlash.Checked = False
                    FrmSend.RadioButtonArabic.Checked = True
                End If
                FrmSend.labidcamp.Text = ListViewMain.Items.Item(x).SubItems(12).Text
                FrmSend.TextBoxMsg.Text = ListViewMain.Items.Item(x).SubItems(8).Text
                FrmSend.txtoutboxid.Text = ListViewMain.Items.Item(x).SubItems(1).Text
                FrmSend.TxtMsgStatus.Text = ListViewMain.Items.Item(x).SubItems(11).Text
                If ListViewMain.Items.Item(x).SubItems(9).Text <> "none" Then
                    ' The schedule text is split on ":". For "<date> 14:30" this gives "<date> 14"
                    ' and "30". The date is the part before the space, the hour is the last two
                    ' characters of the first piece ("14"), and the minutes are the second piece
                    ' ("30").
                    Dim datearray = Split(ListViewMain.Items.Item(x).SubItems(9).Text, ":")
                    Dim dateandtime = Split(datearray(0), " ")
                    FrmSend.ComboBoxChoseSchedType.Text = "Single"
                    ' The string is converted implicitly to a Date using the current culture's
                    ' format.
                    FrmSend.DTPicker.Value = dateandtime(0)
                    FrmSend.ComboHours.Text = (datearray(0)).ToString.Substring(((datearray(0)).ToString.Length) - 2, 2)
                    FrmSend.ComboMinutes.Text = (datearray(1)).ToString
                End If
                ' If the message is from Outbox then set its booloutboxtoformsend flag to true otherwise if it's from sent then set it to false
                If txtoutorsent.Text = "o" Then
                    booloutboxtoformsend = True
                ElseIf txtoutorsent.Text = "s" Then
                    booloutboxtoformsend = False
                End If
                FrmSend.ComboBoxSenderID.Text = ListViewMain.Items.Item(x).SubItems(6).Text
                Dim ab As Integer
                Dim Total As Integer
                ' The loop runs from 0 to Total, so Total must equal the number of commas, which
                ' is the upper bound of the split array. For example, "111,222,333" needs Total =
                ' 2.
                Total = CountWordInString(ListViewMain.Items(x).SubItems(3).Text, ",")
                Dim thenumbers
                thenumbers = Split(ListViewMain.Items(x).SubItems(3).Text, ",")
                For ab = 0 To Total
                    FrmSend.ListViewSendToMobiles.Items.Add(thenumbers(ab))
                Next ab
                FrmSend.ToolStripButtonSend.Enabled = True
                ' The count is set before duplicates are removed below, so repeated numbers are
                ' included in it.
                FrmSend.LabelCountMobilesInLIst.Text = FrmSend.ListViewSendToMobiles.Items.Count & " Mobile(s)"

            End If
        Next
        ' Takes each number from the first column, sorts it, groups equal numbers and keeps one
        ' per group. For example, "222,111,222" becomes 111 and 222. This also runs when no row
        ' was selected and rebuilds whatever the list already held.
        Dim qnumbers = From xxx In FrmSend.ListViewSendToMobiles.Items.OfType(Of ListViewItem)() _
                    Select New With {.MobileNumber = xxx.SubItems(0).Text}

        Dim linqnumberlist = qnumbers.ToList
        Dim linqnumbersOrdered = From A In linqnumberlist Order By A.MobileNumber
        Dim num1 = linqnumbersOrdered.GroupBy(Function(t) t.MobileNumber).ToList

        Dim numbers2 = From xxx In num1 _
                    Select New With {.MobileNumber = xxx.ToArray()(0).MobileNumber}

        ' Clear The List View Before adding the distinct numbers
        FrmSend.ListViewSendToMobiles.Items.Clear()

        ' Each rebuilt item is trimmed and gets four empty subitems to keep the list's column
        ' layout. Trimming happens after grouping, so " 111" and "111" remain separate entries.
        For Each StoreMobiles In numbers2.ToList
            Dim litem As New ListViewItem
            litem.Text = Trim(StoreMobiles.MobileNumber)

            litem.SubItems.Add("")
            litem.SubItems.Add("")
            litem.SubItems.Add("")
            litem.SubItems.Add("")
            FrmSend.ListViewSendToMobiles.Items.Add(litem)
        Next
        ' Clearing this means the next double click needs "o" or "s" set again. With any other
        ' value booloutboxtoformsend keeps its previous value.
        txtoutorsent.Text = ""
    End Sub

    Private Sub ListViewMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListViewMain.KeyDown

        ' The Delete key reuses the toolbar delete handler, passing the key event as its
        ' EventArgs.
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
            Call ToolStripButtonDelete_Click(sender, e)
        End If
        Dim iDum As ListViewItem
        ' Ctrl+A turns on multi-selection before selecting every row, so all rows can be selected
        ' together.
        If e.KeyCode = Keys.A AndAlso e.Control Then
            ListViewMain.MultiSelect = True
            For Each iDum In ListViewMain.Items
                iDum.Selected = True
            Next iDum
        End If
    End Sub
End Class
