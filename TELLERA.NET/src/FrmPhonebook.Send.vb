' Handles the phonebook form's Send button. It first refreshes the local quick-exclude XML file
' from the opt-out web service, then builds the recipient list on FrmSend and hands control to
' that form. The service call can go through a proxy built from shared settings. The rejected
' numbers it returns for each sender replace the service-written ExcludeList entries in the file
' at strQuickExclude. Recipients come either from phonebook XML groups chosen in eight combo boxes
' (when the grid is empty) or from FrmSend's current list, this form's SMS list and the grid's
' selected rows. Each path that builds a list sorts and deduplicates it, drops numbers excluded
' for strSenderId or "All", reports counts, sizes FrmSend's columns, disposes this form and shows
' FrmSend.
Imports TELLERA.NET.ValsanorefUpdate

Partial Public Class FrmPhonebook
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Everything runs on the UI thread, so the web call and the XML loads block the form while the
    ''' wait cursor shows. Failures inside the inner opt-out Try are swallowed; any other exception
    ''' goes to the message box in the outer Catch and skips the rest of the method.
    ''' </summary>
    Private Sub ToolStripButtonSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonSend.Click

        Cursor = Cursors.WaitCursor
        Try
            Dim header As New AuthHeader
            Dim optOutService As New ValsanoService

            ' This is a process-wide setting: ServicePoint objects created after it, not only this
            ' service's, send request bodies without waiting for a 100-Continue reply.
            System.Net.ServicePointManager.Expect100Continue = False
            Dim smsMessage As New Sms
            Dim inputData As New appInput

            ' The credentials come from shared fields. The header is attached to the service
            ' further down, before optOutNumbers is called.
            header.username = strUname
            header.password = strPassW

            ' Any value other than "1" leaves the service's Proxy as it was created.
            If strcheckproxy = "1" Then
                Dim proxyWithUrl As New System.Net.WebProxy("http://" & strproxyIP & ":" & CInt(strproxyPort), True)
                optOutService.Proxy = proxyWithUrl
                ' This host/port proxy takes effect only in the Else branch below.
                Dim proxyWithPort As New System.Net.WebProxy(strproxyIP, CInt(strproxyPort))
                Dim proxyCredentials As New System.Net.NetworkCredential
                ' With "0", the service keeps the URL-built proxy and the explicit credentials go
                ' on it. Otherwise the service switches to the host/port proxy with the logged-on
                ' user's credentials.
                If strCheckCR = "0" Then
                    proxyCredentials.UserName = strproxyUN
                    proxyCredentials.Password = strproxyPSW
                    proxyWithUrl.Credentials = proxyCredentials
                Else
                    proxyWithPort.UseDefaultCredentials = True
                    optOutService.Proxy = proxyWithPort
                End If
            End If
            ' Attaches the header as the authentication header sent with optOutNumbers.
            optOutService.AuthHeaderValue = header

            Dim TableExcludeNumbers As DataTable
            TableExcludeNumbers = New DataTable()
            TableExcludeNumbers.Columns.Add("FN")
            TableExcludeNumbers.Columns.Add("LN")
            TableExcludeNumbers.Columns.Add("Mobile")
            TableExcludeNumbers.Columns.Add("SenderId")
            header.username = strUname
            header.password = strPassW
            ' This call sits outside the inner Try, so a network or login failure here skips
            ' everything below and ends in the outer Catch. The result carries two lists paired by
            ' index: SenderId and RejectedNumbers.
            Dim result = optOutService.optOutNumbers()
            Try
                ' Entry i of RejectedNumbers is a comma-separated string of numbers belonging to
                ' SenderId(i). The file is rewritten only when the two lists pair up; otherwise
                ' the existing exclude file stays as it is.
                If result.SenderId.Count = result.RejectedNumbers.Count Then
                    Dim senderCount As Integer = result.SenderId.Count
                    Dim excludeDoc As XDocument = XDocument.Load(strQuickExclude)
                    ' This removes the server's earlier Contacts under ExcludeList (the ones added
                    ' by hand carry SenderID "All" and stay), once, before every sender's numbers
                    ' are written.
                    Dim serverExcludeContacts = From xe In excludeDoc.Descendants().Elements("Contact")
                    Where xe.Parent.Name = "ExcludeList" And xe.@SenderID <> "All"
                    ' Remove detaches every matched element from the tree. A Contact with no
                    ' SenderID attribute is removed too, because VB string comparison treats the
                    ' missing (Nothing) value as "". Save persists the pruned file before
                    ' AddXMLContactQuickExclude, which is given the path rather than this
                    ' XDocument, adds the new entries.
                    serverExcludeContacts.Remove()
                    excludeDoc.Save(strQuickExclude)
                    ' Example: SenderId {"S1","S2"} with RejectedNumbers {"111, 222","333"} adds
                    ' three Contacts under ExcludeList: 111 and 222 for S1, and 333 for S2, each
                    ' trimmed of spaces.
                    For i = 0 To senderCount - 1
                        ' Split yields a String array held as Object, so UBound and the indexing
                        ' below are late-bound.
                        Dim mobnumberSplitedArray As Object = Split(result.RejectedNumbers(i).ToString, ",")
                        For z = 0 To UBound(mobnumberSplitedArray)
                            CLSEVENT5.AddXMLContactQuickExclude(strQuickExclude, Trim(mobnumberSplitedArray(z).ToString), "", "", result.SenderId(i).ToString, "ExcludeList")
                        Next z
                    Next i
                End If
            Catch
            End Try

            ' Group mode applies when at least one of the eight combo boxes has any text. If all
            ' are empty, flow goes straight to the list/grid path after this If.
            If ComboBox1.Text <> "" Or ComboBox2.Text <> "" Or _
ComboBox3.Text <> "" Or _
ComboBox4.Text <> "" Or _
ComboBox5.Text <> "" Or _
ComboBox6.Text <> "" Or _
ComboBox7.Text <> "" Or _
ComboBox8.Text <> "" Then
                ' The phonebook XML is used only when the grid has no rows. With rows present,
                ' this block is skipped and the list/grid path below runs instead.
                If DataGridPhonebook.Rows.Count = 0 Then
                    Dim selector = XDocument.Load(strPhoneBookPath)

                    ' This is a deferred query, so nothing is read until the Union and ToList
                    ' below. It picks Contact elements held in an element named after ComboBox1's
                    ' text, which itself sits in an element named after LabelGrp1's text, and
                    ' keeps their Mobile attribute. A Contact without Mobile fails on .Value only
                    ' when the query is run.
                    Dim phonebooknumbers1 = From xe In selector.Descendants().Elements("Contact") _
Where xe.Parent.Name = ComboBox1.Text And xe.Parent.Parent.Name = LabelGrp1.Text _
Select New With {.MobileNumber = xe.Attribute("Mobile").Value}

                    ' This repeats the test of the outer If, so inside this block it always holds.
                    ' The same is true of each nested If below, so all eight queries are always
                    ' built.
                    If ComboBox1.Text <> "" Or ComboBox2.Text <> "" Or _
ComboBox3.Text <> "" Or _
ComboBox4.Text <> "" Or _
ComboBox5.Text <> "" Or _
ComboBox6.Text <> "" Or _
ComboBox7.Text <> "" Or _
ComboBox8.Text <> "" Then
                        ' This is the second combo box and label pair, with the same query shape
                        ' as the first.
                        Dim phonebooknumbers2 = From xe In selector.Descendants().Elements("Contact") _
                        Where xe.Parent.Name = ComboBox2.Text And xe.Parent.Parent.Name = LabelGrp2.Text _
                        Select New With {.MobileNumber = xe.Attribute("Mobile").Value}

                        If ComboBox1.Text <> "" Or ComboBox2.Text <> "" Or _
ComboBox3.Text <> "" Or _
ComboBox4.Text <> "" Or _
ComboBox5.Text <> "" Or _
ComboBox6.Text <> "" Or _
ComboBox7.Text <> "" Or _
ComboBox8.Text <> "" Then

                            Dim phonebooknumbers3 = From xe In selector.Descendants().Elements("Contact") _
                            Where xe.Parent.Name = ComboBox3.Text And xe.Parent.Parent.Name = LabelGrp3.Text _
                            Select New With {.MobileNumber = xe.Attribute("Mobile").Value}

                            If ComboBox1.Text <> "" Or ComboBox2.Text <> "" Or _
ComboBox3.Text <> "" Or _
ComboBox4.Text <> "" Or _
ComboBox5.Text <> "" Or _
ComboBox6.Text <> "" Or _
ComboBox7.Text <> "" Or _
ComboBox8.Text <> "" Then
                                Dim phonebooknumbers4 = From xe In selector.Descendants().Elements("Contact") _
                                Where xe.Parent.Name = ComboBox4.Text And xe.Parent.Parent.Name = LabelGrp4.Text _
                                Select New With {.MobileNumber = xe.Attribute("Mobile").Value}

                                If ComboBox1.Text <> "" Or ComboBox2.Text <> "" Or _
ComboBox3.Text <> "" Or _
ComboBox4.Text <> "" Or _
ComboBox5.Text <> "" Or _
ComboBox6.Text <> "" Or _
ComboBox7.Text <> "" Or _
ComboBox8.Text <> "" Then
                                    Dim phonebooknumbers5 = From xe In selector.Descendants().Elements("Contact") _
                                    Where xe.Parent.Name = ComboBox5.Text And xe.Parent.Parent.Name = LabelGrp5.Text _
                                    Select New With {.MobileNumber = xe.Attribute("Mobile").Value}

                                    If ComboBox1.Text <> "" Or ComboBox2.Text <> "" Or _
ComboBox3.Text <> "" Or _
ComboBox4.Text <> "" Or _
ComboBox5.Text <> "" Or _
ComboBox6.Text <> "" Or _
ComboBox7.Text <> "" Or _
ComboBox8.Text <> "" Then

                                        Dim phonebooknumbers6 = From xe In selector.Descendants().Elements("Contact") _
                                        Where xe.Parent.Name = ComboBox6.Text And xe.Parent.Parent.Name = LabelGrp6.Text _
                                        Select New With {.MobileNumber = xe.Attribute("Mobile").Value}

                                        If ComboBox1.Text <> "" Or ComboBox2.Text <> "" Or _
ComboBox3.Text <> "" Or _
ComboBox4.Text <> "" Or _
ComboBox5.Text <> "" Or _
ComboBox6.Text <> "" Or _
ComboBox7.Text <> "" Or _
ComboBox8.Text <> "" Then
                                            Dim phonebooknumbers7 = From xe In selector.Descendants().Elements("Contact") _
                                            Where xe.Parent.Name = ComboBox7.Text And xe.Parent.Parent.Name = LabelGrp7.Text _
                                            Select New With {.MobileNumber = xe.Attribute("Mobile").Value}

                                            If ComboBox1.Text <> "" Or ComboBox2.Text <> "" Or _
ComboBox3.Text <> "" Or _
ComboBox4.Text <> "" Or _
ComboBox5.Text <> "" Or _
ComboBox6.Text <> "" Or _
ComboBox7.Text <> "" Or _
ComboBox8.Text <> "" Then
                                                ' Once all eight queries exist, count1 decides how
                                                ' they are combined.
                                                Dim phonebooknumbers8 = From xe In selector.Descendants().Elements("Contact") _
                                                Where xe.Parent.Name = ComboBox8.Text And xe.Parent.Parent.Name = LabelGrp8.Text _
                                                Select New With {.MobileNumber = xe.Attribute("Mobile").Value}

                                                ' count1 counts the combo boxes whose text is not
                                                ' "none" in any letter case, and an empty box still
                                                ' counts. Example: "Friends", "None", "none" and
                                                ' five empty boxes give 1 + 0 + 0 + 5 = 6.
                                                Dim count1 As Integer = 0

                                                If LCase(ComboBox1.Text) <> "none" Then
                                                    count1 = count1 + 1
                                                End If

                                                If LCase(ComboBox2.Text) <> "none" Then
                                                    count1 = count1 + 1
                                                End If

                                                If LCase(ComboBox3.Text) <> "none" Then
                                                    count1 = count1 + 1
                                                End If

                                                If LCase(ComboBox4.Text) <> "none" Then
                                                    count1 = count1 + 1
                                                End If

                                                If LCase(ComboBox5.Text) <> "none" Then
                                                    count1 = count1 + 1
                                                End If

                                                If LCase(ComboBox6.Text) <> "none" Then
                                                    count1 = count1 + 1
                                                End If

                                                If LCase(ComboBox7.Text) <> "none" Then
                                                    count1 = count1 + 1
                                                End If

                                                If LCase(ComboBox8.Text) <> "none" Then
                                                    count1 = count1 + 1
                                                End If

                                                ' With exactly one counted box, every number found
                                                ' is sent once.
                                                If count1 = 1 Then
                                                    ' The anonymous type has no Key field, so VB
                                                    ' compares its instances by reference and Union
                                                    ' keeps every entry, duplicates included. The Group
                                                    ' By below is what removes the duplicates.
                                                    Dim allNumbers = (phonebooknumbers1.Union(phonebooknumbers2).Union(phonebooknumbers3).Union(phonebooknumbers4).Union(phonebooknumbers5).Union(phonebooknumbers6).Union(phonebooknumbers7).Union(phonebooknumbers8)).ToList

                                                    ' Ordering before grouping makes the groups come out
                                                    ' in ascending string order, one per number. The
                                                    ' removal loop depends on this ascending order.
                                                    Dim rep = From a In allNumbers.ToList
                                                              Order By a.MobileNumber
                                                              Group By a.MobileNumber Into Group
                                                              Select New With {.MobileNumber = Group.ToArray()(0).MobileNumber}

                                                    ' Example: numbers 111, 222, 111, 333 give
                                                    ' countallnumbers 4 and rep.Count 3, so uniqueCount
                                                    ' is 1, the number of extra copies dropped.
                                                    Dim countallnumbers As Long = allNumbers.ToList.Count
                                                    Dim uniqueCount As Long = countallnumbers - rep.Count
                                                    Dim countallnumbersnoduplicate As Long = rep.Count

                                                    Dim selector3 As XDocument = XDocument.Load(strQuickExclude)
                                                    ' Exclusions apply to the current sender plus those
                                                    ' marked "All". The file already holds the numbers
                                                    ' just written from the opt-out result.
                                                    Dim query3 = From xe2 In selector3.Descendants().Elements("Contact")
                                                    Where xe2.Parent.Name = "ExcludeList" And (xe2.Attribute("SenderID") = strSenderId Or xe2.Attribute("SenderID") = "All")
                                                    Select New With {.MobileNumber = xe2.Attribute("Mobile").Value}

                                                    ' The exclusions are deduplicated and kept in the
                                                    ' same ascending order as the recipients, so the two
                                                    ' lists can be merged.
                                                    Dim rep2 = From a In query3.ToList
                                                               Order By a.MobileNumber
                                                               Group By a.MobileNumber Into Group
                                                               Select New With {.MobileNumber = Group.ToArray()(0).MobileNumber}
                                                    ' This replaces whatever FrmSend held. Each item's
                                                    ' text is the trimmed number, which is what the
                                                    ' removal loop compares.
                                                    FrmSend.ListViewSendToMobiles.Items.Clear()
                                                    Dim k As Integer = 0
                                                    For Each mobileItem In rep.ToList
                                                        FrmSend.ListViewSendToMobiles.Items.Add((Trim(mobileItem.MobileNumber)))
                                                        k = k + 1
                                                    Next
                                                    rep = Nothing
                                                    ' k starts at the largest exclusion, index Count -
                                                    ' 1, and overwrites the counter from the fill loop.
                                                    ' With no exclusions it would be -1, which is why
                                                    ' the loop is skipped in that case.
                                                    k = rep2.ToList.Count - 1

                                                    CountExcludeNumbers = rep2.ToList.Count
                                                    If CountExcludeNumbers = 0 Then
                                                        'do nothing
                                                    Else
                                                        ' This is a reverse merge of two ascending lists: i
                                                        ' walks the recipients from the largest down and k
                                                        ' walks the exclusions from the largest down. Going
                                                        ' backwards lets Items(i).Remove() run without
                                                        ' shifting the indexes still to be visited. Example:
                                                        ' recipients 111, 222, 333 and exclusions 222, 444.
                                                        ' At i=2, 333 < 444, so k drops to 222 and 333 is
                                                        ' retested; it is larger, so i moves to 1. 222
                                                        ' matches and is removed, and with k=0 the loop
                                                        ' exits, leaving 111 and 333.
                                                        For i = FrmSend.ListViewSendToMobiles.Items.Count - 1 To 0 Step -1
NACcusd:
                                                            If FrmSend.ListViewSendToMobiles.Items(i).Text = rep2.ToList(k).MobileNumber Then
                                                                FrmSend.ListViewSendToMobiles.Items(i).Remove()
                                                                If k > 0 Then
                                                                    k = k - 1
                                                                Else
                                                                    ' The smallest exclusion has been used, so no later
                                                                    ' recipient can match.
                                                                    GoTo exitthisloop
                                                                End If
                                                            ElseIf FrmSend.ListViewSendToMobiles.Items(i).Text < rep2.ToList(k).MobileNumber Then
                                                                ' A recipient smaller than exclusion k means that
                                                                ' exclusion is not in the list. k moves to the next
                                                                ' smaller exclusion and the same i is retested by
                                                                ' jumping back to the label. A recipient larger than
                                                                ' exclusion k falls through to the next, smaller i.
                                                                If k > 0 Then
                                                                    k = k - 1
                                                                    GoTo NACcusd
                                                                Else
                                                                    GoTo exitthisloop
                                                                End If
                                                            End If
                                                        Next
                                                    End If
exitthisloop:
                                                    ' rfm is the distinct count minus the items left,
                                                    ' which is the number removed as excluded. Example:
                                                    ' 3 distinct and 2 left give 1. CShort raises
                                                    ' OverflowException above 32767, and the outer Catch
                                                    ' reports it.
                                                    Dim rfm As Short = CShort(countallnumbersnoduplicate - FrmSend.ListViewSendToMobiles.Items.Count)
                                                    ' The message reports duplicates, exclusions, both,
                                                    ' or stays silent when both counts are 0.
                                                    If uniqueCount > 0 Then
                                                        If rfm > 0 Then
                                                            MsgBox(uniqueCount & " duplicated mobile number(s)." & Chr(13) & Chr(10) & rfm & " distinct excluded mobile number(s)", MsgBoxStyle.Information, "Duplicated and Excluded entries...")

                                                        Else
                                                            MsgBox(uniqueCount & " duplicated mobile number(s).", MsgBoxStyle.Information, "Duplicated entries...")
                                                        End If
                                                    ElseIf rfm > 0 Then
                                                        MsgBox(rfm & " distinct excluded mobile number(s)", MsgBoxStyle.Information, "Excluded entries...")
                                                    End If
                                                    ' Columns 3 and 4 are hidden on every path.
                                                    FrmSend.ListViewSendToMobiles.Columns(3).Width = 0
                                                    FrmSend.ListViewSendToMobiles.Columns(4).Width = 0
                                                    If strDisplayBy = "Names" Then
                                                        FrmSend.ListViewSendToMobiles.Columns(0).Width = CInt((FrmSend.ListViewSendToMobiles.Width / 1))
                                                        ' Width = Nothing compares the width with 0 and
                                                        ' gives a Boolean. For any list with a width this is
                                                        ' CInt(False) = 0, so columns 1 and 2 are hidden and
                                                        ' column 0 takes the full width.
                                                        FrmSend.ListViewSendToMobiles.Columns(1).Width = CInt(FrmSend.ListViewSendToMobiles.Width = Nothing)
                                                        FrmSend.ListViewSendToMobiles.Columns(2).Width = CInt(FrmSend.ListViewSendToMobiles.Width = Nothing)

                                                    Else
                                                        FrmSend.ListViewSendToMobiles.Columns(0).Width = CInt((FrmSend.ListViewSendToMobiles.Width / 1))
                                                        FrmSend.ListViewSendToMobiles.Columns(1).Width = 0
                                                        FrmSend.ListViewSendToMobiles.Columns(2).Width = 0

                                                    End If
                                                    FrmSend.Focus()
                                                    ' Disposing this form does not stop the method. The
                                                    ' remaining lines work on FrmSend, apart from the
                                                    ' cursor reset.
                                                    Me.Dispose()
                                                    FrmSend.Show()

                                                    Cursor = Cursors.Arrow
                                                    ' The count shown is taken after exclusions have
                                                    ' been removed.
                                                    FrmSend.LabelCountMobilesInLIst.Text = CStr(FrmSend.ListViewSendToMobiles.Items.Count & " Mobile(s)")
                                                    FrmSend.ToolStripButtonPersonalize.Enabled = True

                                                ElseIf count1 > 1 Then
                                                    ' With several counted boxes, only numbers that
                                                    ' occur more than once in the combined results are
                                                    ' kept. A number must therefore be in at least two
                                                    ' groups, or twice in one.
                                                    Dim allNumbers = (phonebooknumbers1.Union(phonebooknumbers2).Union(phonebooknumbers3).Union(phonebooknumbers4).Union(phonebooknumbers5).Union(phonebooknumbers6).Union(phonebooknumbers7).Union(phonebooknumbers8)).ToList
                                                    Dim sortedNumbers = From a In allNumbers.ToList
                                                                     Order By a.MobileNumber
                                                                     Select New With {.MobileNumber = a.MobileNumber}

                                                    ' Example: groups {111, 222} and {222, 333} sort to
                                                    ' 111, 222, 222, 333. Only 222 has Count > 1, so
                                                    ' doubleLine holds just 222.
                                                    Dim doubleLine = From a In sortedNumbers.ToList
                                                                     Group By Key = a.MobileNumber
                                                                     Into Group = Group
                                                                     Where Group.Count > 1
                                                                     Select New With {.Mobile = Group.ToArray()(0).MobileNumber}

                                                    ' With that example, countallnumbers is 4,
                                                    ' countdoublenumbers is 1 and uniquecount is 3. The
                                                    ' 3 is what gets reported as non usable numbers.
                                                    Dim countallnumbers As Long = allNumbers.ToList.Count
                                                    Dim uniquecount As Long = countallnumbers - doubleLine.Count
                                                    Dim countdoublenumbers As Integer = doubleLine.Count

                                                    Dim selector3 As XDocument = XDocument.Load(strQuickExclude)
                                                    Dim query3 = From xe2 In selector3.Descendants().Elements("Contact")
                                                    Where xe2.Parent.Name = "ExcludeList" And (xe2.Attribute("SenderID") = strSenderId Or xe2.Attribute("SenderID") = "All")
                                                    Select New With {.MobileNumber = xe2.Attribute("Mobile").Value}

                                                    ' The exclusion list is built the same way as in the
                                                    ' one-group branch: for the current sender and
                                                    ' "All", distinct and ascending.
                                                    Dim rep2 = From a In query3.ToList
                                                               Order By a.MobileNumber
                                                               Group By a.MobileNumber Into Group
                                                               Select New With {.MobileNumber = Group.ToArray()(0).MobileNumber}
                                                    FrmSend.ListViewSendToMobiles.Items.Clear()
                                                    Dim k As Integer = 0
                                                    ' Only the repeated numbers are listed, once each,
                                                    ' still in ascending order.
                                                    For Each mobileItem In doubleLine.ToList
                                                        FrmSend.ListViewSendToMobiles.Items.Add((Trim(mobileItem.Mobile)))
                                                        k = k + 1
                                                    Next

                                                    k = rep2.ToList.Count - 1

                                                    CountExcludeNumbers = rep2.ToList.Count
                                                    If CountExcludeNumbers = 0 Then
                                                        'do nothing
                                                    Else
                                                        ' This is the same reverse merge, with its own
                                                        ' labels so the jumps stay inside this branch.
                                                        For i = FrmSend.ListViewSendToMobiles.Items.Count - 1 To 0 Step -1
NACcusd2:
                                                            If FrmSend.ListViewSendToMobiles.Items(i).Text = rep2.ToList(k).MobileNumber Then
                                                                FrmSend.ListViewSendToMobiles.Items(i).Remove()
                                                                If k > 0 Then
                                                                    k = k - 1
                                                                Else
                                                                    GoTo exitthisloop2
                                                                End If
                                                            ElseIf FrmSend.ListViewSendToMobiles.Items(i).Text < rep2.ToList(k).MobileNumber Then
                                                                If k > 0 Then
                                                                    k = k - 1
                                                                    GoTo NACcusd2
                                                                Else
                                                                    GoTo exitthisloop2
                                                                End If
                                                            End If
                                                        Next
                                                    End If
exitthisloop2:
                                                    ' Here rfm counts removals against the repeated
                                                    ' numbers only, not against all distinct numbers.
                                                    Dim rfm As Short = CShort(countdoublenumbers - FrmSend.ListViewSendToMobiles.Items.Count)
                                                    If uniquecount > 0 Then
                                                        If rfm > 0 Then
                                                            MsgBox(uniquecount & " non usable mobile number(s)." & Chr(13) & Chr(10) & rfm & " distinct excluded mobile number(s)", MsgBoxStyle.Information, "Duplicated and Excluded entries...")

                                                        Else
                                                            MsgBox(uniquecount & " non usable mobile number(s).", MsgBoxStyle.Information, "non usable entries...")
                                                        End If
                                                    ElseIf rfm > 0 Then
                                                        MsgBox(rfm & " distinct excluded mobile number(s)", MsgBoxStyle.Information, "Excluded entries...")
                                                    End If
                                                    FrmSend.ListViewSendToMobiles.Columns(3).Width = 0
                                                    FrmSend.ListViewSendToMobiles.Columns(4).Width = 0
                                                    If strDisplayBy = "Names" Then
                                                        FrmSend.ListViewSendToMobiles.Columns(0).Width = CInt((FrmSend.ListViewSendToMobiles.Width / 1))
                                                        FrmSend.ListViewSendToMobiles.Columns(1).Width = CInt(FrmSend.ListViewSendToMobiles.Width = Nothing)
                                                        FrmSend.ListViewSendToMobiles.Columns(2).Width = CInt(FrmSend.ListViewSendToMobiles.Width = Nothing)

                                                    Else
                                                        FrmSend.ListViewSendToMobiles.Columns(0).Width = CInt((FrmSend.ListViewSendToMobiles.Width / 1))
                                                        FrmSend.ListViewSendToMobiles.Columns(1).Width = 0
                                                        FrmSend.ListViewSendToMobiles.Columns(2).Width = 0

                                                    End If
                                                    FrmSend.Focus()
                                                    Me.Dispose()
                                                    FrmSend.Show()

                                                    Cursor = Cursors.Arrow
                                                    FrmSend.LabelCountMobilesInLIst.Text = CStr(FrmSend.ListViewSendToMobiles.Items.Count & " Mobile(s)")
                                                    FrmSend.ToolStripButtonPersonalize.Enabled = True
                                                ElseIf count1 = 0 Then
                                                    ' Every box reads "none", so there is nothing to
                                                    ' send. The cursor is reset and this form stays
                                                    ' open.
                                                    Cursor = Cursors.Arrow
                                                    Exit Sub
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' The group path always ends here, whatever count1 was, so the list/grid path
                    ' never runs when the grid was empty.
                    Exit Sub

                End If

            End If

            ' In the list/grid path, these deferred queries read FrmSend's current recipients and
            ' this form's ListViewSMSList. The ToList calls below materialize them before
            ' FrmSend's list is cleared; without that, the existing recipients would be read after
            ' Clear and lost.
            Dim phonebooknumbers100 = From xe In FrmSend.ListViewSendToMobiles.Items.OfType(Of ListViewItem)() _
Select New With {.MobileNumber = xe.SubItems(0).Text}

            Dim selector1 = From xe In ListViewSMSList.Items.OfType(Of ListViewItem)() _
          Select New With {.MobileNumber = xe.SubItems(0).Text}

            ' boolMultiGroups is a one-shot flag cleared here. It makes cell 0 of each selected
            ' grid row supply the number, while the Else branch uses cell 2.
            If boolMultiGroups = True Then
                boolMultiGroups = False
                Dim DatagridNumbers = From xe As Infragistics.Win.UltraWinGrid.UltraGridRow In DataGridPhonebook.Rows() _
                Where xe.Selected = True _
          Select New With {.MobileNumber = CStr(xe.Cells(0).Value)}

                ' Union compares by reference here too, so getnumbers2 is the plain concatenation
                ' of existing, SMS-list and selected-grid numbers.
                Dim getnumbers1 = (phonebooknumbers100.Union(selector1)).ToList
                Dim getnumbers2 = (getnumbers1.Union(DatagridNumbers)).ToList
                ' ToList has already copied the entries, so these references are no longer needed.
                phonebooknumbers100 = Nothing
                selector1 = Nothing
                DatagridNumbers = Nothing
                getnumbers1 = Nothing

                Dim doubleLine = From a In getnumbers2.ToList
                                 Select New With {.MobileNumber = a.MobileNumber}

                ' The numbers are made distinct and ascending, as the removal loop requires.
                Dim doubleLineFinalyList = From a In doubleLine.ToList
                                           Order By a.MobileNumber
                                           Group By a.MobileNumber Into Group
                                           Select New With {.MobileNumber = Group.ToArray()(0).MobileNumber}

                ' countallnumbers is the distinct count and uniquecount the copies dropped.
                ' Example: FrmSend holding 111, the SMS list holding 111 and 222, and the grid
                ' selecting 333 give 4 entries and 3 distinct, so uniquecount is 1.
                Dim countallnumbers As Long = doubleLineFinalyList.ToList.Count
                Dim uniquecount As Long = doubleLine.ToList.Count - countallnumbers

                doubleLine = Nothing

                Dim selector3 As XDocument = XDocument.Load(strQuickExclude)
                Dim query3 = From xe2 In selector3.Descendants().Elements("Contact")
                Where xe2.Parent.Name = "ExcludeList" And (xe2.Attribute("SenderID") = strSenderId Or xe2.Attribute("SenderID") = "All")
                Select New With {.MobileNumber = xe2.Attribute("Mobile").Value}

                Dim rep2 = From a In query3.ToList
                           Order By a.MobileNumber
                           Group By a.MobileNumber Into Group
                           Select New With {.MobileNumber = Group.ToArray()(0).MobileNumber}

                ' Clearing here is only possible because every source was materialized above.
                FrmSend.ListViewSendToMobiles.Items.Clear()
                Dim k As Integer = 0

                For Each telleraMobilesList In doubleLineFinalyList.ToList
                    FrmSend.ListViewSendToMobiles.Items.Add((Trim(telleraMobilesList.MobileNumber)))
                    k = k + 1
                Next
                doubleLineFinalyList = Nothing

                k = rep2.ToList.Count - 1

                CountExcludeNumbers = rep2.ToList.Count
                If CountExcludeNumbers = 0 Then
                    'do nothing
                Else
                    ' This is the same reverse merge over ascending recipients and exclusions,
                    ' removing matches from the end.
                    For i = FrmSend.ListViewSendToMobiles.Items.Count - 1 To 0 Step -1
NACCUSD9000:
                        If FrmSend.ListViewSendToMobiles.Items(i).Text = rep2.ToList(k).MobileNumber Then
                            FrmSend.ListViewSendToMobiles.Items(i).Remove()
                            If k > 0 Then
                                k = k - 1
                            Else
                                GoTo exitthisloop9000
                            End If
                        ElseIf FrmSend.ListViewSendToMobiles.Items(i).Text < rep2.ToList(k).MobileNumber Then
                            If k > 0 Then
                                k = k - 1
                                GoTo NACCUSD9000
                            Else
                                GoTo exitthisloop9000
                            End If
                        End If
                    Next
                End If

exitthisloop9000:
                ' rfm is the distinct count minus the items left. Example: 3 distinct and 3 left
                ' give 0, so only the duplicate message can show.
                Dim rfm As Short = CShort(countallnumbers - FrmSend.ListViewSendToMobiles.Items.Count)
                If uniquecount > 0 Then
                    If rfm > 0 Then
                        MsgBox(uniquecount & " duplicated mobile number(s)." & Chr(13) & Chr(10) & rfm & " distinct excluded mobile number(s)", MsgBoxStyle.Information, "Duplicated and Excluded entries...")

                    Else
                        MsgBox(uniquecount & " duplicated mobile number(s).", MsgBoxStyle.Information, "Duplicated entries...")
                    End If
                ElseIf rfm > 0 Then
                    MsgBox(rfm & " distinct excluded mobile number(s)", MsgBoxStyle.Information, "Excluded entries...")
                End If
                FrmSend.ListViewSendToMobiles.Columns(3).Width = 0
                FrmSend.ListViewSendToMobiles.Columns(4).Width = 0
                If strDisplayBy = "Names" Then
                    FrmSend.ListViewSendToMobiles.Columns(0).Width = CInt((FrmSend.ListViewSendToMobiles.Width / 1))
                    FrmSend.ListViewSendToMobiles.Columns(1).Width = CInt(FrmSend.ListViewSendToMobiles.Width = Nothing)
                    FrmSend.ListViewSendToMobiles.Columns(2).Width = CInt(FrmSend.ListViewSendToMobiles.Width = Nothing)

                Else
                    FrmSend.ListViewSendToMobiles.Columns(0).Width = CInt((FrmSend.ListViewSendToMobiles.Width / 1))
                    FrmSend.ListViewSendToMobiles.Columns(1).Width = 0
                    FrmSend.ListViewSendToMobiles.Columns(2).Width = 0

                End If
                FrmSend.Focus()
                Me.Dispose()
                FrmSend.Show()
                Cursor = Cursors.Arrow
                FrmSend.LabelCountMobilesInLIst.Text = CStr(FrmSend.ListViewSendToMobiles.Items.Count & " Mobile(s)")
                FrmSend.ToolStripButtonPersonalize.Enabled = True

            Else
                ' Without the flag, the number is taken from cell 2 of each selected grid row.
                Dim DatagridNumbers = From xe As Infragistics.Win.UltraWinGrid.UltraGridRow In DataGridPhonebook.Rows() _
                 Where xe.Selected = True _
                 Select New With {.MobileNumber = CStr(xe.Cells(2).Value)}

                Dim getnumbers1 = (phonebooknumbers100.Union(selector1)).ToList
                Dim getnumbers2 = (getnumbers1.Union(DatagridNumbers)).ToList

                phonebooknumbers100 = Nothing
                selector1 = Nothing
                DatagridNumbers = Nothing
                getnumbers1 = Nothing

                Dim doubleLine = From a In getnumbers2.ToList
                                 Select New With {.MobileNumber = a.MobileNumber}

                Dim doubleLineFinalyList = From a In doubleLine.ToList
                                           Order By a.MobileNumber
                                           Group By a.MobileNumber Into Group
                                           Select New With {.MobileNumber = Group.ToArray()(0).MobileNumber}

                Dim countallnumbers As Long = doubleLineFinalyList.ToList.Count
                Dim uniqueCount As Long = doubleLine.ToList.Count - countallnumbers
                doubleLine = Nothing
                Dim selector3 As XDocument = XDocument.Load(strQuickExclude)
                Dim query3 = From xe2 In selector3.Descendants().Elements("Contact")
                Where xe2.Parent.Name = "ExcludeList" And (xe2.Attribute("SenderID") = strSenderId Or xe2.Attribute("SenderID") = "All")
                Select New With {.MobileNumber = xe2.Attribute("Mobile").Value}

                Dim rep2 = From a In query3.ToList
                           Order By a.MobileNumber
                           Group By a.MobileNumber Into Group
                           Select New With {.MobileNumber = Group.ToArray()(0).MobileNumber}

                FrmSend.ListViewSendToMobiles.Items.Clear()
                Dim k As Integer = 0
                ' This forces a full garbage collection before the list is refilled. It does not
                ' change which numbers are added.
                GC.Collect()

                For Each telleraMobilesList In doubleLineFinalyList.ToList
                    FrmSend.ListViewSendToMobiles.Items.Add((Trim(telleraMobilesList.MobileNumber)))
                    k = k + 1
                Next
                doubleLineFinalyList = Nothing

                k = rep2.ToList.Count - 1

                CountExcludeNumbers = rep2.ToList.Count
                If CountExcludeNumbers = 0 Then
                    'do nothing
                Else
                    ' This is the same reverse merge, with the labels for this branch.
                    For i = FrmSend.ListViewSendToMobiles.Items.Count - 1 To 0 Step -1
NACCUSD9101:
                        If FrmSend.ListViewSendToMobiles.Items(i).Text = rep2.ToList(k).MobileNumber Then
                            FrmSend.ListViewSendToMobiles.Items(i).Remove()
                            If k > 0 Then
                                k = k - 1
                            Else
                                GoTo exitthisloop9101
                            End If
                        ElseIf FrmSend.ListViewSendToMobiles.Items(i).Text < rep2.ToList(k).MobileNumber Then
                            If k > 0 Then
                                k = k - 1
                                GoTo NACCUSD9101
                            Else
                                GoTo exitthisloop9101
                            End If
                        End If
                    Next
                End If

exitthisloop9101:
                ' rfm is an Integer here, so the 32767 limit of the other branches does not apply.
                Dim rfm As Integer = CInt((countallnumbers - FrmSend.ListViewSendToMobiles.Items.Count))
                If uniqueCount > 0 Then
                    If rfm > 0 Then
                        MsgBox(uniqueCount & " duplicated mobile number(s)." & Chr(13) & Chr(10) & rfm & " distinct excluded mobile number(s)", MsgBoxStyle.Information, "Duplicated and Excluded entries...")

                    Else
                        MsgBox(uniqueCount & " duplicated mobile number(s).", MsgBoxStyle.Information, "Duplicated entries...")
                    End If
                ElseIf rfm > 0 Then
                    MsgBox(rfm & " distinct excluded mobile number(s)", MsgBoxStyle.Information, "Excluded entries...")
                End If
                FrmSend.ListViewSendToMobiles.Columns(3).Width = 0
                FrmSend.ListViewSendToMobiles.Columns(4).Width = 0
                If strDisplayBy = "Names" Then
                    ' In this branch the Names view splits the width into half, quarter and
                    ' quarter. Example: a list 400 pixels wide gives columns of 200, 100 and 100.
                    FrmSend.ListViewSendToMobiles.Columns(0).Width = CInt((FrmSend.ListViewSendToMobiles.Width / 2))
                    FrmSend.ListViewSendToMobiles.Columns(1).Width = CInt((FrmSend.ListViewSendToMobiles.Width / 4))
                    FrmSend.ListViewSendToMobiles.Columns(2).Width = CInt((FrmSend.ListViewSendToMobiles.Width / 4))

                Else
                    FrmSend.ListViewSendToMobiles.Columns(0).Width = CInt((FrmSend.ListViewSendToMobiles.Width / 1))
                    FrmSend.ListViewSendToMobiles.Columns(1).Width = 0
                    FrmSend.ListViewSendToMobiles.Columns(2).Width = 0

                End If
                FrmSend.Focus()
                Me.Dispose()
                FrmSend.Show()

                Cursor = Cursors.Arrow
                FrmSend.LabelCountMobilesInLIst.Text = CStr(FrmSend.ListViewSendToMobiles.Items.Count & " Mobile(s)")
                FrmSend.ToolStripButtonPersonalize.Enabled = True
            End If

        Catch ex As Exception
            ' Any failure outside the inner opt-out Try lands here. Only the message is shown, and
            ' the rest of the method is skipped.
            MsgBox(ex.Message)
        End Try

    End Sub

End Class
