' Imports Outlook contacts into the XML phone book at strPhoneBookPath, either as free contacts or
' into one subgroup of one group. Load reads the default Contacts folder into a name picker and,
' when boolimportoutlook is set, fills up to eight group pickers from strgroupsname. Picking a
' subgroup stores it in strGroupSub and disables the other pickers, so normally only one target is
' active. ButtonImport_Click builds a fourteen-field template, adds a Contact per usable contact
' with its mobile number cleaned and rewritten by area-code rules, then deduplicates the target
' section by mobile and rewrites the file through temporary files. The rules panel edits Rule
' elements in strRulesOutlook, which ButtonOkRules can copy over strRules.
Imports Microsoft.Office.Interop
Imports System.Data
Imports System.Windows.Forms
Imports System
Imports System.IO
Imports System.Xml
Imports System.Runtime.CompilerServices

''' <summary>
''' Form that holds one Outlook session, opened on load and reused by the import handler and the
''' contact picker.
''' </summary>
Public Class FrmOutlook
    ''' <summary>
    ''' Created in Load and dropped only in the Disposed handler; ButtonImport_Click reads its
    ''' Session again, so Load must have succeeded before an import.
    ''' </summary>
    Dim objoutlook As Outlook.Application
    Dim objns As Outlook.NameSpace
    ''' <summary>
    ''' Set by ButtonRules and cleared when the rules panel is closed; it decides whether the panel
    ''' is shown.
    ''' </summary>
    Dim boolrulesOutlook As Boolean
    ''' <summary>
    ''' Set to True after each phone book rewrite; nothing in this form reads it.
    ''' </summary>
    Dim boolenteredFiltering As Boolean
    ''' <summary>
    ''' Group name, globalSeparator and subgroup name of the chosen picker, or empty when every
    ''' picker says "None". The import uses it only to count the section's entries before adding
    ''' contacts.
    ''' </summary>
    Dim strGroupSub As String

    ''' <summary>
    ''' Fills the contact picker from Outlook and, once per setting of boolimportoutlook, the group
    ''' labels and subgroup pickers.
    ''' </summary>
    Private Sub FrmOutlook_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'General error handler.
        On Error GoTo err_Renamed

        ' Any COM or file failure from here on jumps to err_Renamed, so a failure while reading
        ' contacts also leaves the group pickers empty.
        objoutlook = New Outlook.Application
        objns = objoutlook.Session
        Dim ofolder As Outlook.MAPIFolder
        Dim oitems As Outlook.Items
        Dim ocontact As Outlook.ContactItem

        ' Retrieve the Contacts folder from the Outlook session.
        ofolder = objns.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts)

        ' Get the Items collection in the Contacts folder.

        oitems = ofolder.Items

        Dim i As Integer

        ' Outlook collections are 1-based. Contacts with an empty full name are left out of the
        ' picker, and so are items that are not contacts, such as distribution lists.
        For i = 1 To oitems.Count
            ' Get the ContactItem.
            ocontact = TryCast(oitems.Item(i), Outlook.ContactItem)

            If ocontact IsNot Nothing AndAlso ocontact.FullName <> "" Then
                ComboBox11.Items.Add(ocontact.FullName)
            End If
        Next i

        ' Clean up.

        ocontact = Nothing

        oitems = Nothing

        ofolder = Nothing

        ' The flag is cleared at the end of this block, so a later load of the form skips the
        ' group pickers unless the flag is set again.
        If (boolimportoutlook) Then
            ' Every picker gets "None" as its first item and current text; ButtonImport_Click
            ' treats all eight reading "None" as an import into free contacts.
            ComboBox1.Items.Add("None")
            ComboBox1.Text = "None"
            ComboBox2.Items.Add("None")
            ComboBox2.Text = "None"
            ComboBox3.Items.Add("None")
            ComboBox3.Text = "None"
            ComboBox4.Items.Add("None")
            ComboBox4.Text = "None"
            ComboBox5.Items.Add("None")
            ComboBox5.Text = "None"
            ComboBox6.Items.Add("None")
            ComboBox6.Text = "None"
            ComboBox7.Items.Add("None")
            ComboBox7.Text = "None"
            ComboBox8.Items.Add("None")
            ComboBox8.Text = "None"

            ' Expects a root whose Groups child holds one element per group and, inside each, one
            ' element per subgroup.
            Dim xmlDoc As New XmlDocument
            Dim g As Integer
            ' With no resolver the load does not fetch external DTDs or entities named in the
            ' file.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(strgroupsname)
            g = 1
            ' g counts groups in document order; only the first eight get a label and picker,
            ' later ones are walked past with no effect.
            For Each xmlNode As XmlElement In xmlDoc.DocumentElement("Groups")
                If g = 1 Then
                    LabelGrp1.Text = xmlNode.LocalName
                    ' The group is found again by the name just put in the label; the indexer
                    ' returns the first child element with that name.
                    For Each xmlNodeTwo As XmlElement In xmlDoc.DocumentElement("Groups")(LabelGrp1.Text)
                        ' InStr returns 0 when the text is absent, which equals False, so only
                        ' names without "Counter" are listed. Example: group "Sales" with children
                        ' "North" and "NorthCounter" lists just "North".
                        If InStr(1, xmlNodeTwo.LocalName, "Counter") = False Then
                            ComboBox1.Items.Add(xmlNodeTwo.LocalName)
                        End If
                    Next
                ElseIf g = 2 Then
                    LabelGrp2.Text = xmlNode.LocalName
                    For Each xmlNodeTwo As XmlElement In xmlDoc.DocumentElement("Groups")(LabelGrp2.Text)
                        If InStr(1, xmlNodeTwo.LocalName, "Counter") = False Then
                            ComboBox2.Items.Add(xmlNodeTwo.LocalName)
                        End If
                    Next
                ElseIf g = 3 Then
                    LabelGrp3.Text = xmlNode.LocalName
                    For Each xmlNodeTwo As XmlElement In xmlDoc.DocumentElement("Groups")(LabelGrp3.Text)
                        If InStr(1, xmlNodeTwo.LocalName, "Counter") = False Then
                            ComboBox3.Items.Add(xmlNodeTwo.LocalName)
                        End If
                    Next
                ElseIf g = 4 Then
                    LabelGrp4.Text = xmlNode.LocalName
                    For Each xmlNodeTwo As XmlElement In xmlDoc.DocumentElement("Groups")(LabelGrp4.Text)
                        If InStr(1, xmlNodeTwo.LocalName, "Counter") = False Then
                            ComboBox4.Items.Add(xmlNodeTwo.LocalName)
                        End If
                    Next
                ElseIf g = 5 Then
                    LabelGrp5.Text = xmlNode.LocalName
                    For Each xmlNodeTwo As XmlElement In xmlDoc.DocumentElement("Groups")(LabelGrp5.Text)
                        If InStr(1, xmlNodeTwo.LocalName, "Counter") = False Then
                            ComboBox5.Items.Add(xmlNodeTwo.LocalName)
                        End If
                    Next
                ElseIf g = 6 Then
                    LabelGrp6.Text = xmlNode.LocalName
                    For Each xmlNodeTwo As XmlElement In xmlDoc.DocumentElement("Groups")(LabelGrp6.Text)
                        If InStr(1, xmlNodeTwo.LocalName, "Counter") = False Then
                            ComboBox6.Items.Add(xmlNodeTwo.LocalName)
                        End If
                    Next
                ElseIf g = 7 Then
                    LabelGrp7.Text = xmlNode.LocalName
                    For Each xmlNodeTwo As XmlElement In xmlDoc.DocumentElement("Groups")(LabelGrp7.Text)
                        If InStr(1, xmlNodeTwo.LocalName, "Counter") = False Then
                            ComboBox7.Items.Add(xmlNodeTwo.LocalName)
                        End If
                    Next
                ElseIf g = 8 Then
                    LabelGrp8.Text = xmlNode.LocalName
                    For Each xmlNodeTwo As XmlElement In xmlDoc.DocumentElement("Groups")(LabelGrp8.Text)
                        If InStr(1, xmlNodeTwo.LocalName, "Counter") = False Then
                            ComboBox8.Items.Add(xmlNodeTwo.LocalName)
                        End If
                    Next
                End If
                ' Moves to the next picker slot; the ElseIf chain ignores values above 8.
                g = g + 1
            Next
            boolimportoutlook = False
        End If


        Exit Sub
' Shows and logs the error; the form stays open with whatever pickers were filled before the
' failure.
err_Renamed:
        MessageBox.Show(Err.Description)
        StoreError("<FrmOutlook_Load/FrmOutlook> " & Err.Description)
    End Sub

    ''' <summary>
    ''' Runs the whole import: template, per-contact rows, deduplication of the target section, file
    ''' rewrite, count message and optional export of duplicated numbers.
    ''' </summary>
    Private Sub ButtonImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonImport.Click
        Me.Cursor = Cursors.WaitCursor
        Dim coccurence As Long
        Dim tblsplit As Object = Nothing
        Dim strmobile As String = ""
        ' The bar starts at 1, is stepped up to 99 during the contact loop, and is set to 100 only
        ' after the file has been rewritten.
        pbOutlook.Value = 1
        Dim strString As String
        strString = Nothing
        ' The contact picker is emptied and not refilled by this handler.
        ComboBox11.Items.Clear()
        'General error handler.
        Try
            ' The template has fourteen fields: twelve placeholder names, then group and subgroup.
            ' With no picker chosen the last two are "NO" and "NO", which later sends contacts to
            ' FreeContacts.
            If ComboBox1.Text = "None" And ComboBox2.Text = "None" And ComboBox3.Text = "None" And ComboBox4.Text = "None" And ComboBox5.Text = "None" And ComboBox6.Text = "None" And ComboBox7.Text = "None" And ComboBox8.Text = "None" Then
                strString = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#Address#?#Fax#?#NO#?#NO"
            Else
                ' Pickers are tested in order 1 to 8 and the first one not reading "None" supplies
                ' the group label and subgroup. Example: LabelGrp3 "Sales" and ComboBox3 "North"
                ' end the template with "Sales" and "North".
                If ComboBox1.Text <> "None" Then
                    strString = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#Address#?#Fax#?#" + LabelGrp1.Text + "#?#" + ComboBox1.Text
                Else
                    If ComboBox2.Text <> "None" Then
                        strString = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#Address#?#Fax#?#" + LabelGrp2.Text + "#?#" + ComboBox2.Text
                    Else
                        If ComboBox3.Text <> "None" Then
                            strString = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#Address#?#Fax#?#" + LabelGrp3.Text + "#?#" + ComboBox3.Text
                        Else
                            If ComboBox4.Text <> "None" Then
                                strString = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#Address#?#Fax#?#" + LabelGrp4.Text + "#?#" + ComboBox4.Text
                            Else
                                If ComboBox5.Text <> "None" Then
                                    strString = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#Address#?#Fax#?#" + LabelGrp5.Text + "#?#" + ComboBox5.Text
                                Else
                                    If ComboBox6.Text <> "None" Then
                                        strString = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#Address#?#Fax#?#" + LabelGrp6.Text + "#?#" + ComboBox6.Text
                                    Else
                                        If ComboBox7.Text <> "None" Then
                                            strString = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#Address#?#Fax#?#" + LabelGrp7.Text + "#?#" + ComboBox7.Text
                                        Else
                                            If ComboBox8.Text <> "None" Then
                                                strString = "First Name#?#Last Name#?#Mobile Number#?#Email#?#Country#?#DoB#?#Gender#?#Title#?#Business Phone#?#Company#?#Address#?#Fax#?#" + LabelGrp8.Text + "#?#" + ComboBox8.Text
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' Until a contact is read, tblsplit holds the template, so an empty folder still picks
            ' the section below.
            tblsplit = Split(strString, globalSeparator)


            ' The session is read again from the application object made in Load.
            objns = objoutlook.Session
            Dim ofolder As Outlook.MAPIFolder
            Dim oitems As Outlook.Items
            Dim ocontact As Outlook.ContactItem

            ' Retrieve the Contacts folder from the Outlook session.

            ofolder = objns.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts)

            ' Get the Items collection in the Contacts folder.

            oitems = ofolder.Items

            ' The whole phone book is held in memory; new contacts are appended here and nothing
            ' is written to disk until after the contact loop.
            Dim xmlDoc As XDocument = XDocument.Load(strPhoneBookPath)
            Dim varntcounter As Long
            Dim strgrpsub As Object
            ' varntcounter is the section's entry count before import, used to report how many
            ' contacts were added. Example: FreeContacts holding a Counter element and 40 contacts
            ' gives 41 children, minus 1, so 40.
            If strGroupSub = "" Then
                varntcounter = xmlDoc.Document.Element("Phonebook").Element("FreeContacts").Elements().Count
                If xmlDoc.Document.Element("Phonebook").Element("FreeContacts").HasElements Then
                    ' FirstNode.ToString serialises the whole first node, so "Counter" anywhere in
                    ' its markup, attribute values included, takes one off the count.
                    If InStr(xmlDoc.Document.Element("Phonebook").Element("FreeContacts").FirstNode.ToString, "Counter") > 0 Then
                        varntcounter = varntcounter - 1
                    End If
                End If
            Else
                ' Element 0 is the group and element 1 the subgroup; if either element is missing
                ' from the phone book, the chained Element calls yield Nothing and the Catch block
                ' ends the import.
                strgrpsub = Split(strGroupSub, globalSeparator)
                varntcounter = xmlDoc.Document.Element("Phonebook").Element("Groups").Element(strgrpsub(0).ToString).Element(strgrpsub(1).ToString).Elements.Count
                If xmlDoc.Document.Element("Phonebook").Element("Groups").Element(strgrpsub(0).ToString).Element(strgrpsub(1).ToString).HasElements Then
                    If InStr(xmlDoc.Document.Element("Phonebook").Element("Groups").Element(strgrpsub(0).ToString).Element(strgrpsub(1).ToString).FirstNode.ToString, "Counter") > 0 Then
                        varntcounter = varntcounter - 1
                    End If
                End If
            End If


            Dim k As Integer
            ' Outlook collections are 1-based, so k runs from 1 to Count.
            For k = 1 To oitems.Count
                ' Steps the bar once every hundredth of the items, capped at 99. Example: 500
                ' items give a divisor of 5, so every fifth item adds one.
                If k Mod Int(oitems.Count / 100) = 0 And pbOutlook.Value < 99 Then
                    pbOutlook.Value = pbOutlook.Value + 1
                End If
                Dim strcopied As String
                ' Each contact starts from a fresh copy of the template, so values from the
                ' previous contact never remain.
                strcopied = strString
                ' A distribution list or other item that is not a contact is skipped.
                ocontact = TryCast(oitems.Item(k), Outlook.ContactItem)
                If ocontact Is Nothing Then Continue For
                ' Only these four placeholders are filled from Outlook; the fields after Email
                ' keep their placeholder text and are stored empty below.
                strcopied = Replace(strcopied, "First Name", ocontact.FirstName)
                strcopied = Replace(strcopied, "Last Name", ocontact.LastName)
                strcopied = Replace(strcopied, "Mobile Number", ocontact.MobileTelephoneNumber)
                strcopied = Replace(strcopied, "Email", ocontact.Email1Address)
                ' tblsplit now holds this contact's fourteen fields, assuming globalSeparator cuts
                ' the template at each "#?#". After the loop it keeps the last contact's fields,
                ' whose last two came unchanged from the template.
                tblsplit = Split(strcopied, globalSeparator)
                ' Every attribute is added first with an empty value so each new Contact carries
                ' all fourteen in a fixed order; the rebuild after the loop reads the Value of
                ' each one.
                Dim xCont As New XElement("Contact")


                xCont.Add(New XAttribute("FN", ""))
                xCont.Add(New XAttribute("LN", ""))
                xCont.Add(New XAttribute("Mobile", ""))
                xCont.Add(New XAttribute("Email", ""))
                xCont.Add(New XAttribute("Country", ""))
                xCont.Add(New XAttribute("DoB", ""))
                xCont.Add(New XAttribute("Gender", ""))
                xCont.Add(New XAttribute("Title", ""))
                xCont.Add(New XAttribute("BusinessPhone", ""))
                xCont.Add(New XAttribute("Company", ""))
                xCont.Add(New XAttribute("Address", ""))
                xCont.Add(New XAttribute("Fax", ""))
                xCont.Add(New XAttribute("InGroup", ""))
                xCont.Add(New XAttribute("InSubGroup", ""))
                xCont.Add("")
                With xCont
                    ' A field that still equals its placeholder had nothing put in it, so an empty
                    ' value is stored rather than the placeholder text.
                    If tblsplit(0) <> "First Name" Then
                        .SetAttributeValue("FN", tblsplit(0))
                    Else
                        .SetAttributeValue("FN", "")
                    End If
                    If tblsplit(1) <> "Last Name" Then
                        .SetAttributeValue("LN", tblsplit(1))
                    Else
                        .SetAttributeValue("LN", "")
                    End If
                    ' Field 2 is the Outlook mobile number, or empty when the contact has none.
                    strmobile = tblsplit(2).ToString
                    ' Removes spaces and common punctuation so only the digits and letters stay.
                    ' Example: "(020) 555-1234" becomes "0205551234".
                    strmobile = Trim(
                                     Replace(
                                     Replace(
                                     Replace(
                                     Replace(
                                     Replace(
                                     Replace(
                                     Replace(
                                     Replace(
                                     Replace(
                                     Replace(
                                     Replace(
                                     Replace(
                                                            Trim(strmobile), "-", ""), "/", ""), " ", ""), "\", ""), "+", ""), "_", ""), "(", ""), ")", ""), ".", ""), ",", ""), ";", ""), ":", ""))

                    ' Rule source priority: rows in the rules list view, then the strRulesOutlook
                    ' file, then strRules; with none of these the cleaned number is kept as it is.
                    If ListViewOutlook.Items.Count <> 0 Then
                        For i As Integer = 0 To ListViewOutlook.Items.Count - 1
                            ' Leading zeros are removed so a national number begins with its area
                            ' code, e.g. "0205551234" becomes "205551234". Inside the rule loop
                            ' these loops only change the number on the first pass.
                            While strmobile.StartsWith("+")
                                strmobile = strmobile.Substring(1, Len(strmobile) - 1)
                            End While
                            While strmobile.StartsWith("0")
                                strmobile = strmobile.Substring(1, Len(strmobile) - 1)
                            End While
                            ' A rule applies when the number starts with the area code and its
                            ' length equals the rule's Length plus the code's length. Example:
                            ' code 20, length 7, international 44 turns "205551234" (9 = 7 + 2)
                            ' into "44205551234". Each rule is tried on the number as already
                            ' changed, and a cell that is not numeric makes CInt throw into the
                            ' Catch block.
                            If strmobile.StartsWith(CInt(ListViewOutlook.Items.Item(i).Text)) Then
                                If Len(strmobile) = CInt(ListViewOutlook.Items.Item(i).SubItems(1).Text) + Len(ListViewOutlook.Items.Item(i).Text) Then
                                    strmobile = CInt(ListViewOutlook.Items.Item(i).SubItems(2).Text) & strmobile
                                End If
                            End If
                        Next

                    Else
                        ' Same rule test as above, with the rules read from the Rule elements of
                        ' the strRulesOutlook file.
                        If My.Computer.FileSystem.FileExists(strRulesOutlook) Then
                            While strmobile.StartsWith("+")
                                strmobile = strmobile.Substring(1, Len(strmobile) - 1)
                            End While
                            While strmobile.StartsWith("0")
                                strmobile = strmobile.Substring(1, Len(strmobile) - 1)
                            End While

                            Dim xmlDoc2 As New XmlDocument
                            xmlDoc2.XmlResolver = Nothing
                            xmlDoc2.Load(strRulesOutlook)
                            For Each xmlNode As XmlElement In xmlDoc2.DocumentElement
                                If xmlNode.LocalName = "Rule" Then
                                    If strmobile.StartsWith(CInt(xmlNode.GetAttribute("AreaCode"))) Then
                                        If Len(strmobile) = CInt(xmlNode.GetAttribute("Length")) + Len(xmlNode.GetAttribute("AreaCode")) Then
                                            strmobile = CInt(xmlNode.GetAttribute("InternationalCode")) & strmobile
                                        End If
                                    End If
                                End If
                            Next
                            xmlDoc2 = Nothing
                        Else
                            ' Last fallback: the rules in strRules, tested the same way.
                            If My.Computer.FileSystem.FileExists(strRules) Then
                                While strmobile.StartsWith("+")
                                    strmobile = strmobile.Substring(1, Len(strmobile) - 1)
                                End While
                                While strmobile.StartsWith("0")
                                    strmobile = strmobile.Substring(1, Len(strmobile) - 1)
                                End While
                                Dim xmlDoc2 As New XmlDocument
                                xmlDoc2.XmlResolver = Nothing
                                xmlDoc2.Load(strRules)
                                For Each xmlNode As XmlElement In xmlDoc2.DocumentElement
                                    If xmlNode.LocalName = "Rule" Then
                                        If strmobile.StartsWith(CInt(xmlNode.GetAttribute("AreaCode"))) Then
                                            If Len(strmobile) = CInt(xmlNode.GetAttribute("Length")) + Len(xmlNode.GetAttribute("AreaCode")) Then
                                                strmobile = CInt(xmlNode.GetAttribute("InternationalCode")) & strmobile
                                            End If
                                        End If
                                    End If
                                Next
                                xmlDoc2 = Nothing
                            End If
                        End If
                    End If
                    ' While boolMobilerules is False, a contact whose number has ten or fewer
                    ' characters is left out entirely. Example: "205551234" is dropped, but the
                    ' same number after the rule above, "44205551234", is kept.
                    If Len(strmobile) <= 10 And Not boolMobilerules Then
                        boolMobilerules = False
                    Else
                        If strmobile <> "MobileNumber" Or strmobile <> "Mobile Number" Then
                            ' A number that is not numeric, including an empty one, or that is
                            ' exactly "0" skips the contact, so contacts without a mobile number
                            ' are not imported.
                            If IsNumeric(strmobile) And strmobile <> "0" Then
                                .SetAttributeValue("Mobile", strmobile)
                            Else
                                Continue For
                            End If
                        Else
                            .SetAttributeValue("Mobile", "")
                        End If

                        ' Field 3 holds the Outlook email; fields 4 to 11 still hold their
                        ' placeholders and end up empty.
                        If tblsplit(3) <> "Email" Then
                            .SetAttributeValue("Email", tblsplit(3))
                        Else
                            .SetAttributeValue("Email", "")
                        End If
                        If tblsplit(4) <> "Country" Then
                            .SetAttributeValue("Country", tblsplit(4))
                        Else
                            .SetAttributeValue("Country", "")
                        End If
                        If tblsplit(5) <> "DoB" Then
                            .SetAttributeValue("DoB", tblsplit(5))
                        Else
                            .SetAttributeValue("DoB", "")
                        End If
                        If tblsplit(6) <> "Gender" Then
                            .SetAttributeValue("Gender", tblsplit(6))
                        Else
                            .SetAttributeValue("Gender", "")
                        End If
                        If tblsplit(7) <> "Title" Then
                            .SetAttributeValue("Title", tblsplit(7))
                        Else
                            .SetAttributeValue("Title", "")
                        End If
                        If tblsplit(8) <> "Business Phone" Then
                            .SetAttributeValue("BusinessPhone", tblsplit(8))
                        Else
                            .SetAttributeValue("BusinessPhone", "")
                        End If
                        If tblsplit(9) <> "Company" Then
                            .SetAttributeValue("Company", tblsplit(9))
                        Else
                            .SetAttributeValue("Company", "")
                        End If
                        If tblsplit(10) <> "Address" Then
                            .SetAttributeValue("Address", tblsplit(10))
                        Else
                            .SetAttributeValue("Address", "")
                        End If
                        If tblsplit(11) <> "Fax" Then
                            .SetAttributeValue("Fax", tblsplit(11))
                        Else
                            .SetAttributeValue("Fax", "")
                        End If
                        ' The template never holds "InGroup" or "InSubGroup", so these always
                        ' receive either "NO" or the chosen group and subgroup names.
                        If tblsplit(12) <> "InGroup" Then
                            .SetAttributeValue("InGroup", tblsplit(12))
                        End If
                        If tblsplit(13) <> "InSubGroup" Then
                            .SetAttributeValue("InSubGroup", tblsplit(13))
                        End If

                        ' The mobile number is also stored as the element's text.
                        .Value = strmobile

                        ' "NO" sends the contact to FreeContacts; otherwise it goes into the
                        ' chosen subgroup. A missing group or subgroup element throws before
                        ' anything is saved, so the file stays unchanged.
                        If tblsplit(12) = "NO" Then
                            xmlDoc.Document.Element("Phonebook").Element("FreeContacts").Add(xCont)
                        Else
                            xmlDoc.Document.Element("Phonebook").Element("Groups").Element(tblsplit(12).ToString).Element(tblsplit(13).ToString).Add(xCont)
                        End If
                        ' Counts appended contacts; the message below uses a recount of the
                        ' deduplicated section instead.
                        coccurence = coccurence + 1
                    End If
                End With
            Next

            Dim availablecontacts As Long
            ' Mobile numbers held by more than one FreeContacts contact, one entry per number in
            ' ascending text order. This is what the optional export writes; the group branch
            ' replaces it with the subgroup's duplicates.
            Dim groupedContacts = xmlDoc.Document.Element("Phonebook").Element("FreeContacts").Elements("Contact").OfType(Of XElement)() _
                .OrderBy(Function(d) d.Attribute("Mobile").Value) _
                .GroupBy(Function(a) a.Attribute("Mobile").Value) _
                .Where(Function(s) s.Count > 1) _
                .Select(Function(xe) New With {.Mobile = xe.Attributes("Mobile").ToArray()(0).Value})
            groupedContacts = groupedContacts.ToList
            ' tblsplit(12) still holds the template's group field, or the template split before
            ' the loop when no contact was read.
            If tblsplit(12) = "NO" Then

                ' Recomputed over FreeContacts after the new contacts were appended, so duplicates
                ' between old and new entries are included.
                groupedContacts = xmlDoc.Document.Element("Phonebook").Element("FreeContacts").Elements("Contact").OfType(Of XElement)() _
                    .OrderBy(Function(d) d.Attribute("Mobile").Value) _
                    .GroupBy(Function(a) a.Attribute("Mobile").Value) _
                    .Where(Function(s) s.Count > 1) _
                    .Select(Function(xe) New With {.Mobile = xe.Attributes("Mobile").ToArray()(0).Value})
                groupedContacts = groupedContacts.ToList

                ' Keeps Contact elements with a non-empty Mobile, sorts by mobile as text and
                ' keeps the first of each number in document order. Existing entries come before
                ' appended ones, so an old contact wins over an imported one with the same number.
                ' The rebuilt elements copy the fourteen attributes but not the element text, and
                ' elements that are not Contact, such as a Counter entry, are dropped.
                Dim sortedContacts = xmlDoc.Document.Element("Phonebook").Element("FreeContacts").Elements().OfType(Of XElement)() _
                    .Where(Function(f) f.Name = "Contact") _
                    .Where(Function(f) f.Attribute("Mobile").Value <> "") _
                    .OrderBy(Function(q) q.Attribute("Mobile").Value) _
                    .GroupBy(Function(w) w.Attribute("Mobile").Value) _
                    .Select(Function(xe) New XElement("Contact",
                        New XAttribute("FN", xe.ToArray()(0).Attribute("FN").Value),
                        New XAttribute("LN", xe.ToArray()(0).Attribute("LN").Value),
                        New XAttribute("Mobile", xe.ToArray()(0).Attribute("Mobile").Value),
                        New XAttribute("Email", xe.ToArray()(0).Attribute("Email").Value),
                        New XAttribute("Country", xe.ToArray()(0).Attribute("Country").Value),
                        New XAttribute("DoB", xe.ToArray()(0).Attribute("DoB").Value),
                        New XAttribute("Gender", xe.ToArray()(0).Attribute("Gender").Value),
                        New XAttribute("Title", xe.ToArray()(0).Attribute("Title").Value),
                        New XAttribute("BusinessPhone", xe.ToArray()(0).Attribute("BusinessPhone").Value),
                        New XAttribute("Company", xe.ToArray()(0).Attribute("Company").Value),
                        New XAttribute("Address", xe.ToArray()(0).Attribute("Address").Value),
                        New XAttribute("Fax", xe.ToArray()(0).Attribute("Fax").Value),
                        New XAttribute("InGroup", xe.ToArray()(0).Attribute("InGroup").Value),
                        New XAttribute("InSubGroup", xe.ToArray()(0).Attribute("InSubGroup").Value)))
                ' The new document holds only Phonebook and its deduplicated FreeContacts; Groups
                ' is spliced in from the saved file below.
                Dim objects As Object() = New Object(0) {}
                objects(0) = New XElement("Phonebook", New XElement("FreeContacts", sortedContacts)
                    )
                Dim doc2 As XDocument
                doc2 = New XDocument(New XDeclaration("1.0", "utf-8", "no"), objects)
                ' Example: 40 contacts before, 15 imported, 3 of them duplicates gives 52 here and
                ' a reported 12.
                availablecontacts = doc2.Element("Phonebook").Element("FreeContacts").Elements.Count
                ' The full document, appended contacts included, is saved so the Groups subtree
                ' can be streamed out of it.
                xmlDoc.Save(strPhoneBookPath)
                xmlDoc = Nothing

                doc2.Save(strPhoneBookPathTemp)
                doc2 = Nothing
                ' Copies each Groups element with its subtree into strPhoneBookPathTemp1;
                ' WriteNode also moves the reader past the copied subtree.
                Dim out As New System.Xml.XmlTextWriter(strPhoneBookPathTemp1.ToString, Nothing)
                Dim inp As New XmlTextReader(strPhoneBookPath.ToString)
                inp.XmlResolver = Nothing
                Dim instr As System.IO.StreamReader
                Dim outstr As System.IO.StreamWriter
                While inp.Read
                    Select Case inp.NodeType
                        Case XmlNodeType.Element
                            Select Case inp.Name
                                Case "Groups"
                                    out.WriteNode(inp, False)
                            End Select
                    End Select
                End While
                out.Close()
                inp.Close()
                out = Nothing
                inp = Nothing
                'Re-add the closing root tag so the xml will be valid.
                instr = File.OpenText(strPhoneBookPathTemp)
                ' Started anew, so a strPhoneBookPathTemp2 left from a failed import is overwritten. The
                ' root is written without its closing tag so the Groups fragment can follow.
                outstr = New StreamWriter(strPhoneBookPathTemp2, False)
                ' Copies the deduplicated FreeContacts document line by line until the root's
                ' closing line. This depends on XDocument.Save putting "</Phonebook>" alone on its
                ' last line.
                Dim t As String = ""
                t = (instr.ReadLine)
                Do Until t Is Nothing
                    If t = "</Phonebook>" Then
                        outstr.WriteLine("")
                        Exit Do
                    Else
                        outstr.WriteLine(t)
                        t = (instr.ReadLine)
                    End If
                Loop
                instr.Close()
                outstr.Close()
                Dim instr2 As System.IO.StreamReader
                instr2 = File.OpenText(strPhoneBookPathTemp1)
                Dim t2 As String = ""
                ' The Groups fragment is appended after the open root. t2 starts as vbCrLf only so
                ' the loop is entered; writing it puts line breaks before the fragment.
                Dim outstr2 As New StreamWriter(strPhoneBookPathTemp2, True)
                t2 = vbCrLf
                Do Until t2 Is Nothing
                    If t2 = "" Then
                    Else
                        outstr2.WriteLine(t2)
                        t2 = instr2.ReadLine
                    End If
                Loop
                ' Closes the root so the spliced file is well-formed again.
                outstr2.WriteLine("</Phonebook>")
                instr2.Close()
                outstr2.Close()
                instr2 = Nothing
                outstr2 = Nothing
                instr = Nothing
                outstr2 = Nothing
                'Delete temp files
                Kill(strPhoneBookPathTemp1)
                Kill(strPhoneBookPathTemp)
                ' The phone book is replaced by declaration, deduplicated FreeContacts and the
                ' original Groups; any other child of Phonebook is not carried over.
                Kill(strPhoneBookPath)
                Rename(strPhoneBookPathTemp2, strPhoneBookPath)
                boolenteredFiltering = True
                ' Forces a collection after the large in-memory documents are dropped.
                GC.Collect()
                pbOutlook.Value = 100
                Me.Cursor = Cursors.Arrow
            Else

                ' Duplicated mobiles within the chosen subgroup only, replacing the FreeContacts
                ' list made above.
                groupedContacts = xmlDoc.Document.Element("Phonebook").Element("Groups").Element(tblsplit(12).ToString).Element(tblsplit(13).ToString).Elements().OfType(Of XElement)() _
                    .Where(Function(f) f.Name = "Contact") _
                    .OrderBy(Function(d) d.Attribute("Mobile").Value) _
                    .GroupBy(Function(a) a.Attribute("Mobile").Value) _
                    .Where(Function(s) s.Count > 1) _
                    .Select(Function(xe) New With {.Mobile = xe.Attributes("Mobile").ToArray()(0).Value})
                groupedContacts = groupedContacts.ToList

                ' Same first-per-number deduplication as the free contacts branch, limited to the
                ' chosen subgroup.
                Dim sortedContacts = xmlDoc.Document.Element("Phonebook").Element("Groups").
                                     Element(tblsplit(12).ToString).
                                     Element(tblsplit(13).ToString).Elements().OfType(Of XElement)() _
                    .Where(Function(f) f.Name = "Contact") _
                    .Where(Function(f) f.Attribute("Mobile").Value <> "") _
                    .OrderBy(Function(q) q.Attribute("Mobile").Value) _
                    .GroupBy(Function(w) w.Attribute("Mobile").Value) _
                    .Select(Function(xe) New XElement("Contact",
                        New XAttribute("FN", xe.ToArray()(0).Attribute("FN").Value),
                        New XAttribute("LN", xe.ToArray()(0).Attribute("LN").Value),
                        New XAttribute("Mobile", xe.ToArray()(0).Attribute("Mobile").Value),
                        New XAttribute("Email", xe.ToArray()(0).Attribute("Email").Value),
                        New XAttribute("Country", xe.ToArray()(0).Attribute("Country").Value),
                        New XAttribute("DoB", xe.ToArray()(0).Attribute("DoB").Value),
                        New XAttribute("Gender", xe.ToArray()(0).Attribute("Gender").Value),
                        New XAttribute("Title", xe.ToArray()(0).Attribute("Title").Value),
                        New XAttribute("BusinessPhone", xe.ToArray()(0).Attribute("BusinessPhone").Value),
                        New XAttribute("Company", xe.ToArray()(0).Attribute("Company").Value),
                        New XAttribute("Address", xe.ToArray()(0).Attribute("Address").Value),
                        New XAttribute("Fax", xe.ToArray()(0).Attribute("Fax").Value),
                        New XAttribute("InGroup", xe.ToArray()(0).Attribute("InGroup").Value),
                        New XAttribute("InSubGroup", xe.ToArray()(0).Attribute("InSubGroup").Value)))
                Dim objects As Object() = New Object(0) {}
                ' A small document holding just the group, the subgroup and its deduplicated
                ' contacts, used as the source block for the text splice.
                objects(0) = New XElement("Groups", New XElement(tblsplit(12).ToString, New XElement(tblsplit(13).ToString, sortedContacts))
                    )
                Dim doc2 As XDocument
                doc2 = New XDocument(objects)
                ' Count of the subgroup after deduplication, compared with varntcounter for the
                ' message.
                availablecontacts = doc2.Element("Groups").Element(tblsplit(12).ToString).Element(tblsplit(13).ToString).Elements.Count
                ' The full phone book with appended contacts is saved first so the splice below
                ' can read it line by line.
                xmlDoc.Save(strPhoneBookPath)
                xmlDoc = Nothing
                doc2.Save(strPhoneBookPathTemp)
                doc2 = Nothing

                Dim instr, instr2 As StreamReader
                Dim outstr As StreamWriter
                instr = File.OpenText(strPhoneBookPath)
                Dim tcounter As String, tcounter1 As String

                instr2 = File.OpenText(strPhoneBookPathTemp)
                outstr = New StreamWriter(strPhoneBookPathTemp1, True)
                Dim boolcontinued, boolingroup As Boolean
                tcounter = ""
                tcounter1 = ""
                tcounter = instr.ReadLine

                ' Splices the deduplicated subgroup into the saved phone book line by line. When a
                ' line between the group's own tags equals the subgroup's start tag, the matching
                ' block from the temp file replaces everything up to the end tag; another group
                ' may hold a subgroup of the same name. Matching uses the whole trimmed line, so
                ' the tags must sit alone on their lines with no attributes, which is how
                ' XDocument.Save indents a non-empty element.
                Do Until tcounter Is Nothing
                    If Trim(tcounter) = "<" & tblsplit(12).ToString & ">" Then boolingroup = True
                    If Trim(tcounter) = "</" & tblsplit(12).ToString & ">" Then boolingroup = False
                    If boolingroup And Trim(tcounter) = "<" & tblsplit(13).ToString & ">" Then
                        ' Scans the temp document for the subgroup start tag and copies it and its
                        ' contents to the output.
                        tcounter1 = instr2.ReadLine
                        Do Until tcounter1 Is Nothing
                            If Trim(tcounter1) = "<" & tblsplit(13).ToString & ">" Then
                                outstr.WriteLine(tcounter1)
                                Do Until tcounter1 Is Nothing
                                    tcounter1 = instr2.ReadLine
                                    ' The temp file's end tag is not written here; after the
                                    ' original block is skipped, the phone book's own end tag is
                                    ' written by the line that follows the skip.
                                    If Trim(tcounter1) = "</" & tblsplit(13).ToString & ">" Then
                                        boolcontinued = True
                                        Exit Do
                                    Else
                                        outstr.WriteLine(tcounter1)
                                    End If
                                Loop
                                If boolcontinued Then Exit Do
                            End If
                            tcounter1 = instr2.ReadLine
                        Loop
                    End If
                    ' Skips the phone book's original subgroup lines until its end tag, which then
                    ' becomes the current line.
                    If boolcontinued Then
                        Do While Trim(tcounter) <> Trim("</" & tblsplit(13).ToString & ">")
                            tcounter = instr.ReadLine
                        Loop
                        boolcontinued = False
                    End If
                    ' Writes every other phone book line unchanged, including the subgroup end tag
                    ' after a splice.
                    outstr.WriteLine(tcounter)
                    tcounter = instr.ReadLine
                Loop
                instr.Close()
                instr2.Close()
                outstr.Close()
                instr = Nothing
                instr2 = Nothing
                outstr = Nothing
                ' The original file is deleted and the spliced output takes its name.
                Kill(strPhoneBookPath)
                Kill(strPhoneBookPathTemp)
                Rename(strPhoneBookPathTemp1, strPhoneBookPath)
                boolenteredFiltering = True
                Me.Cursor = Cursors.Arrow
                GC.Collect()
                pbOutlook.Value = 100
                Me.Cursor = Cursors.Arrow
            End If
            tblsplit = Nothing
            ' The reported count is the section's deduplicated size minus its size before import,
            ' so duplicates and skipped contacts are not counted.
            MsgBox(CStr(availablecontacts - varntcounter) & " contacts have been imported successfully!", MsgBoxStyle.Information, "MS Outlook...")

            ' Offers to write the duplicated mobile numbers found in the target section.
            If MsgBox("Do You Want to export duplicated numbers to text file?", MsgBoxStyle.YesNo, "Import Rules") = MsgBoxResult.Yes Then

                ' The suggested name ends with today's long date format.
                Dim strFilename As String = "Duplicate Numbers" & FormatDateTime(DateTime.Now, DateFormat.LongDate)
                SaveFileDialog1.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
                SaveFileDialog1.FilterIndex = 1
                SaveFileDialog1.FileName = strFilename
                Dim strDuplicatenumbers2 As StreamWriter
                If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' Opened in append mode, so choosing an existing file adds to its end.
                    strDuplicatenumbers2 = New StreamWriter(SaveFileDialog1.FileName, True)

                    ' The first line is a header made of the desktop folder path, a fixed title
                    ' and the date; it is text written into the chosen file, not a path used for
                    ' writing.
                    strDuplicatenumbers2.Write(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory) & "Duplicated Number.TXT" & FormatDateTime(DateTime.Now, DateFormat.LongDate) & vbCrLf)
                    ' One duplicated mobile number per line, in ascending text order.
                    For Each item In groupedContacts.ToList
                        strDuplicatenumbers2.Write(item.Mobile & vbCrLf)
                    Next
                    strDuplicatenumbers2.Close()

                End If
            End If
            groupedContacts = Nothing
            availablecontacts = 0
            coccurence = 0
            Me.Cursor = Cursors.Arrow
        Catch ex As Exception
            MessageBox.Show(Err.Description)
            StoreError("<ButtonImport_Click/FrmOutlook> " & Err.Description)
            Me.Cursor = Cursors.Arrow
        End Try
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Closing the form raises Disposed, which drops the Outlook references.
    ''' </summary>
    Private Sub ButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Drops the Outlook references; no Quit is sent to Outlook here.
    ''' </summary>
    Private Sub Frmoutlook_disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        objoutlook = Nothing
        objns = Nothing
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows first name, last name, mobile and email of the contact picked in ComboBox11.
    ''' </summary>
    Private Sub ComboBox11_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox11.SelectedIndexChanged

        'General error handler.
        On Error GoTo err_Renamed
        pbOutlook.Value = 0
        Dim ofolder As Outlook.MAPIFolder
        Dim oitems As Outlook.Items
        Dim ocontact As Outlook.ContactItem

        ' Retrieve the Contacts folder from the Outlook session.

        ofolder = objns.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts)

        ' Get the Items collection in the Contacts folder.

        oitems = ofolder.Items

        ' Find returns the first contact whose full name matches, so among contacts with the same
        ' name only the first one's details show. With no match ocontact is Nothing and the next
        ' line raises an error handled below.
        ocontact = oitems.Find("[fullname]='" & ComboBox11.SelectedItem.ToString & "'")

        Label7.Text = ocontact.FirstName
        Label6.Text = ocontact.LastName
        Label5.Text = ocontact.MobileTelephoneNumber
        Label10.Text = ocontact.Email1Address

        ' Clean up.
        ocontact = Nothing

        oitems = Nothing

        ofolder = Nothing

        Exit Sub
' Shows and logs the error; the labels keep what they showed before.
err_Renamed:
        MessageBox.Show(Err.Description)
        StoreError("<ComboBox11_SelectedIndexChanged/FrmOutlook> " & Err.Description)
    End Sub

    ''' <summary>
    ''' On first use creates an empty rules file; on later uses loads its rules into the list view.
    ''' boolrulesOutlook is set just above, so the panel is always shown.
    ''' </summary>
    Private Sub ButtonRules_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRules.Click
        boolrulesOutlook = True
        If My.Computer.FileSystem.FileExists(strRulesOutlook) = False Then

            Dim objXMLWriterSetting As New XmlWriterSettings

            With objXMLWriterSetting
                .Indent = True
                .NewLineOnAttributes = True
            End With
            ' Writes a declaration and an empty Rules root, so Add can load the file and append
            ' Rule elements to it.
            Dim objXMLWriter As XmlWriter = XmlWriter.Create(strRulesOutlook, objXMLWriterSetting)

            With objXMLWriter
                'write root element Rules
                .WriteStartDocument()
                .WriteStartElement("Rules")
                .WriteEndElement()
                .WriteEndDocument()
                .Flush()
                .Close()
            End With
        Else
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(strRulesOutlook)
            Dim j As Integer
            ListViewOutlook.Items.Clear()

            ' Each child element of the root becomes a row of area code, length and international
            ' code; j tracks the row just added so its subitems can be set.
            For Each xmlNode As XmlElement In xmlDoc.DocumentElement
                ListViewOutlook.Items.Add(xmlNode.GetAttribute("AreaCode"))
                ListViewOutlook.Items(j).SubItems.Add(xmlNode.GetAttribute("Length"))
                ListViewOutlook.Items(j).SubItems.Add(xmlNode.GetAttribute("InternationalCode"))
                j = j + 1
            Next
        End If
        If boolrulesOutlook Then
            GroupBoxrules.BringToFront()
            GroupBoxrules.Visible = True
        Else
            GroupBoxrules.SendToBack()
            GroupBoxrules.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Yes copies the rules file over the default rules; either answer closes the panel.
    ''' </summary>
    Private Sub ButtonOkRules_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOkRules.Click
        If MsgBox("Do You Want to OverWrite the Default Rules?", MsgBoxStyle.YesNo, "Import Rules") = MsgBoxResult.Yes Then
            ' The old default file is deleted first because File.Copy without an overwrite flag
            ' fails when the target exists.
            If My.Computer.FileSystem.FileExists(strRules) = False Then
            Else
                Kill(strRules)
            End If

            File.Copy(strRulesOutlook, strRules)
            boolrulesOutlook = False
            GroupBoxrules.SendToBack()
            GroupBoxrules.Visible = False
        Else
            boolrulesOutlook = False
            GroupBoxrules.SendToBack()
            GroupBoxrules.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Adds one rule to both the list view and the rules file; nothing happens until ButtonRules
    ''' has created that file.
    ''' </summary>
    Private Sub ButtonAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdd.Click
        If My.Computer.FileSystem.FileExists(strRulesOutlook) Then
            Dim cpt As Integer
            cpt = ListViewOutlook.Items.Count
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(strRulesOutlook)
            Dim newRule As XmlElement = xmlDoc.CreateElement("Rule")

            ' All three boxes must hold non-blank text before anything is changed.
            If Len(Trim(Me.TextBoxstarting1.Text)) <> 0 And Len(Trim(Me.TextBoxLength1.Text)) <> 0 And Len(Trim(Me.TextBoxInter1.Text)) <> 0 Then
                ' "+" is removed and leading zeros stripped to match how import cleans numbers.
                ' Example: area code "020" becomes "20" and international "+0044" becomes "44".
                TextBoxInter1.Text = Replace(TextBoxInter1.Text, "+", "")
                While TextBoxstarting1.Text.StartsWith("0")
                    TextBoxstarting1.Text = TextBoxstarting1.Text.Substring(1, Len(TextBoxstarting1.Text) - 1)
                End While
                While TextBoxInter1.Text.StartsWith("0")
                    TextBoxInter1.Text = TextBoxInter1.Text.Substring(1, Len(TextBoxInter1.Text) - 1)
                End While
                ' Checked again because stripping zeros can empty a box, e.g. "0" becomes "".
                If Me.TextBoxstarting1.Text <> "" And Me.TextBoxLength1.Text <> "" And Me.TextBoxInter1.Text <> "" Then
                    ListViewOutlook.Items.Add(TextBoxstarting1.Text)
                    ' cpt is the row count taken before the add, so it indexes the new row.
                    ListViewOutlook.Items(cpt).SubItems.Add(TextBoxLength1.Text)
                    ListViewOutlook.Items(cpt).SubItems.Add(TextBoxInter1.Text)
                    cpt = cpt + 1
                    newRule.SetAttribute("AreaCode", Me.TextBoxstarting1.Text)
                    newRule.SetAttribute("Length", Me.TextBoxLength1.Text)
                    newRule.SetAttribute("InternationalCode", Me.TextBoxInter1.Text)
                    xmlDoc.DocumentElement.AppendChild(newRule)
                    xmlDoc.Save(strRulesOutlook)
                End If
                ' The boxes are cleared whether or not the rule was stored.
                xmlDoc = Nothing
                TextBoxInter1.Text = ""
                TextBoxLength1.Text = ""
                TextBoxstarting1.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes every selected rule from both the file and the list view.
    ''' </summary>
    Private Sub ButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click
        If My.Computer.FileSystem.FileExists(strRulesOutlook) Then
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(strRulesOutlook)
            Dim i As Integer = ListViewOutlook.Items.Count - 1
            ' Rows are walked from last to first so removing one does not shift the indexes still
            ' to be visited.
            While i >= 0
                If ListViewOutlook.Items.Item(i).Selected Then
                    For Each xmlNode As XmlElement In xmlDoc.DocumentElement
                        If xmlNode.LocalName = "Rule" Then
                            ' Removes only the first Rule whose three attributes all match the
                            ' row, so duplicate rules need one selected row each. Exit For leaves
                            ' the enumeration right after the node is removed.
                            If xmlNode.GetAttribute("AreaCode").ToString = ListViewOutlook.Items.Item(i).Text And xmlNode.GetAttribute("Length").ToString = ListViewOutlook.Items.Item(i).SubItems(1).Text And xmlNode.GetAttribute("InternationalCode").ToString = ListViewOutlook.Items.Item(i).SubItems(2).Text Then
                                xmlNode.ParentNode.RemoveChild(xmlNode)
                                xmlDoc.Save(strRulesOutlook)
                                Exit For
                            End If
                        End If
                    Next
                    ' The row is removed even when no matching Rule was found in the file.
                    ListViewOutlook.Items.Item(i).Remove()
                End If
                i = i - 1
            End While
            xmlDoc = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Choosing a subgroup records group and subgroup in strGroupSub and locks the other seven
    ''' pickers; choosing "None" clears it and unlocks them. The other seven handlers do the same
    ''' for their own picker.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.Text <> "None" Then
            strGroupSub = LabelGrp1.Text & globalSeparator & ComboBox1.Text
            ComboBox2.Enabled = False
            ComboBox3.Enabled = False
            ComboBox4.Enabled = False
            ComboBox5.Enabled = False
            ComboBox6.Enabled = False
            ComboBox7.Enabled = False
            ComboBox8.Enabled = False
        Else
            strGroupSub = ""
            ComboBox2.Enabled = True
            ComboBox3.Enabled = True
            ComboBox4.Enabled = True
            ComboBox5.Enabled = True
            ComboBox6.Enabled = True
            ComboBox7.Enabled = True
            ComboBox8.Enabled = True
        End If
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        If ComboBox2.Text <> "None" Then
            strGroupSub = LabelGrp2.Text & globalSeparator & ComboBox2.Text
            ComboBox1.Enabled = False
            ComboBox3.Enabled = False
            ComboBox4.Enabled = False
            ComboBox5.Enabled = False
            ComboBox6.Enabled = False
            ComboBox7.Enabled = False
            ComboBox8.Enabled = False
        Else
            strGroupSub = ""
            ComboBox1.Enabled = True
            ComboBox3.Enabled = True
            ComboBox4.Enabled = True
            ComboBox5.Enabled = True
            ComboBox6.Enabled = True
            ComboBox7.Enabled = True
            ComboBox8.Enabled = True
        End If
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        If ComboBox3.Text <> "None" Then
            strGroupSub = LabelGrp3.Text & globalSeparator & ComboBox3.Text
            ComboBox2.Enabled = False
            ComboBox1.Enabled = False
            ComboBox4.Enabled = False
            ComboBox5.Enabled = False
            ComboBox6.Enabled = False
            ComboBox7.Enabled = False
            ComboBox8.Enabled = False
        Else
            strGroupSub = ""
            ComboBox2.Enabled = True
            ComboBox1.Enabled = True
            ComboBox4.Enabled = True
            ComboBox5.Enabled = True
            ComboBox6.Enabled = True
            ComboBox7.Enabled = True
            ComboBox8.Enabled = True
        End If
    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged
        If ComboBox4.Text <> "None" Then
            strGroupSub = LabelGrp4.Text & globalSeparator & ComboBox4.Text
            ComboBox2.Enabled = False
            ComboBox3.Enabled = False
            ComboBox1.Enabled = False
            ComboBox5.Enabled = False
            ComboBox6.Enabled = False
            ComboBox7.Enabled = False
            ComboBox8.Enabled = False
        Else
            strGroupSub = ""
            ComboBox2.Enabled = True
            ComboBox3.Enabled = True
            ComboBox1.Enabled = True
            ComboBox5.Enabled = True
            ComboBox6.Enabled = True
            ComboBox7.Enabled = True
            ComboBox8.Enabled = True
        End If
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged
        If ComboBox5.Text <> "None" Then
            strGroupSub = LabelGrp5.Text & globalSeparator & ComboBox5.Text
            ComboBox2.Enabled = False
            ComboBox3.Enabled = False
            ComboBox4.Enabled = False
            ComboBox1.Enabled = False
            ComboBox6.Enabled = False
            ComboBox7.Enabled = False
            ComboBox8.Enabled = False
        Else
            strGroupSub = ""
            ComboBox2.Enabled = True
            ComboBox3.Enabled = True
            ComboBox4.Enabled = True
            ComboBox1.Enabled = True
            ComboBox6.Enabled = True
            ComboBox7.Enabled = True
            ComboBox8.Enabled = True
        End If
    End Sub

    Private Sub ComboBox6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox6.SelectedIndexChanged
        If ComboBox6.Text <> "None" Then
            strGroupSub = LabelGrp6.Text & globalSeparator & ComboBox6.Text
            ComboBox2.Enabled = False
            ComboBox3.Enabled = False
            ComboBox4.Enabled = False
            ComboBox5.Enabled = False
            ComboBox1.Enabled = False
            ComboBox7.Enabled = False
            ComboBox8.Enabled = False
        Else
            strGroupSub = ""
            ComboBox2.Enabled = True
            ComboBox3.Enabled = True
            ComboBox4.Enabled = True
            ComboBox5.Enabled = True
            ComboBox1.Enabled = True
            ComboBox7.Enabled = True
            ComboBox8.Enabled = True
        End If
    End Sub

    Private Sub ComboBox7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox7.SelectedIndexChanged
        If ComboBox7.Text <> "None" Then
            strGroupSub = LabelGrp7.Text & globalSeparator & ComboBox7.Text
            ComboBox2.Enabled = False
            ComboBox3.Enabled = False
            ComboBox4.Enabled = False
            ComboBox5.Enabled = False
            ComboBox6.Enabled = False
            ComboBox1.Enabled = False
            ComboBox8.Enabled = False
        Else
            strGroupSub = ""
            ComboBox2.Enabled = True
            ComboBox3.Enabled = True
            ComboBox4.Enabled = True
            ComboBox5.Enabled = True
            ComboBox6.Enabled = True
            ComboBox1.Enabled = True
            ComboBox8.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Last of the eight pickers; groups after the eighth in the groups file have no picker and
    ''' cannot be chosen.
    ''' </summary>
    Private Sub ComboBox8_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox8.SelectedIndexChanged
        If ComboBox8.Text <> "None" Then
            strGroupSub = LabelGrp8.Text & globalSeparator & ComboBox8.Text
            ComboBox2.Enabled = False
            ComboBox3.Enabled = False
            ComboBox4.Enabled = False
            ComboBox5.Enabled = False
            ComboBox6.Enabled = False
            ComboBox7.Enabled = False
            ComboBox1.Enabled = False
        Else
            strGroupSub = ""
            ComboBox2.Enabled = True
            ComboBox3.Enabled = True
            ComboBox4.Enabled = True
            ComboBox5.Enabled = True
            ComboBox6.Enabled = True
            ComboBox7.Enabled = True
            ComboBox1.Enabled = True
        End If
    End Sub
End Class
