' Stores contact records, each given as one string of fourteen fields joined by globalSeparator,
' in an XML phone book and keeps the book's counters up to date. WriteXMLPhoneBook either builds a
' new file that has a Phonebook root, an AllCounter, a FreeContacts section and eight group slots,
' or appends a Contact to an existing file. The contact goes under FreeContacts or under the group
' and subgroup named in fields 12 and 13. CountPhoneBook reads that same layout and recomputes the
' counters from the bottom up, so every counter element must stay the first child of its section.
' Both methods report failures through a message box and StoreError.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Security.Cryptography
Imports System.Xml
Imports Microsoft.Office.Interop
Imports System.Web.Mail.SmtpMail
Imports System.Xml.XPath
Imports System.Text.RegularExpressions


Partial Module Module1

    ''' <summary>
    ''' Adds the contact in str to the phone book at strPath, creating the file if it does not exist
    ''' yet; an empty str does nothing.
    ''' </summary>
    Public Sub WriteXMLPhoneBook(ByVal str As String, ByVal strPath As String)
        On Error GoTo ErrLabel
        Dim strLine As Object
        Dim I As Integer
        ' Holds the writer only while the grouped branch is writing a new file, so that the error
        ' handler can close it and delete the partial file.
        Dim objOpenWriter As XmlWriter = Nothing
        Dim strGroupName As String

        ' Fields 0 to 13 are read below, so str needs at least fourteen fields; with fewer, the
        ' index fails and control jumps to ErrLabel.
        strLine = Split(str, globalSeparator)


        If str <> "" Then
            If My.Computer.FileSystem.FileExists(strPath) = False Then
                ' A group field of "NO" marks a free contact, which belongs under FreeContacts
                ' rather than under a group.
                If strLine(12) = "NO" Then
                    'Contact is free
                    Dim ObjSettings As XmlWriterSettings = New XmlWriterSettings()
                    ObjSettings.Indent = True
                    ObjSettings.NewLineOnAttributes = True
                    Dim objwriter As XmlWriter = XmlWriter.Create(strPath, ObjSettings)

                    objwriter.WriteStartDocument()
                    ' FreeContactsCounter is written as the first child of FreeContacts because
                    ' CountPhoneBook subtracts one from the child count to leave it out.
                    objwriter.WriteStartElement("Phonebook")
                    objwriter.WriteStartElement("AllCounter")
                    objwriter.WriteEndElement()
                    objwriter.WriteStartElement("FreeContacts")
                    objwriter.WriteStartElement("FreeContactsCounter")
                    objwriter.WriteEndElement()
                    objwriter.WriteStartElement("Contact")

                    objwriter.WriteStartAttribute("FN")
                    objwriter.WriteValue(strLine(0))
                    objwriter.WriteEndAttribute()
                    objwriter.WriteStartAttribute("LN")
                    objwriter.WriteValue(strLine(1))
                    objwriter.WriteEndAttribute()
                    objwriter.WriteStartAttribute("Mobile")
                    objwriter.WriteValue(strLine(2))
                    objwriter.WriteEndAttribute()
                    objwriter.WriteStartAttribute("Email")
                    objwriter.WriteValue(strLine(3))
                    objwriter.WriteEndAttribute()
                    objwriter.WriteStartAttribute("Country")
                    objwriter.WriteValue(strLine(4))
                    objwriter.WriteEndAttribute()
                    objwriter.WriteStartAttribute("DoB")
                    objwriter.WriteValue(strLine(5))
                    objwriter.WriteEndAttribute()
                    objwriter.WriteStartAttribute("Gender")
                    objwriter.WriteValue(strLine(6))
                    objwriter.WriteEndAttribute()
                    objwriter.WriteStartAttribute("Title")
                    objwriter.WriteValue(strLine(7))
                    objwriter.WriteEndAttribute()
                    objwriter.WriteStartAttribute("BusinessPhone")
                    objwriter.WriteValue(strLine(8))
                    objwriter.WriteEndAttribute()
                    objwriter.WriteStartAttribute("Company")
                    objwriter.WriteValue(strLine(9))
                    objwriter.WriteEndAttribute()
                    objwriter.WriteStartAttribute("Address")
                    objwriter.WriteValue(strLine(10))
                    objwriter.WriteEndAttribute()

                    objwriter.WriteStartAttribute("Fax")
                    objwriter.WriteValue(strLine(11))
                    objwriter.WriteEndAttribute()
                    objwriter.WriteStartAttribute("InGroup")
                    objwriter.WriteValue(strLine(12))
                    objwriter.WriteEndAttribute()

                    objwriter.WriteStartAttribute("InSubGroup")
                    objwriter.WriteValue(strLine(13))
                    objwriter.WriteEndAttribute()
                    objwriter.WriteEndElement()
                    objwriter.WriteEndElement() ' free contacts
                    'Groups
                    objwriter.WriteStartElement("Groups")

                    ' Each slot Group1 to Group8 gets an empty counter as its first child;
                    ' CountPhoneBook skips counters that have no Value attribute yet.
                    For I = 1 To 8
                        objwriter.WriteStartElement("Group" & I)

                        objwriter.WriteStartElement("Group" & I & "Counter")
                        objwriter.WriteEndElement()
                        objwriter.WriteEndElement()
                    Next

                    objwriter.WriteEndElement()
                    objwriter.WriteEndElement()
                    objwriter.WriteEndDocument()
                    objwriter.Flush()
                    objwriter.Close()


                Else
                    'contact is in a group
                    Dim ObjSettings As XmlWriterSettings = New XmlWriterSettings()
                    ObjSettings.Indent = True
                    ObjSettings.NewLineOnAttributes = True
                    Dim objwriter As XmlWriter = XmlWriter.Create(strPath, ObjSettings)
                    objOpenWriter = objwriter
                    objwriter.WriteStartDocument()
                    objwriter.WriteStartElement("Phonebook")
                    objwriter.WriteStartElement("AllCounter")
                    ' Writes an empty Value attribute on AllCounter, which CountPhoneBook
                    ' overwrites with the real total.
                    objwriter.WriteStartAttribute("Value")
                    objwriter.WriteEndAttribute()

                    objwriter.WriteEndElement()
                    objwriter.WriteStartElement("FreeContacts")
                    objwriter.WriteStartElement("FreeContactsCounter")
                    objwriter.WriteEndElement()

                    objwriter.WriteEndElement() 'free Contact
                    'Groups
                    objwriter.WriteStartElement("Groups")
                    ' Element names come straight from fields 12 and 13; XmlWriter throws on a
                    ' value that is not a valid XML name, and the handler then deletes the
                    ' half-written file.
                    objwriter.WriteStartElement(CStr(strLine(12)))

                    objwriter.WriteStartElement(CStr(strLine(12) & "Counter"))
                    objwriter.WriteEndElement()


                    ' The subgroup is nested inside the group with its own counter first, followed
                    ' by the contact.
                    objwriter.WriteStartElement(CStr(strLine(13)))


                    objwriter.WriteStartElement(CStr(strLine(13) & "Counter"))
                    objwriter.WriteEndElement()

                    objwriter.WriteStartElement("Contact")
                    objwriter.WriteStartAttribute("FN")
                    objwriter.WriteValue(strLine(0))
                    objwriter.WriteEndAttribute()
                    objwriter.WriteStartAttribute("LN")
                    objwriter.WriteValue(strLine(1))
                    objwriter.WriteEndAttribute()
                    objwriter.WriteStartAttribute("Mobile")
                    objwriter.WriteValue(strLine(2))
                    objwriter.WriteEndAttribute()
                    objwriter.WriteStartAttribute("Email")
                    objwriter.WriteValue(strLine(3))
                    objwriter.WriteEndAttribute()
                    objwriter.WriteStartAttribute("Country")
                    objwriter.WriteValue(strLine(4))
                    objwriter.WriteEndAttribute()
                    objwriter.WriteStartAttribute("DoB")
                    objwriter.WriteValue(strLine(5))
                    objwriter.WriteEndAttribute()
                    objwriter.WriteStartAttribute("Gender")
                    objwriter.WriteValue(strLine(6))
                    objwriter.WriteEndAttribute()
                    objwriter.WriteStartAttribute("Title")
                    objwriter.WriteValue(strLine(7))
                    objwriter.WriteEndAttribute()
                    objwriter.WriteStartAttribute("BusinessPhone")
                    objwriter.WriteValue(strLine(8))
                    objwriter.WriteEndAttribute()
                    objwriter.WriteStartAttribute("Company")
                    objwriter.WriteValue(strLine(9))
                    objwriter.WriteEndAttribute()
                    objwriter.WriteStartAttribute("Address")
                    objwriter.WriteValue(strLine(10))
                    objwriter.WriteEndAttribute()

                    objwriter.WriteStartAttribute("Fax")
                    objwriter.WriteValue(strLine(11))
                    objwriter.WriteEndAttribute()
                    objwriter.WriteStartAttribute("InGroup")
                    objwriter.WriteValue(strLine(12))
                    objwriter.WriteEndAttribute()

                    objwriter.WriteStartAttribute("InSubGroup")
                    objwriter.WriteValue(strLine(13))
                    objwriter.WriteEndAttribute()
                    ' These three ends close, in order, the Contact, the subgroup and the group.
                    objwriter.WriteEndElement()
                    objwriter.WriteEndElement()
                    objwriter.WriteEndElement() 'group
                    ' The contact's group stands in the first slot, so Group2 to Group8 are added
                    ' after it. Group1 takes the slot of the contact's group if that is one of them.
                    For I = 2 To 8
                        ' For example, if field 12 is "Group3", the loop writes Group2, then
                        ' Group1 in place of Group3, then Group4 to Group8. If field 12 names none
                        ' of Group1 to Group8, the loop writes only Group2 to Group8.
                        strGroupName = "Group" & I
                        If CStr(strLine(12)) = strGroupName Then strGroupName = "Group1"
                        objwriter.WriteStartElement(strGroupName)

                        objwriter.WriteStartElement(strGroupName & "Counter")
                        objwriter.WriteEndElement()
                        objwriter.WriteEndElement()
                    Next

                    objwriter.WriteEndElement() 'groups
                    objwriter.WriteEndElement() ' phonebook
                    objwriter.WriteEndDocument()
                    objwriter.Flush()
                    objwriter.Close()
                    ' Cleared after Close so that a later error does not close the writer again or
                    ' delete the finished file.
                    objOpenWriter = Nothing
                End If
            Else
                ' The file already exists, so the contact is appended to the loaded document and
                ' the file is saved again.
                Dim XMLDoc As New XmlDocument
                Dim objElement As XmlElement
                XMLDoc.Load(strPath)


                objElement = XMLDoc.CreateElement("Contact")
                objElement.SetAttribute("FN", strLine(0))
                objElement.SetAttribute("LN", strLine(1))
                objElement.SetAttribute("Mobile", strLine(2))
                objElement.SetAttribute("Email", strLine(3))
                objElement.SetAttribute("Country", strLine(4))
                objElement.SetAttribute("DoB", strLine(5))
                objElement.SetAttribute("Gender", strLine(6))
                objElement.SetAttribute("Title", strLine(7))
                objElement.SetAttribute("BusinessPhone", strLine(8))
                objElement.SetAttribute("Company", strLine(9))
                objElement.SetAttribute("Address", strLine(10))
                objElement.SetAttribute("Fax", strLine(11))
                objElement.SetAttribute("InGroup", strLine(12))
                objElement.SetAttribute("InSubGroup", strLine(13))

                If strLine(12) = "NO" Then
                    ' Only contacts appended to an existing file get this inner text, which is the
                    ' first three fields run together.
                    objElement.InnerText = (strLine(0) & strLine(1) & strLine(2))
                    XMLDoc.DocumentElement.Item("FreeContacts").AppendChild(objElement)
                Else
                    objElement.InnerText = (strLine(0) & strLine(1) & strLine(2))
                    ' Item returns the first child element with that name, or Nothing. A group or
                    ' subgroup that is not in the file therefore raises an error instead of being
                    ' created, and no file is deleted because no writer is registered.
                    XMLDoc.DocumentElement.Item("Groups").Item(strLine(12)).Item(strLine(13)).AppendChild(objElement)
                End If
                ' Save writes the whole document back over strPath.
                XMLDoc.Save(strPath)
                XMLDoc = Nothing
            End If

        End If
        Exit Sub
ErrLabel:
        ' The handler always shows and logs the error, but it deletes the file only when a new
        ' grouped file was being written.
        MessageBox.Show(Err.Description)
        StoreError("<WriteXMLPhoneBook> " & Err.Description)
        If objOpenWriter IsNot Nothing Then
            objOpenWriter.Close()
            My.Computer.FileSystem.DeleteFile(strPath)
        End If
    End Sub
    ''' <summary>
    ''' Recomputes the counters affected by the contact in str: its subgroup, its group, or
    ''' FreeContacts, and then AllCounter.
    ''' </summary>
    Public Sub CountPhoneBook(ByVal str As String, ByVal strpath As String)
        Dim strLine As Object
        Dim lngMySearch As Long
        Dim xmldoc As New XmlDocument
        Dim objelement As XmlElement
        Dim lngCounter As Long
        Dim lngAllCounter As Long

        strLine = Split(str, globalSeparator)

        ' Load runs before On Error is set, so a missing or malformed file raises the error to the
        ' caller instead of reaching ErrLabel.
        xmldoc.Load(strpath)
        On Error GoTo ErrLabel

        'load previous counter
        If str <> "" Then
            ' For a free contact, the counter is the child count of FreeContacts minus one for the
            ' counter element; for example, the counter plus three contacts gives 4 - 1 = 3.
            If strLine(12) = "NO" Then
                'if undesired contact is free 
                xmldoc.DocumentElement.Item("FreeContacts").Item("FreeContactsCounter").SetAttribute("Value", xmldoc.DocumentElement.Item("FreeContacts").ChildNodes.Count - 1)
            Else
                ' When boolcountphonebookafterdeletesubgrp is set, the subgroup count is skipped
                ' and only the group and overall totals are recomputed.
                If Not boolcountphonebookafterdeletesubgrp Then
                    ' The subgroup counter works the same way: its children are its counter plus
                    ' one Contact for each contact, so the count minus one is the number of
                    ' contacts.
                    xmldoc.DocumentElement.Item("Groups").Item(CStr(strLine(12))).Item(CStr(strLine(13))).Item(CStr(strLine(13) & "Counter")).SetAttribute("Value", xmldoc.DocumentElement.Item("Groups").Item(CStr(strLine(12))).Item(CStr(strLine(13))).ChildNodes.Count - 1)

                End If
                ' Group totals are built from the subgroup counters. The group's own counter has
                ' no children and is skipped, and so is any subgroup whose counter has no Value
                ' yet.
                For Each objelement In xmldoc.DocumentElement.Item("Groups").Item(CStr(strLine(12))) 'all subgroups in a group
                    If objelement.HasChildNodes Then

                        If objelement.FirstChild.Attributes.Count <> 0 Then


                            ' With Option Strict Off, the attribute string is converted to a
                            ' number for the addition; a non-numeric value raises an error and the
                            ' method jumps to ErrLabel.
                            lngCounter = objelement.FirstChild.Attributes(0).Value + lngCounter
                        End If
                    End If
                Next
                ' For example, subgroups with counters 2 and 5 set the group counter to 7.
                xmldoc.DocumentElement.Item("Groups").Item(CStr(strLine(12))).Item(CStr(strLine(12) & "Counter")).SetAttribute("Value", lngCounter)
            End If

            ' A missing FreeContactsCounter Value counts as 0 when it is converted to Long here.
            lngMySearch = Val(xmldoc.DocumentElement.Item("FreeContacts").Item("FreeContactsCounter").GetAttribute("Value"))
            ' Each group's first child is its counter, so this loop adds up the group totals that
            ' have been set.
            For Each objelement In xmldoc.DocumentElement.Item("Groups")

                If objelement.HasChildNodes Then

                    If objelement.FirstChild.Attributes.Count <> 0 Then


                        lngAllCounter = objelement.FirstChild.Attributes(0).Value + lngAllCounter
                    End If
                End If
            Next

            ' For example, 3 free contacts plus group totals of 7 and 4 set AllCounter to 14.
            xmldoc.DocumentElement.Item("AllCounter").SetAttribute("Value", lngMySearch + lngAllCounter)
            xmldoc.Save(strpath)
        End If
        ' Save is the last step inside the If, so an error before it leaves the file unchanged.
        xmldoc = Nothing
        Exit Sub
' Errors are shown and logged, and the file is neither deleted nor saved.
ErrLabel:
        MessageBox.Show(Err.Description)
        StoreError("<CountPhoneBook> " & Err.Description)


    End Sub


End Module
