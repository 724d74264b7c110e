' Edits XML files on disk and builds or decodes hex text for messages that are split into numbered
' parts. Each XML method loads the file from its path, changes it and saves it straight back, so
' no document state is kept between calls. They do share class-level values that callers must set
' first: the group flags boolSubadd and boolSubaddCounter, Countergroupnode,
' strPhoneBookPathTemp3, globalSeparator and boolduplicate. GetLongMessage and GetLongArabic cut a
' message into fixed-size parts and prefix each with the header string plus a part count and a
' part number; GetLongArabic uses GetUnicode, and DecodeLongAr reverses that form through
' DecodeUnicode.
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml
Imports Commons.Crypt
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinTree
Imports System.Xml.Linq
Partial Public Class ClassEvents

    ''' <summary>
    ''' Adds an empty element named ele under the Groups element, choosing the parent from the class
    ''' flags and the element's name. Any failure, such as a missing parent, goes to the handler at
    ''' the end, which shows the message and logs it; the file is left unsaved in that case.
    ''' </summary>
    Public Sub AddXMLElementGroup(ByVal path As String, ByVal ele As String, Optional strgroup As String = "", Optional ByVal strsub As String = "")
        On Error GoTo Err_Renamed
        Dim XmlDoc As XmlDocument
        XmlDoc = New XmlDocument()
        XmlDoc.Load(path)
        Dim node As XmlElement
        node = XmlDoc.CreateElement(ele)

        ' A name containing "Counter" goes under the group held in Countergroupnode, but only
        ' while boolSubaddCounter is False. A counter name with that flag set falls through to the
        ' checks below.
        If (InStr(1, ele, "Counter") <> 0 And boolSubaddCounter = False) Then '<Counter2>
            XmlDoc.DocumentElement.Item("Groups").Item(Countergroupnode).AppendChild(node)
        Else
            ' boolSubadd is tested before boolSubaddCounter, so if both are True the element goes
            ' directly under strgroup, not under strsub.
            If boolSubadd = True Then
                XmlDoc.DocumentElement.Item("Groups").Item(strgroup).AppendChild(node)
            Else
                If boolSubaddCounter = True Then
                    XmlDoc.DocumentElement.Item("Groups").Item(strgroup).Item(strsub).AppendChild(node)
                Else
                    ' A name ending in "8" is appended after all existing children of Groups.
                    If ele.EndsWith("8") Then
                        XmlDoc.DocumentElement.Item("Groups").AppendChild(node)
                    Else
                        ' The next sibling's name comes from the last character plus one, so
                        ' "Group3" is inserted before "Group4". If "Group4" does not exist, Item
                        ' returns Nothing and InsertBefore adds the node at the end. A last
                        ' character that is not a digit makes CType fail and jumps to the handler.
                        Dim nextEle As String = "Group" + (CType(ele.Substring(ele.Length - 1, 1), Integer) + 1).ToString
                        XmlDoc.DocumentElement.Item("Groups").InsertBefore(node, XmlDoc.DocumentElement.Item("Groups").Item(nextEle))
                    End If
                End If
            End If
        End If
        XmlDoc.Save(path)
        XmlDoc = Nothing
        Exit Sub
Err_Renamed:
        MessageBox.Show(Err.Description)

        StoreError("<AddXMLElementGroup> " + Err.Description)
    End Sub

    ''' <summary>
    ''' Makes sure the root has a child named label, then adds an empty ele under it. Neither
    ''' element is added twice: an existing one with the same local name is reused or left alone.
    ''' </summary>
    Public Sub AddXMLElement(ByVal path As String, ByVal ele As String, ByVal label As String)
        On Error GoTo Err_Renamed
        Dim XmlDoc As XmlDocument
        XmlDoc = New XmlDocument()
        XmlDoc.Load(path)
        Dim node As XmlElement
        node = XmlDoc.CreateElement(label)
        Dim item As XmlElement
        ' When label already exists, the GoTo skips the append and the first save.
        For Each item In XmlDoc.DocumentElement
            If item.LocalName = label Then
                GoTo LoadForm
            End If
        Next
        XmlDoc.DocumentElement.AppendChild(node)
        XmlDoc.Save(path)
        XmlDoc = Nothing

' The file is loaded again because the first document was dropped after saving. This copy sees the
' label element whether it was just added or already there.
LoadForm:
        Dim doc As XmlDocument = New XmlDocument()
        doc.Load(path)
        Dim ele1 As XmlElement = doc.CreateElement(ele)
        Dim x As XmlElement
        For Each x In doc.DocumentElement.Item(label)
            If x.LocalName = ele Then
                Exit Sub
            End If
        Next
        doc.DocumentElement.Item(label).AppendChild(ele1)
        doc.Save(path)
        doc = Nothing

        Exit Sub
Err_Renamed:
        MessageBox.Show(Err.Description)

        StoreError("<AddXMLElement> " + Err.Description)
    End Sub

    ''' <summary>
    ''' Works on the raw file text, not on parsed XML. Every occurrence of ele1 anywhere in the file
    ''' becomes ele, including attribute values and inner text, not only tag names.
    ''' </summary>
    Public Sub RenamegroupXMLElement(ByVal path As String, ByVal ele As String, ByVal ele1 As String)
        On Error GoTo Err_Renamed
        Dim s As String = GetFileContents(path, "")
        ' The argument order is Replace(text, find, replacement), so ele1 is the old name and ele
        ' the new one.
        s = Replace(s, ele1, ele)
        Dim writer As New StreamWriter(path)
        writer.Write(s)
        writer.Close()
        Exit Sub
Err_Renamed:
        MessageBox.Show(Err.Description)

        StoreError("<RenameXMLElement> " + Err.Description)
    End Sub

    ''' <summary>
    ''' Renames an element line by line. Output goes to the temporary file at strPhoneBookPathTemp3,
    ''' which then replaces the file at path.
    ''' </summary>
    Public Sub RenameXMLElement(ByVal path As String, ByVal ele As String, ByVal ele1 As String)

        Dim strLine As String = ""
        On Error GoTo Err_Renamed
        Dim objReaderPBTemp3 As New StreamReader(path)
        Dim objWriterPBTemp3 As New IO.StreamWriter(strPhoneBookPathTemp3, False)
        strLine = objReaderPBTemp3.ReadLine()
        Do Until strLine Is Nothing

            ' A line matches only when its trimmed text is exactly the open or close tag. Tags
            ' with attributes, self-closing tags, and tags sharing a line with other content are
            ' copied unchanged. Rewritten lines lose their leading indentation.
            If Trim(strLine) = "<" + ele1 + ">" Then
                objWriterPBTemp3.WriteLine("<" + ele + ">")
            ElseIf Trim(strLine) = "</" + ele1 + ">" Then
                objWriterPBTemp3.WriteLine("</" + ele + ">")
            Else
                objWriterPBTemp3.WriteLine(strLine)
            End If

            strLine = objReaderPBTemp3.ReadLine()
        Loop
        objReaderPBTemp3.Close()
        objWriterPBTemp3.Close()

        ' The original file is deleted and the temporary file renamed into its place only when
        ' both files exist. Otherwise the temporary file stays where it is.
        If My.Computer.FileSystem.FileExists(path) And My.Computer.FileSystem.FileExists(strPhoneBookPathTemp3) Then
            FileSystem.Kill(path)
            FileSystem.Rename(strPhoneBookPathTemp3, path)
        End If

        Exit Sub
Err_Renamed:
        MessageBox.Show(Err.Description)

        StoreError("<RenameXMLElement> " + Err.Description)

    End Sub

    ''' <summary>
    ''' Adds one Contact element built from a separator-joined record. It skips the add and sets
    ''' boolduplicate when a contact with the same mobile number already exists.
    ''' </summary>
    Public Sub AddXMLContact(ByVal path As String, ByVal str As String)
        Try


            Dim XmlDoc As XmlDocument
            XmlDoc = New XmlDocument()
            XmlDoc.Load(path)


            Dim strarr As Object

            ' The fields are read by fixed position: 0 first name, 1 last name, 2 mobile, 3 email,
            ' 4 country, 5 DoB, 6 gender, 7 title, 8 business phone, 9 company, 10 address, 11
            ' fax, 12 group, 13 subgroup. A record with fewer than 14 fields raises an index error
            ' that the Catch shows and logs.
            strarr = Split(str, globalSeparator)


            Dim xd As XDocument = XDocument.Load(path)
            ' The file is also loaded as an XDocument for this lookup only; the edit and the save
            ' use XmlDoc. A match means a Contact whose text equals field 2, the same value set as
            ' InnerText below.
            Dim xelements As IEnumerable(Of XElement) =
                From xe As XElement In xd.Descendants.Elements("Contact")
                Where xe.Value = strarr(2)
                Select xe
            Dim xec As Integer = xelements.ToList.Count()

            If xec = 0 Then


                Dim node As XmlElement
                node = XmlDoc.CreateElement("Contact")


                ' A field still holding its placeholder label, such as "First Name", is stored as
                ' an empty attribute rather than as the label text.
                If strarr(0) <> "First Name" Then
                    node.SetAttribute("FN", strarr(0))
                Else
                    node.SetAttribute("FN", "")
                End If



                If strarr(1) <> "Last Name" Then
                    node.SetAttribute("LN", strarr(1))
                Else
                    node.SetAttribute("LN", "")
                End If

                If strarr(2) <> "Mobile Number" Then
                    node.SetAttribute("Mobile", strarr(2))
                Else
                    node.SetAttribute("Mobile", "")
                End If

                If strarr(3) <> "Email" Then
                    node.SetAttribute("Email", strarr(3))
                Else
                    node.SetAttribute("Email", "")
                End If

                If strarr(4) <> "Country" Then
                    node.SetAttribute("Country", strarr(4))
                Else
                    node.SetAttribute("Country", "")
                End If
                If strarr(5) <> "DoB" Then
                    node.SetAttribute("DoB", strarr(5))
                Else
                    node.SetAttribute("DoB", "")
                End If

                If strarr(6) <> "Gender" Then
                    node.SetAttribute("Gender", strarr(6))
                Else
                    node.SetAttribute("Gender", "")
                End If
                If strarr(7) <> "Title" Then
                    node.SetAttribute("Title", strarr(7))
                Else
                    node.SetAttribute("Title", "")
                End If
                If strarr(8) <> "Business Phone" Then
                    node.SetAttribute("BusinessPhone", strarr(8))
                Else
                    node.SetAttribute("BusinessPhone", "")
                End If
                If strarr(9) <> "Company" Then
                    node.SetAttribute("Company", strarr(9))
                Else
                    node.SetAttribute("Company", "")
                End If
                If strarr(10) <> "Address" Then
                    node.SetAttribute("Address", strarr(10))
                Else
                    node.SetAttribute("Address", "")
                End If
                If strarr(11) <> "Fax" Then
                    node.SetAttribute("Fax", strarr(11))
                Else
                    node.SetAttribute("Fax", "")
                End If
                ' Unlike the fields above, a placeholder group or subgroup leaves the attribute
                ' out entirely instead of setting it empty.
                If strarr(12) <> "InGroup" Then
                    node.SetAttribute("InGroup", strarr(12))
                End If

                If strarr(13) <> "InSubGroup" Then
                    node.SetAttribute("InSubGroup", strarr(13))
                End If

                node.InnerText = strarr(2)
                ' Group "NO" places the contact under FreeContacts. Any other value must name an
                ' existing group and subgroup under Groups, or the append fails into the Catch.
                If strarr(12) = "NO" Then
                    XmlDoc.DocumentElement.Item("FreeContacts").AppendChild(node)
                Else
                    XmlDoc.DocumentElement.Item("Groups").Item(strarr(12)).Item(strarr(13)).AppendChild(node)
                End If


                XmlDoc.Save(path)

            Else
                ' Only set to True here; clearing it before the next call is left to the caller.
                boolduplicate = True
            End If

        Catch

            MessageBox.Show(Err.Description)

            StoreError("<AddXMLContact> " + Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' Splits the message into parts of 153 characters and writes each character as two hex digits
    ''' from Asc. It returns all parts joined into one string.
    ''' </summary>
    Public Function GetLongMessage(ByVal strMessage As String) As String

        Dim strMess As String
        Dim strUDH As String = "050003C8"
        Dim strLN As String
        Dim strASC As String
        Dim strCountMessPart As String = Nothing
        Dim strHexPart01 As String = ""
        Dim strHexPart02 As String = ""
        Dim strHexPart03 As String = ""
        Dim strHexPart04 As String = ""
        Dim strHexPart05 As String = ""
        Dim strHexPart06 As String = ""
        Dim stri As String = ""
        On Error GoTo Err_Renamed

        Dim count As Long

        ' Holds the total part count, for example Ceiling(200 / 153) = 2. It is written into every
        ' part header after a "0", so 2 appears as "02".
        strCountMessPart = Math.Ceiling(Len(strMessage) / 153)

        ' Part 1 is built only when the text has at least 153 characters. A shorter message
        ' produces no parts and returns an empty string.
        If Len(strMessage) >= 153 Then
            For count = 1 To 153
                stri = Mid(strMessage, count, 1)

                ' Each code is padded to two hex digits: a line feed (10) gives "A", which becomes
                ' "0A", and 'A' (65) gives "41".
                strASC = Asc(stri)
                strLN = Hex(strASC)

                If Len(strLN) < 2 Then
                    strLN = "0" + strLN
                End If

                strHexPart01 += strLN
            Next
            ' Only the first part gets the "000040" prefix. Each part then carries the header
            ' string, the zero-padded count and its own two-digit part number, so a 200-character
            ' message yields "...0201" followed by 153 bytes of hex, then "...0202" followed by
            ' 47.
            strHexPart01 = "000040" + strUDH + "0" + strCountMessPart + "01" + strHexPart01
        End If

        Dim Count1 As Long
        ' Part 2 covers characters 154 to 306, or up to the end if the text is shorter. Parts 3 to
        ' 5 follow the same pattern in steps of 153.
        If Len(strMessage) > 153 Then
            If Len(strMessage) >= 306 Then
                Count1 = 306
            Else
                Count1 = Len(strMessage)
            End If

            For count = 154 To Count1
                stri = Mid(strMessage, count, 1)

                strASC = Asc(stri)
                strLN = Hex(strASC)

                If Len(strLN) < 2 Then
                    strLN = "0" + strLN
                End If

                strHexPart02 += strLN
            Next
            strHexPart02 = strUDH + "0" + strCountMessPart + "02" + strHexPart02
        End If

        If Len(strMessage) > 306 Then
            If Len(strMessage) >= 459 Then
                Count1 = 459
            Else
                Count1 = Len(strMessage)
            End If
            For count = 307 To Count1
                stri = Mid(strMessage, count, 1)
                strASC = Asc(stri)
                strLN = Hex(strASC)

                If Len(strLN) < 2 Then
                    strLN = "0" + strLN
                End If

                strHexPart03 += strLN
            Next
            strHexPart03 = strUDH + "0" + strCountMessPart + "03" + strHexPart03
        End If

        If Len(strMessage) > 459 Then
            If Len(strMessage) >= 612 Then
                Count1 = 612
            Else
                Count1 = Len(strMessage)
            End If
            For count = 460 To Count1
                stri = Mid(strMessage, count, 1)
                strASC = Asc(stri)
                strLN = Hex(strASC)

                If Len(strLN) < 2 Then
                    strLN = "0" + strLN
                End If

                strHexPart04 += strLN
            Next
            strHexPart04 = strUDH + "0" + strCountMessPart + "04" + strHexPart04
        End If
        If Len(strMessage) > 612 Then
            If Len(strMessage) >= 765 Then
                Count1 = 765
            Else
                Count1 = Len(strMessage)
            End If
            For count = 613 To Count1
                stri = Mid(strMessage, count, 1)
                strASC = Asc(stri)
                strLN = Hex(strASC)

                If Len(strLN) < 2 Then
                    strLN = "0" + strLN
                End If

                strHexPart05 += strLN
            Next
            strHexPart05 = strUDH + "0" + strCountMessPart + "05" + strHexPart05
        End If

        ' The sixth part takes every character from 766 to the end with no upper limit.
        If Len(strMessage) > 765 Then

            For count = 766 To Len(strMessage)
                stri = Mid(strMessage, count, 1)

                strASC = Asc(stri)
                strLN = Hex(strASC)

                If Len(strLN) < 2 Then
                    strLN = "0" + strLN
                End If

                strHexPart06 += strLN

            Next
            strHexPart06 = strUDH + "0" + strCountMessPart + "06" + strHexPart06
        End If


        strMess = strHexPart01 + strHexPart02 + strHexPart03 + strHexPart04 + strHexPart05 + strHexPart06
        ' If an error occurs, the handler logs it and the function ends without a Return, so the
        ' caller receives Nothing.
        Return RTrim(strMess)

        Exit Function
Err_Renamed:

        StoreError("<GetLongMessage> " + Err.Description)
    End Function

    ''' <summary>
    ''' Same part layout as GetLongMessage, but parts are 67 characters long and each character is
    ''' written as four hex digits by GetUnicode.
    ''' </summary>
    Public Function GetLongArabic(ByVal strMessage As String) As String
        On Error GoTo Err_Renamed
        Dim _mess As String
        Dim _tmpstrMess As String
        Dim strCountLongMess As String
        Dim strHexPart01 As String = Nothing
        Dim strHexPart02 As String = Nothing
        Dim strHexPart03 As String = Nothing
        Dim strHexPart04 As String = Nothing
        Dim strHexPart05 As String = Nothing
        Dim strHexPart06 As String = Nothing

        strCountLongMess = "2"
        Dim strUDH As String = "050003C8"
        ' "&&" is turned into CR LF before measuring, so each occurrence adds two characters to
        ' the length and to the part count.
        strMessage = Replace(strMessage, "&&", vbCrLf)
        strCountLongMess = Math.Ceiling(Len(strMessage) / 67)
        ' Part 1 needs at least 67 characters, so a message of 66 characters or fewer builds no
        ' part at all.
        If Len(strMessage) > 66 Then
            _tmpstrMess = Mid(strMessage, 1, 67)



            strHexPart01 = GetUnicode(_tmpstrMess)
            strHexPart01 = "000040" + strUDH + "0" + strCountLongMess + "01" + strHexPart01
        End If

        If Len(strMessage) > 67 Then
            Dim LenPart2 As Long
            If Len(strMessage) >= 134 Then
                LenPart2 = 134
            Else
                LenPart2 = Len(strMessage)

            End If
            ' Mid takes LenPart2 - 67 characters from position 68: for a 100-character text that
            ' is 33 characters, positions 68 to 100, and the count is Ceiling(100 / 67) = 2.
            _tmpstrMess = Mid(strMessage, 68, LenPart2 - 67)

            strHexPart02 = GetUnicode(_tmpstrMess)

            strHexPart02 = strUDH + "0" + strCountLongMess + "02" + strHexPart02
        End If
        If Len(strMessage) > 134 Then
            Dim LenPart3 As Long
            If Len(strMessage) >= 201 Then
                LenPart3 = 201
            Else
                LenPart3 = Len(strMessage)

            End If
            _tmpstrMess = Mid(strMessage, 135, LenPart3 - 134)
            strHexPart03 = GetUnicode(_tmpstrMess)
            strHexPart03 = strUDH + "0" + strCountLongMess + "03" + strHexPart03
        End If
        If Len(strMessage) > 201 Then

            Dim LenPart4 As Long
            If Len(strMessage) >= 268 Then
                LenPart4 = 268
            Else
                LenPart4 = Len(strMessage)

            End If

            _tmpstrMess = Mid(strMessage, 202, LenPart4 - 201)
            strHexPart04 = GetUnicode(_tmpstrMess)
            strHexPart04 = strUDH + "0" + strCountLongMess + "04" + strHexPart04
        End If
        If Len(strMessage) > 268 Then
            Dim LenPart5 As Long
            If Len(strMessage) >= 335 Then
                LenPart5 = 335
            Else
                LenPart5 = Len(strMessage)

            End If

            _tmpstrMess = Mid(strMessage, 269, LenPart5 - 268)
            strHexPart05 = GetUnicode(_tmpstrMess)
            strHexPart05 = strUDH + "0" + strCountLongMess + "05" + strHexPart05
        End If
        If Len(strMessage) > 335 Then

            Dim LenPart6 As Long
            ' Part 6 takes everything from position 336 to the end, however long that is.
            LenPart6 = Len(strMessage) - 335
            _tmpstrMess = Mid(strMessage, 336, LenPart6)

            strHexPart06 = GetUnicode(_tmpstrMess)
            strHexPart06 = strUDH + "0" + strCountLongMess + "06" + strHexPart06
        End If

        _mess = strHexPart01 + strHexPart02 + strHexPart03 + strHexPart04 + strHexPart05 + strHexPart06
        Return _mess
        Exit Function
Err_Renamed:

        StoreError("<GetLongArabic> " + Err.Description)
    End Function
    ''' <summary>
    ''' Writes each UTF-16 code unit as exactly four uppercase hex digits, with no separators.
    ''' </summary>
    Public Function GetUnicode(ByVal strMessage As String) As String
        'get the unicode text from message
        On Error GoTo Err_Renamed
        Dim strCountChar As Integer
        Dim strChar As String
        Dim strASC As Integer
        Dim strHex As String
        Dim strMess As String
        Dim cpt As Integer
        Dim l As Integer

        strMess = ""
        For strCountChar = 1 To Len(strMessage)
            strChar = Mid(strMessage, strCountChar, 1)
            strASC = AscW(strChar)
            strHex = Hex(strASC)
            ' The inner loop adds 4 - Len(strHex) zeros: code 1575 gives Hex "627", cpt = 0, one
            ' zero, so "0627"; 'A' (65) gives "41", cpt = 1, two zeros, so "0041".
            If Len(strHex) < 4 Then
                cpt = 3 - Len(strHex)
                For l = 0 To cpt
                    strHex = "0" + strHex
                Next
            End If
            strMess += strHex
        Next

        Return strMess

        Exit Function
Err_Renamed:

        StoreError("<getunicode> " + Err.Description)
    End Function
    ''' <summary>
    ''' Reverses GetLongArabic: the text is split at each header string, and every piece after the
    ''' first is decoded and appended in the order it appears, not sorted by part number.
    ''' </summary>
    Public Function DecodeLongAr(ByVal strMess As String) As String
        Dim strUDH As String = "050003C8"
        Dim strMessage2 As Object


        Dim strMessCutUDH As String 'cut the UDH from all parts of the long message
        Dim strMessageUnicode As String 'decode message
        Dim returnMess As String = Nothing
        Dim CountUDH As Integer
        Dim _tmpstrMess As String = strMess

        ' The count of headers decides how many split pieces are read. Piece 0 holds whatever came
        ' before the first header, such as the "000040" prefix, and is ignored.
        CountUDH = CountWordInString(_tmpstrMess, strUDH)
        strMessage2 = Split(_tmpstrMess, strUDH)


        ' Every header count from 1 up gives a result; no header leaves returnMess as Nothing.
        If CountUDH = 1 Then
            ' Right(s, Len(s) - 4) removes the first four characters of a piece: the zero, the
            ' count digit and the two-digit part number, such as "0201". Only the Unicode hex is
            ' left for DecodeUnicode.
            strMessCutUDH = Microsoft.VisualBasic.Right(strMessage2(1), Microsoft.VisualBasic.Len(strMessage2(1)) - 4)

            strMessageUnicode = DecodeUnicode(strMessCutUDH)

            returnMess = strMessageUnicode
        End If
        If CountUDH = 2 Then

            strMessCutUDH = Microsoft.VisualBasic.Right(strMessage2(1), Microsoft.VisualBasic.Len(strMessage2(1)) - 4)

            strMessageUnicode = DecodeUnicode(strMessCutUDH)

            Dim _strMessCutUDH As String
            Dim _strMessageUnicode As String

            _strMessCutUDH = Microsoft.VisualBasic.Right(strMessage2(2), Microsoft.VisualBasic.Len(strMessage2(2)) - 4)
            _strMessageUnicode = DecodeUnicode(_strMessCutUDH)

            returnMess = strMessageUnicode + _strMessageUnicode

        ElseIf CountUDH = 3 Then

            strMessCutUDH = Microsoft.VisualBasic.Right(strMessage2(1), Microsoft.VisualBasic.Len(strMessage2(1)) - 4)

            strMessageUnicode = DecodeUnicode(strMessCutUDH)

            Dim _strMessCutUDH As String
            Dim _strMessageUnicode As String

            _strMessCutUDH = Microsoft.VisualBasic.Right(strMessage2(2), Microsoft.VisualBasic.Len(strMessage2(2)) - 4)
            _strMessageUnicode = DecodeUnicode(_strMessCutUDH)

            Dim _strMessCutUDH2 As String
            Dim _strMessageUnicode2 As String

            _strMessCutUDH2 = Microsoft.VisualBasic.Right(strMessage2(3), Microsoft.VisualBasic.Len(strMessage2(3)) - 4)
            _strMessageUnicode2 = DecodeUnicode(_strMessCutUDH2)

            returnMess = strMessageUnicode + _strMessageUnicode + _strMessageUnicode2

        ElseIf CountUDH > 3 Then
            ' From four headers upward, the pieces are handled in a loop using the same
            ' four-character cut as the cases above.
            returnMess = ""
            Dim i As Integer
            For i = 1 To CountUDH
                returnMess += DecodeUnicode(Microsoft.VisualBasic.Right(strMessage2(i), Microsoft.VisualBasic.Len(strMessage2(i)) - 4))
            Next
        End If


        DecodeLongAr = returnMess
        Exit Function

    End Function


End Class
