' Runs the main form's startup: it makes sure the data folder and the XML data files the program
' reads exist, seeding any that are absent, then loads the account, theme, dialling rules, marquee
' text and keyboard layout from them. A While loop picks a setup path by whether the Files folder
' and the account file are present. When only the account file is absent, a blank one is written
' and the loop runs again so the full path runs next. After setup it resizes the list columns,
' reapplies the keyboard layout, and fills arrDomains and the two server strings from the IP list
' file, creating that file from the current server strings when it is absent.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices.Marshal
Imports System.Text
Imports Microsoft
Imports System.IO
Imports System.Xml
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Partial Public Class FrmMain
#Region "Events"
#Region "FrmMain"
    ''' <summary>
    ''' Runs once when the form loads. Order matters here: the account is read before the
    ''' template-count check, seed files are written before they are read back, and the marquee and
    ''' keyboard layout are applied only after the account and rules have been loaded.
    ''' </summary>
    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' AutoSize lets Label6 grow to fit the marquee text assigned later in setup.
            Label6.AutoSize = True
            ' Timer1 stays enabled even when the setup below throws, because the outer handler
            ' does not turn it off.
            Timer1.Enabled = True
            Dim strProcessName As String
            'Ensures that at any given time, only one instance is running
            strProcessName = System.Diagnostics.Process.GetCurrentProcess.ProcessName
            ' GetProcessesByName includes this process, so UBound is 0 when it runs alone. A
            ' second copy makes the array length 2 and UBound 1, which triggers
            ' ActivatePrevInstance. The handler itself does not return here and carries on after
            ' that call.
            If UBound(System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName)) > 0 Then
                ActivatePrevInstance(strProcessName)
            End If
            ' The loop exists for one case: the Files folder is present but the account file is
            ' not. That pass writes a blank account file without leaving the loop, so the next
            ' pass finds the file and runs the full setup. The other two paths end with Exit
            ' While.
            While True
                If My.Computer.FileSystem.DirectoryExists(Application.StartupPath & "\Files") Then
                    ' Full setup path: the folder and account file exist, so each other data file
                    ' is created only when absent, and existing user data is left as it is.
                    If My.Computer.FileSystem.FileExists(strXMLAccountPath) = True Then
                        ' The account is loaded first so that IntNoOfTemplateByBatch reflects the
                        ' file before it is tested below.
                        CLSEVENT2.GetXMLAccount(strXMLAccountPath)
                        If IntNoOfTemplateByBatch = 0 Then
                            ' The warning does not stop loading; the form still finishes setup
                            ' with a zero template count.
                            MsgBox("Kindly refresh the account credentials from settings in order to proceed")
                        End If

                        If My.Computer.FileSystem.FileExists(strPhoneBookPath) = False Then
                            ' The sample phone book has to be on disk before DeleteXMLContacts is
                            ' called, because that call is given the same path and works on the
                            ' file just written.
                            WriteXMLPhoneBook(strsample, strPhoneBookPath)
                            CLSEVENT2.DeleteXMLContacts(strPhoneBookPath, "FreeContacts", "testvalsano", "testvalsano", "", "")
                        End If
                        If My.Computer.FileSystem.FileExists(strTemplateMessage) = False Then
                            CLSEVENT2.WriteXMLTemplate(strTemplateMessage)
                        End If
                        If My.Computer.FileSystem.FileExists(strgroupsname) = False Then
                            WriteXMLgroup(strsample, strgroupsname)
                        End If
                        If My.Computer.FileSystem.FileExists(strQuickExclude) = False Then
                            CLSEVENT2.WriteXMLQuickExclude(strQuickExclude)
                        End If
                        If My.Computer.FileSystem.FileExists(strXMLMessagePath) = False Then
                            ' Write-then-delete pattern: SaveXMLMessage writes strmessagesample to
                            ' the file, then DeleteXMLNode is called on that file with index 1.
                            ' The outbox below is seeded the same way.
                            CLSEVENT2.SaveXMLMessage(strmessagesample, strXMLMessagePath)
                            CLSEVENT2.DeleteXMLNode(strXMLMessagePath, 1)
                        End If
                        If My.Computer.FileSystem.FileExists(strXMLMessageOutboxPath) = False Then
                            CLSEVENT2.SaveXMLMessage(strmessagesample, strXMLMessageOutboxPath)
                            CLSEVENT2.DeleteXMLNode(strXMLMessageOutboxPath, 1)
                        End If
                        If My.Computer.FileSystem.FileExists(strDesign) = False Then
                            CLSEVENT2.WriteXMLDesign(strDesign)
                        End If
                        Dim DesignList As New XmlDocument
                        DesignList.Load(strDesign)

                        ' Theme choice: the root's whole text must equal Original or Silver
                        ' exactly. Any other text, including an empty root, falls back to
                        ' OriginalBlue.
                        If DesignList.DocumentElement.InnerText = "Original" Then
                            OriginalBlue()
                        ElseIf DesignList.DocumentElement.InnerText = "Silver" Then
                            SilverGrey()
                        Else
                            OriginalBlue()
                        End If

                        ' Each setup path adds these entries once and then leaves the loop, so the
                        ' search filter holds the three entries a single time.
                        ToolStripComboBoxSearch.Items.Add("")
                        ToolStripComboBoxSearch.Items.Add("Sent Messages")
                        ToolStripComboBoxSearch.Items.Add("Outbox")
                        ToolStripComboBoxSearch.Text = ""

                        ' The stylesheet copies the FreeContacts root with its attributes and
                        ' re-emits only its Contact children, sorted by the Mobile attribute as
                        ' numbers in descending order. Everything inside each contact is copied
                        ' unchanged by the identity template. Numeric sorting matters: for Mobile
                        ' values 70123456 and 9123456 it puts 70123456 first, while a descending
                        ' text sort would put 9123456 first.
                        strxsl = "<?xml version=""1.0"" encoding=""utf-8""?>" & vbCrLf & "<xsl:stylesheet version=""1.0"" xmlns:xsl=""http://www.w3.org/1999/XSL/Transform""" & vbCrLf & "xmlns:msxsl=""urn:schemas-microsoft-com:xslt"" exclude-result-prefixes=""msxsl"">" & vbCrLf & "<xsl:output method=""xml"" indent=""yes""/>" & vbCrLf & "<xsl:template match=""FreeContacts"">" & vbCrLf & "<xsl:copy>" & vbCrLf & "<xsl:apply-templates select=""@*""/>" & vbCrLf & "<xsl:apply-templates select=""Contact"">" & vbCrLf & "    <xsl:sort select=""@Mobile"" order=""descending"" data-type=""number""/>" & vbCrLf & "</xsl:apply-templates>" & vbCrLf & "</xsl:copy>" & vbCrLf & "</xsl:template>" & vbCrLf & "<xsl:template match=""@* | node()"">" & vbCrLf & "    <xsl:copy>" & vbCrLf & "        <xsl:apply-templates select=""@* | node()""/>" & vbCrLf & "    </xsl:copy>" & vbCrLf & "</xsl:template>" & vbCrLf & "</xsl:stylesheet>"
                        If My.Computer.FileSystem.FileExists(strsorting) = False Then
                            ' Written only when absent, so a stylesheet already on disk is kept on
                            ' this path.
                            My.Computer.FileSystem.WriteAllText(strsorting, strxsl, False)
                        End If

                        ' The rules file is built only when it is absent. An existing file is kept
                        ' as it is, even one that holds only some rules because an earlier run
                        ' failed partway through.
                        If My.Computer.FileSystem.FileExists(strRules) = False Then
                            Dim settings As New XmlWriterSettings
                            settings.Indent = True
                            settings.NewLineOnAttributes = True
                            ' XmlWriter only lays down the declaration and an empty Rules root.
                            ' These indent settings apply to this first write; the later saves go
                            ' through XmlDocument.Save.
                            Dim writer As XmlWriter = XmlWriter.Create(strRules, settings)
                            writer.WriteStartDocument()
                            writer.WriteStartElement("Rules")
                            writer.WriteEndElement()
                            writer.WriteEndDocument()
                            writer.Flush()
                            ' Closing releases the file handle that XmlWriter.Create opened, so
                            ' the Load call below can open the same file.
                            writer.Close()

                            Dim doc As New XmlDocument
                            doc.Load(strRules)

                            ' Sixteen Rule elements follow, each holding AreaCode, Length and
                            ' InternationalCode as strings: seven use 961 with length 6, three use
                            ' 971 with length 7, three use 964 with length 8 and three use 965
                            ' with length 7. AreaCode 78 and 79 appear under both 961 and 964, so
                            ' an area code alone does not pick out one rule; only its pairing with
                            ' InternationalCode does.
                            Dim Rule As XmlElement = doc.CreateElement("Rule")
                            Rule.SetAttribute("AreaCode", "3")
                            Rule.SetAttribute("Length", "6")
                            Rule.SetAttribute("InternationalCode", "961")
                            doc.DocumentElement.AppendChild(Rule)
                            ' The document is saved after every append, so the file is rewritten
                            ' sixteen times. If a later step throws, the rules appended before it
                            ' are already on disk.
                            doc.Save(strRules)

                            Dim Rule1 As XmlElement = doc.CreateElement("Rule")
                            Rule1.SetAttribute("AreaCode", "70")
                            Rule1.SetAttribute("Length", "6")
                            Rule1.SetAttribute("InternationalCode", "961")
                            doc.DocumentElement.AppendChild(Rule1)
                            doc.Save(strRules)

                            Dim Rule2 As XmlElement = doc.CreateElement("Rule")
                            Rule2.SetAttribute("AreaCode", "71")
                            Rule2.SetAttribute("Length", "6")
                            Rule2.SetAttribute("InternationalCode", "961")
                            doc.DocumentElement.AppendChild(Rule2)
                            doc.Save(strRules)

                            Dim Rule3 As XmlElement = doc.CreateElement("Rule")
                            Rule3.SetAttribute("AreaCode", "76")
                            Rule3.SetAttribute("Length", "6")
                            Rule3.SetAttribute("InternationalCode", "961")
                            doc.DocumentElement.AppendChild(Rule3)
                            doc.Save(strRules)

                            Dim Rule4 As XmlElement = doc.CreateElement("Rule")
                            Rule4.SetAttribute("AreaCode", "78")
                            Rule4.SetAttribute("Length", "6")
                            Rule4.SetAttribute("InternationalCode", "961")
                            doc.DocumentElement.AppendChild(Rule4)
                            doc.Save(strRules)

                            Dim Rule5 As XmlElement = doc.CreateElement("Rule")
                            Rule5.SetAttribute("AreaCode", "79")
                            Rule5.SetAttribute("Length", "6")
                            Rule5.SetAttribute("InternationalCode", "961")
                            doc.DocumentElement.AppendChild(Rule5)
                            doc.Save(strRules)

                            Dim Rule6 As XmlElement = doc.CreateElement("Rule")
                            Rule6.SetAttribute("AreaCode", "81")
                            Rule6.SetAttribute("Length", "6")
                            Rule6.SetAttribute("InternationalCode", "961")
                            doc.DocumentElement.AppendChild(Rule6)
                            doc.Save(strRules)

                            Dim Rule7 As XmlElement = doc.CreateElement("Rule")
                            Rule7.SetAttribute("AreaCode", "50")
                            Rule7.SetAttribute("Length", "7")
                            Rule7.SetAttribute("InternationalCode", "971")
                            doc.DocumentElement.AppendChild(Rule7)
                            doc.Save(strRules)

                            Dim Rule8 As XmlElement = doc.CreateElement("Rule")
                            Rule8.SetAttribute("AreaCode", "55")
                            Rule8.SetAttribute("Length", "7")
                            Rule8.SetAttribute("InternationalCode", "971")
                            doc.DocumentElement.AppendChild(Rule8)
                            doc.Save(strRules)

                            Dim Rule9 As XmlElement = doc.CreateElement("Rule")
                            Rule9.SetAttribute("AreaCode", "56")
                            Rule9.SetAttribute("Length", "7")
                            Rule9.SetAttribute("InternationalCode", "971")
                            doc.DocumentElement.AppendChild(Rule9)
                            doc.Save(strRules)

                            Dim Rule10 As XmlElement = doc.CreateElement("Rule")
                            Rule10.SetAttribute("AreaCode", "77")
                            Rule10.SetAttribute("Length", "8")
                            Rule10.SetAttribute("InternationalCode", "964")
                            doc.DocumentElement.AppendChild(Rule10)
                            doc.Save(strRules)

                            Dim Rule11 As XmlElement = doc.CreateElement("Rule")
                            Rule11.SetAttribute("AreaCode", "78")
                            Rule11.SetAttribute("Length", "8")
                            Rule11.SetAttribute("InternationalCode", "964")
                            doc.DocumentElement.AppendChild(Rule11)
                            doc.Save(strRules)

                            Dim Rule12 As XmlElement = doc.CreateElement("Rule")
                            Rule12.SetAttribute("AreaCode", "79")
                            Rule12.SetAttribute("Length", "8")
                            Rule12.SetAttribute("InternationalCode", "964")
                            doc.DocumentElement.AppendChild(Rule12)
                            doc.Save(strRules)

                            Dim Rule13 As XmlElement = doc.CreateElement("Rule")
                            Rule13.SetAttribute("AreaCode", "5")
                            Rule13.SetAttribute("Length", "7")
                            Rule13.SetAttribute("InternationalCode", "965")
                            doc.DocumentElement.AppendChild(Rule13)
                            doc.Save(strRules)

                            Dim Rule14 As XmlElement = doc.CreateElement("Rule")
                            Rule14.SetAttribute("AreaCode", "6")
                            Rule14.SetAttribute("Length", "7")
                            Rule14.SetAttribute("InternationalCode", "965")
                            doc.DocumentElement.AppendChild(Rule14)
                            doc.Save(strRules)

                            Dim Rule15 As XmlElement = doc.CreateElement("Rule")
                            Rule15.SetAttribute("AreaCode", "9")
                            Rule15.SetAttribute("Length", "7")
                            Rule15.SetAttribute("InternationalCode", "965")
                            doc.DocumentElement.AppendChild(Rule15)
                            doc.Save(strRules)
                        End If
                        ' getRules runs only after the rules file is certain to exist on disk.
                        If getRules() = False Then

                        End If
                        Label6.Text = strMarquee
                        ' In VB, comparing a string with Nothing treats Nothing as an empty
                        ' string, so both tests are the same and the block runs only for a
                        ' non-empty layout name. Qwerty maps to 00000409 and Azerty to 0000040C;
                        ' any other name falls back to the Qwerty identifier.
                        If strKeyLayout <> Nothing Or strKeyLayout <> "" Then
                            If strKeyLayout = "Qwerty" Then
                                KbLayout.SetKbLayout("00000409")
                            ElseIf strKeyLayout = "Azerty" Then
                                KbLayout.SetKbLayout("0000040C")
                            Else
                                KbLayout.SetKbLayout("00000409")
                            End If
                        End If
                        ' Leaves the loop once the full setup has finished.
                        Exit While
                    Else
                        ' On this path the folder already exists, so this test is false and only
                        ' the account file gets created.
                        If Not System.IO.Directory.Exists(Application.StartupPath & "\Files") Then
                            System.IO.Directory.CreateDirectory(Application.StartupPath & "\Files")
                        End If
                        ' File.Create leaves an empty file, and Close frees its handle before
                        ' SaveXMLAccount writes the blank sample into it. The loop then repeats
                        ' and takes the full setup path.
                        System.IO.File.Create(strXMLAccountPath).Close()
                        CLSEVENT2.SaveXMLAccount(strEmptySample, strXMLAccountPath)
                    End If
                Else
                    ' First-run path: the outer test already found the folder absent, so this
                    ' check always passes. Every seed file is written unconditionally here,
                    ' without the per-file existence checks of the other path.
                    If My.Computer.FileSystem.DirectoryExists(Application.StartupPath & "\Files") = False Then
                        strxsl = "<?xml version=""1.0"" encoding=""utf-8""?>" & vbCrLf & "<xsl:stylesheet version=""1.0"" xmlns:xsl=""http://www.w3.org/1999/XSL/Transform""" & vbCrLf & "xmlns:msxsl=""urn:schemas-microsoft-com:xslt"" exclude-result-prefixes=""msxsl"">" & vbCrLf & "<xsl:output method=""xml"" indent=""yes""/>" & vbCrLf & "<xsl:template match=""FreeContacts"">" & vbCrLf & "<xsl:copy>" & vbCrLf & "<xsl:apply-templates select=""@*""/>" & vbCrLf & "<xsl:apply-templates select=""Contact"">" & vbCrLf & "    <xsl:sort select=""@Mobile"" order=""descending"" data-type=""number""/>" & vbCrLf & "</xsl:apply-templates>" & vbCrLf & "</xsl:copy>" & vbCrLf & "</xsl:template>" & vbCrLf & "<xsl:template match=""@* | node()"">" & vbCrLf & "    <xsl:copy>" & vbCrLf & "        <xsl:apply-templates select=""@* | node()""/>" & vbCrLf & "    </xsl:copy>" & vbCrLf & "</xsl:template>" & vbCrLf & "</xsl:stylesheet>"
                        ' The folder is created before any seed file is written.
                        IO.Directory.CreateDirectory(Application.StartupPath & "\Files")
                        WriteXMLPhoneBook(strsample, strPhoneBookPath)
                        CLSEVENT2.DeleteXMLContacts(strPhoneBookPath, "FreeContacts", "testvalsano", "testvalsano", "", "")
                        CLSEVENT2.WriteXMLQuickExclude(strQuickExclude)
                        CLSEVENT2.WriteXMLTemplate(strTemplateMessage)
                        WriteXMLgroup(strsample, strgroupsname)
                        CLSEVENT2.WriteXMLDesign(strDesign)
                        Dim DesignList As New XmlDocument
                        ' The design file was just written by WriteXMLDesign, so the theme comes
                        ' from whatever that call stored.
                        DesignList.Load(strDesign)

                        If DesignList.DocumentElement.InnerText = "Original" Then
                            OriginalBlue()
                        ElseIf DesignList.DocumentElement.InnerText = "Silver" Then
                            SilverGrey()
                        Else
                            OriginalBlue()
                        End If

                        ToolStripComboBoxSearch.Items.Add("")
                        ToolStripComboBoxSearch.Items.Add("Sent Messages")
                        ToolStripComboBoxSearch.Items.Add("Outbox")
                        ToolStripComboBoxSearch.Text = ""

                        CLSEVENT2.SaveXMLMessage(strmessagesample, strXMLMessagePath)
                        CLSEVENT2.DeleteXMLNode(strXMLMessagePath, 1)

                        CLSEVENT2.SaveXMLMessage(strmessagesample, strXMLMessageOutboxPath)
                        CLSEVENT2.DeleteXMLNode(strXMLMessageOutboxPath, 1)

                        ' Here the sorting stylesheet is written without an existence check; False
                        ' means any file already at that path is replaced rather than appended to.
                        My.Computer.FileSystem.WriteAllText(strsorting, strxsl, False)
                        ' On this path the account is read after all the other seed files, and no
                        ' template-count warning follows, unlike the full setup path.
                        CLSEVENT2.GetXMLAccount(strXMLAccountPath)

                        ' This is the same sixteen-rule seed as the other path, again built only
                        ' when the rules file is absent.
                        If My.Computer.FileSystem.FileExists(strRules) = False Then
                            Dim settings As New XmlWriterSettings
                            settings.Indent = True
                            settings.NewLineOnAttributes = True
                            Dim writer As XmlWriter = XmlWriter.Create(strRules, settings)
                            writer.WriteStartDocument()
                            writer.WriteStartElement("Rules")
                            writer.WriteEndElement()
                            writer.WriteEndDocument()
                            writer.Flush()
                            writer.Close()

                            Dim doc As New XmlDocument
                            doc.Load(strRules)

                            Dim Rule As XmlElement = doc.CreateElement("Rule")
                            Rule.SetAttribute("AreaCode", "3")
                            Rule.SetAttribute("Length", "6")
                            Rule.SetAttribute("InternationalCode", "961")
                            doc.DocumentElement.AppendChild(Rule)
                            doc.Save(strRules)

                            Dim Rule1 As XmlElement = doc.CreateElement("Rule")
                            Rule1.SetAttribute("AreaCode", "70")
                            Rule1.SetAttribute("Length", "6")
                            Rule1.SetAttribute("InternationalCode", "961")
                            doc.DocumentElement.AppendChild(Rule1)
                            doc.Save(strRules)

                            Dim Rule2 As XmlElement = doc.CreateElement("Rule")
                            Rule2.SetAttribute("AreaCode", "71")
                            Rule2.SetAttribute("Length", "6")
                            Rule2.SetAttribute("InternationalCode", "961")
                            doc.DocumentElement.AppendChild(Rule2)
                            doc.Save(strRules)

                            Dim Rule3 As XmlElement = doc.CreateElement("Rule")
                            Rule3.SetAttribute("AreaCode", "76")
                            Rule3.SetAttribute("Length", "6")
                            Rule3.SetAttribute("InternationalCode", "961")
                            doc.DocumentElement.AppendChild(Rule3)
                            doc.Save(strRules)

                            Dim Rule4 As XmlElement = doc.CreateElement("Rule")
                            Rule4.SetAttribute("AreaCode", "78")
                            Rule4.SetAttribute("Length", "6")
                            Rule4.SetAttribute("InternationalCode", "961")
                            doc.DocumentElement.AppendChild(Rule4)
                            doc.Save(strRules)

                            Dim Rule5 As XmlElement = doc.CreateElement("Rule")
                            Rule5.SetAttribute("AreaCode", "79")
                            Rule5.SetAttribute("Length", "6")
                            Rule5.SetAttribute("InternationalCode", "961")
                            doc.DocumentElement.AppendChild(Rule5)
                            doc.Save(strRules)

                            Dim Rule6 As XmlElement = doc.CreateElement("Rule")
                            Rule6.SetAttribute("AreaCode", "81")
                            Rule6.SetAttribute("Length", "6")
                            Rule6.SetAttribute("InternationalCode", "961")
                            doc.DocumentElement.AppendChild(Rule6)
                            doc.Save(strRules)

                            Dim Rule7 As XmlElement = doc.CreateElement("Rule")
                            Rule7.SetAttribute("AreaCode", "50")
                            Rule7.SetAttribute("Length", "7")
                            Rule7.SetAttribute("InternationalCode", "971")
                            doc.DocumentElement.AppendChild(Rule7)
                            doc.Save(strRules)

                            Dim Rule8 As XmlElement = doc.CreateElement("Rule")
                            Rule8.SetAttribute("AreaCode", "55")
                            Rule8.SetAttribute("Length", "7")
                            Rule8.SetAttribute("InternationalCode", "971")
                            doc.DocumentElement.AppendChild(Rule8)
                            doc.Save(strRules)

                            Dim Rule9 As XmlElement = doc.CreateElement("Rule")
                            Rule9.SetAttribute("AreaCode", "56")
                            Rule9.SetAttribute("Length", "7")
                            Rule9.SetAttribute("InternationalCode", "971")
                            doc.DocumentElement.AppendChild(Rule9)
                            doc.Save(strRules)

                            Dim Rule10 As XmlElement = doc.CreateElement("Rule")
                            Rule10.SetAttribute("AreaCode", "77")
                            Rule10.SetAttribute("Length", "8")
                            Rule10.SetAttribute("InternationalCode", "964")
                            doc.DocumentElement.AppendChild(Rule10)
                            doc.Save(strRules)

                            Dim Rule11 As XmlElement = doc.CreateElement("Rule")
                            Rule11.SetAttribute("AreaCode", "78")
                            Rule11.SetAttribute("Length", "8")
                            Rule11.SetAttribute("InternationalCode", "964")
                            doc.DocumentElement.AppendChild(Rule11)
                            doc.Save(strRules)

                            Dim Rule12 As XmlElement = doc.CreateElement("Rule")
                            Rule12.SetAttribute("AreaCode", "79")
                            Rule12.SetAttribute("Length", "8")
                            Rule12.SetAttribute("InternationalCode", "964")
                            doc.DocumentElement.AppendChild(Rule12)
                            doc.Save(strRules)

                            Dim Rule13 As XmlElement = doc.CreateElement("Rule")
                            Rule13.SetAttribute("AreaCode", "5")
                            Rule13.SetAttribute("Length", "7")
                            Rule13.SetAttribute("InternationalCode", "965")
                            doc.DocumentElement.AppendChild(Rule13)
                            doc.Save(strRules)

                            Dim Rule14 As XmlElement = doc.CreateElement("Rule")
                            Rule14.SetAttribute("AreaCode", "6")
                            Rule14.SetAttribute("Length", "7")
                            Rule14.SetAttribute("InternationalCode", "965")
                            doc.DocumentElement.AppendChild(Rule14)
                            doc.Save(strRules)

                            Dim Rule15 As XmlElement = doc.CreateElement("Rule")
                            Rule15.SetAttribute("AreaCode", "9")
                            Rule15.SetAttribute("Length", "7")
                            Rule15.SetAttribute("InternationalCode", "965")
                            doc.DocumentElement.AppendChild(Rule15)
                            doc.Save(strRules)
                        End If
                        If getRules() = False Then

                        End If
                        Label6.Text = strMarquee
                        If strKeyLayout <> Nothing Or strKeyLayout <> "" Then
                            If strKeyLayout = "Qwerty" Then
                                KbLayout.SetKbLayout("00000409")
                            ElseIf strKeyLayout = "Azerty" Then
                                KbLayout.SetKbLayout("0000040C")
                            Else
                                KbLayout.SetKbLayout("00000409")
                            End If
                        End If
                    End If
                    ' This Exit While sits outside the inner If, so the first-run path always
                    ' leaves the loop after one pass.
                    Exit While
                End If
            End While

            ' HeaderSize sizes each column to fit its header text, not its contents.
            ListViewMain.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

            ' The layout mapping runs once more after the loop, using whatever strKeyLayout holds
            ' now; an empty value leaves the layout untouched here too.
            If strKeyLayout <> Nothing Or strKeyLayout <> "" Then
                If strKeyLayout = "Qwerty" Then
                    KbLayout.SetKbLayout("00000409")
                ElseIf strKeyLayout = "Azerty" Then
                    KbLayout.SetKbLayout("0000040C")
                Else
                    KbLayout.SetKbLayout("00000409")
                End If
            End If

            ' this is the Http Variable
            If File.Exists(strHttp) = True Then
                ' this is the Http Variable
                Try
                    ' Every child element of the root whose name starts with IP adds its first
                    ' child's value to arrDomains, in document order. The first two entries of
                    ' arrDomains then become StrServerReference and StrServerProduction.
                    Dim xmlDoc As New XmlDocument
                    xmlDoc.Load(strHttp)

                    ' The loop variable is typed XmlElement, so a non-element child such as a
                    ' comment throws and lands in the Catch below. An IP element with no text,
                    ' whose FirstChild is Nothing, does the same.
                    For Each node As XmlElement In xmlDoc.DocumentElement
                        If node.Name.StartsWith("IP") Then
                            arrDomains.Add(node.FirstChild.Value)
                        End If
                    Next

                    xmlDoc = Nothing
                    ' With only one IP entry, StrServerReference is already set from it when
                    ' Item(1) throws. The Catch then keeps that new reference value but rebuilds
                    ' arrDomains from the old StrServerProduction.
                    StrServerReference = arrDomains.Item(0).ToString
                    StrServerProduction = arrDomains.Item(1).ToString
                Catch
                    ' On any failure in this block, arrDomains ends up holding a single entry: the
                    ' production string as it stood before the block ran.
                    arrDomains.Clear()
                    arrDomains.Add(StrServerProduction)
                End Try

                ' this is the Http Variable
            Else

                ' When there is no IP file yet, it is created from the current server strings, IP1
                ' from StrServerReference and IP2 from StrServerProduction. This matches the order
                ' in which the branch above reads them back.
                Dim settings1 As New XmlWriterSettings
                settings1.Indent = True

                Dim writer As XmlWriter = XmlWriter.Create(strHttp, settings1)
                writer.WriteStartDocument()
                writer.WriteStartElement("IPs")
                writer.WriteElementString("IP1", StrServerReference)
                writer.WriteElementString("IP2", StrServerProduction)
                writer.WriteEndElement()
                writer.WriteEndDocument()
                writer.Flush()
                ' Closing releases the handle XmlWriter.Create holds, so xmlHttpDoc.Load below can
                ' open the file.
                writer.Close()
                ' arrDomains is cleared and refilled by reading the new file back, leaving it as
                ' reference then production. This loop is outside the inner Try. An empty server
                ' string yields an IP element with no text node, so FirstChild is Nothing and the
                ' error goes to the outer handler.
                arrDomains.Clear()
                Dim xmlHttpDoc As New XmlDocument
                xmlHttpDoc.Load(strHttp)

                For Each node As XmlElement In xmlHttpDoc.DocumentElement
                    If node.Name.StartsWith("IP") Then
                        arrDomains.Add(node.FirstChild.Value)
                    End If
                Next
                ' this is the Http Variable
                xmlHttpDoc = Nothing
            End If
        Catch ex As Exception
            ' Any failure ends the load at the failing step. The message is shown to the user and
            ' then logged through StoreError with a prefix naming this handler.
            MessageBox.Show(ex.Message)
            StoreError("<FrmMain_Load/FrmMain> " & ex.Message)
        End Try
    End Sub
#End Region

#End Region

End Class 'FrmMain
