' Splits long messages into numbered Greek parts, tests text for Greek letters, and stores account
' settings as XML. SaveXMLAccount takes one separator-delimited string of 20 fields and writes
' them into fixed elements under <Account>, replacing &, < and > with tokens; GetXMLAccount reads
' those elements back into Module1 globals and reverses the tokens. GetXMLAccount calls
' SaveXMLAccount first when the file is missing, so the read path can create its own file.
' CreateXMLFile and VerifyXMLElementExists build and query a separate document rooted at
' <SubGroups>. Failures are passed to StoreError, and the XML methods also show a message box.
Option Strict Off
Option Explicit On
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Text
Imports prjMarqueeText.clsMarqueeText
Imports aiTaskListBar.ClsMain
Imports System.IO

Partial Public Class ClassEvents

    ''' <summary>
    ''' Cuts the message into parts of at most 67 characters, passes each part through
    ''' GetGreekUnicode, and puts a header in front of each one. Each header holds the total part
    ''' count and the part's own number.
    ''' </summary>
    Public Function GetLongGreek(ByVal strMessage As String) As String
        On Error GoTo Err_Renamed
        Dim str1, str11, str2, str3, str4, str5, str6 As String
        str11 = Nothing : str1 = Nothing : str2 = Nothing
        str3 = Nothing : str4 = Nothing : str5 = Nothing : str6 = Nothing
        ' With Option Strict Off, the Math.Ceiling result is stored as text, so "0" & itotal gives
        ' "03" when there are three parts.
        Dim itotal As String = "2"
        Dim strIsGreek As String = "050003C8"
        ' "&&" and vbNewLine are both two characters long, so this swap leaves the length
        ' unchanged and the part boundaries still fall every 67 characters.
        strMessage = Replace(strMessage, "&&", vbNewLine)
        ' A 150-character message gives Ceiling(150 / 67) = Ceiling(2.24) = 3. Its parts are
        ' characters 1-67 (number "01"), 68-134 ("02") and 135-150 ("03").
        itotal = Math.Ceiling(Len(strMessage) / 67)
        If Len(strMessage) >= 67 Then
            str11 = Mid$(strMessage, 1, 67)
            str1 = GetGreekUnicode(str11)
            ' Only the first part gets the "000040" lead-in. After it come the shared marker, the
            ' two-digit part count and the part number.
            str1 = "000040" & strIsGreek & "0" & itotal & "01" & str1
        End If
        If Len(strMessage) > 67 Then
            Dim j As Long = 0
            ' j is the last character position this part may take: either the end of a full
            ' 67-character window or the end of the message.
            If Len(strMessage) >= 134 Then
                j = 134
            Else
                j = Len(strMessage)
            End If
            ' Mid$ takes a start and a length, so j - 67 is the number of characters from position
            ' 68 to j.
            str11 = Mid$(strMessage, 68, j - 67)
            str2 = GetGreekUnicode(str11)
            str2 = strIsGreek & "0" & itotal & "02" & str2
        End If
        If Len(strMessage) > 134 Then
            Dim j As Long = 0
            If Len(strMessage) >= 201 Then
                j = 201
            Else
                j = Len(strMessage)
            End If
            str11 = Mid$(strMessage, 135, j - 134)
            str3 = GetGreekUnicode(str11)
            str3 = strIsGreek & "0" & itotal & "03" & str3
        End If
        If Len(strMessage) > 201 Then
            Dim j As Long = 0
            If Len(strMessage) >= 268 Then
                j = 268
            Else
                j = Len(strMessage)
            End If
            str11 = Mid$(strMessage, 202, j - 201)
            str4 = GetGreekUnicode(str11)
            str4 = strIsGreek & "0" & itotal & "04" & str4
        End If
        If Len(strMessage) > 268 Then
            Dim j As Long = 0
            If Len(strMessage) >= 335 Then
                j = 335
            Else
                j = Len(strMessage)
            End If
            str11 = Mid$(strMessage, 269, j - 268)
            str5 = GetGreekUnicode(str11)
            str5 = strIsGreek & "0" & itotal & "05" & str5
        End If
        If Len(strMessage) > 335 Then
            ' The sixth part has no 67-character limit and takes everything after position 335.
            str11 = Mid$(strMessage, 336, Len(strMessage) - 335)
            str6 = GetGreekUnicode(str11)
            str6 = strIsGreek & "0" & itotal & "06" & str6
        End If
        ' Parts that were never assigned are still Nothing, and Nothing joins as an empty string.
        Return str1 & str2 & str3 & str4 & str5 & str6
' On any error, the handler logs the method name and description, then returns only the first
' part, if it was built.
Err_Renamed:
        Dim MethodName As String = Reflection.MethodBase.GetCurrentMethod.Name
        StoreError("<" & MethodName & "> " & Err.Description)
        GetLongGreek = str1
    End Function
    ''' <summary>
    ''' Returns True when the text contains at least one of the listed Greek characters.
    ''' </summary>
    Public Function isGreek(ByVal Namee As String) As Boolean
        Dim isKhaliji As Boolean = False
        ' Namee.ToString raises on Nothing, and this method has no error handler, so callers must
        ' pass a string.
        Dim strArabic As String = Namee.ToString
        ' Because Or does not short-circuit, every Contains check runs. Only the listed characters
        ' count: most lowercase letters, the capitals Ξ Π Σ Φ Ψ Ω, and ό.
        If strArabic.Contains("α") Or strArabic.Contains("β") Or strArabic.Contains("γ") Or _
           strArabic.Contains("δ") Or strArabic.Contains("ε") Or strArabic.Contains("ζ") Or _
           strArabic.Contains("η") Or strArabic.Contains("θ") Or strArabic.Contains("ι") Or _
           strArabic.Contains("κ") Or strArabic.Contains("λ") Or strArabic.Contains("μ") Or _
           strArabic.Contains("ν") Or strArabic.Contains("ξ") Or strArabic.Contains("Ξ") Or _
           strArabic.Contains("π") Or strArabic.Contains("Π") Or strArabic.Contains("ρ") Or _
           strArabic.Contains("σ") Or strArabic.Contains("Σ") Or strArabic.Contains("τ") Or _
           strArabic.Contains("υ") Or strArabic.Contains("φ") Or strArabic.Contains("Φ") Or _
           strArabic.Contains("χ") Or strArabic.Contains("ψ") Or strArabic.Contains("Ψ") Or _
           strArabic.Contains("ω") Or strArabic.Contains("Ω") Or strArabic.Contains("ό") Then
            isKhaliji = True
        End If
        Return isKhaliji
    End Function
    ''' <summary>
    ''' Loads the account file into Module1 globals. If the file does not exist, it writes a blank
    ''' one through SaveXMLAccount and then reads that.
    ''' </summary>
    Public Sub GetXMLAccount(ByVal path As String)
        If My.Computer.FileSystem.FileExists(path) = True Then
            ' Only these three globals are cleared. Every other global keeps its earlier value
            ' when its element is missing from the file.
            Module1.strUname = Nothing : Module1.strPassW = Nothing : Module1.strSenderIdsList = Nothing
            ' The handler is set after the reset. A load or conversion error jumps to it, and any
            ' nodes not yet read are skipped.
            On Error GoTo Err_Renamed
            Dim myDoc As New System.Xml.XmlDocument
            myDoc.Load(path)

            ' Only direct children of the root are matched, by element name, so their order does
            ' not matter. Unknown names are ignored, and for a repeated name the last one wins.
            Dim nodes As System.Xml.XmlNodeList = myDoc.DocumentElement.ChildNodes
            For Each node As System.Xml.XmlNode In nodes
                If node.Name = "UserName" Then
                    Module1.strUname = node.InnerText

                    ' Reverses the tokens that SaveXMLAccount substitutes for &, < and >,
                    ' restoring the original characters.
                    Module1.strUname = Replace(Module1.strUname, "@#@", "&")
                    Module1.strUname = Replace(Module1.strUname, "##@", "<")
                    Module1.strUname = Replace(Module1.strUname, "@##", ">")
                ElseIf node.Name = "Password" Then
                    ' The tokens are restored before DecryptData, so it gets the text as it was
                    ' before SaveXMLAccount escaped it. An empty password is left empty and never
                    ' decrypted.
                    Dim cp As ClassEncryption = New ClassEncryption(1290700)
                    Module1.strPassW = node.InnerText

                    Module1.strPassW = Replace(Module1.strPassW, "@#@", "&")
                    Module1.strPassW = Replace(Module1.strPassW, "##@", "<")
                    Module1.strPassW = Replace(Module1.strPassW, "@##", ">")

                    If Module1.strPassW <> "" Then
                        Module1.strPassW = cp.DecryptData(Module1.strPassW)
                    End If
                ElseIf node.Name = "DefaultsenderID" Then
                    Module1.strDsenderID = node.InnerText

                    Module1.strDsenderID = Replace(Module1.strDsenderID, "@#@", "&")
                    Module1.strDsenderID = Replace(Module1.strDsenderID, "##@", "<")
                    Module1.strDsenderID = Replace(Module1.strDsenderID, "@##", ">")
                ElseIf node.Name = "CheckSave" Then
                    Module1.strSave = node.InnerText
                ElseIf node.Name = "SenderIDs" Then
                    Module1.strSenderIdsList = node.InnerText

                    Module1.strSenderIdsList = Replace(Module1.strSenderIdsList, "@#@", "&")
                    Module1.strSenderIdsList = Replace(Module1.strSenderIdsList, "##@", "<")
                    Module1.strSenderIdsList = Replace(Module1.strSenderIdsList, "@##", ">")
                ElseIf node.Name = "DefaultCountry" Then
                    Module1.strDefaultCountry = node.InnerText
                ElseIf node.Name = "SenderIDsBackup" Then
                    Module1.strSenderIdsListBackup = node.InnerText

                    Module1.strSenderIdsListBackup = Replace(Module1.strSenderIdsListBackup, "@#@", "&")
                    Module1.strSenderIdsListBackup = Replace(Module1.strSenderIdsListBackup, "##@", "<")
                    Module1.strSenderIdsListBackup = Replace(Module1.strSenderIdsListBackup, "@##", ">")
                ElseIf node.Name = "DisplayBy" Then
                    Module1.strDisplayBy = node.InnerText
                ElseIf node.Name = "CloseSendingWindow" Then
                    Module1.strCloseSendingWindow = node.InnerText
                ElseIf node.Name = "strDomain" Then
                    Module1.strDomainParameter = node.InnerText
                ElseIf node.Name = "strMarquee" Then
                    Module1.strMarquee = node.InnerText
                ElseIf node.Name = "Checkproxy" Then
                    Module1.strcheckproxy = node.InnerText
                ElseIf node.Name = "ProxyIP" Then
                    Module1.strproxyIP = node.InnerText
                ElseIf node.Name = "ProxyPort" Then
                    Module1.strproxyPort = node.InnerText
                ElseIf node.Name = "CheckproxyCR" Then
                    Module1.strCheckCR = node.InnerText
                ElseIf node.Name = "ProxyUN" Then
                    Module1.strproxyUN = node.InnerText
                ElseIf node.Name = "ProxyPSW" Then
                    Module1.strproxyPSW = node.InnerText
                ElseIf node.Name = "strKeyLayout" Then
                    Module1.strKeyLayout = node.InnerText
                ElseIf node.Name = "SequentialNumber" Then
                    ' The blank template writes <SequentialNumber />, so a new file reads as 0.
                    ' The change is made only to the in-memory document, which is never saved.
                    ' Non-numeric text makes CInt raise and goes to the handler.
                    If node.InnerText = "" Then
                        node.InnerText = "0"
                    End If
                    Module1.IntMaxNoOfSeq = CInt(node.InnerText)
                ElseIf node.Name = "TemplateNo" Then
                    If node.InnerText = "" Then
                        node.InnerText = "0"
                    End If
                    Module1.IntNoOfTemplateByBatch = CInt(node.InnerText)
                End If
            Next
        Else
            ' The recursive call is made only if SaveXMLAccount created the file, and the empty
            ' sample makes it write the blank template.
            SaveXMLAccount(Module1.strEmptySample, path)
            If My.Computer.FileSystem.FileExists(path) Then GetXMLAccount(path)
        End If
        ' Keeps a successful read from falling into the error handler below.
        Exit Sub
Err_Renamed:
        ' Reports the error to the user and logs it under the method name.
        MessageBox.Show(Err.Description)
        Dim MethodName As String = Reflection.MethodBase.GetCurrentMethod.Name
        StoreError("<" & MethodName & "> " & Err.Description)

    End Sub
    ''' <summary>
    ''' Writes a new file holding an empty element named root under &lt;SubGroups&gt;, nested inside
    ''' labelgroup when one is given.
    ''' </summary>
    Public Sub CreateXMLFile(ByVal strpath As String, ByVal root As String, Optional ByVal labelgroup As String = "")
        On Error GoTo Err_Renamed
        If labelgroup <> "" Then
            Dim settings As New System.Xml.XmlWriterSettings
            settings.Indent = True
            settings.NewLineOnAttributes = True
            ' XmlWriter.Create replaces any existing file at strpath. root and labelgroup must be
            ' valid XML names, or the writer raises and the handler runs.
            Dim writer As System.Xml.XmlWriter = System.Xml.XmlWriter.Create(strpath, settings)
            writer.WriteStartDocument()
            writer.WriteStartElement("SubGroups")
            ' For example, labelgroup "Group" and root "Item" produce <SubGroups><Group><Item
            ' /></Group></SubGroups>.
            writer.WriteStartElement(labelgroup)
            writer.WriteStartElement(root)
            writer.WriteEndElement()
            writer.WriteEndElement()

            ' This third end call closes <SubGroups>, balancing the three start calls.
            writer.WriteEndElement()
            writer.WriteEndDocument()
            ' Close releases the file so that later loads, such as VerifyXMLElementExists, can
            ' open it.
            writer.Flush()
            writer.Close()
        Else
            Dim settings1 As New System.Xml.XmlWriterSettings
            settings1.Indent = True
            settings1.NewLineOnAttributes = True
            Dim writer1 As System.Xml.XmlWriter = System.Xml.XmlWriter.Create(strpath, settings1)
            writer1.WriteStartDocument()
            writer1.WriteStartElement("SubGroups")
            writer1.WriteStartElement(root)
            writer1.WriteEndElement()

            writer1.WriteEndElement()
            writer1.WriteEndDocument()
            writer1.Flush()
            writer1.Close()
        End If
        Exit Sub
Err_Renamed:
        MessageBox.Show(Err.Description)
        Dim MethodName As String = Reflection.MethodBase.GetCurrentMethod.Name
        StoreError("<" & MethodName & "> " & Err.Description)

    End Sub

    ''' <summary>
    ''' Returns True when the first child of the root named label has a child element named ele. For
    ''' the example file written by CreateXMLFile, ("Item", "Group") returns True.
    ''' </summary>
    Public Function VerifyXMLElementExists(ByVal path As String, ByVal ele As String, ByVal label As String) As Boolean
        On Error GoTo Err_Renamed
        Dim IsExists As Boolean = False
        Dim myDoc As New System.Xml.XmlDocument
        myDoc.Load(path)
        ' The loop casts every child of the root to XmlElement, so a comment or text node there
        ' raises and the method returns False through the handler.
        For Each LabelElement As System.Xml.XmlElement In myDoc.DocumentElement
            If LabelElement.LocalName = label Then
                ' The DocumentElement(label) indexer returns the first child element with that
                ' name, which is the same one just matched.
                For Each element As System.Xml.XmlElement In myDoc.DocumentElement(label)
                    If element.LocalName = ele Then
                        IsExists = True
                        Exit For
                    End If
                Next
                ' The search stops after the first matching label, whether or not ele was found.
                Exit For
            End If
        Next
        ' Writes the loaded document back to path, even though nothing in it was changed.
        myDoc.Save(path)
        myDoc = Nothing
        Return IsExists
Err_Renamed:
        MessageBox.Show(Err.Description)
        Dim MethodName As String = Reflection.MethodBase.GetCurrentMethod.Name
        StoreError("<" & MethodName & "> " & Err.Description)
        ' After logging, returns whatever IsExists held when the error happened.
        Return IsExists
    End Function
    ''' <summary>
    ''' Writes the account file from a separator-delimited string. An empty string writes the blank
    ''' template, and a missing file is created first.
    ''' </summary>
    Public Sub SaveXMLAccount(ByVal str As String, ByVal strPath As String)
        On Error GoTo Err_Renamed
        If My.Computer.FileSystem.FileExists(strPath) Then
            If str <> "" Then
                ' & is replaced first. Its token contains no < or >, so the next two replacements
                ' leave it alone, and GetXMLAccount reverses the tokens in the same order.
                str = Replace(str, "&", "@#@")
                str = Replace(str, "<", "##@")
                str = Replace(str, ">", "@##")

                ' The fields are positional. Indexes 0 to 19 map, in order, to the element names
                ' GetXMLAccount looks for. If there are fewer than 20 fields, an index error is
                ' raised and the handler runs.
                Dim text() As Object = Split(str, CStr(Module1.globalSeparator))
                ' Empties the file before the writer opens it.
                My.Computer.FileSystem.WriteAllText(strPath, "", False)
                ' StreamWriter writes UTF-8 by default, which matches the declaration written on
                ' the next line.
                Dim sw As StreamWriter = New StreamWriter(strPath)
                sw.WriteLine("<?xml version=" & Chr(34) & "1.0" & Chr(34) & " encoding=" & Chr(34) & "UTF-8" & Chr(34) & " ?>")
                sw.WriteLine("<Account>")
                sw.WriteLine("<UserName>" & text(0) & "</UserName>")
                sw.WriteLine("<Password>" & text(1) & "</Password>")
                sw.WriteLine("<DefaultsenderID>" & text(2) & "</DefaultsenderID>")
                sw.WriteLine("<CheckSave>" & text(3) & "</CheckSave>")
                sw.WriteLine("<SenderIDs>" & text(4) & "</SenderIDs>")
                sw.WriteLine("<DefaultCountry>" & text(5) & "</DefaultCountry>")
                sw.WriteLine("<SenderIDsBackup>" & text(6) & "</SenderIDsBackup>")
                sw.WriteLine("<DisplayBy>" & text(7) & "</DisplayBy>")
                sw.WriteLine("<CloseSendingWindow>" & text(8) & "</CloseSendingWindow>")
                sw.WriteLine("<strDomain>" & text(9) & "</strDomain>")
                sw.WriteLine("<strMarquee>" & text(10) & "</strMarquee>")
                sw.WriteLine("<Checkproxy>" & text(11) & "</Checkproxy>")
                sw.WriteLine("<ProxyIP>" & text(12) & "</ProxyIP>")
                sw.WriteLine("<ProxyPort>" & text(13) & "</ProxyPort>")
                sw.WriteLine("<CheckproxyCR>" & text(14) & "</CheckproxyCR>")
                sw.WriteLine("<ProxyUN>" & text(15) & "</ProxyUN>")
                sw.WriteLine("<ProxyPSW>" & text(16) & "</ProxyPSW>")
                sw.WriteLine("<strKeyLayout>" & text(17) & "</strKeyLayout>")
                sw.WriteLine("<SequentialNumber>" & text(18) & "</SequentialNumber>")
                sw.WriteLine("<TemplateNo>" & text(19) & "</TemplateNo>")
                sw.WriteLine("</Account>")
                sw.Close()
            Else
                Dim text() As Object = Split(str, CStr(Module1.globalSeparator))
                My.Computer.FileSystem.WriteAllText(strPath, "", False)
                Dim sw As StreamWriter = New StreamWriter(strPath)
                sw.WriteLine("<?xml version=" & Chr(34) & "1.0" & Chr(34) & " encoding=" & Chr(34) & "UTF-8" & Chr(34) & " ?>")
                sw.WriteLine("<Account>")
                ' In the blank template every element is empty except CheckSave, which starts at
                ' 0. Empty SequentialNumber and TemplateNo are read as 0 by GetXMLAccount.
                sw.WriteLine("<UserName />")
                sw.WriteLine("<Password />")
                sw.WriteLine("<DefaultsenderID />")
                sw.WriteLine("<CheckSave>0</CheckSave>")
                sw.WriteLine("<SenderIDs />")
                sw.WriteLine("<DefaultCountry />")
                sw.WriteLine("<SenderIDsBackup />")
                sw.WriteLine("<DisplayBy />")
                sw.WriteLine("<CloseSendingWindow />")
                sw.WriteLine("<strDomain />")
                sw.WriteLine("<strMarquee />")
                sw.WriteLine("<Checkproxy />")
                sw.WriteLine("<ProxyIP />")
                sw.WriteLine("<ProxyPort />")
                sw.WriteLine("<CheckproxyCR />")
                sw.WriteLine("<ProxyUN />")
                sw.WriteLine("<ProxyPSW />")
                sw.WriteLine("<strKeyLayout />")
                sw.WriteLine("<SequentialNumber />")
                sw.WriteLine("<TemplateNo />")
                sw.WriteLine("</Account>")
                sw.Close()
            End If
        Else
            ' The Files folder is always created under the application's startup folder, whatever
            ' folder strPath names.
            If Not Directory.Exists(Application.StartupPath & "\" & "Files") Then
                Directory.CreateDirectory(Application.StartupPath & "\" & "Files")
            End If
            ' Close releases the handle from File.Create so that the StreamWriter in the nested
            ' call can open the file. Because the file now exists, the nested call takes the first
            ' branch.
            File.Create(strPath).Close()
            SaveXMLAccount(str, strPath)
        End If
        Exit Sub
Err_Renamed:
        MessageBox.Show(Err.Description)
        Dim MethodName As String = Reflection.MethodBase.GetCurrentMethod.Name
        StoreError("<" & MethodName & "> " & Err.Description)
    End Sub

End Class
