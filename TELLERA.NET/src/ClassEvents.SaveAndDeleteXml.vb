Imports System.Xml
Imports System.IO.File
Imports System.IO
Partial Public Class ClassEvents

    Public Sub SaveXMLMessage(ByVal str As String, ByVal strPath As String)
        Dim Idnum As Integer
        ' The input holds the message fields joined by globalSeparator. A new file reads indexes 0
        ' to 14, and an append reads 0 to 15, so a shorter record raises an error that the handler
        ' catches.
        Dim splitmsg = Split(str, globalSeparator)
        On Error GoTo ern
        ' An empty input writes nothing and leaves any existing file untouched.
        If str <> "" Then
            ' A missing file is created holding just this one message. Later calls load it and
            ' append to it.
            If Not My.Computer.FileSystem.FileExists(strPath) Then

                Dim Writer As XmlWriter
                Dim settings As New XmlWriterSettings()
                settings.Indent = True
                settings.NewLineOnAttributes = True

                Writer = XmlWriter.Create(strPath, settings)

                Writer.WriteStartDocument()
                Writer.WriteStartElement("Sms")
                Writer.WriteStartElement("Counter")
                Writer.WriteStartAttribute("Value")
                Writer.WriteValue(strId)
                Writer.WriteEndAttribute()
                Writer.WriteEndElement()

                Writer.WriteStartElement("Messages")
                Writer.WriteStartElement("Message")
                Writer.WriteStartAttribute("ID")
                Writer.WriteValue(splitmsg(0))
                Writer.WriteEndAttribute()
                Writer.WriteStartAttribute("MessageID")
                Writer.WriteValue(splitmsg(10))
                Writer.WriteEndAttribute()
                Writer.WriteStartAttribute("Time")
                Writer.WriteValue(FormatDateTime(TimeOfDay, DateFormat.LongTime))
                Writer.WriteEndAttribute()

                Writer.WriteStartAttribute("Mobile")
                Writer.WriteValue(splitmsg(2))
                Writer.WriteEndAttribute()

                Writer.WriteStartAttribute("Units")
                Writer.WriteValue(splitmsg(3))
                Writer.WriteEndAttribute()

                Writer.WriteStartAttribute("Notify")
                Writer.WriteValue(splitmsg(4))
                Writer.WriteEndAttribute()

                Writer.WriteStartAttribute("SenderID")
                Writer.WriteValue(splitmsg(5))
                Writer.WriteEndAttribute()

                Writer.WriteStartAttribute("SmsType")
                Writer.WriteValue(splitmsg(6))
                Writer.WriteEndAttribute()

                Writer.WriteStartAttribute("Message")
                ' The link placeholder is replaced only when StrSiteBuilder holds a value.
                ' Otherwise the text is stored with the placeholder in place.
                If splitmsg(7).ToString.Contains("[[[link goes here.]]]") And StrSiteBuilder <> "" Then
                    Writer.WriteValue(splitmsg(7).replace("[[[link goes here.]]]", StrSiteBuilder))
                Else
                    Writer.WriteValue(splitmsg(7))
                End If
                Writer.WriteEndAttribute()

                Writer.WriteStartAttribute("ScheduleDate")
                Writer.WriteValue(splitmsg(8))
                Writer.WriteEndAttribute()

                Writer.WriteStartAttribute("UniCodee")
                If splitmsg(9).ToString.Contains("[[[link goes here.]]]") And StrSiteBuilder <> "" Then
                    Writer.WriteValue(splitmsg(9).replace("[[[link goes here.]]]", StrSiteBuilder))
                Else
                    Writer.WriteValue(splitmsg(9))
                End If
                Writer.WriteEndAttribute()
                ' In a new file a failed submission is recorded as NotSent, and otherwise field 11
                ' is stored as given. Appended entries store "Sent" instead.
                If boolSubmissionFailed Then
                    Writer.WriteStartAttribute("Personalize")
                    Writer.WriteValue("NotSent")
                    Writer.WriteEndAttribute()

                ElseIf boolSubmissionFailed = False Then


                    Writer.WriteStartAttribute("Personalize")
                    Writer.WriteValue(splitmsg(11))
                    Writer.WriteEndAttribute()
                End If
                Writer.WriteStartAttribute("CampaignID")
                Writer.WriteValue(splitmsg(13))
                Writer.WriteEndAttribute()

                Writer.WriteStartAttribute("MobileCount")
                Writer.WriteValue(splitmsg(14))
                Writer.WriteEndAttribute()

                Writer.WriteStartAttribute("MobileDelivery")
                Writer.WriteValue("-")
                Writer.WriteEndAttribute()

                Writer.WriteEndElement() 'Message
                Writer.WriteEndElement() 'Messages
                Writer.WriteEndDocument()

                Writer.Flush()
                Writer.Close()
                ' The failure flag is cleared once recorded, so it marks only this message.
                boolSubmissionFailed = False

            Else
                Dim xmlDoc As New XmlDocument()
                xmlDoc.Load(strPath)

                Dim msgElement As XmlElement = _
                            xmlDoc.CreateElement("Message")

                If boolSendfromOutbox Then
                    Dim xmllastchild As XmlElement = _
                           xmlDoc.DocumentElement.LastChild

                    ' When sending from the outbox and the root's last child is not Messages,
                    ' Idnum stays 0.
                    If xmllastchild.LocalName = "Messages" Then
                        If xmllastchild.HasChildNodes = False Then
                            Idnum = 1
                        Else
                            ' The next ID is one past the last stored message's ID, so a last ID
                            ' of 41 gives 42, and an empty Messages gives 1. A non-numeric ID
                            ' makes CInt fail and sends control to the error handler.
                            Dim lastId As Integer = CInt(xmllastchild.LastChild.Attributes("ID").Value)
                            Idnum = lastId + 1
                        End If
                    End If
                    msgElement.SetAttribute("ID", Idnum)
                Else
                    msgElement.SetAttribute("ID", (splitmsg(0)))
                End If

                msgElement.SetAttribute("MessageID", splitmsg(10))
                ' Appended entries prefix the short date, while a new file's first entry holds
                ' only the time of day.
                msgElement.SetAttribute("Time", FormatDateTime(Now.Date, DateFormat.ShortDate) & " " & FormatDateTime(TimeOfDay, DateFormat.LongTime))
                msgElement.SetAttribute("Mobile", splitmsg(2))

                msgElement.SetAttribute("Units", splitmsg(3))

                msgElement.SetAttribute("Notify", splitmsg(4))

                msgElement.SetAttribute("SenderID", splitmsg(5))


                msgElement.SetAttribute("SmsType", splitmsg(6))

                If splitmsg(7).ToString.Contains("[[[link goes here.]]]") And StrSiteBuilder <> "" Then
                    msgElement.SetAttribute("Message", splitmsg(7).replace("[[[link goes here.]]]", StrSiteBuilder))
                Else
                    msgElement.SetAttribute("Message", splitmsg(7))
                End If

                msgElement.SetAttribute("ScheduleDate", splitmsg(8))

                If splitmsg(9).ToString.Contains("[[[link goes here.]]]") And StrSiteBuilder <> "" Then
                    msgElement.SetAttribute("UniCodee", splitmsg(9).replace("[[[link goes here.]]]", StrSiteBuilder))
                Else
                    msgElement.SetAttribute("UniCodee", splitmsg(9))
                End If

                If boolSubmissionFailed Then
                    msgElement.SetAttribute("Personalize", "NotSent")
                    ' The failure flag is cleared once recorded, so the next appended message
                    ' reports Sent unless it is set again.
                    boolSubmissionFailed = False
                ElseIf boolSubmissionFailed = False Then
                    msgElement.SetAttribute("Personalize", "Sent")
                End If

                msgElement.SetAttribute("CampaignID", splitmsg(13))


                msgElement.SetAttribute("MobileCount", splitmsg(14))


                msgElement.SetAttribute("MobileDelivery", splitmsg(15))
                ' New messages are appended to the root's last child, so Messages must stay the
                ' last element under the root. The new-file branch writes Counter first and
                ' Messages last to keep that layout.
                xmlDoc.DocumentElement.LastChild.AppendChild(msgElement)

                Dim Ens As System.Collections.IEnumerator =
                          xmlDoc.DocumentElement.GetEnumerator()

                While Ens.MoveNext()
                    Dim element As XmlElement = Ens.Current

                    If element.LocalName = "Counter" Then
                        ' Counter is set to the number of children under Messages after the
                        ' append, e.g. 5 stored plus this one gives 6. The file is saved only when
                        ' a Counter element exists among the root's children.
                        element.SetAttribute("Value", msgElement.ParentNode.ChildNodes.Count)
                        xmlDoc.Save(strPath)
                        Exit While
                    End If
                End While
                xmlDoc = Nothing

            End If
        End If
        Exit Sub
' Any failure is shown to the user and logged with the method name. The exception is not passed to
' the caller.
ern:
        MessageBox.Show(Err.Description)
        StoreError("<SaveXMLMessage> " & Err.Description)
    End Sub

    Public Sub WriteXMLQuickExclude(ByVal path As String)
        On Error GoTo ern
        Dim settings As New XmlWriterSettings()
        settings.Indent = True
        settings.NewLineOnAttributes = True

        ' XmlWriter.Create replaces any existing file at path, so calling this on an existing list
        ' file discards its contacts.
        Dim writer As XmlWriter = XmlWriter.Create(path, settings)

        writer.WriteStartDocument()
        writer.WriteStartElement("List")
        writer.WriteStartElement("QuickList")
        ' Each counter is written first in its list with an empty Value. AddXMLContactQuickExclude
        ' relies on that position.
        writer.WriteStartElement("QuickListCounter")
        writer.WriteStartAttribute("Value")

        writer.WriteEndAttribute()
        writer.WriteEndElement() 'QuickListCounter

        writer.WriteEndElement() ' QuickList


        writer.WriteStartElement("ExcludeList")
        writer.WriteStartElement("ExcludeListCounter")
        writer.WriteStartAttribute("Value")

        writer.WriteEndAttribute()
        writer.WriteEndElement() 'ExcludeListCounter

        writer.WriteEndElement() 'ExcludeList
        writer.WriteEndElement() 'List


        writer.WriteEndDocument()
        writer.Flush()
        writer.Close()
        Exit Sub
ern:
        MessageBox.Show(Err.Description)
        StoreError("<WriteXMLQuickExclude> " & Err.Description)
    End Sub


    Public Sub WriteXMLTemplate(ByVal path As String)
        On Error GoTo ern
        Dim settings As New XmlWriterSettings()
        settings.Indent = True
        settings.NewLineOnAttributes = True

        ' XmlWriter.Create replaces any existing file at path, leaving an empty Template root.
        Dim writer As XmlWriter = XmlWriter.Create(path, settings)

        writer.WriteStartDocument()
        writer.WriteStartElement("Template")


        writer.WriteEndElement() 'Template
        writer.WriteEndDocument()
        writer.Flush()
        writer.Close()
        Exit Sub
ern:
        MessageBox.Show(Err.Description)
        StoreError("<WriteXMLTemplate> " & Err.Description)
    End Sub

    ''' <summary>
    ''' There is no error handler here, so a missing or malformed file raises to the caller. The
    ''' DefaultCountry text is split on spaces and the second word is returned, so "Country 91"
    ''' gives "91". With no DefaultCountry element the result is an empty string.
    ''' </summary>
    Public Function getInternationalcode(ByVal strpath As String) As String
        Dim xmlDoc As New XmlDocument()
        Dim defaultcountry As String = Nothing
        Dim splitdcountry
        xmlDoc.Load(strpath)
        Dim Ens As System.Collections.IEnumerator =
                         xmlDoc.DocumentElement.GetEnumerator()
        While Ens.MoveNext()
            Dim element As XmlElement = Ens.Current

            If element.LocalName = "DefaultCountry" Then
                defaultcountry = element.InnerText
                Exit While
            End If
        End While
        If defaultcountry <> "" Then
            splitdcountry = Split(defaultcountry, " ")
            getInternationalcode = splitdcountry(1)
        Else
            getInternationalcode = ""
        End If
        Return getInternationalcode
    End Function

    Public Sub WriteXMLDesign(ByVal path As String)
        On Error GoTo ern
        Dim settings As New XmlWriterSettings()
        settings.Indent = True
        settings.NewLineOnAttributes = True

        ' XmlWriter.Create replaces any existing file at path, leaving an empty Design root.
        Dim writer As XmlWriter = XmlWriter.Create(path, settings)

        writer.WriteStartDocument()
        writer.WriteStartElement("Design")


        writer.WriteEndElement() 'Design
        writer.WriteEndDocument()
        writer.Flush()
        writer.Close()
        Exit Sub
ern:
        MessageBox.Show(Err.Description)
        StoreError("<WriteXMLDesign> " & Err.Description)
    End Sub


    Public Sub AddXMLContactQuickExclude(ByVal path As String, _
                                   ByVal mob As String, _
                                   ByVal FN As String, _
                                   ByVal LN As String, _
                                    ByVal SendID As String, ByVal ele As String)

        On Error GoTo ern

        Dim xmlDoc As New XmlDocument()
        xmlDoc.Load(path)

        Dim contactElement As XmlElement = _
                    xmlDoc.CreateElement("Contact")


        contactElement.SetAttribute("Mobile", mob)
        contactElement.SetAttribute("FN", FN)
        contactElement.SetAttribute("LN", LN)
        contactElement.SetAttribute("SenderID", SendID)
        

        ' Any value other than "QuickList" adds the contact to ExcludeList.
        If ele = "QuickList" Then


            xmlDoc.DocumentElement("QuickList").AppendChild(contactElement)

            Dim Ens As System.Collections.IEnumerator =
                          xmlDoc.DocumentElement("QuickList").GetEnumerator()

            While Ens.MoveNext()
                Dim element As XmlElement = Ens.Current

                If element.LocalName = "QuickListCounter" Then
                    ' The loop stops after the first child, so the counter must be the first child
                    ' of its list, as WriteXMLQuickExclude creates it. Subtracting one leaves out
                    ' the counter itself: the counter plus three contacts gives 3.
                    element.SetAttribute("Value", element.ParentNode.ChildNodes.Count - 1)

                End If
                Exit While
            End While

        Else
            xmlDoc.DocumentElement("ExcludeList").AppendChild(contactElement)

            Dim Ens As System.Collections.IEnumerator =
                          xmlDoc.DocumentElement("ExcludeList").GetEnumerator()

            While Ens.MoveNext()
                Dim element As XmlElement = Ens.Current

                If element.LocalName = "ExcludeListCounter" Then
                    element.SetAttribute("Value", element.ParentNode.ChildNodes.Count - 1)

                End If
                Exit While
            End While

        End If

        xmlDoc.Save(path)
        xmlDoc = Nothing
        Exit Sub
ern:
        MessageBox.Show(Err.Description)
        StoreError("<AddXMLContactQuickExclude> " & Err.Description)
    End Sub


    Public Function GetFileContents(ByVal FullPath As String, _
                           Optional ByRef ErrInfo As String = "") As String
        On Error GoTo ern
        Dim strContents As String
        Dim objReader As New StreamReader(FullPath)
        strContents = objReader.ReadToEnd()


        ' An empty file returns an empty string, just as a read failure does, so callers cannot
        ' tell the two apart.
        If strContents <> "" Then

            objReader.Close()
            Return strContents
        Else
            Return ""
        End If
' On failure the caller receives an empty string.
ern:
        MessageBox.Show(Err.Description)
        StoreError("<GetFileContents> " & Err.Description)
        Return ""
    End Function

    Public Function SaveTextToFile(ByVal strData As String, _
                               ByVal FullPath As String, _
                              Optional ByVal ErrInfo As String = "") _
                               As Boolean
        Dim bAns As Boolean = False
        Dim objReader As StreamWriter
        On Error GoTo ern
        ' StreamWriter replaces the whole file. The result is True only after the write and close
        ' succeed, and after an error the function returns False.
        objReader = New StreamWriter(FullPath)
        objReader.Write(strData)
        objReader.Close()
        bAns = True
        SaveTextToFile = bAns
        Exit Function
ern:
        MessageBox.Show(Err.Description)
        StoreError("<SaveTextToFile> " & Err.Description)
    End Function


    Public Sub DeleteXMLNode(ByVal path As String, ByVal id As Integer)
        On Error GoTo ern
        If path Is Nothing Then
            ' This throw is handled by the On Error handler below, so callers see the message box
            ' rather than the exception.
            Throw New ArgumentNullException("path cannot be null.")
        End If

        Dim xmlDoc As New XmlDocument()
        xmlDoc.Load(path)

        Dim Ens As System.Collections.IEnumerator =
                   xmlDoc.DocumentElement.GetEnumerator()

        While Ens.MoveNext()
            Dim element As XmlElement = Ens.Current

            Dim attributeNode As XmlNode

            If element.LocalName = "Messages" Then

                Dim cs As System.Collections.IEnumerator = _
                                      element.GetEnumerator()


                While cs.MoveNext()
                    attributeNode = cs.Current()
                    ' The stored ID text is compared with the numeric id after Visual Basic's
                    ' implicit conversion, so the comparison is numeric.
                    If attributeNode.Attributes("ID").Value = id Then
                        element.RemoveChild(attributeNode)
                    End If
                End While

                Dim es As System.Collections.IEnumerator =
                       xmlDoc.DocumentElement.GetEnumerator()

                While es.MoveNext()
                    Dim el As XmlElement = es.Current

                    If el.LocalName = "Counter" Then
                        ' Counter is reset to the remaining message count, e.g. 6 stored minus one
                        ' removed gives 5. The file is saved only when a Counter element exists.
                        el.SetAttribute("Value", element.ChildNodes.Count)
                        xmlDoc.Save(path)
                        Exit While
                    End If
                End While
            End If
        End While

        xmlDoc = Nothing
        Exit Sub
ern:
        MessageBox.Show(Err.Description)
        StoreError("< DeleteXMLNode> " & Err.Description)
    End Sub

    Public Sub DeleteXMLContacts(ByVal path As String, ByVal Groups As String, ByVal mobile As String, ByVal firstname As String, Optional ByVal grp As String = "", Optional ByVal subgrp As String = "")
        Dim xmlDoc As New XmlDocument()
        ' Load runs before On Error, so a missing or malformed file raises to the caller instead
        ' of reaching the handler.
        xmlDoc.Load(path)
        On Error GoTo ern
        ' With no group given, contacts are searched directly under the Groups element. Otherwise
        ' the search runs under the element named by Groups, then grp, then subgrp.
        If grp = "" And subgrp = "" Then
            Dim Ens As System.Collections.IEnumerator =
                       xmlDoc.DocumentElement("Groups").GetEnumerator()

            While Ens.MoveNext()
                Dim element As XmlElement = Ens.Current

                ' A contact matches only when both Mobile and FN equal the given values.
                If element.GetAttribute("Mobile").ToString = mobile And element.GetAttribute("FN").ToString = firstname Then
                    element.ParentNode.RemoveChild(element)

                End If
            End While
        Else


            Dim Ens As System.Collections.IEnumerator =
                    xmlDoc.DocumentElement(Groups)(grp)(subgrp).GetEnumerator()

            While Ens.MoveNext()
                Dim element As XmlElement = Ens.Current

                ' As above, both Mobile and FN must match for the contact to be removed.
                If element.GetAttribute("Mobile").ToString = mobile And element.GetAttribute("FN").ToString = firstname Then
                    element.ParentNode.RemoveChild(element)

                End If
            End While
        End If
        xmlDoc.Save(path)
        xmlDoc = Nothing
        Exit Sub
ern:
        MessageBox.Show(Err.Description)
        StoreError("<DeleteXMLContacts> " & Err.Description)
    End Sub


    Public Sub DeleteXMLElementGroup(ByVal path As String, ByVal ele As String)
        On Error GoTo ern

        Dim xmlDoc As New XmlDocument()
        xmlDoc.Load(path)

        Dim Ens As System.Collections.IEnumerator =
                      xmlDoc.DocumentElement.GetEnumerator()
        While Ens.MoveNext()
            Dim element As XmlElement = Ens.Current
            If element.LocalName = "Groups" Then
                ' If Groups has no child named ele, RemoveChild fails and the handler runs, so the
                ' file is not saved.
                element.RemoveChild(xmlDoc.DocumentElement("Groups")(ele))

            End If
        End While
        xmlDoc.Save(path)
        xmlDoc = Nothing
        Exit Sub
ern:
        MessageBox.Show(Err.Description)
        StoreError("<DeleteXMLElementGroup> " & Err.Description)
    End Sub

    Public Sub DeleteXMLElementSubGroup(ByVal path As String, ByVal elegroup As String, ByVal elesub As String)
        On Error GoTo ern
        Dim xmlDoc As New XmlDocument()
        xmlDoc.Load(path)

        Dim Ens As System.Collections.IEnumerator =
                      xmlDoc.DocumentElement("Groups").GetEnumerator()
        While Ens.MoveNext()
            Dim element As XmlElement = Ens.Current
            If element.LocalName = elegroup Then
                ' If the group has no child named elesub, RemoveChild fails and the handler runs,
                ' so the file is not saved.
                element.RemoveChild(xmlDoc.DocumentElement("Groups")(elegroup)(elesub))

            End If
        End While
        xmlDoc.Save(path)
        xmlDoc = Nothing
        Exit Sub
ern:
        MessageBox.Show(Err.Description)
        StoreError("<DeleteXMLElementSubGroup> " & Err.Description)
    End Sub
End Class
