Option Strict Off
Option Explicit On

Partial Public Class Frmoracle
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Imports query rows as contacts. Each row is turned into a delimited string from a template,
    ''' with placeholder text replaced by mapped column values. Contacts are added to FreeContacts
    ''' or a subgroup. That section is deduplicated by mobile number and written back to the phone
    ''' book file.
    ''' </summary>
    Private Sub ButtonImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonImport.Click
        Dim ob As Object
        Dim FL, fld As String
        Dim j, k As Integer
        Dim M, cnt, DupCount As Long
        Dim done As Boolean
        Me.Cursor = Cursors.WaitCursor
        pbOracle.Value = 1
        Dim Mobile As String = ""
        Dim fn As String = ""
        Dim strNotesMap, strStringCompine As String
        strNotesMap = Nothing
        strStringCompine = Nothing
        Dim IMPORT_OK As Boolean
        Dim Continues As Boolean
        Dim conn As New OleDb.OleDbConnection
        conn.ConnectionString = Nothing

        Try
            ' Without at least one column-to-field mapping, every row would carry placeholders
            ' only.
            If ListViewVarcol.Items.Count = 0 Then

                MsgBox("Please link variables list to columns list then press Import!")
                Me.Cursor = Cursors.Arrow
                Exit Sub
            End If
            Dim sqlConnectionString As String = "Provider=OraOLEDB.Oracle;User ID=" & Trim(txtusername.Text) & ";data source=" & txtservername.Text & "; password=" & Txtpassword.Text & ";OLEDB.NET=True"
            conn.ConnectionString = sqlConnectionString
            conn.Open()
            Dim SQLAdapt As New OleDb.OleDbDataAdapter(Me.txtquery.Text, conn)
            Dim DtSQLDR As New DataSet
            SQLAdapt.Fill(DtSQLDR)
            pbOracle.Value = 25
            Dim SQLrows As Long = DtSQLDR.Tables(0).Rows.Count
            Dim PhoneBook As XDocument
            PhoneBook = XDocument.Load(Module1.strPhoneBookPath)
            Dim strMobile, fldVar As String
            Dim varval1, loccol1 As Integer
            Dim PhoneBookCount As Long
            Dim i As Long
            If strGroupSub = "" Then

                ' Baseline count before the import. The result message compares it with the count
                ' after deduplication. A first child containing "Counter" is not a contact, so it
                ' is left out.
                PhoneBookCount = ((PhoneBook.Document.Element("Phonebook").Element("FreeContacts").Elements()).Count)

                If PhoneBook.Document.Element("Phonebook").Element("FreeContacts").HasElements Then
                    If InStr(PhoneBook.Document.Element("Phonebook").Element("FreeContacts").FirstNode.ToString, "Counter") > 0 Then
                        PhoneBookCount = PhoneBookCount - 1
                    End If
                End If
            Else
                Dim path As Object
                ' strGroupSub holds group and subgroup joined by globalSeparator. Both elements
                ' must already exist under Groups.
                path = Split(strGroupSub, globalSeparator)
                PhoneBookCount = ((PhoneBook.Document.Element("Phonebook").Element("Groups").Element(path(0).ToString).Element(path(1).ToString).Elements()).Count)
                If PhoneBook.Document.Element("Phonebook").Element("Groups").Element(path(0).ToString).Element(path(1).ToString).HasElements Then
                    If InStr(PhoneBook.Document.Element("Phonebook").Element("Groups").Element(path(0).ToString).Element(path(1).ToString).FirstNode.ToString, "Counter") > 0 Then
                        PhoneBookCount = PhoneBookCount - 1
                    End If
                End If
            End If

            ' The template has 14 fields joined by "#?#": indexes 0 to 11 are contact fields and
            ' 12 and 13 are group and subgroup. "NO#?#NO" sends contacts to FreeContacts. The
            ' Split on globalSeparator below must give these same 14 parts for ob(2), ob(12) and
            ' ob(13) to line up. Only the first ComboBox, in order 1 to 8, that is not "None"
            ' picks the group.
            If ComboBox1.Text = "None" And ComboBox2.Text = "None" And ComboBox3.Text = "None" And ComboBox4.Text = "None" And ComboBox5.Text = "None" And ComboBox6.Text = "None" And ComboBox7.Text = "None" And ComboBox8.Text = "None" Then
                strNotesMap = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#Address#?#Fax#?#NO#?#NO"
            Else
                If ComboBox1.Text <> "None" Then
                    strNotesMap = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#Address#?#Fax#?#" & LabelGrp1.Text & "#?#" & ComboBox1.Text
                ElseIf ComboBox2.Text <> "None" Then
                    strNotesMap = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#Address#?#Fax#?#" & LabelGrp2.Text & "#?#" & ComboBox2.Text
                ElseIf ComboBox3.Text <> "None" Then
                    strNotesMap = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#Address#?#Fax#?#" & LabelGrp3.Text & "#?#" & ComboBox3.Text
                ElseIf ComboBox4.Text <> "None" Then
                    strNotesMap = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#Address#?#Fax#?#" & LabelGrp4.Text & "#?#" & ComboBox4.Text
                ElseIf ComboBox5.Text <> "None" Then
                    strNotesMap = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#Address#?#Fax#?#" & LabelGrp5.Text & "#?#" & ComboBox5.Text
                ElseIf ComboBox6.Text <> "None" Then
                    strNotesMap = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#Address#?#Fax#?#" & LabelGrp6.Text & "#?#" & ComboBox6.Text
                ElseIf ComboBox7.Text <> "None" Then
                    strNotesMap = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#Address#?#Fax#?#" & LabelGrp7.Text & "#?#" & ComboBox7.Text
                ElseIf ComboBox8.Text <> "None" Then
                    strNotesMap = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#Address#?#Fax#?#" & LabelGrp8.Text & "#?#" & ComboBox8.Text
                End If

            End If
            ' Until a row is read, ob holds the template, so a query with no rows still picks the
            ' section below.
            ob = Split(strNotesMap, globalSeparator)


            Dim lstdup As New List(Of String)
            Dim lstunik As New List(Of String)
            Dim lstChecked As New List(Of String)
            Dim lstCheckedDupDB As New List(Of String)
            If SQLrows > 0 Then

                If IsNothing(lstChecked) Or lstChecked.Count = 0 Then
                    Try
                        For i = 0 To SQLrows - 1
                            ' The bar steps about once every SQLrows / 75 rows and is capped at
                            ' 99. Example: with 300 rows it steps every 4th row.
                            If i Mod Int(SQLrows / 75) = 0 And pbOracle.Value < 99 Then
                                pbOracle.Value = pbOracle.Value + 1
                            End If
                            ' Each row starts from the template, and each mapped column's
                            ' placeholder text is replaced by that cell's value. Example: mapping
                            ' Name to "First Name" with cell "Ann" gives "Ann#?#Last Name#?#...".
                            ' An unmapped or empty field keeps its placeholder text, which the
                            ' loop below writes as an empty attribute.
                            strStringCompine = strNotesMap
                            For j = 0 To DtSQLDR.Tables(0).Columns.Count - 1

                                For k = 0 To ListViewVarcol.Items.Count - 1

                                    ' A DBNull cell gives "" from ToString, so null and empty
                                    ' cells are skipped and leave their placeholder in place.
                                    If DtSQLDR.Tables(0).Rows.Item(i)(j).ToString <> Nothing And DtSQLDR.Tables(0).Rows.Item(i)(j).ToString <> Nothing And DtSQLDR.Tables(0).Rows.Item(i)(j).ToString <> "" And DtSQLDR.Tables(0).Rows.Item(i)(j).ToString <> "" Then

                                        If DtSQLDR.Tables(0).Columns(j).ColumnName = ListViewVarcol.Items.Item(k).Text Then
                                            strStringCompine = Replace(strStringCompine, ListViewVarcol.Items.Item(k).SubItems(1).Text, DtSQLDR.Tables(0).Rows(i)(j))
                                        End If
                                    End If

                                Next
                            Next

                            ob = Split(strStringCompine, globalSeparator)
                            lstdup.Add(strStringCompine.ToString)
                            Mobile = ob(2).ToString
                            ' CheckMobileRules returning "" marks a rejected number. Accepted
                            ' numbers are kept in the form it returns. Rejected raw numbers go to
                            ' lstCheckedDupDB, which is later exported with the duplicates.
                            If CheckMobileRules(Mobile) <> "" Then
                                lstChecked.Add(CheckMobileRules(Mobile))
                            Else
                                lstCheckedDupDB.Add(Mobile)
                            End If

                        Next

                        ' Except compares numbers as a set. Numbers already stored anywhere in the
                        ' phone book, in free contacts or any group, are removed, and so are
                        ' repeats within this import. Only the number is kept from each row, so
                        ' all other fields are written empty.
                        If ChkDupEntry.Checked Then
                            ' Every Contact in the file must carry a Mobile attribute; reading
                            ' Value on a missing one throws.
                            Dim MobileNo As List(Of String) = (From c In PhoneBook.Descendants().Elements("Contact") Select c.Attribute("Mobile").Value).ToList
                            lstunik = lstChecked.Except(MobileNo).ToList
                            For Each r As String In lstunik
                                Dim tempContact As New XElement("Contact", New XAttribute("FN", ""), New XAttribute("LN", ""), New XAttribute("Mobile", ""), New XAttribute("Email", ""), New XAttribute("Country", ""), New XAttribute("DoB", ""), New XAttribute("Gender", ""), New XAttribute("Title", ""), New XAttribute("BusinessPhone", ""), New XAttribute("Company", ""), New XAttribute("Address", ""), New XAttribute("Fax", ""), New XAttribute("InGroup", ""), New XAttribute("InSubGroup", ""), "")
                                ' this sets the strings for the xml object
                                tempContact.SetAttributeValue("FN", "")
                                tempContact.SetAttributeValue("LN", "")
                                tempContact.SetAttributeValue("Mobile", r)
                                tempContact.SetAttributeValue("Email", "")
                                tempContact.SetAttributeValue("Country", "")
                                tempContact.SetAttributeValue("DoB", "")
                                tempContact.SetAttributeValue("Gender", "")
                                tempContact.SetAttributeValue("Title", "")
                                tempContact.SetAttributeValue("BusinessPhone", "")
                                tempContact.SetAttributeValue("Company", "")
                                tempContact.SetAttributeValue("Address", "")
                                tempContact.SetAttributeValue("Fax", "")

                                ' ob still holds the split of the last row read, so that row's
                                ' group and subgroup decide where every one of these contacts
                                ' goes.
                                tempContact.SetAttributeValue("InGroup", ob(12))
                                tempContact.SetAttributeValue("InSubGroup", ob(13))

                                Dim x As String
                                If ob(12) = "NO" Then
                                    PhoneBook.Document.Element("Phonebook").Element("FreeContacts").Add(tempContact)
                                Else
                                    PhoneBook.Document.Element("Phonebook").Element("Groups").Element(ob(12).ToString).Element(ob(13).ToString).Add(tempContact)
                                End If

                                ' now all fields are filled
                                'add the XML object to the XEL

                                M = M + 1
                            Next
                            ' lstunik now holds bare numbers, not template strings, so the
                            ' full-field loop below would misread them and must be skipped.
                            GoTo jumpup

                        ElseIf Not ChkDupEntry.Checked Then
                            lstunik = lstdup
                        End If
                    Catch ex As Exception
                        ' The error goes on to the handler below, so nothing is saved.
                        Throw
                    End Try
                End If

                For Each mystring As String In lstunik
                    ob = Split(mystring, globalSeparator)
                    Dim tempContact As New XElement("Contact", New XAttribute("FN", ""), New XAttribute("LN", ""), New XAttribute("Mobile", ""), New XAttribute("Email", ""), New XAttribute("Country", ""), New XAttribute("DoB", ""), New XAttribute("Gender", ""), New XAttribute("Title", ""), New XAttribute("BusinessPhone", ""), New XAttribute("Company", ""), New XAttribute("Address", ""), New XAttribute("Fax", ""), New XAttribute("InGroup", ""), New XAttribute("InSubGroup", ""), "")
                    If ob(0) <> "First Name" Then
                        tempContact.SetAttributeValue("FN", ob(0))
                    Else
                        tempContact.SetAttributeValue("FN", "")
                    End If
                    If ob(1) <> "Last Name" Then
                        tempContact.SetAttributeValue("LN", ob(1))
                    Else
                        tempContact.SetAttributeValue("LN", "")
                    End If
                    Mobile = ob(2).ToString
                    ' Rows whose number fails the rules are dropped here, so they are counted as
                    ' skipped in the result message.
                    If CheckMobileRules(Mobile) = "" Then
                        Continue For

                    Else
                        Mobile = CheckMobileRules(Mobile)
                        'Handle Null Field in Mobile Number ....
                        If Mobile <> "MobileNumber" Or Mobile <> "Mobile Number" Then
                            ' A number must be numeric and not "0" to be stored.
                            If IsNumeric(Mobile) And Mobile <> "0" Then
                                tempContact.SetAttributeValue("Mobile", Mobile)
                            Else
                                Continue For
                            End If
                        Else
                            tempContact.SetAttributeValue("Mobile", "")
                        End If

                        If ob(3) <> "Email" Then
                            tempContact.SetAttributeValue("Email", ob(3))
                        Else
                            tempContact.SetAttributeValue("Email", "")
                        End If

                        If ob(4) <> "Country" Then
                            tempContact.SetAttributeValue("Country", ob(4))
                        Else
                            tempContact.SetAttributeValue("Country", "")
                        End If

                        If ob(5) <> "DoB" Then
                            tempContact.SetAttributeValue("DoB", ob(5))
                        Else
                            tempContact.SetAttributeValue("DoB", "")
                        End If

                        If ob(6) <> "Gender" Then
                            tempContact.SetAttributeValue("Gender", ob(6))
                        Else
                            tempContact.SetAttributeValue("Gender", "")
                        End If

                        If ob(7) <> "Title" Then
                            tempContact.SetAttributeValue("Title", ob(7))
                        Else
                            tempContact.SetAttributeValue("Title", "")
                        End If

                        If ob(8) <> "Business Phone" Then
                            tempContact.SetAttributeValue("BusinessPhone", ob(8))
                        Else
                            tempContact.SetAttributeValue("BusinessPhone", "")
                        End If

                        If ob(9) <> "Company" Then
                            tempContact.SetAttributeValue("Company", ob(9))
                        Else
                            tempContact.SetAttributeValue("Company", "")
                        End If

                        If ob(10) <> "Address" Then
                            tempContact.SetAttributeValue("Address", ob(10))
                        Else
                            tempContact.SetAttributeValue("Address", "")
                        End If

                        If ob(11) <> "Fax" Then
                            tempContact.SetAttributeValue("Fax", ob(11))
                        Else
                            tempContact.SetAttributeValue("Fax", "")
                        End If

                        If ob(12) <> "InGroup" Then
                            tempContact.SetAttributeValue("InGroup", ob(12))
                        End If

                        If ob(13) <> "InSubGroup" Then
                            tempContact.SetAttributeValue("InSubGroup", ob(13))
                        End If

                        ' The number is also stored as the element's text.
                        tempContact.Value = Mobile

                        ' now all fields are filled

                        'add the XML object to the XEL
                        Dim x As String
                        ' For a group row, Groups/ob(12)/ob(13) must already exist; Element
                        ' returns Nothing otherwise, and Add then throws into the outer Catch.
                        If ob(12) = "NO" Then
                            PhoneBook.Document.Element("Phonebook").Element("FreeContacts").Add(tempContact)
                        Else
                            PhoneBook.Document.Element("Phonebook").Element("Groups").Element(ob(12).ToString).Element(ob(13).ToString).Add(tempContact)
                        End If

                        M = M + 1

                    End If

                Next
            End If
jumpup:
            SQLAdapt.Dispose()
            SQLAdapt = Nothing
            DtSQLDR.Dispose()
            DtSQLDR = Nothing
            conn.Close()
            conn = Nothing
            ' Lists numbers that occur more than once in FreeContacts after the adds, taken before
            ' deduplication, so the export can list them.
            Dim DupMobiles = (From d In PhoneBook.Document.Element("Phonebook").Element("FreeContacts").Elements("Contact").OfType(Of XElement)() Order By d.Attribute("Mobile").Value) _
                                 .GroupBy(Function(a) a.Attribute("Mobile").Value) _
                                 .Where(Function(s) s.Count > 1) _
                                 .Select(Function(xe) New With {.Mobile = xe.Attributes("Mobile").ToArray()(0).Value})
            DupMobiles = DupMobiles.ToList
            ' The branch follows the group of the last row read: FreeContacts for "NO", otherwise
            ' that row's subgroup.
            If ob(12) = "NO" Then


                Dim declaration1 As New XDeclaration("1.0", "utf-8", "no")
                Dim docTmp As XDocument
                ' Rebuilds FreeContacts with one contact per Mobile, taking the first in document
                ' order among equal numbers. Contacts with an empty Mobile are dropped, as is the
                ' Counter node. Only attributes are copied, so element text is not carried over.
                docTmp = New XDocument(declaration1, New XElement("Phonebook", New XElement("FreeContacts", (From f In PhoneBook.Document.Element("Phonebook").Element("FreeContacts").Elements.OfType(Of XElement)() Where f.Name = "Contact" Where f.Attribute("Mobile").Value <> "" Order By f.Attribute("Mobile").Value) _
                                                          .GroupBy(Function(w) w.Attribute("Mobile").Value) _
                                                          .Select(Function(xe) New XElement("Contact", New XAttribute("FN", xe.ToArray()(0).Attribute("FN").Value), New XAttribute("LN", xe.ToArray()(0).Attribute("LN").Value), New XAttribute("Mobile", xe.ToArray()(0).Attribute("Mobile").Value), New XAttribute("Email", xe.ToArray()(0).Attribute("Email").Value), New XAttribute("Country", xe.ToArray()(0).Attribute("Country").Value), New XAttribute("DoB", xe.ToArray()(0).Attribute("DoB").Value), New XAttribute("Gender", xe.ToArray()(0).Attribute("Gender").Value), New XAttribute("Title", xe.ToArray()(0).Attribute("Title").Value), New XAttribute("BusinessPhone", xe.ToArray()(0).Attribute("BusinessPhone").Value), New XAttribute("Company", xe.ToArray()(0).Attribute("Company").Value), New XAttribute("Address", xe.ToArray()(0).Attribute("Address").Value), New XAttribute("Fax", xe.ToArray()(0).Attribute("Fax").Value), New XAttribute("InGroup", xe.ToArray()(0).Attribute("InGroup").Value), New XAttribute("InSubGroup", xe.ToArray()(0).Attribute("InSubGroup").Value))))))

                ' cnt counts distinct numbers after deduplication. Example: 100 before and 130
                ' after gives 30 imported. With 50 query rows, 20 are reported skipped.
                cnt = docTmp.Element("Phonebook").Element("FreeContacts").Elements.Count

                PhoneBook.Save(Module1.strPhoneBookPath)

                PhoneBook = Nothing
                docTmp.Save(strPhoneBookPathTemp)
                docTmp = Nothing
                Dim pxmlread As Xml.XmlTextReader
                Dim pxmlwrite As Xml.XmlTextWriter

                'set up the reader and writer
                pxmlwrite = New Xml.XmlTextWriter(Module1.strPhoneBookPathTemp1.ToString, Nothing)
                pxmlread = New Xml.XmlTextReader(Module1.strPhoneBookPath.ToString)
                ' A reader without a resolver fetches no external entities or DTDs.
                pxmlread.XmlResolver = Nothing

                'cycle through the reader
                While pxmlread.Read()
                    Select Case pxmlread.NodeType
                        Case Xml.XmlNodeType.Element

                            'manipulate element nodes
                            Select Case pxmlread.Name

                                Case "Groups"
                                    pxmlwrite.WriteNode(pxmlread, False)
                            End Select
                    End Select
                End While
                pxmlwrite.Close()
                pxmlread.Close()
                pxmlwrite = Nothing
                pxmlread = Nothing
                Dim FILE_NAME As IO.StreamReader = IO.File.OpenText(strPhoneBookPathTemp)


                ' A new Temp2 is started, so one left from an import that failed midway is overwritten;
                ' the writer below appends the Groups to it.
                Dim FILE_NAMEW As IO.StreamWriter = New IO.StreamWriter(strPhoneBookPathTemp2, False)
                Dim INPUT As String = ""
                INPUT = FILE_NAME.ReadLine

                ' Copies the rebuilt FreeContacts document but stops before its closing
                ' "</Phonebook>" line, so the Groups section can be added after it. This needs
                ' Save to put the root's closing tag alone on its own line.
                Do Until INPUT Is Nothing
                    If INPUT = "</Phonebook>" Then
                        FILE_NAMEW.WriteLine("")
                        Exit Do
                    End If
                    FILE_NAMEW.WriteLine(INPUT)
                    INPUT = FILE_NAME.ReadLine

                Loop
                FILE_NAME.Close()
                FILE_NAMEW.Close()
                Dim FILE_NAME0 As IO.StreamReader = IO.File.OpenText(strPhoneBookPathTemp1)
                Dim INPUT0 As String = ""
                Dim FILE_NAMEW0 As IO.StreamWriter = New IO.StreamWriter(strPhoneBookPathTemp2, True)

                ' Starting with vbNewLine writes one blank line before the Groups section is
                ' copied.
                INPUT0 = vbNewLine
                Do Until INPUT0 Is Nothing
                    If INPUT0 <> "" Then
                        FILE_NAMEW0.WriteLine(INPUT0)
                        INPUT0 = FILE_NAME0.ReadLine
                    End If
                Loop
                ' Closes the root that was held back from the FreeContacts copy.
                FILE_NAMEW0.WriteLine("</Phonebook>")
                FILE_NAME0.Close()
                FILE_NAMEW0.Close()
                FILE_NAME0 = Nothing
                FILE_NAMEW0 = Nothing
                FILE_NAME = Nothing
                FILE_NAMEW0 = Nothing
                ' Order matters: the merged output in Temp2 replaces the phone book only after
                ' both temp files are removed. The Save above only feeds the Groups copy; it is
                ' not the final file.
                Kill(strPhoneBookPathTemp1)

                Kill(strPhoneBookPathTemp)
                Kill(strPhoneBookPath)
                Rename(strPhoneBookPathTemp2, strPhoneBookPath)
                IMPORT_OK = True

                GC.Collect()
                pbOracle.Value = 100

                Me.Cursor = Cursors.Arrow

            Else


                DupMobiles = (From d In PhoneBook.Document.Element("Phonebook").Element("Groups").Element(ob(12).ToString).Element(ob(13).ToString).Elements.OfType(Of XElement)() Where d.Name = "Contact" Order By d.Attribute("Mobile").Value) _
                                 .GroupBy(Function(a) a.Attribute("Mobile").Value) _
                                 .Where(Function(s) s.Count > 1) _
                                 .Select(Function(xe) New With {.Mobile = xe.Attributes("Mobile").ToArray()(0).Value})
                DupMobiles = DupMobiles.ToList
                ' Same one-per-number rebuild as for FreeContacts, but only for the target
                ' subgroup. The result is wrapped in its Groups and group elements so its lines
                ' can be spliced back.
                Dim tempdoc As New XDocument(New XElement("Groups", New XElement(ob(12).ToString, New XElement(ob(13).ToString, (From f In PhoneBook.Document.Element("Phonebook").Element("Groups").Element(ob(12).ToString).Element(ob(13).ToString).Elements.OfType(Of XElement)() Where f.Name = "Contact" Where f.Attribute("Mobile").Value <> "" Order By f.Attribute("Mobile").Value) _
                                                          .GroupBy(Function(w) w.Attribute("Mobile").Value) _
                                                          .Select(Function(xe) New XElement("Contact", New XAttribute("FN", xe.ToArray()(0).Attribute("FN").Value), New XAttribute("LN", xe.ToArray()(0).Attribute("LN").Value), New XAttribute("Mobile", xe.ToArray()(0).Attribute("Mobile").Value), New XAttribute("Email", xe.ToArray()(0).Attribute("Email").Value), New XAttribute("Country", xe.ToArray()(0).Attribute("Country").Value), New XAttribute("DoB", xe.ToArray()(0).Attribute("DoB").Value), New XAttribute("Gender", xe.ToArray()(0).Attribute("Gender").Value), New XAttribute("Title", xe.ToArray()(0).Attribute("Title").Value), New XAttribute("BusinessPhone", xe.ToArray()(0).Attribute("BusinessPhone").Value), New XAttribute("Company", xe.ToArray()(0).Attribute("Company").Value), New XAttribute("Address", xe.ToArray()(0).Attribute("Address").Value), New XAttribute("Fax", xe.ToArray()(0).Attribute("Fax").Value), New XAttribute("InGroup", xe.ToArray()(0).Attribute("InGroup").Value), New XAttribute("InSubGroup", xe.ToArray()(0).Attribute("InSubGroup").Value)))))))

                ' cnt counts the subgroup's distinct numbers after deduplication, measured against
                ' the baseline taken from the same subgroup.
                cnt = tempdoc.Element("Groups").Element(ob(12).ToString).Element(ob(13).ToString).Elements.Count

                PhoneBook.Save(Module1.strPhoneBookPath)

                PhoneBook = Nothing

                tempdoc.Save(strPhoneBookPathTemp)

                tempdoc = Nothing
                Dim FILE_NAME As IO.StreamReader
                FILE_NAME = IO.File.OpenText(strPhoneBookPath)
                Dim FILE_NAME1 As IO.StreamReader
                FILE_NAME1 = IO.File.OpenText(strPhoneBookPathTemp)


                ' Append mode adds to any Temp1 that already exists, so Temp1 must not exist when
                ' this starts.
                Dim FILE_NAMEW As IO.StreamWriter = New IO.StreamWriter(strPhoneBookPathTemp1, True)
                Dim INPUT, INPUT1 As String
                Dim done1, ingroup1 As Boolean
                INPUT = ""
                INPUT1 = ""
                INPUT = FILE_NAME.ReadLine

                Do Until INPUT Is Nothing

                    ' Line-based splice of the rebuilt subgroup into the saved phone book. The
                    ' subgroup's opening tag must sit alone on a line as exactly "<name>", with no
                    ' attributes. Its closing tag must sit alone on a line as "</name>".
                    ' It is looked for only between the target group's own tags, which sit
                    ' alone on their lines too: another group may hold a subgroup of the same name.
                    If Trim(INPUT) = "<" & ob(12).ToString & ">" Then ingroup1 = True
                    If Trim(INPUT) = "</" & ob(12).ToString & ">" Then ingroup1 = False
                    If ingroup1 And Trim(INPUT) = "<" & ob(13).ToString & ">" Then

                        INPUT1 = FILE_NAME1.ReadLine
                        Do Until INPUT1 Is Nothing
                            If Trim(INPUT1) = "<" & ob(13).ToString & ">" Then
                                FILE_NAMEW.WriteLine(INPUT1)
                                Do Until INPUT1 Is Nothing


                                    INPUT1 = FILE_NAME1.ReadLine

                                    If Trim(INPUT1) = "</" & ob(13).ToString & ">" Then
                                        done1 = True
                                        GoTo jump

                                    Else
                                        FILE_NAMEW.WriteLine(INPUT1)
                                    End If
                                Loop
                            End If
                            INPUT1 = FILE_NAME1.ReadLine
                        Loop
                    End If
jump:
                    If done1 = True Then
                        ' After the new subgroup content is written, the old content is skipped up
                        ' to its closing tag. That closing line is then written by the WriteLine
                        ' below, so it appears only once.
                        Do Until Trim(INPUT) = Trim("</" & ob(13).ToString & ">")
                            INPUT = FILE_NAME.ReadLine
                        Loop
                        done1 = False
                    End If
                    FILE_NAMEW.WriteLine(INPUT)
                    INPUT = FILE_NAME.ReadLine
                Loop

                FILE_NAME.Close()
                FILE_NAME1.Close()
                FILE_NAMEW.Close()
                FILE_NAME = Nothing
                FILE_NAME1 = Nothing
                FILE_NAMEW = Nothing
                Kill(strPhoneBookPath)
                Kill(strPhoneBookPathTemp)
                ' The spliced file replaces the phone book only after the original and the
                ' subgroup temp file are removed.
                Rename(strPhoneBookPathTemp1, strPhoneBookPath)

                IMPORT_OK = True

                Me.Cursor = Cursors.Arrow

                GC.Collect()

                pbOracle.Value = 100

                Me.Cursor = Cursors.Arrow

            End If
            ob = Nothing

            ' The skipped figure is every query row not imported. It covers rejected numbers and
            ' empty rows as well as duplicates.
            MsgBox(cnt - PhoneBookCount & " contacts have been imported successfully!" & vbCrLf & SQLrows - (cnt - PhoneBookCount) & " duplicated contacts skipped!", MsgBoxStyle.Information, "Oracle DB...")
            If MsgBox("Do You Want to export duplicated numbers to text file?", MsgBoxStyle.YesNo, "Import Rules") = MsgBoxResult.Yes Then
                Dim FileName As String = "Duplicate Numbers" & FormatDateTime(Date.Now, DateFormat.LongDate)
                SaveFileDialog1.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
                SaveFileDialog1.FilterIndex = 1
                SaveFileDialog1.FileName = FileName
                If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                    Dim fsw As New IO.StreamWriter(SaveFileDialog1.FileName, True)
                    fsw.Write(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory) & "Duplicated Number.TXT" & FormatDateTime(Date.Now, DateFormat.LongDate) & vbCrLf)
                    ' The export lists rejected numbers first, then numbers found more than once.
                    For Each myString As String In lstCheckedDupDB.ToList
                        fsw.Write(myString & vbCrLf)
                    Next
                    For Each u In DupMobiles.ToList
                        fsw.Write(u.Mobile & vbCrLf)
                    Next
                    fsw.Close()

                End If
            End If
            DupMobiles = Nothing
            SQLrows = 0
            M = 0
            cnt = 0
            Me.Cursor = Cursors.Arrow
        Catch ex As Exception
            conn.Close()
            Me.Cursor = Cursors.Arrow
            MessageBox.Show(Err.Description)

            ' The tag identifies this handler in the error log.
            StoreError("< ButtonImport/Frmoracle> " & Err.Description)
            Me.Cursor = Cursors.Arrow

        End Try

        Me.Cursor = Cursors.Arrow

    End Sub

End Class
