' Holds the application-wide state shared by the forms: mode flags, session and settings strings,
' and the paths of the data files kept in the Files folder next to the executable. It also has
' helpers that mark Message elements in an XML file by ID, switch the active domain between two
' decrypted entries, and fill the settings form's sender-ID and country lists from delimited
' strings. SubmitAccountCredentiels calls FrmSettingsComboFill, which relies on CountWordInString
' to know how many items Split will return. SwitchDomain reads strDomainParameter and strDomain,
' so both must be set before it is called. Procedures using On Error report failures through a
' message box and StoreError rather than to the caller.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.IO
Imports System.IO.Path
Imports System.Collections
Imports System.Xml
Imports System.Net.HttpWebRequest
Imports System.Net.HttpWebResponse
Imports System.CodeDom.Compiler
Imports System.Runtime.InteropServices

Imports Newtonsoft.Json.Linq
Imports System.Web.HttpUtility
Imports System.Web.HttpResponse
Imports System.Web.HttpServerUtility

Imports System.Xml.Linq


Module Module1

#Region "Declaration Module"
    Public currentCursor As System.Windows.Forms.Cursor
    Public intIDdeleteRecordFromOutbox As Integer
    Public intCmessageNumber As Integer
    Public inttemplatebulknumber As Integer
    Public intCoutboxNumber As Integer
    Public intMobileExcel As Integer
    Public boolDelfromHistory As Boolean
    Public boolOriginalDesign As Boolean
    Public boolGreyDesign As Boolean
    Public boolRefreshAccount As Boolean
    Public boolsendmessage As Boolean
    Public boolUnitsRemaining As Boolean
    Public boolTemplateReturn As Boolean
    Public boolSubadd As Boolean
    Public boolSubaddCounter As Boolean
    Public booltimeoutTooutbox As Boolean
    Public boolCheckingSenderID As Boolean
    Public boolGetSchedule As Boolean
    Public boolDeleteSchedule As Boolean
    Public boolClickSchedule As Boolean
    Public boolsendsmsfromformsend As Boolean
    Public boolsendfromlistviewmain As Boolean
    Public boolTaskAfterReturnVal As Boolean
    Public booloutboxtoformsend As Boolean
    Public boolsentsmstoformsend As Boolean
    Public boolImportText As Boolean
    Public boolImportExcel As Boolean
    Public boolPhonebookEmpty As Boolean
    Public boolImportAccess As Boolean
    Public boolimportoutlook As Boolean
    Public boolImportSql As Boolean
    Public boolImportODBC As Boolean
    Public boolimportOracle As Boolean
    Public boolTemplateText As Boolean
    Public boollooprenamegroup As Boolean
    Public booleditTemplateschedule As Boolean
    Public boolcountphonebookafterdeletesubgrp As Boolean
    Public booleditTemplate As Boolean
    Public boolFormSendLoaded As Boolean
    Public boolRules123 As Boolean
    Public boolOutboxMulti As Boolean
    Public boolOutboxRecurrent As Boolean
    Public boolpersonalize As Boolean
    Public boollenght As Boolean
    Public boolduplicate As Boolean
    Public boolSubmissionFailed As Boolean
    Public BoolUserSeq As Boolean
    Public BoolCheckforMinorUpdate As Boolean
    Public strmobilelinkfield As String
    Public strmobileexcel As String
    Public strxsl As String
    Public strInternationalNumber As String
    Public strcontactEdit As String
    Public strradiobutton As String
    Public value1 As System.Windows.Forms.HtmlDocument
    Public boolSendfromOutbox As Boolean
    Public boolsendCampaignSMS As Boolean
    Public boolSendfromOutboxNormal As Boolean
    Public boolsendpersonalize As Boolean
    Public boolMobilerules As Boolean
    Public boolIncludeInter As Boolean
    Public booldomainswitch As Boolean
    Public boolSendfromOutboxSchedule As Boolean
    Public boolFilterfromSentMessages As Boolean
    Public booleditcontact As Boolean
    Public booleditoutbox As Boolean
    Public boolVerifyUN As Boolean
    Public boololdTelleraOpened As Boolean
    Public boolMultiGroups As Boolean
    Public BoolOutboxDoubleClick As Boolean
    Public CountAllPhonebook As Integer
    Public strUserAccountchanged As String
    Public Countergroupnode As String
    Public oldGroupText As String
    Public oldGroupTextbackup As String
    Public newGroupText As String
    Public strId As Long
    Public remainder1 As Long
    Public strSMSIDz As Long
    Public CountNbreMessages As Integer
    Public nbofmsg As Integer
    Public CntMobinString As Integer
    Public CountRounds As Integer
    Public smstype As String
    Public strTo As String
    Public strto1 As String
    Public Message As String
    Public strNot As String
    Public strSenderId As String
    Public strSource As String
    Public strAll As String
    Public strSchedDate As String
    Public strUnit As String
    Public strunicodeMsg As String
    Public strDomain As String
    Public URL As String
    Public strUsername As String
    Public strPassword As String
    Public ResultLogin As String
    Public strSenderIdFromSite As String
    Public strSenderIdFromSiteList As String
    Public strUpdateVersion As String
    Public strUnitRemaining As String
    Public MessageSendResult As String
    Public strServerDate As String
    Public strFileFolder As String
    Public strIDOutboxDoubleClick As String
    Public strUname As String
    Public strPassW As String
    Public strDsenderID As String
    Public strSave As String
    Public strSenderIdsList As String
    Public strDefaultCountry As String
    Public strSenderIdsListBackup As String
    Public strDisplayBy As String
    Public strCloseSendingWindow As String
    Public strDomainParameter As String
    Public strMarquee As String
    Public strKeyLayout As String
    Public strcheckproxy As String
    Public strproxyIP As String
    Public strproxyPort As String
    Public strCheckCR As String
    Public strproxyUN As String
    Public strproxyPSW As String
    Public intInternetErrors As Integer
    Public IntMaxNoOfSeq As Integer
    Public IntNoOfTemplateByBatch As Integer
    Public MyCallingForm As System.Windows.Forms.Form
    Public strRule1 As String
    Public strRule2 As String
    Public strRule3 As String
    Public strRule4 As String
    Public strRule5 As String
    Public boolRules As Boolean
    Public boolMajorUpdate As Boolean
    Public boolMinorUpdate As Boolean
    Public strDomainMain As String
    Private m_SortingColumn As System.Windows.Forms.ColumnHeader

    ''' <summary>
    ''' Dim at module level in a Module is Private, so only this module's code can reach this
    ''' instance; it is created when the module is first used.
    ''' </summary>
    Dim CLSEVENT1 As New ClassEvents
    ''' <summary>
    ''' Declared without As, so under Option Strict Off it is typed Object and used late-bound. Its
    ''' value matches the field separator in the sample records further down.
    ''' </summary>
    Public globalSeparator = "#?#"
    'Declare Array that will contain the list of Domains
    Public arrDomains As New ArrayList
    Public intDomain As Short = 1
    'Declare the Folders containing Destination Webservices
    Public StrDestination As String = ""
    ''' <summary>
    ''' Both server fields read the same setting, so they start out equal.
    ''' </summary>
    Public StrServerReference As String = My.Settings.TELLERA_NET_ValsanorefUpdate_ValsanoService
    Public StrServerProduction As String = My.Settings.TELLERA_NET_ValsanorefUpdate_ValsanoService

    'Declare the Xml pathes
    Public strRules = System.Windows.Forms.Application.StartupPath.ToString & "\Files\Rules.xml"
    ''' <summary>
    ''' These paths are fixed once, when the module is first used, and are built from the
    ''' executable's folder rather than the working directory. The fields without As are Object, so
    ''' string members on them are resolved at run time.
    ''' </summary>
    Public strRulesOutlook = System.Windows.Forms.Application.StartupPath.ToString & "\Files\RulesOutlook.xml"
    Public strRulesTextFile = System.Windows.Forms.Application.StartupPath.ToString & "\Files\RulesTextfile.xml"
    Public strRulesexcel = System.Windows.Forms.Application.StartupPath.ToString & "\Files\RulesExcel.xml"
    Public strRulessql = System.Windows.Forms.Application.StartupPath.ToString & "\Files\Rulessql.xml"
    Public strRulesoracle = System.Windows.Forms.Application.StartupPath.ToString & "\Files\RulesOracle.xml"
    Public strRulesODBC = System.Windows.Forms.Application.StartupPath.ToString & "\Files\RulesODBC.xml"
    Public strRulesAccess = System.Windows.Forms.Application.StartupPath.ToString & "\Files\RulesAccess.xml"
    Public strXMLMessageOutboxPath = System.Windows.Forms.Application.StartupPath.ToString & "\Files\SmsOutbox.xml"
    Public strXMLMessagePath = System.Windows.Forms.Application.StartupPath.ToString & "\Files\SmsHistory.xml"
    Public strXMLAccountPath = System.Windows.Forms.Application.StartupPath.ToString & "\Files\Account.xml"
    Public strDesign = System.Windows.Forms.Application.StartupPath.ToString & "\Files\Design.xml"
    Public strtextIDpath = System.Windows.Forms.Application.StartupPath.ToString & "\Files\StrId.txt"
    Public strHtmlSchedpath = System.Windows.Forms.Application.StartupPath.ToString & "\Files\HTMLSchedule.txt"
    Public strHtmlSchedpathXML = System.Windows.Forms.Application.StartupPath.ToString & "\Files\HTMLSchedulexml.xml"
    Public strsorting = System.Windows.Forms.Application.StartupPath.ToString & "\Files\phone.xsl"
    Public strQuickExclude = System.Windows.Forms.Application.StartupPath.ToString & "\Files\QuickExclude.xml"
    Public strTemplateMessage = System.Windows.Forms.Application.StartupPath.ToString & "\Files\TemplateMessage.xml"
    Public strCommonInGroups = System.Windows.Forms.Application.StartupPath.ToString & "\Files\CommonInGroups.xml"
    Public strCommonInGroupsTemp = System.Windows.Forms.Application.StartupPath.ToString & "\Files\CommonInGroupsTemp.xml"
    ''' <summary>
    ''' Unlike most of its neighbours this path is typed String.
    ''' </summary>
    Public strPhoneBookPath As String = System.Windows.Forms.Application.StartupPath.ToString & "\Files\PhoneBook.xml"
    Public strgroupsname = System.Windows.Forms.Application.StartupPath.ToString & "\Files\groups.xml"
    Public strgroupsnametemp = System.Windows.Forms.Application.StartupPath.ToString & "\Files\groupstemp.xml"
    Public strPhoneBookPathTemp = System.Windows.Forms.Application.StartupPath.ToString & "\Files\PhoneBookTemp.xml"
    Public strPhoneBookPathTemp1 = System.Windows.Forms.Application.StartupPath.ToString & "\Files\PhoneBookTemp1.xml"
    Public strPhoneBookPathTemp2 = System.Windows.Forms.Application.StartupPath.ToString & "\Files\PhoneBookTemp2.xml"
    Public strPhoneBookPathTemp3 = System.Windows.Forms.Application.StartupPath.ToString & "\Files\PhoneBookTemp3.xml"
    Public strPhoneBookPathTempRename = System.Windows.Forms.Application.StartupPath.ToString & "\Files\PhoneBookTempRename.xml"
    ''' <summary>
    ''' Ends with a backslash so a file name can be appended directly.
    ''' </summary>
    Public strDeliveryReport As String = System.Windows.Forms.Application.StartupPath.ToString & "\Files\"
    ''' <summary>
    ''' Points at the executable's own folder, not the Files subfolder.
    ''' </summary>
    Public strDeliveryReportChecker As String = System.Windows.Forms.Application.StartupPath & "\DeliveryChecker.exe"
    Public strDBparam = System.Windows.Forms.Application.StartupPath.ToString & "\Files\DBType.xml"
    Public StrSiteBuilder As String = Nothing

    'Declare The xml file structure
    Public strmessagesample = "1#?#6/2/2009#?#00000000#?#1#?#0#?#smsportal.example#?#Normal#?#order#?#none#?##?##?##?##?##?##?#"
    ''' <summary>
    ''' Sample contact record whose fields are joined by "#?#". The trailing separators leave the
    ''' last fields empty.
    ''' </summary>
    Public strsample = "Valsano#?#Support#?#9615550100#?#support@smsportal.example#?#Lebanon#?#01-01-1900#?#Male#?#Mr.#?#01555010#?#Valsano#?#Lebanon#?#01555010#?#NO#?#NO#?##?#"
    ''' <summary>
    ''' A record of the same shape with every field empty.
    ''' </summary>
    Public strEmptySample = "#?##?##?##?##?##?##?##?##?##?##?##?##?##?##?##?##?##?##?##?#"
    ''' <summary>
    ''' Same Files folder as above, but with no trailing backslash.
    ''' </summary>
    Public strfoldererror = System.Windows.Forms.Application.StartupPath.ToString & "\Files"

    'Declare Http Exceptions
    Public strHttp = System.Windows.Forms.Application.StartupPath.ToString & "\Files\SystemIPsProtocol.xml"

    ''' <summary>
    ''' Writes IP into the CampaignID attribute of each Message whose ID is listed in strid, then
    ''' rewrites the whole file at path; Messages not listed keep their values.
    ''' </summary>
    Public Sub FlagIpdown(ByVal strid As String, ByVal path As String, ByVal IP As String)
        ' Ids arrive joined by "!#!"; duplicate ids do no harm because Contains only tests
        ' membership.
        Dim arrstring() As String = Split(strid, "!#!")
        ' Contains on a List is a linear scan, so matching costs roughly the number of ids times
        ' the number of Message elements.
        Dim var As New List(Of String)
        For i As Integer = 0 To UBound(arrstring)
            var.Add(arrstring(i))
        Next
        ' The whole file is loaded and later saved back. This method has no error handler, so a
        ' missing or malformed file raises an exception to the caller.
        Dim doc As XDocument = XDocument.Load(path)
        ' Descendants matches Message elements at any depth. Every Message must carry an ID
        ' attribute, or .Value on the missing attribute throws. Ids are compared exactly and
        ' case-sensitively, and the query runs lazily inside the For Each.
        Dim list = From c In doc.Descendants("Message") Where var.Contains(c.Attribute("ID").Value) Select c
        For Each item In list
            ' SetAttributeValue adds CampaignID where it is absent and replaces it otherwise.
            item.SetAttributeValue("CampaignID", IP)
        Next
        ' Overwrites the file at path with every change made above.
        doc.Save(path)
    End Sub


    ''' <summary>
    ''' Works like FlagIpdown, but it stores the fixed value "Sent" in the Personalize attribute.
    ''' For example, strid "12!#!15" marks the messages with ID 12 and 15 and leaves all others as
    ''' they were.
    ''' </summary>
    Public Sub FlagSentMsgs(ByVal strid As String, ByVal path As String)
        ' An empty strid splits into one empty id, so only a Message whose ID is empty would
        ' match.
        Dim arrstring() As String = Split(strid, "!#!")
        Dim var As New List(Of String)
        For i As Integer = 0 To UBound(arrstring)
            var.Add(arrstring(i))
        Next
        Dim doc As XDocument = XDocument.Load(path)
        Dim list = From c In doc.Descendants("Message") Where var.Contains(c.Attribute("ID").Value) Select c
        For Each item In list
            item.SetAttributeValue("Personalize", "Sent")
        Next
        doc.Save(path)
    End Sub
    ''' <summary>
    ''' Toggles strDomain between the first two "|"-separated entries of the decrypted
    ''' strDomainParameter. If strDomain matches neither entry it is left unchanged.
    ''' </summary>
    Public Sub SwitchDomain()
        Dim arrDomain
        Dim strDomains As String
        Dim EncryptDomain As New ClassEncryption(1290700)
        ' When strDomainParameter is empty, no decryption happens and strDomains stays Nothing.
        If strDomainParameter <> "" Then
            strDomains = EncryptDomain.DecryptData(strDomainParameter)
        End If
        ' Under Option Strict Off the position InStr returns is used as a Boolean, so any match
        ' counts as True. Text compare makes the search case-insensitive.
        If InStr(strDomains, "|", CompareMethod.Text) Then
            ' Only indexes 0 and 1 are read below, so any further entries are ignored.
            arrDomain = Split(strDomains, "|")
        End If
        ' Example: with "a.example|b.example" decrypted and strDomain "a.example", one call sets
        ' "b.example" and the next call sets it back. The comparison is the default binary one, so
        ' it is case-sensitive.
        If strDomain = arrDomain(0) Then
            strDomain = arrDomain(1)
        ElseIf strDomain = arrDomain(1) Then
            strDomain = arrDomain(0)
        End If
    End Sub

#End Region
    ''' <summary>
    ''' Rebuilds the default sender-ID list from a "!|!"-joined string, with a blank first item. It
    ''' then enables the save and cancel buttons. On an error the rest is skipped, so the buttons
    ''' keep their earlier state.
    ''' </summary>
    Public Sub FrmSettingsComboFill(ByVal str As String, Optional ByVal senderiddef As String = "")
        On Error GoTo L0

        Dim Compteur As Integer
        Dim arrWord
        ' The number of separators is one less than the number of Split elements, so the loop from
        ' 0 to NbWords visits every element. For example, "A!|!B!|!C" gives a count of 2, Split
        ' gives 3 elements, and the loop adds indexes 0 to 2.
        Dim NbWords As Integer = CountWordInString(str, "!|!")
        FrmSettings.ComboBoxDefaultSenderID.Items.Clear()
        arrWord = Split(str, "!|!")
        ' The leading blank item lets the user choose no default sender ID.
        FrmSettings.ComboBoxDefaultSenderID.Items.Add("")

        ' For an empty str, CountWordInString returns 0 and Split returns one empty element. The
        ' loop therefore still appends a blank item, giving "", senderiddef, "".
        If str = "" Then
            If senderiddef <> "" Then
                FrmSettings.ComboBoxDefaultSenderID.Items.Add(senderiddef)
            End If

        End If
        For Compteur = 0 To NbWords
            FrmSettings.ComboBoxDefaultSenderID.Items.Add(arrWord(Compteur))
        Next
        FrmSettings.ButtonSaveandExit.Enabled = True
        FrmSettings.ButtonCancelandExit.Enabled = True
        Exit Sub
L0:
        MessageBox.Show(Err.Description)
        Call StoreError("<FrmSettingsComboFill> " & Err.Description)
    End Sub
    ''' <summary>
    ''' Loads saved account, proxy and display settings into FrmSettings and copies its sender-ID
    ''' list to FrmSend. Parameters such as strUname and strproxyIP shadow the module fields of the
    ''' same names, so those fields are neither read nor written here. strDisplayBy and
    ''' strCloseSendingWindow are not parameters and come from the module fields. The only module
    ''' field this method writes is strInternationalNumber.
    ''' </summary>
    Public Sub SubmitAccountCredentiels(ByVal strUname As String, ByVal strPassW As String, ByVal strDsenderID As String, ByVal strSave As String, ByVal strSenderList As String, ByVal strDCountry As String, ByVal strcheckproxy As String, ByVal strproxyIP As String, ByVal strproxyPort As String, ByVal strCheckCR As String, ByVal strproxyUN As String, ByVal strproxyPSW As String, ByVal NbOftempBatch As String)
        On Error GoTo L0
        Dim Compteur As Integer
        Dim arrCountry As Object
        Dim arrCode As Object
        Dim strCountryList As String
        Dim ArrCodeCountry As Object
        Dim SpacePosition As Integer

        With FrmSettings
            .TextUserName.Text = strUname
            .TextPassword.Text = strPassW
            ' The list is filled before Text is set, so the saved default sender ID is already
            ' among the items.
            FrmSettingsComboFill(strSenderList, strDsenderID)
            .ComboBoxDefaultSenderID.Text = strDsenderID

            .txtproxyIP.Text = strproxyIP
            .txtproxyPort.Text = strproxyPort
            .txtproxyUN.Text = strproxyUN
            .txtproxyPWD.Text = strproxyPSW
            .TxtNbOfTemplte.Text = NbOftempBatch
            ' Clearing first keeps repeated calls from duplicating the country entries.
            .ComboBoxCountry.Items.Clear()

            strCountryList = "Afghanistan 93?&?Albania 355?&?Algeria 213?&?American Samoa 684?&?Andorra 376?&?Angola 244?&?Antarctica 672?&?Argentina 54?&?Armenia 374?&?Aruba 297?&?Ascension 247?&?" & _
                      "Australia 61?&?Austria 43?&?Azerbaijan 994?&?Bahrain 973?&?Bangladesh 880?&?Belarus 375?&?Belgium 32?&?Belize 501?&?Benin 229?&?Bhutan 975?&?Bolivia 591?&?Bosnia & Herzegovina 387?&?" & _
                               "Botswana 267?&?Brazil 55?&?Brunei Darussalam 673?&?Bulgaria 359?&?Burkina Faso 226?&?Burundi    257?&?Cambodia 855?&?Cameroon 237?&?Canada 1?&?Cape Verde Islands 238?&?" & _
                      "Central African Republic 236?&?Chad 235?&?Chatham Island  New Zealand 64?&?Chile 56?&?China  PRC 86?&?Christmas Island 53?&?Cocos-Keeling Islands 61?&?" & _
                      "Colombia 57?&?Comoros 269?&?Congo 242?&?Congo Dem Rep of former Zaire 243?&?Cook Islands 682?&?Costa Rica 506?&?Côte d'Ivoire 225?&?Croatia 385?&?Cuba 53?&?" & _
                      "Cuba Guantanamo Bay 5399?&?Curaçao 599?&?Cyprus 357?&?Czech Republic 420?&?Denmark 45?&?Diego Garcia 246?&?Djibouti 253?&?East Timor 670?&?Easter Island 56?&?Ecuador 593?&?" & _
                      "Egypt 20?&?El Salvador 503?&?EMSAT Mobile Satellite 88213?&?Equatorial Guinea 240?&?Eritrea 291?&?Estonia 372?&?Ethiopia 251?&?Falkland Islands Malvinas 500?&?Faroe Islands 298?&?FijiIslands 679?&?" & _
                      "Finland 358?&?France 33?&?French Antilles 596?&?French Guiana 594?&?French Polynesia 689?&?Gabonese Republic 241?&?Gambia 220?&?Georgia 995?&?Germany 49?&?Ghana 233?&?" & _
                      "Gibraltar 350?&?Greece 30?&?Greenland 299?&?Guadeloupe 590?&?Guantanamo Bay 5399?&?Guatemala 502?&?Guinea-Bissau 245?&?Guinea 224?&?Guyana 592?&?Haiti 509?&?Honduras 504?&?" & _
                      "Hong Kong 852?&?Hungary 36?&?Iceland 354?&?India 91?&?Indonesia 62?&?Inmarsat Atlantic Ocean-East 871?&?Inmarsat Atlantic Ocean-West 874?&?Inmarsat Indian-Ocean 873?&?" & _
                      "Inmarsat Pacific-Ocean 872?&?Inmarsat SNAC 870?&?International Freephone-Service 800?&?International Shared-Cost-Service-ISCS 808?&?Iran 98?&?Iraq 964?&?Ireland 353?&?Italy 39?&?" & _
                      "Japan 81?&?Jordan 962?&?Kazakhstan 7?&?Kenya 254?&?Kiribati 686?&?Korea North 850?&?Korea South 82?&?Kuwait 965?&?Kyrgyz Republic 996?&?Laos 856?&?Latvia 371?&?" & _
                      "Lebanon 961?&?Lesotho 266?&?Liberia 231?&?Libya 218?&?Liechtenstein 423?&?Lithuania 370?&?Luxembourg 352?&?Macao 853?&?Macedonia Former-Yugoslav 389?&?Madagascar 261?&?" & _
                      "Malawi 265?&?Malaysia 60?&?Maldives 960?&?Mali Republic 223?&?Malta 356?&?Marshall Islands 692?&?Martinique 596?&?Mauritania 222?&?Mauritius 230?&?Mayotte Island 269?&?" & _
                      "Mexico 52?&?Micronesia Federal States 691?&?Moldova 373?&?Monaco 377?&?Mongolia 976?&?Morocco 212?&?Mozambique 258?&?Myanmar 95?&?Namibia 264?&?Nauru 674?&?Nepal 977?&?Netherlands 31?&?" & _
                      "Netherlands Antilles 599?&?New Caledonia 687?&?New Zealand 64?&?Nicaragua 505?&?Niger 227?&?Nigeria 234?&?Niue 683?&?Norfolk Island 672?&?Norway 47?&?Oman 968?&?Pakistan 92?&?" & _
                      "Palau 680?&?Palestinian Settlements 970?&?Panama 507?&?Papua New Guinea 675?&?Paraguay 595?&?Peru 51?&?Philippines 63?&?Poland 48?&?Portugal 351?&?Qatar 974?&?Réunion Island 262?&?" & _
                      "Romania 40?&?Russia 7?&?Rwandese Republic 250?&?St.Helena 290?&?St.Pierre&Miquelon 508?&?San Marino 378?&?Sمo Tomé and Principe 239?&?Saudi Arabia 966?&?Senegal 221?&?" & _
                      "Serbia and Montenegro 381?&?Seychelles Republic 248?&?Sierra Leone 232?&?Singapore 65?&?Slovak Republic 421?&?Slovenia 386?&?Solomon Islands 677?&?Somali Democratic Republic 252?&?South Africa 27?&?Spain 34?&?" & _
                      "SriLanka 94?&?Sudan 249?&?Suriname 597?&?Swaziland 268?&?Sweden 46?&?Switzerland 41?&?Syria 963?&?Taiwan 886?&?Tajikistan 992?&?Tanzania 255?&?Thailand 66?&?" & _
                      "Thuraya Mobile Satellite service 88216?&?Togolese Republic 228?&?Tokelau 690?&?Tonga Islands 676?&?Tunisia 216?&?Turkey 90?&?Turkmenistan 993?&?Tuvalu 688?&?Uganda 256?&?Ukraine 380?&?" & _
                      "United Arab Emirates 971?&?United Kingdom 44?&?Universal Personal Telecommunications 878?&?Uruguay 598?&?Uzbekistan 998?&?Vanuatu 678?&?Venezuela 58?&?Vietnam 84?&?Wake Island 808?&?" & _
                      "Wallis and Futuna Islands 681?&?Western Samoa 685?&?Yemen 967?&?Zambia 260?&?Zanzibar 255?&?Zimbabwe 263"


            arrCountry = Split(strCountryList, "?&?")
            ' A leading blank item, as in the sender-ID list.
            .ComboBoxCountry.Items.Add("")
            For Compteur = 0 To UBound(arrCountry)
                .ComboBoxCountry.Items.Add(arrCountry(Compteur))
            Next

            .ComboBoxCountry.Text = strDCountry

            ' VB compares a String with Nothing as if it were empty, so both tests are the same.
            ' The block runs only for a non-empty country.
            If strDCountry <> "" Or strDCountry <> Nothing Then
                ArrCodeCountry = Split(strDCountry, " ")
                ' Takes the last token as the international code. For example, "Lebanon 961" gives
                ' "961". With an empty country the previous value of strInternationalNumber is
                ' kept.
                strInternationalNumber = ArrCodeCountry(UBound(ArrCodeCountry))
            End If

            ''check if the user select to save his authentification information
            If strSave = "0" Then
                .CheckSave.Checked = False
            ElseIf strSave = "1" Then
                .CheckSave.Checked = True
            End If

            ' As with CheckSave above, any value other than "0" or "1" leaves the checkbox as it
            ' was.
            If strcheckproxy = "0" Then
                .chkProxy.Checked = False
            ElseIf strcheckproxy = "1" Then
                .chkProxy.Checked = True
            End If

            If strCheckCR = "1" Then
                .chkProxyCr.Checked = True
            ElseIf strCheckCR = "0" Then
                .chkProxyCr.Checked = False
            End If
            ' Any value other than "Names", including an empty one, selects display by numbers.
            If strDisplayBy = "Names" Then
                .RadioButtonNames.Checked = True
            Else
                .RadioButtonNumbers.Checked = True
            End If

            ' Only the exact string "True" checks the box. Any other value, including other
            ' casings, clears it.
            If strCloseSendingWindow = "True" Then
                .CheckBoxCloseSendingWindow.Checked = True
            Else
                .CheckBoxCloseSendingWindow.Checked = False
            End If
            ' This runs after the settings list has been filled, so FrmSend gets the same items,
            ' including the leading blank.
            FrmSend.ComboBoxSenderID.Items.Clear()
            For Compteur = 0 To (.ComboBoxDefaultSenderID.Items.Count - 1)
                FrmSend.ComboBoxSenderID.Items.Add(.ComboBoxDefaultSenderID.Items(Compteur).ToString)
            Next
            FrmSend.ComboBoxSenderID.Text = .ComboBoxDefaultSenderID.Text
        End With
        Exit Sub
L0:
        MessageBox.Show(Err.Description)
        Call StoreError("< SubmitAccountCredentiels> " & Err.Description)
    End Sub
    ''' <summary>
    ''' Counts case-insensitive occurrences of word in str, including overlapping ones, because each
    ''' new search starts one character after the previous match began. For example, "!|!|!" with
    ''' "!|!" finds matches at positions 1 and 3 and returns 2. An empty word returns 0.
    ''' </summary>
    Public Function CountWordInString(ByVal str As String, ByVal word As String) As Long
        On Error GoTo L0
        Dim lWord As Long
        Dim lPosition As Long
        Dim lStartPosition As Long

        lStartPosition = 1
        If word <> "" Then
            While lStartPosition > 0
                ' InStr is 1-based, and a str of Nothing is searched as if it were empty, giving
                ' 0.
                If InStr(lStartPosition, str, word, CompareMethod.Text) > 0 Then
                    lWord = lWord + 1
                    ' InStr is called again with the same arguments to get the match position.
                    ' Adding 1 instead of the word's length is what allows overlapping matches to
                    ' be counted.
                    lStartPosition = InStr(lStartPosition, str, word, CompareMethod.Text) + 1
                Else
                    ' Setting the start to 0 ends the While loop.
                    lStartPosition = 0
                End If
            End While
        End If

        ' If an error jumps to L0, this assignment is skipped and the function returns 0.
        CountWordInString = lWord

        Exit Function

L0:
        MessageBox.Show(Err.Description)
        Call StoreError("<CountWordInString> " & Err.Description)
    End Function
End Module
