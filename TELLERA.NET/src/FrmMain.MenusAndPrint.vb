' Handles the main form's menu, toolbar and list events: theme switching, opening import and
' contact forms, printing selected messages, searching stored message XML, and passing a
' quick-list number to the send form. Printing starts in PrintToolStripMenuItem_Click, which
' copies the selected ListViewMain rows into listviewfinal and resets CurrRow. printListviewmain
' then shows page setup and a preview, and PrintPageHandler draws listviewfinal page by page,
' using the shared CurrRow to carry its position from one page to the next. Search rebuilds
' ListViewMain from either the sent or the outbox XML file, and its column layout is the one the
' print copy reads by index. Most handlers with error trapping show the error and pass it to
' StoreError.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Xml


Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Private Sub ListViewMain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewMain.SelectedIndexChanged
        ToolStripSplitButtonSendSmS.Enabled = True
    End Sub

    Public Sub SilverGreyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SilverGreyToolStripMenuItem.Click
        SilverGrey()
    End Sub
    Public Sub OriginalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OriginalToolStripMenuItem.Click
        OriginalBlue()
    End Sub

    Private Sub TextToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextToolStripMenuItem.Click
        ' The shared import flag is set before the form is shown, so it is already true when the
        ' text import form opens.
        boolImportText = True
        frmText.Show()
    End Sub

    Private Sub ExcelFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelFileToolStripMenuItem.Click
        boolImportExcel = True
        Frmexcel.Show()
    End Sub


    Private Sub NormalSmsToolStripMenuItemSmS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' strid holds message IDs joined by "!#!"; for example "12!#!15" gives the list {"12","15"}.
    ''' Every Message element anywhere in the file whose ID is in that list gets Personalize set to
    ''' "NotSent" (SetAttributeValue adds or replaces it), and the file is saved back to the same
    ''' path. Each Message element must carry an ID attribute, because .Value is read without a
    ''' check. An empty strid gives the list {""}, which matches only empty IDs.
    ''' </summary>
    Public Sub FlagNotSentMsgs(ByVal strid As String, ByVal path As String)
        Dim arrstrID() = Split(strid, "!#!")
        Dim lstId As New List(Of String)
        For i = 0 To UBound(arrstrID)
            lstId.Add(arrstrID(i))
        Next
        Dim xdoc As XDocument = XDocument.Load(path)
        For Each xel In (From element In xdoc.Descendants("Message")
                         Where lstId.Contains(element.Attribute("ID").Value)
                         Select element)
            xel.SetAttributeValue("Personalize", "NotSent")
        Next
        xdoc.Save(path)
    End Sub
    Private Sub ToolStripButtonPhonebook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonPhonebook.Click
        ' Closing first means a phonebook that is already open is shut before Show, so it is shown
        ' again rather than left as it was.
        FrmPhonebook.Close()
        FrmPhonebook.Show()
    End Sub

    Private Sub AccessDBToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AccessDBToolStripMenuItem.Click
        boolImportAccess = True
        FrmAccess.Show()
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        FrmCreateContact.Show()
    End Sub


    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        ' Clear removes columns as well as items, so the columns are added again below on every
        ' print; CurrRow is reset so the first page starts at row 0.
        listviewfinal.Clear()
        CurrRow = 0
        If ListViewMain.SelectedItems.Count = 0 Then
            MsgBox("No selected items to print")
        Else
            If (ListViewMain.SelectedItems.Count > 0) Then
                listviewfinal.Columns.Add("Date")
                listviewfinal.Columns.Add("Mobile")
                listviewfinal.Columns.Add("Message")
                listviewfinal.Columns.Add("Units")
                listviewfinal.Columns.Add("Sender ID")
                ' Indices follow the layout built by the search handler: SubItems(0) is the ID,
                ' then 2 Time, 3 Mobile, 4 Units, 6 SenderID and 8 Message. Rows come out in list
                ' order, not in the order they were selected.
                Dim contacts = (From xe As ListViewItem In ListViewMain.Items.OfType(Of ListViewItem)() Where xe.Selected).[Select](Function(xe) New With {.Time = xe.SubItems(2).Text, .Mobile = xe.SubItems(3).Text, .Units = xe.SubItems(4).Text, .SenderID = xe.SubItems(6).Text, .Message = xe.SubItems(8).Text})

                ' listviewfinal was just cleared, so a always equals the index of the item added
                ' at the top of the loop.
                Dim a As Integer = 0
                For Each contact In contacts.ToList

                    listviewfinal.Items.Add(Trim(contact.Time))
                    listviewfinal.Items.Item(a).SubItems.Add(Trim(contact.Mobile))
                    listviewfinal.Items.Item(a).SubItems.Add(Trim(contact.Message))
                    listviewfinal.Items.Item(a).SubItems.Add(Trim(contact.Units))
                    listviewfinal.Items.Item(a).SubItems.Add(contact.SenderID)
                    a = a + 1
                Next

            End If

            printListviewmain()
        End If

    End Sub

    ''' <summary>
    ''' Each subitem goes on its own line, 25 units apart, at x = 150 in 20 pt bold Arial. y counts
    ''' the lines used on this page, and starts at 1 so the first line lands at 125 + 25 = 150.
    ''' </summary>
    Private Sub PrintPageHandler(ByVal sender As Object, ByVal args As System.Drawing.Printing.PrintPageEventArgs)
        On Error GoTo Err_M

        Dim item As ListViewItem
        Dim subItem As ListViewItem.ListViewSubItem
        Dim y As Integer = 1
        Dim fnt As New Font("Arial", 20, FontStyle.Bold)
        For r As Integer = CurrRow To listviewfinal.Items.Count - 1
            item = listviewfinal.Items(r)
            ' Before each row, the page breaks if the row's lines would run past the bottom
            ' margin. For example, with y = 11 and 5 subitems, 125 + 16 * 25 = 525; with a margin
            ' bottom of 500, CurrRow keeps r and another page is requested. The y > 1 test forces
            ' at least one row onto every page, so an oversized row cannot cause endless empty
            ' pages.
            If y > 1 AndAlso 125 + (y + item.SubItems.Count) * 25 > args.MarginBounds.Bottom Then
                CurrRow = r
                args.HasMorePages = True
                fnt.Dispose()
                Exit Sub
            End If
            For Each subItem In item.SubItems
                args.Graphics.DrawString(subItem.ToString, _
                    fnt, _
                    Brushes.Black, 150, 125 + y * 25)
                y = y + 1
            Next subItem
        Next r
        ' This is reached only after the last row, so the next print or preview pass starts from
        ' the top again.
        CurrRow = 0
        fnt.Dispose()

        Exit Sub
Err_M:
        ' The font is released here as well, because the error path skips the Dispose calls on the
        ' normal path.
        If fnt IsNot Nothing Then fnt.Dispose()
        MessageBox.Show(Err.Description)
        StoreError("<PrintPageHandler/frmmain> " & Err.Description)

    End Sub

    Public Sub printListviewmain()
        On Error GoTo Err_M
        Dim RightMargin As Integer
        ' Zero margins and landscape are the defaults offered in the setup dialog. The user's
        ' changes are kept only when the dialog returns OK.
        Dim mMargin As New Printing.Margins(0, 0, 0, 0)
        PrintDocument1.DefaultPageSettings.Margins = mMargin
        PrintDocument1.DefaultPageSettings.Landscape = True
        PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
        PageSetupDialog1.AllowOrientation = True
        If PageSetupDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
        With PrintDocument1.DefaultPageSettings
            RightMargin = .PaperSize.Width - .Margins.Left - .Margins.Right
        End With
        ' The preview renders PrintDocument1 with the page settings chosen above.
        PrintPreviewDialog1.Document = PrintDocument1
        PrintPreviewDialog1.WindowState = FormWindowState.Maximized
        PrintPreviewDialog1.ShowDialog()
        Exit Sub
Err_M:
        MessageBox.Show(Err.Description)
        StoreError("< printListviewmain/frmmain> " & Err.Description)

    End Sub

    Private Sub MSSQLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MSSQLToolStripMenuItem.Click
        boolImportSql = True
        FrmSQL.Show()
    End Sub


    ''' <summary>
    ''' Only the first selected quick-list item is used, because of the Exit For. Its number is
    ''' checked against the exclude list before it is passed to the send form.
    ''' </summary>
    Private Sub ListViewQuickList_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewQuickList.DoubleClick
        On Error GoTo Err_M
        Dim z As Integer
        Dim xml As New XmlDocument
        ' With no resolver, loading the exclude file does not fetch external DTDs or entities.
        xml.XmlResolver = Nothing
        xml.Load(strQuickExclude)
        For z = 0 To (ListViewQuickList.Items.Count - 1)
            If ListViewQuickList.Items(z).Selected = True Then
                ' DocumentElement("ExcludeList") is the first ExcludeList child of the root. If it
                ' is absent, the loop fails and the error path reports it.
                For Each xn As XmlNode In xml.DocumentElement("ExcludeList")
                    If xn.LocalName = "Contact" Then

                        ' The match is an exact string compare of the trimmed list text against
                        ' the stored Mobile value, so "0123" and "+0123" count as different
                        ' numbers.
                        If xn.Attributes("Mobile").Value = Trim(ListViewQuickList.Items(z).SubItems(1).Text) Then
                            MsgBox("this number is in your Exclude List! Please delete it from your Exclude List before sending it a message", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Mobile Number Restricted")
                            Exit Sub
                        End If
                    End If

                Next

                With frmSend
                    ' The number is added untrimmed, and nothing here checks for duplicates, so
                    ' adding the same number twice lists it twice.
                    .ListViewSendToMobiles.Items.Add((ListViewQuickList.Items(z).SubItems(1).Text))
                    .LabelCountMobilesInLIst.Text = .ListViewSendToMobiles.Items.Count & " Mobile(s)"
                End With
                FrmSend.Show()
                Exit For
            End If
        Next z
        Exit Sub
Err_M:
        MessageBox.Show(Err.Description)
        StoreError("< ListViewQuickList_DoubleClick/frmmain> " & Err.Description)

    End Sub

    Private Sub OracleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OracleToolStripMenuItem.Click
        boolimportOracle = True
        Frmoracle.Show()
    End Sub

    Private Sub ToolStripButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonSearch.Click

        On Error GoTo Err_z
        Dim i As Long
        Dim j As Long
        ' A blank or whitespace-only search term exits silently without touching the list.
        If Trim(ToolStripTextBoxSearch.Text) = "" Then
            Exit Sub
        End If
        If ToolStripComboBoxSearch.Text = "" Then
            MsgBox("Please choose the root destination of your search!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Search...")
            Exit Sub
        End If
        ListViewMain.Items.Clear()



        ' "Sent Messages" searches strXMLMessagePath; any other combo text searches the outbox
        ' file.
        If ToolStripComboBoxSearch.Text = "Sent Messages" Then
            Dim xMdoc As New XmlDocument
            xMdoc.XmlResolver = Nothing
            xMdoc.Load(strXMLMessagePath)

            For Each xnode As XmlNode In xMdoc.DocumentElement("Messages")
                ' The match is a case-insensitive substring test over eight attributes, so "ABC"
                ' finds "xabcx"; ID, MessageID and the other attributes are not searched. Because
                ' Or evaluates every test, each Message node must have all eight attributes, or
                ' the error path stops the loop with the list partly filled.
                If InStr(xnode.Attributes("Time").Value, ToolStripTextBoxSearch.Text, CompareMethod.Text) > 0 Or _
                InStr(xnode.Attributes("Mobile").Value, ToolStripTextBoxSearch.Text, CompareMethod.Text) > 0 Or _
                InStr(xnode.Attributes("Units").Value, ToolStripTextBoxSearch.Text, CompareMethod.Text) > 0 Or _
                InStr(xnode.Attributes("Notify").Value, ToolStripTextBoxSearch.Text, CompareMethod.Text) > 0 Or _
                InStr(xnode.Attributes("SenderID").Value, ToolStripTextBoxSearch.Text, CompareMethod.Text) > 0 Or _
                InStr(xnode.Attributes("SmsType").Value, ToolStripTextBoxSearch.Text, CompareMethod.Text) > 0 Or _
                InStr(xnode.Attributes("Message").Value, ToolStripTextBoxSearch.Text, CompareMethod.Text) > 0 Or _
                InStr(xnode.Attributes("ScheduleDate").Value, ToolStripTextBoxSearch.Text, CompareMethod.Text) > 0 Then
                    ' The item text is the ID and its Name is the counter. The counter is used as
                    ' the key for the lookups that follow, and it counts every node, not only
                    ' matches: a lone match on the third node gets the name "2".
                    ListViewMain.Items.Add(xnode.Attributes("ID").Value).Name = CStr(i)
                    ' Add(0) creates a subitem whose text is the number converted to a string, and
                    ' that text is then replaced. The result is subitem 1 = MessageID through
                    ' subitem 14 = MobileDelivery, the layout that the print copy reads by index.
                    ListViewMain.Items(CStr(i)).SubItems.Add(0).Text = xnode.Attributes("MessageID").Value
                    ListViewMain.Items(CStr(i)).SubItems.Add(1).Text = xnode.Attributes("Time").Value
                    ListViewMain.Items(CStr(i)).SubItems.Add(2).Text = xnode.Attributes("Mobile").Value
                    ListViewMain.Items(CStr(i)).SubItems.Add(3).Text = xnode.Attributes("Units").Value
                    ListViewMain.Items(CStr(i)).SubItems.Add(4).Text = xnode.Attributes("Notify").Value
                    ListViewMain.Items(CStr(i)).SubItems.Add(5).Text = xnode.Attributes("SenderID").Value
                    ListViewMain.Items(CStr(i)).SubItems.Add(6).Text = xnode.Attributes("SmsType").Value
                    ListViewMain.Items(CStr(i)).SubItems.Add(7).Text = xnode.Attributes("Message").Value
                    ListViewMain.Items(CStr(i)).SubItems.Add(8).Text = xnode.Attributes("ScheduleDate").Value
                    ListViewMain.Items(CStr(i)).SubItems.Add(9).Text = xnode.Attributes("UniCodee").Value
                    ListViewMain.Items(CStr(i)).SubItems.Add(10).Text = xnode.Attributes("Personalize").Value
                    ListViewMain.Items(CStr(i)).SubItems.Add(11).Text = xnode.Attributes("CampaignID").Value
                    ListViewMain.Items(CStr(i)).SubItems.Add(12).Text = xnode.Attributes("MobileCount").Value
                    ListViewMain.Items(CStr(i)).SubItems.Add(13).Text = xnode.Attributes("MobileDelivery").Value
                End If
                ' The counter rises for every node, so Names stay unique within one search; as a
                ' local it starts again at 0 on each click.
                i = i + 1
            Next

            xMdoc.Save(strXMLMessagePath)
            xMdoc = Nothing

        Else
            Dim xMdoc As New XmlDocument
            xMdoc.XmlResolver = Nothing
            xMdoc.Load(strXMLMessageOutboxPath)
            For Each xnode As XmlNode In xMdoc.DocumentElement("Messages")
                If InStr(xnode.Attributes("Time").Value, ToolStripTextBoxSearch.Text, CompareMethod.Text) > 0 Or _
                InStr(xnode.Attributes("Mobile").Value, ToolStripTextBoxSearch.Text, CompareMethod.Text) > 0 Or _
                InStr(xnode.Attributes("Units").Value, ToolStripTextBoxSearch.Text, CompareMethod.Text) > 0 Or _
                InStr(xnode.Attributes("Notify").Value, ToolStripTextBoxSearch.Text, CompareMethod.Text) > 0 Or _
                InStr(xnode.Attributes("SenderID").Value, ToolStripTextBoxSearch.Text, CompareMethod.Text) > 0 Or _
                InStr(xnode.Attributes("SmsType").Value, ToolStripTextBoxSearch.Text, CompareMethod.Text) > 0 Or _
                InStr(xnode.Attributes("Message").Value, ToolStripTextBoxSearch.Text, CompareMethod.Text) > 0 Or _
                InStr(xnode.Attributes("ScheduleDate").Value, ToolStripTextBoxSearch.Text, CompareMethod.Text) > 0 Then
                    ' This mirrors the sent branch, but reads the outbox file and uses the counter
                    ' j.
                    ListViewMain.Items.Add(xnode.Attributes("ID").Value).Name = CStr(j)
                    ListViewMain.Items(CStr(j)).SubItems.Add(0).Text = xnode.Attributes("MessageID").Value
                    ListViewMain.Items(CStr(j)).SubItems.Add(1).Text = xnode.Attributes("Time").Value
                    ListViewMain.Items(CStr(j)).SubItems.Add(2).Text = xnode.Attributes("Mobile").Value
                    ListViewMain.Items(CStr(j)).SubItems.Add(3).Text = xnode.Attributes("Units").Value
                    ListViewMain.Items(CStr(j)).SubItems.Add(4).Text = xnode.Attributes("Notify").Value
                    ListViewMain.Items(CStr(j)).SubItems.Add(5).Text = xnode.Attributes("SenderID").Value
                    ListViewMain.Items(CStr(j)).SubItems.Add(6).Text = xnode.Attributes("SmsType").Value
                    ListViewMain.Items(CStr(j)).SubItems.Add(7).Text = xnode.Attributes("Message").Value
                    ListViewMain.Items(CStr(j)).SubItems.Add(8).Text = xnode.Attributes("ScheduleDate").Value
                    ListViewMain.Items(CStr(j)).SubItems.Add(9).Text = xnode.Attributes("UniCodee").Value
                    ListViewMain.Items(CStr(j)).SubItems.Add(10).Text = xnode.Attributes("Personalize").Value
                    ListViewMain.Items(CStr(j)).SubItems.Add(11).Text = xnode.Attributes("CampaignID").Value
                    ListViewMain.Items(CStr(j)).SubItems.Add(12).Text = xnode.Attributes("MobileCount").Value
                    ListViewMain.Items(CStr(j)).SubItems.Add(13).Text = xnode.Attributes("MobileDelivery").Value

                End If
                j = j + 1
            Next
            xMdoc.Save(strXMLMessageOutboxPath)
            xMdoc = Nothing

        End If

        ' The label counts only the matched rows now in ListViewMain.
        LabelCountList.Text = ListViewMain.Items.Count & " Records"
        Exit Sub
Err_Z:
        MessageBox.Show(Err.Description)
        StoreError("<ToolStripButtonSearch_Click/frmmain> " & Err.Description)

    End Sub

    Private Sub NewContactToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewContactToolStripMenuItem.Click
        FrmCreateContact.Show()
    End Sub

    Private Sub ODBCConnectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ODBCConnectionToolStripMenuItem.Click
        boolImportODBC = True
        FrmODBC.Show()
    End Sub

    Private Sub UltraExplorerBar1_GroupClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.GroupEventArgs) Handles UltraExplorerBar1.GroupClick
        On Error GoTo Err_M
        ' Each of the three named groups sets the same size; clicks on any other group leave the
        ' size unchanged.
        Select Case e.Group.Text
            Case "Settings"
                UltraExplorerBar1.Size = New Size(190, 432)
            Case "History"
                UltraExplorerBar1.Size = New Size(190, 432)
            Case "Mobile"
                UltraExplorerBar1.Size = New Size(190, 432)
        End Select
        Exit Sub
Err_M:
        MessageBox.Show(Err.Description)
        StoreError("<UltraExplorerBar1_GroupClick/frmmain> " & Err.Description)

    End Sub

End Class
