' Imports a delimited text file of contacts into the XML phonebook at strPhoneBookPath, either
' into FreeContacts or into one group and subgroup picked on the form. Header columns are matched
' through ListViewVarcol to the placeholder names of a fixed 14-field template. Each data row
' becomes a filled template, and its mobile number is checked by CheckMobileRules. New Contact
' elements are added to the loaded XDocument, then the target section is deduplicated by mobile
' number. The file is rewritten through strPhoneBookPathTemp, Temp1 and Temp2 before the original
' is replaced. The user then sees the counts and can export rejected and duplicated numbers.
Imports System.Xml
Imports System.IO

Partial Public Class FrmText
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Depends on the module-level values strPhoneBookPath, its three temp paths, strGroupSub and
    ''' globalSeparator. Any exception, including the one rethrown from the parsing block, ends in
    ''' the Catch at the bottom. That handler shows and logs the error instead of saving.
    ''' </summary>
    Private Sub ButtonImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonImport.Click
        Me.Cursor = Cursors.WaitCursor

        ' The bar is set to 1 at the start and 25 once the phonebook is loaded. It then gains one
        ' step per hundredth of the rows, stopping below 99, and is set to 100 after the rewrite.
        pbText.Value = 1
        Dim strSeparator, strImportPath As String
        Dim lineToImport As String
        Dim arrLinesToImport As Object
        Dim arrSpliteed As Object
        ' h ends up as the number of data rows. i counts the rows read for the progress bar.
        Dim i, h As Long
        Dim strImportRule As Object = Nothing
        Dim index2, index, iterator As Object
        ' mintCnt is the number of contacts in the section before the import and mintTotal the
        ' number after deduplication; their difference is reported as imported.
        Dim mintCnt, mintTotal As Long
        Dim cl As Long
        Dim strsIntoFile As String
        Dim strMobile As String = ""
        Try
            strSeparator = TextBoxSeparator.Text
            strImportPath = TextBoxFullPath.Text
            Dim reader As StreamReader = File.OpenText(strImportPath)
            ' This first pass only counts lines. The header is then subtracted, so a header plus
            ' 200 rows gives h = 200.
            Do While reader.EndOfStream <> True
                reader.ReadLine()
                h += 1
            Loop
            h = h - 1
            reader.Close()
            reader = File.OpenText(strImportPath)
            lineToImport = reader.ReadLine
            ' Split is capped at index2 + 1 pieces, so header and rows are both indexed 0 to
            ' index2 and extra separators stay in the last field. With index2 = 2 and a ","
            ' separator, "a,b,c,d" gives "a", "b" and "c,d".
            index2 = Module1.CountWordInString(lineToImport, strSeparator)
            arrLinesToImport = Split(lineToImport, strSeparator, index2 + 1)
            Dim blnChanges As Boolean
            Dim idom As XDocument
            ' The whole phonebook is changed in memory, and nothing reaches disk until the save in
            ' the chosen branch below.
            idom = System.Xml.Linq.XDocument.Load(strPhoneBookPath)

            ' With no group chosen the baseline is the FreeContacts children. A first child whose
            ' markup contains "Counter" is not a contact, so it is taken off the count.
            If strGroupSub = "" Then
                mintCnt = idom.Document.Element("Phonebook").Element("FreeContacts").Elements().Count
                If idom.Document.Element("Phonebook").Element("FreeContacts").HasElements Then
                    If InStr(idom.Document.Element("Phonebook").Element("FreeContacts").FirstNode.ToString, "Counter") > 0 Then mintCnt = mintCnt - 1
                End If

            Else
                ' strGroupSub holds group and subgroup names joined by globalSeparator. They are
                ' used directly as element names under Groups.
                Dim arrGroupSub = Split(strGroupSub, globalSeparator)
                mintCnt = idom.Document.Element("Phonebook").Element("Groups").Element(arrGroupSub(0).ToString).Element(arrGroupSub(1).ToString).Elements().Count
                If idom.Document.Element("Phonebook").Element("Groups").Element(arrGroupSub(0).ToString).Element(arrGroupSub(1).ToString).HasElements Then
                    If InStr(idom.Document.Element("Phonebook").Element("Groups").Element(arrGroupSub(0).ToString).Element(arrGroupSub(1).ToString).FirstNode.ToString, "Counter") > 0 Then mintCnt = mintCnt - 1
                End If
            End If
            pbText.Value = 25
            Dim strdefault As String = ""
            Dim firstline As String = ""
            ' Picks the group and subgroup for fields 12 and 13. If all eight combos are "None",
            ' both fields are "NO" and the contacts go to FreeContacts. Otherwise the first combo
            ' not set to "None" supplies the subgroup, and its label supplies the group. The
            ' literal "#?#" here must equal globalSeparator, or the field indexes used below will
            ' not line up.
            If ComboBox1.Text = "None" And ComboBox2.Text = "None" And ComboBox3.Text = "None" And ComboBox4.Text = "None" And ComboBox5.Text = "None" And ComboBox6.Text = "None" And ComboBox7.Text = "None" And ComboBox8.Text = "None" Then
                firstline = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#Address#?#Fax#?#NO#?#NO"

            ElseIf ComboBox1.Text <> "None" Then
                firstline = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#Address#?#Fax#?#" & LabelGrp1.Text & "#?#" & ComboBox1.Text
            ElseIf ComboBox2.Text <> "None" Then
                firstline = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#Address#?#Fax#?#" & LabelGrp2.Text & "#?#" & ComboBox2.Text

            ElseIf ComboBox3.Text <> "None" Then
                firstline = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#Address#?#Fax#?#" & LabelGrp3.Text & "#?#" & ComboBox3.Text

            ElseIf ComboBox4.Text <> "None" Then
                firstline = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#Address#?#Fax#?#" & LabelGrp4.Text & "#?#" & ComboBox4.Text

            ElseIf ComboBox5.Text <> "None" Then
                firstline = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#Address#?#Fax#?#" & LabelGrp5.Text & "#?#" & ComboBox5.Text

            ElseIf ComboBox6.Text <> "None" Then
                firstline = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#Address#?#Fax#?#" & LabelGrp6.Text & "#?#" & ComboBox6.Text

            ElseIf ComboBox7.Text <> "None" Then
                firstline = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#Address#?#Fax#?#" & LabelGrp7.Text & "#?#" & ComboBox7.Text

            ElseIf ComboBox8.Text <> "None" Then
                firstline = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#Address#?#Fax#?#" & LabelGrp8.Text & "#?#" & ComboBox8.Text

            End If
            ' Until a row is read, strImportRule holds the template, so a file with no rows still
            ' picks the section below.
            strImportRule = Split(firstline, globalSeparator)
            ' list1 holds every filled template row and list3 the accepted normalized numbers.
            ' list4 holds rejected raw numbers, and list2 the rows or numbers that will actually
            ' be added.
            Dim list1 As New List(Of String)
            Dim list2 As New List(Of String)
            Dim list3 As New List(Of String)
            Dim list4 As New List(Of String)
            ' The inner loop reads the stream to its end, so this loop body runs once. A file with
            ' only a header skips it entirely.
            Do Until reader.EndOfStream
                If IsNothing(list3) = True Or list3.Count = 0 Then
                    Try
                        Do While (reader.Peek() <> -1)
                            i += 1
                            ' Int(h / 100) is a Double, so with fewer than 100 rows the Mod by
                            ' zero yields NaN and the bar does not move here. With h = 500 the bar
                            ' gains one step every 5 rows until it reaches 99.
                            If i Mod Int(h / 100) = 0 And pbText.Value < 99 Then pbText.Value += 1

                            strsIntoFile = reader.ReadLine()
                            ' A row with fewer than index2 + 1 fields makes arrSpliteed(index)
                            ' below go out of range. That error is rethrown, and the phonebook is
                            ' left unsaved.
                            arrSpliteed = Split(strsIntoFile, strSeparator, index2 + 1)
                            strDefault = firstline
                            ' Every ListViewVarcol item whose text equals a header column replaces
                            ' its SubItems(1) text in the template with that row's value. For
                            ' example, an item "Phone" mapped to "Mobile Number" puts the Phone
                            ' column's value into field 2. Replace works on substrings of the
                            ' whole template, so a mapped name must not also appear inside another
                            ' field.
                            For iterator = 0 To ListViewVarcol.Items.Count - 1
                                For index = 0 To index2
                                    If arrLinesToImport(index) = ListViewVarcol.Items(iterator).Text Then
                                        strDefault = Replace(strDefault, ListViewVarcol.Items(iterator).SubItems(1).Text, arrSpliteed(index), 1, -1, CompareMethod.Binary)
                                    End If
                                Next
                            Next
                            ' Field 2 is the mobile number and fields 12 and 13 are the group and
                            ' subgroup. The last row split here also decides the target section
                            ' after the loop.
                            strImportRule = Split(strDefault, globalSeparator)
                            list1.Add(strDefault.ToString)
                            strMobile = strImportRule(2).ToString
                            ' CheckMobileRules returns a normalized number, or "" when the value
                            ' is rejected. Rejected raw values are kept in list4 for the export at
                            ' the end.
                            If CheckMobileRules(strMobile) <> "" Then
                                list3.Add(CheckMobileRules(strMobile))
                            Else
                                list4.Add(strMobile) 'add bad numbers
                            End If
                        Loop
                        ' When checked, only the numbers are imported. Every other attribute of
                        ' the new contacts is left empty.
                        If CheckBox1.Checked = True Then
                            ' Descendants covers every level of the document. A number that
                            ' already exists in FreeContacts or in any group or subgroup is
                            ' therefore left out, not only one in the target section.
                            Dim MobileNo As List(Of String) = (From c In idom.Descendants().Elements("Contact") Select c.Attribute("Mobile").Value).ToList
                            ' Except returns distinct values, so a number repeated inside the file
                            ' is also added only once.
                            list2 = list3.Except(MobileNo).ToList
                            '******************************Set current file ready to add contacts**************
                            Dim addnew As XElement = New XElement("Contact")
                            addnew.Add(New XAttribute("FN", ""))
                            addnew.Add(New XAttribute("LN", ""))
                            addnew.Add(New XAttribute("Mobile", ""))
                            addnew.Add(New XAttribute("Email", ""))
                            addnew.Add(New XAttribute("Country", ""))
                            addnew.Add(New XAttribute("DoB", ""))
                            addnew.Add(New XAttribute("Gender", ""))
                            addnew.Add(New XAttribute("Title", ""))
                            addnew.Add(New XAttribute("BusinessPhone", ""))
                            addnew.Add(New XAttribute("Company", ""))
                            addnew.Add(New XAttribute("Address", ""))
                            addnew.Add(New XAttribute("Fax", ""))
                            addnew.Add(New XAttribute("InGroup", ""))
                            addnew.Add(New XAttribute("InSubGroup", ""))
                            ' Unlike the full-row path below, these contacts get empty text
                            ' content rather than the number.
                            addnew.Add("")
                            Dim aNew1 As XElement = addnew

                            For Each line In list2
                                ' Each number gets its own copy of the blank contact.
                                aNew1 = New XElement(addnew)
                                aNew1.SetAttributeValue("FN", "")
                                aNew1.SetAttributeValue("LN", "")
                                aNew1.SetAttributeValue("Mobile", line)
                                aNew1.SetAttributeValue("Email", "")
                                aNew1.SetAttributeValue("Country", "")
                                aNew1.SetAttributeValue("DoB", "")
                                aNew1.SetAttributeValue("Gender", "")
                                aNew1.SetAttributeValue("Title", "")
                                aNew1.SetAttributeValue("BusinessPhone", "")
                                aNew1.SetAttributeValue("Company", "")
                                aNew1.SetAttributeValue("Address", "")
                                aNew1.SetAttributeValue("Fax", "")
                                ' All rows share one template, so the group fields from the last
                                ' split row apply to every number added here.
                                aNew1.SetAttributeValue("InGroup", strImportRule(12))
                                aNew1.SetAttributeValue("InSubGroup", strImportRule(13))

                                If strImportRule(12) = "NO" Then
                                    idom.Document.Element("Phonebook").Element("FreeContacts").Add(aNew1)
                                Else
                                    idom.Document.Element("Phonebook").Element("Groups").Element(strImportRule(12).ToString).Element(strImportRule(13).ToString).Add(aNew1)
                                End If

                                cl += 1
                            Next


                            ' Leaves the outer Do, so the full-row loop over list2 below does not
                            ' run for this mode.
                            Exit Do
                        End If

                        ' list1 still holds rows with rejected numbers; the loop below drops those
                        ' rows again.
                        If CheckBox1.Checked <> True Then
                            list2 = list1
                        End If
                    Catch ex As Exception
                        ' The error goes on to the handler below, so nothing is saved.
                        Throw
                    End Try

                End If
                ' Builds one Contact per filled row in list2. The row is added only if its mobile
                ' number passes CheckMobileRules and the numeric test.
                For Each line In list2

                    strImportRule = Split(line, globalSeparator)
                    Dim aNew As XElement = New XElement("Contact")
                    aNew.Add(New XAttribute("FN", ""))
                    aNew.Add(New XAttribute("LN", ""))
                    aNew.Add(New XAttribute("Mobile", ""))
                    aNew.Add(New XAttribute("Email", ""))
                    aNew.Add(New XAttribute("Country", ""))
                    aNew.Add(New XAttribute("DoB", ""))
                    aNew.Add(New XAttribute("Gender", ""))
                    aNew.Add(New XAttribute("Title", ""))
                    aNew.Add(New XAttribute("BusinessPhone", ""))
                    aNew.Add(New XAttribute("Company", ""))
                    aNew.Add(New XAttribute("Address", ""))
                    aNew.Add(New XAttribute("Fax", ""))
                    aNew.Add(New XAttribute("InGroup", ""))
                    aNew.Add(New XAttribute("InSubGroup", ""))
                    aNew.Add("")
                    ' A field that still holds its placeholder name had no mapped column, so it is
                    ' stored as empty.
                    If strImportRule(0) <> "First Name" Then aNew.SetAttributeValue("FN", strImportRule(0)) Else aNew.SetAttributeValue("FN", "")
                    If strImportRule(1) <> "Last Name" Then aNew.SetAttributeValue("LN", strImportRule(1)) Else aNew.SetAttributeValue("LN", "")
                    strMobile = strImportRule(2).ToString
                    ' Rows whose number is rejected are skipped here. They are still counted in h,
                    ' so they show up as skipped in the final message.
                    If CheckMobileRules(strMobile) = "" Then
                        Continue For
                    Else
                        strMobile = CheckMobileRules(strMobile)

                        If strMobile <> "MobileNumber" Or strMobile <> "Mobile Number" Then
                            ' The normalized number must be numeric and not "0"; any other row is
                            ' dropped.
                            If IsNumeric(strMobile) = True And strMobile <> "0" Then
                                aNew.SetAttributeValue("Mobile", strMobile)
                            Else
                                Continue For
                            End If
                        Else
                            aNew.SetAttributeValue("Mobile", "")
                        End If

                        If strImportRule(3) <> "Email" Then aNew.SetAttributeValue("Email", strImportRule(3)) Else aNew.SetAttributeValue("Email", "")
                        If strImportRule(4) <> "Country" Then aNew.SetAttributeValue("Country", strImportRule(4)) Else aNew.SetAttributeValue("Country", "")
                        If strImportRule(5) <> "DoB" Then aNew.SetAttributeValue("DoB", strImportRule(5)) Else aNew.SetAttributeValue("DoB", "")
                        If strImportRule(6) <> "Gender" Then aNew.SetAttributeValue("Gender", strImportRule(6)) Else aNew.SetAttributeValue("Gender", "")
                        If strImportRule(7) <> "Title" Then aNew.SetAttributeValue("Title", strImportRule(7)) Else aNew.SetAttributeValue("Title", "")
                        If strImportRule(8) <> "Business Phone" Then aNew.SetAttributeValue("BusinessPhone", strImportRule(8)) Else aNew.SetAttributeValue("BusinessPhone", "")
                        If strImportRule(9) <> "Company" Then aNew.SetAttributeValue("Company", strImportRule(9)) Else aNew.SetAttributeValue("Company", "")
                        If strImportRule(10) <> "Address" Then aNew.SetAttributeValue("Address", strImportRule(10)) Else aNew.SetAttributeValue("Address", "")
                        If strImportRule(11) <> "Fax" Then aNew.SetAttributeValue("Fax", strImportRule(11)) Else aNew.SetAttributeValue("Fax", "")
                        ' The template never holds the words "InGroup" or "InSubGroup", so these
                        ' attributes always receive the group fields. For free contacts that value
                        ' is "NO".
                        If strImportRule(12) <> "InGroup" Then aNew.SetAttributeValue("InGroup", strImportRule(12))
                        If strImportRule(13) <> "InSubGroup" Then aNew.SetAttributeValue("InSubGroup", strImportRule(13))
                        ' Full-row contacts carry the number as element text as well as in the
                        ' Mobile attribute.
                        aNew.Value = strMobile
                        If strImportRule(12) = "NO" Then
                            idom.Document.Element("Phonebook").Element("FreeContacts").Add(aNew)
                        Else
                            idom.Document.Element("Phonebook").Element("Groups").Element(strImportRule(12).ToString).Element(strImportRule(13).ToString).Add(aNew)
                        End If

                        cl += 1
                    End If

                Next
            Loop


            arrSpliteed = Nothing
            arrLinesToImport = Nothing
            i = 0


            ' duplicatedNumbers lists each mobile number that appears more than once among free contacts
            ' after the new contacts are added. These numbers are exported later as duplicates.
            Dim duplicatedNumbers = From xd In idom.Document.Element("Phonebook").Element("FreeContacts").Elements("Contact").OfType(Of XElement)()
                         Order By xd.Attribute("Mobile").Value
                         Group xd By xd.Attribute("Mobile").Value Into xe = Group
                         Where xe.Count > 1
                         Select New With {.Mobile = xe.Attributes("Mobile").ToArray()(0).Value}

            ' ToList fixes the duplicate list now, while idom still holds the added contacts. idom
            ' is released further down.
            duplicatedNumbers = duplicatedNumbers.ToList
            ' "NO" in field 12 means the contacts went to FreeContacts. Otherwise fields 12 and 13
            ' name the group and subgroup that were changed.
            If strImportRule(12) = "NO" Then
                ' Rebuilds FreeContacts from the Contact elements with a non-empty Mobile, sorted
                ' by number, keeping the first contact of each number. Copies carry only the 14
                ' attributes. Element text and other children of FreeContacts are not carried
                ' over.
                Dim test As New XDocument(New XDeclaration("1.0", "utf-8", "no"),
                                          New XElement("Phonebook",
                                                       New XElement("FreeContacts",
                                                                    From line In idom.Document.Element("Phonebook").Element("FreeContacts").Elements().OfType(Of XElement)()
                                                                    Where line.Name = "Contact"
                                                                    Where line.Attribute("Mobile").Value <> ""
                                                                    Order By line.Attribute("Mobile").Value
                                                                    Group line By key = (line.Attribute("Mobile").Value) Into aGroup = Group
                                                                    Select New XElement("Contact",
                                                                                        New XAttribute("FN", aGroup.ToArray()(0).Attribute("FN").Value),
                                                                                        New XAttribute("LN", aGroup.ToArray()(0).Attribute("LN").Value),
                                                                                        New XAttribute("Mobile", aGroup.ToArray()(0).Attribute("Mobile").Value),
                                                                                        New XAttribute("Email", aGroup.ToArray()(0).Attribute("Email").Value),
                                                                                        New XAttribute("Country", aGroup.ToArray()(0).Attribute("Country").Value),
                                                                                        New XAttribute("DoB", aGroup.ToArray()(0).Attribute("DoB").Value),
                                                                                        New XAttribute("Gender", aGroup.ToArray()(0).Attribute("Gender").Value),
                                                                                        New XAttribute("Title", aGroup.ToArray()(0).Attribute("Title").Value),
                                                                                        New XAttribute("BusinessPhone", aGroup.ToArray()(0).Attribute("BusinessPhone").Value),
                                                                                        New XAttribute("Company", aGroup.ToArray()(0).Attribute("Company").Value),
                                                                                        New XAttribute("Address", aGroup.ToArray()(0).Attribute("Address").Value),
                                                                                        New XAttribute("Fax", aGroup.ToArray()(0).Attribute("Fax").Value),
                                                                                        New XAttribute("InGroup", aGroup.ToArray()(0).Attribute("InGroup").Value),
                                                                                        New XAttribute("InSubGroup", aGroup.ToArray()(0).Attribute("InSubGroup").Value)))))
                ' The deduplicated count becomes the after-import total used in the message.
                mintTotal = test.Element("Phonebook").Element("FreeContacts").Elements().Count
                ' The merged document is saved so its Groups element can be read back from disk.
                ' The deduplicated FreeContacts goes to strPhoneBookPathTemp.
                idom.Save(strPhoneBookPath)
                idom = Nothing
                test.Save(strPhoneBookPathTemp)
                test = Nothing
                ' With no encoding given, XmlTextWriter writes UTF-8 without a declaration.
                ' WriteNode copies the whole Groups element and moves the reader past it, so Temp1
                ' holds only that subtree.
                Dim writer2 As XmlTextWriter = New XmlTextWriter(strPhoneBookPathTemp1.ToString, Nothing)
                Dim reader5 As XmlReader = New XmlTextReader(strPhoneBookPath.ToString)
                Do While reader5.Read()
                    Select Case reader5.NodeType
                        Case XmlNodeType.Element
                            If reader5.Name = "Groups" Then
                                writer2.WriteNode(reader5, False)
                            End If
                    End Select
                Loop
                writer2.Close()
                reader5.Close()
                writer2 = Nothing
                reader5 = Nothing
                ' Temp2 is built in two parts: the deduplicated FreeContacts document first, then
                ' the Groups copy.
                Dim sr As StreamReader = File.OpenText(strPhoneBookPathTemp)
                ' This writer starts Temp2 anew, so one left from a failed import is overwritten, and
                ' the one below appends, so the Groups content lands after the FreeContacts content.
                Dim sw As StreamWriter = New StreamWriter(strPhoneBookPathTemp2, False)
                Dim s1 As String = ""
                s1 = sr.ReadLine()
                Do While Not (s1 Is Nothing)
                    ' Relies on "</Phonebook>" sitting alone on its line, as XDocument.Save writes
                    ' it. That closing tag is held back so the Groups content can go before it.
                    If s1 = "</Phonebook>" Then
                        sw.WriteLine("")
                        Exit Do
                    Else
                        sw.WriteLine(s1)
                        s1 = sr.ReadLine()
                    End If
                Loop
                sr.Close()
                sw.Close()


                Dim Sr2 As StreamReader = File.OpenText(strPhoneBookPathTemp1)
                Dim S2 As String = ""
                ' Blank lines from Temp1 are skipped. S2 starts as vbCrLf, so the first write only
                ' adds line breaks before the Groups content.
                Dim sw2 As StreamWriter = New StreamWriter(strPhoneBookPathTemp2, True)
                S2 = vbCrLf
                Do Until S2 Is Nothing
                    If S2 = "" Then

                    Else
                        sw2.WriteLine(S2)
                    End If
                    S2 = Sr2.ReadLine()
                Loop
                ' Closes the root after Groups, so Temp2 is a full phonebook with the deduplicated
                ' FreeContacts and the original groups.
                sw2.WriteLine("</Phonebook>")
                Sr2.Close()
                sw2.Close()
                Sr2 = Nothing
                sw2 = Nothing
                sr = Nothing
                sw2 = Nothing

                ' Both temps and the original are deleted before Temp2 takes the phonebook's name.
                ' Kill raises an error if any of these files is missing.
                Kill(strPhoneBookPathTemp1)
                Kill(strPhoneBookPathTemp)
                Kill(strPhoneBookPath)
                Rename(strPhoneBookPathTemp2, strPhoneBookPath)
                blnChanges = True
                GC.Collect()
                pbText.Value = 100
                Me.Cursor = Cursors.Arrow
            Else
                ' In group mode the duplicates come from the target subgroup only, replacing the
                ' free-contacts result above.
                duplicatedNumbers = From xgr In idom.Document.Element("Phonebook").Element("Groups").Element(strImportRule(12).ToString).Element(strImportRule(13).ToString).Elements().OfType(Of XElement)()
                         Where xgr.Name = "Contact"
                         Order By xgr.Attribute("Mobile").Value
                         Group xgr By key2 = (xgr.Attribute("Mobile").Value) Into ggroup = Group
                         Where ggroup.Count > 1
                         Select New With {.Mobile = ggroup.Attributes("Mobile").ToArray()(0).Value}

                duplicatedNumbers = duplicatedNumbers.ToList
                ' test2 nests Groups, then the group, then the subgroup, so that its saved lines
                ' can be spliced into the phonebook by tag text. The contents are deduplicated the
                ' same way as for free contacts.
                Dim test2 As New XDocument(
                                          New XElement("Groups",
                                                       New XElement(strImportRule(12).ToString,
                                                                    New XElement(strImportRule(13).ToString,
                                                                                 From line In idom.Document.Element("Phonebook").Element("Groups").Element(strImportRule(12).ToString).Element(strImportRule(13).ToString).Elements().OfType(Of XElement)()
                                                                                 Where line.Name = "Contact"
                                                                                 Where line.Attribute("Mobile").Value <> ""
                                                                                 Order By line.Attribute("Mobile").Value
                                                                                 Group line By key3 = (line.Attribute("Mobile").Value) Into aggroup = Group
                                                                                 Select New XElement("Contact",
                                                                                                     New XAttribute("FN", aggroup.ToArray()(0).Attribute("FN").Value),
                                                                                                     New XAttribute("LN", aggroup.ToArray()(0).Attribute("LN").Value),
                                                                                                     New XAttribute("Mobile", aggroup.ToArray()(0).Attribute("Mobile").Value),
                                                                                                     New XAttribute("Email", aggroup.ToArray()(0).Attribute("Email").Value),
                                                                                                     New XAttribute("Country", aggroup.ToArray()(0).Attribute("Country").Value),
                                                                                                     New XAttribute("DoB", aggroup.ToArray()(0).Attribute("DoB").Value),
                                                                                                     New XAttribute("Gender", aggroup.ToArray()(0).Attribute("Gender").Value),
                                                                                                     New XAttribute("Title", aggroup.ToArray()(0).Attribute("Title").Value),
                                                                                                     New XAttribute("BusinessPhone", aggroup.ToArray()(0).Attribute("BusinessPhone").Value),
                                                                                                     New XAttribute("Company", aggroup.ToArray()(0).Attribute("Company").Value),
                                                                                                     New XAttribute("Address", aggroup.ToArray()(0).Attribute("Address").Value),
                                                                                                     New XAttribute("Fax", aggroup.ToArray()(0).Attribute("Fax").Value),
                                                                                                     New XAttribute("InGroup", aggroup.ToArray()(0).Attribute("InGroup").Value),
                                                                                                     New XAttribute("InSubGroup", aggroup.ToArray()(0).Attribute("InSubGroup").Value))))))
                ' Counts the deduplicated contacts of the target subgroup as the after-import
                ' total.
                mintTotal = test2.Element("Groups").Element(strImportRule(12).ToString).Element(strImportRule(13).ToString).Elements().Count
                idom.Save(strPhoneBookPath)
                idom = Nothing
                test2.Save(strPhoneBookPathTemp)
                test2 = Nothing

                ' The subgroup is merged back line by line. The full saved file is copied, and at
                ' the line that is exactly "<subgroup>" between the target group's own tags the
                ' deduplicated contacts from the temp file are written in place of the old ones;
                ' another group may hold a subgroup of the same name. Matching uses the trimmed
                ' tag text, so the opening and closing group and subgroup tags must each sit alone
                ' on a line with no attributes, as XDocument.Save writes them.
                Dim reader2 As StreamReader = File.OpenText(strPhoneBookPath)
                Dim reader1 As StreamReader = File.OpenText(strPhoneBookPathTemp)
                ' Temp1 is opened for appending and receives the merged phonebook, which then
                ' replaces the original.
                Dim writer As StreamWriter = New StreamWriter(strPhoneBookPathTemp1, True)
                Dim strLine As String = ""
                Dim strLine1 As String = ""
                strLine = reader2.ReadLine()
                Dim blnExit, blnInGroup As Boolean
                Do Until strLine Is Nothing
                    ' blnInGroup is True only between the target group's opening and closing
                    ' lines. This limits the subgroup match to that group.
                    If Trim(strLine) = "<" & strImportRule(12).ToString & ">" Then blnInGroup = True
                    If Trim(strLine) = "</" & strImportRule(12).ToString & ">" Then blnInGroup = False
                    ' On the target subgroup's opening line, the temp file is scanned for the same
                    ' opening line.
                    If blnInGroup = True And Trim(strLine) = "<" & strImportRule(13).ToString & ">" Then
                        strLine1 = reader1.ReadLine()
                        Do Until strLine1 Is Nothing
                            ' The temp's opening line and every line after it are written, up to
                            ' but not including the closing subgroup tag. blnExit then marks that
                            ' a replacement was made.
                            If Trim(strLine1) = "<" & strImportRule(13).ToString & ">" Then
                                writer.WriteLine(strLine1)
                                Do Until strLine1 Is Nothing
                                    strLine1 = reader1.ReadLine()
                                    If Trim(strLine1) = ("</" & strImportRule(13).ToString & ">") Then
                                        blnExit = True
                                        Exit Do
                                    Else
                                        writer.WriteLine(strLine1)
                                    End If
                                Loop
                                If blnExit = True Then Exit Do
                            End If


                            ' If the temp never has a matching opening line, blnExit stays False
                            ' and the original subgroup lines are copied unchanged. That happens
                            ' when the deduplicated subgroup is empty and is saved as a
                            ' self-closing tag.
                            strLine1 = reader1.ReadLine()
                        Loop

                    End If
                    ' Skips the old contacts in the saved file up to the closing subgroup tag.
                    ' That tag is then written by the line below, so the output keeps the original
                    ' closing line.
                    If blnExit = True Then
                        Do Until Trim(strLine) = Trim("</" & strImportRule(13).ToString & ">")
                            strLine = reader2.ReadLine
                        Loop
                        blnExit = False
                    End If

                    writer.WriteLine(strLine)
                    strLine = reader2.ReadLine
                Loop
                reader2.Close()
                reader1.Close()
                writer.Close()
                reader2 = Nothing
                reader1 = Nothing
                writer = Nothing
                ' The saved phonebook and the temp are removed, and Temp1 takes the phonebook's
                ' name.
                Kill(strPhoneBookPath)
                Kill(strPhoneBookPathTemp)
                Rename(strPhoneBookPathTemp1, strPhoneBookPath)
                blnChanges = True
                Me.Cursor = Cursors.Arrow
                GC.Collect()
                pbText.Value = 100
                Me.Cursor = Cursors.Arrow
            End If
            strAll = Nothing
            strImportRule = Nothing


            ' Imported means mintTotal minus mintCnt, and skipped means the data rows minus that
            ' number. For example, 40 contacts before, 10 rows and 47 after gives 7 imported and 3
            ' skipped. The skipped count includes rows whose number was rejected.
            MsgBox(mintTotal - mintCnt & " contacts have been imported successfully!" & vbNewLine & h - (mintTotal - mintCnt) & " duplicated contacts skipped!", MsgBoxStyle.Information, "Text File...")
            If MsgBox("Do You Want to export duplicated numbers to text file?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton1, "Import Rules") = MsgBoxResult.Yes Then
                ' The suggested file name is "Duplicate Numbers" followed by today's long date.
                Dim strFileSaveName As String = "Duplicate Numbers" & FormatDateTime(Date.Now, DateFormat.LongDate)
                SaveFileDialog1.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
                SaveFileDialog1.FilterIndex = 1
                SaveFileDialog1.FileName = strFileSaveName
                If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' The file is opened for appending, so exporting to an existing file adds to
                    ' what is already there.
                    Dim myStream As New StreamWriter(SaveFileDialog1.FileName, True)
                    myStream.Write(System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory) & " Duplicated Number.TXT " & FormatDateTime(Date.Now, DateFormat.LongDate) & vbNewLine)

                    ' Rejected raw numbers are written first, followed by the duplicated numbers
                    ' found in the target section.
                    For Each st In list4.ToList
                        myStream.Write(st & vbNewLine)
                    Next
                    For Each pn In duplicatedNumbers.ToList
                        myStream.Write(pn.Mobile & vbNewLine)
                    Next
                    myStream.Close()
                End If

            End If


            duplicatedNumbers = Nothing
            h = 0
            cl = 0
            mintTotal = 0
            Me.Cursor = Cursors.Arrow

        Catch ex As Exception
            ' Shows and logs, through StoreError, every error raised in the import, including
            ' those rethrown from the parsing block.
            MessageBox.Show(Err.Description)
            Call StoreError("< ButtonImport/TextFile> " & Err.Description)
            Me.Cursor = Cursors.Arrow
        End Try
        Me.Cursor = Cursors.Arrow
    End Sub


End Class
