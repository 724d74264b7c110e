' Edits an outgoing SMS on the FrmSend form, with a small address bar that normalises typed
' addresses. Keyboard layouts switch as the message box gains and loses focus. On each text
' change, the handler can clean pasted text, detects whether the text is Arabic, Greek or Latin,
' sets the per-segment limits and updates the character and unit labels, the Send and Outbox
' buttons and the flash option. Class-level flags link the handlers: a right-click sets
' BoolrightClickMouse, which the next text change consumes. boolpersonalize chooses a separate
' counting path. smstype records the resulting message kind for use elsewhere in the class.
#Region "Imports"
Imports System
Imports System.Web
Imports System.ComponentModel
Imports System.Windows
Imports VB = Microsoft.VisualBasic
Imports System.Security.Permissions
Imports System.Threading
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Infragistics.Win.UltraWinGrid
Imports System.Text.RegularExpressions.Regex
Imports TELLERA.NET.SMSBox
Imports Newtonsoft
Imports Newtonsoft.Json
Imports System.Drawing.Imaging
Imports System.Web.UI
Imports System.Web.UI.Page
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports Excel = Microsoft.Office.Interop.Excel

#End Region


Partial Public Class FrmSend
    Inherits System.Windows.Forms.Form

#Region "Declaration"

    Dim CLSEVENT As New ClassEvents

#End Region

#Region "Browser"

    ''' <summary>
    ''' Pressing Enter in the address box navigates to its text; any error is shown and also logged
    ''' through StoreError.
    ''' </summary>
    Private Sub toolStripTextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles toolStripTextBox1.KeyDown

        On Error GoTo ErrorHandler
        If e.KeyCode = Keys.Enter Then
            Me.Navigate(toolStripTextBox1.Text)
        End If
        Exit Sub
ErrorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<toolStripTextBox1_KeyDown/frmsend> " & Err.Description)

    End Sub
    Private Sub goButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoButton.Click
        Me.Navigate(toolStripTextBox1.Text)
    End Sub
    Public Sub Navigate(ByVal address As String)
        If String.IsNullOrEmpty(address) Then Return
        If address.Equals("about:blank") Then Return
        If Not address.StartsWith("http://") And Not address.StartsWith("https://") Then
            address = "http://" + address
        End If
        Try
        Catch e As System.UriFormatException
            StoreError("<Navigate/frmsend> " & Err.Description)
            Return
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Starts smstype as "Normal" so the form has a message kind before any text is typed.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        smstype = "Normal"


    End Sub

#Region "frmsend_TimerTimeOut_Tick"

    ''' <summary>
    ''' Turns the timer off on its first tick, so each time it is enabled it fires only once.
    ''' </summary>
    Private Sub TimerTimeOut_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerTimeOut.Tick
        TimerTimeOut.Enabled = False

    End Sub

#End Region

#Region "frmsend_TextBoxMsg"

    ''' <summary>
    ''' Changes the layout only while the Arabic option is checked; Latin and Greek text keep the
    ''' current layout.
    ''' </summary>
    Private Sub TextBoxMsg_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxMsg.GotFocus

        If RadioButtonArabic.Checked = True Then
            KbLayout.SetKbLayout("00000401")
        End If

    End Sub

    Private Sub TextBoxMsg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxMsg.KeyDown
        Try
        Catch exp As Exception
            StoreError("<TextBoxMsg_keyDown/frmsend> " & exp.Message)
            MsgBox(exp.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Leaving the box restores a layout based on strKeyLayout: "Qwerty" picks one identifier, any
    ''' other value the other one.
    ''' </summary>
    Private Sub TextBoxMsg_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxMsg.LostFocus

        If strKeyLayout = "Qwerty" Then KbLayout.SetKbLayout("00000409") Else KbLayout.SetKbLayout("0000040C")

    End Sub

    ''' <summary>
    ''' Returns True at the first character in U+0621..U+064A, the Arabic letters from hamza to yeh.
    ''' "Hi سلام" gives True; an empty string, digits or diacritics alone give False.
    ''' </summary>
    Public Function IsGenericArabic(ByVal Msg As String) As Boolean
        Dim bIsGenericArabic As Boolean = False
        For Each c As Char In Msg
            Select Case AscW(c)
                Case &H621 To &H64A
                    bIsGenericArabic = True
                    Exit For
            End Select
        Next
        IsGenericArabic = bIsGenericArabic
    End Function

    ''' <summary>
    ''' Remembers a right-click so the next text change, such as a paste from the context menu, goes
    ''' through the clean-up pass in TextChanged.
    ''' </summary>
    Private Sub TextBoxMsg_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBoxMsg.MouseDown

        If e.Button = MouseButtons.Right Then BoolrightClickMouse = True

    End Sub

    ''' <summary>
    ''' Runs on every edit and can run again inside itself, because several branches assign
    ''' TextBoxMsg.Text, which raises this event once more.
    ''' </summary>
    Private Sub TextBoxMsg_TextChanged(ByVal sender As Object, ByVal item As EventArgs) Handles TextBoxMsg.TextChanged

        On Error GoTo ErrorHandler
        Dim UnicodeChars As Short
        Dim strUnicode As Integer = 0
        ' These are the GSM 7-bit extension characters, each sent as two septets. Every occurrence
        ' adds one to strUnicode, so once the text length is added later it counts twice.
        Dim pattern() As String = New String() {"[", "]", "{", "}", "\", "~", "|", "^", "€"}
        Dim val As String = ""
        val = TextBoxMsg.Text
        'in case there's link to replace, we replace that and start counting other chars
        val = val.Replace("[[[link goes here.]]]", "")
        For i As Integer = 0 To val.Length - 1
            For Each mychar As String In pattern
                If (val.Chars(i).ToString.Contains(mychar.ToString)) Then
                    strUnicode += 1
                End If
            Next
        Next

        ' The flag is cleared before Text is assigned below, so the nested TextChanged call does
        ' not run this clean-up pass a second time.
        If BoolrightClickMouse = True Then
            If TextBoxMsg.Text <> "" Then

                BoolrightClickMouse = False
                Dim tmacar As String = Nothing
                If TextBoxMsg.Text <> "" Or TextBoxMsg.Text = Nothing Then
                    tmacar = TextBoxMsg.Text
                    ' Typographic dashes and quotes are normalised. Curly single and double quotes
                    ' become straight ones, the low single quote is dropped and the low double
                    ' quote becomes two commas.
                    tmacar = tmacar.Replace("–", "–")
                    tmacar = tmacar.Replace("—", "—")
                    tmacar = tmacar.Replace(ChrW(8216), "'")
                    tmacar = tmacar.Replace(ChrW(8217), "'")
                    tmacar = tmacar.Replace("‚", "")
                    tmacar = tmacar.Replace(ChrW(8220), Chr(34))
                    tmacar = tmacar.Replace(ChrW(8221), Chr(34))
                    tmacar = tmacar.Replace("„", ",,")
                    ' Removes U+00A8 through U+00D0, which covers Latin-1 symbols such as © and °
                    ' and capital accented letters such as À and É.
                    For i As Integer = 168 To 208
                        tmacar = tmacar.Replace(ChrW(i), "")
                    Next
                    tmacar = tmacar.Replace("`", "'")
                    tmacar = tmacar.Replace("¢", "")
                    tmacar = tmacar.Replace("¦", "")
                    tmacar = tmacar.Replace("Ò", "")
                    tmacar = tmacar.Replace("Ó", "")
                    tmacar = tmacar.Replace("Ô", "")
                    tmacar = tmacar.Replace("Ö", "")
                    tmacar = tmacar.Replace("Ø", "")
                    tmacar = tmacar.Replace("Ù", "")
                    tmacar = tmacar.Replace("Ú", "")
                    tmacar = tmacar.Replace("Ü", "")
                    tmacar = tmacar.Replace("Ý", "")
                    tmacar = tmacar.Replace(ChrW(225), "")
                    tmacar = tmacar.Replace(ChrW(226), "")
                    tmacar = tmacar.Replace(ChrW(227), "")
                    tmacar = tmacar.Replace("¦", "")
                    ' Removes U+00EA through U+00FF, the lowercase letters from ê to ÿ.
                    For i As Integer = 234 To 255
                        tmacar = tmacar.Replace(ChrW(i), "")
                    Next
                    tmacar = tmacar.Replace("Œ", "")
                    tmacar = tmacar.Replace("œ", "")
                    tmacar = tmacar.Replace("Š", "")
                    tmacar = tmacar.Replace("š", "")
                    tmacar = tmacar.Replace("Ÿ", "")
                    tmacar = tmacar.Replace("ƒ", "")
                    tmacar = tmacar.Replace("+", "+")
                    tmacar = tmacar.Replace(Chr(34), Chr(34))
                    tmacar = tmacar.Replace("!", "!")
                    tmacar = tmacar.Replace("@", "@")
                    tmacar = tmacar.Replace("#", "#")
                    tmacar = tmacar.Replace("$", "$")
                    tmacar = tmacar.Replace("%", "%")
                    tmacar = tmacar.Replace("&", "&")
                    tmacar = tmacar.Replace("*", "*")
                    tmacar = tmacar.Replace("(", "(")
                    tmacar = tmacar.Replace(")", ")")
                    tmacar = tmacar.Replace("-", "-")
                    tmacar = tmacar.Replace("_", "_")
                    tmacar = tmacar.Replace("?", "?")
                    tmacar = tmacar.Replace("{", "{")
                    tmacar = tmacar.Replace("}", "}")
                    tmacar = tmacar.Replace("|", "|")
                    tmacar = tmacar.Replace(";", ";")
                    tmacar = tmacar.Replace(":", ":")
                    tmacar = tmacar.Replace("\", "\")
                    tmacar = tmacar.Replace("/", "/")
                    tmacar = tmacar.Replace(",", ",")
                    tmacar = tmacar.Replace("[", "[")
                    tmacar = tmacar.Replace("]", "]")
                    tmacar = tmacar.Replace(".", ".")
                    tmacar = tmacar.Replace("<", "<")
                    tmacar = tmacar.Replace(">", ">")
                    tmacar = tmacar
                    ' Assigning the cleaned text raises TextChanged again, and that nested call
                    ' does the counting on the cleaned text.
                    TextBoxMsg.Text = tmacar


                End If

            End If

        End If
        ' The personalised path always uses the 160/153 limits and skips script detection. The
        ' personalised length from FrmPersonalize is added only to the label; the 160 test uses
        ' the typed count alone.
        If boolpersonalize = True Then

            ' Allows 153 characters for each concatenated segment; for example, IntMaxNoOfSeq = 3
            ' gives a maximum of 459.
            TextBoxMsg.MaxLength = IntMaxNoOfSeq * 153

            ToolStripButtonSend.Enabled = True

            strUnicode = strUnicode + Len(TextBoxMsg.Text)
            If strUnicode <= 160 Then

                Label5.Text = CInt(FrmPersonalize.Txtlenghtpersonnalise.Text) + strUnicode & "  " & "Characters" & " " & "of" & " " & "160"
                Label12.Visible = False
                CheckBoxFlash.Enabled = True
                If UnicodeChars = 1 Then
                    CheckBoxFlash.Checked = True
                End If
                smstype = "Normal"
            ElseIf strUnicode > 160 Then
                Label5.Text = CInt(FrmPersonalize.Txtlenghtpersonnalise.Text) + strUnicode & "  " & "Characters" & " " & "of" & " " & TextBoxMsg.MaxLength
                Label12.Visible = True
                smstype = "Long"

                If CheckBoxFlash.Checked = True Then
                    UnicodeChars = 1 : CheckBoxFlash.Checked = False : CheckBoxFlash.Enabled = False
                ElseIf CheckBoxFlash.Checked = False Then
                    CheckBoxFlash.Enabled = False
                End If
            End If
            Exit Sub

        End If


        ' An empty box re-enables both script options. Once text exists, the option not currently
        ' checked is locked so the script cannot be switched mid-message.
        If TextBoxMsg.TextLength = 0 Then
            RadioButtonArabic.Enabled = True : RadioButtonLatin.Enabled = True
        ElseIf RadioButtonArabic.Checked = True Then
            RadioButtonLatin.Enabled = False
        ElseIf RadioButtonLatin.Checked = True Then
            RadioButtonArabic.Enabled = False
        End If

        If RadioButtonArabic.Checked = True Then
            TextBoxMsg.RightToLeft = Windows.Forms.RightToLeft.Yes

        ElseIf RadioButtonLatin.Checked = True Then
            TextBoxMsg.RightToLeft = Windows.Forms.RightToLeft.No
        End If

        ' Send and Outbox turn on only when there is text, at least one recipient and a sender ID.
        ' The check below turns Send off again when the box is empty; Outbox is left as it is.
        If TextBoxMsg.TextLength > 0 And ListViewSendToMobiles.Items.Count > 0 And ComboBoxSenderID.Text <> "" Then

            ToolStripButtonSend.Enabled = True
            ToolStripButtonOutbox.Enabled = True

        End If

        If Len(TextBoxMsg.Text) = 0 Then
            ToolStripButtonSend.Enabled = False
        End If
        Dim ClsEvents As New ClassEvents

        ' The detected script overrides the user's choice. Greek text reuses the Arabic option
        ' relabelled "Greek", so it is counted with the 70/67 limits.
        If IsGenericArabic(TextBoxMsg.Text) = True Then

            RadioButtonArabic.Checked = True
            RadioButtonLatin.Checked = False
            If TextBoxMsg.TextLength = 0 Then RadioButtonArabic.Enabled = True : RadioButtonLatin.Enabled = True

        ElseIf IsGenericArabic(TextBoxMsg.Text) = False Then
            If ClsEvents.isGreek(TextBoxMsg.Text) Then
                RadioButtonArabic.Checked = True
                RadioButtonArabic.Text = "Greek"
                RadioButtonLatin.Checked = False
            Else
                RadioButtonArabic.Checked = False
                RadioButtonLatin.Checked = True
                If TextBoxMsg.TextLength = 0 Then RadioButtonArabic.Enabled = True : RadioButtonLatin.Enabled = True
            End If
        End If

        ' The count is the extension-character count plus the length, e.g. "Hi [x]" gives 2 + 6 =
        ' 8.
        strUnicode = strUnicode + Len(TextBoxMsg.Text)
        ' Latin limits are 160 for a single message and 153 per segment once it is split. For
        ' example, 200 characters is over 160, so the label shows Math.Ceiling(200 / 153) = 2
        ' units.
        If RadioButtonLatin.Checked = True Then
            TextBoxMsg.MaxLength = IntMaxNoOfSeq * 153
            If strUnicode <= 160 Then

                Label5.Text = strUnicode & "  " & "Characters" & " " & "of" & " " & "160"
                Label12.Visible = False
                CheckBoxFlash.Enabled = True
                If UnicodeChars = 1 Then
                    CheckBoxFlash.Checked = True
                End If
                smstype = "Normal"

            ElseIf strUnicode > 160 Then

                ' Text past the maximum is cut with Mid. The assignment raises TextChanged again,
                ' which recounts the shortened text.
                If strUnicode > TextBoxMsg.MaxLength Then
                    TextBoxMsg.Text = Mid(TextBoxMsg.Text, 1, TextBoxMsg.MaxLength)
                    Label5.Text = TextBoxMsg.MaxLength & "  " & "Characters" & " " & "of" & " " & TextBoxMsg.MaxLength
                    Label12.Visible = True
                    Label12.Text = CInt(Math.Ceiling(strUnicode / 153)) & " " & "Units"

                Else
                    If strUnicode <= TextBoxMsg.MaxLength Then
                        Label5.Text = strUnicode & "  " & "Characters" & " " & "of" & " " & TextBoxMsg.MaxLength
                        Label12.Visible = True
                        Label12.Text = CInt(Math.Ceiling(strUnicode / 153)) & " " & "Units"
                    End If
                End If

                smstype = "Long"
                ' Flash is unchecked and disabled for a long message. It is re-enabled only when
                ' the count drops back under the single-message limit.
                If CheckBoxFlash.Checked = True Then
                    UnicodeChars = 1 : CheckBoxFlash.Checked = False : CheckBoxFlash.Enabled = False
                ElseIf CheckBoxFlash.Checked = False Then
                    CheckBoxFlash.Enabled = False
                End If
            End If

        ElseIf RadioButtonArabic.Checked = True Then

            ' Arabic and Greek use 70 characters for a single message and 67 per segment. For
            ' example, 150 characters gives Math.Ceiling(150 / 67) = 3 units and the kind
            ' "LongArabic".
            TextBoxMsg.MaxLength = IntMaxNoOfSeq * 67
            If strUnicode <= 70 Then

                Label5.Text = strUnicode & "  " & "Characters" & " " & "of" & " " & "70"
                Label12.Visible = False
                CheckBoxFlash.Enabled = True
                If UnicodeChars = 1 Then CheckBoxFlash.Checked = True

                smstype = "Arabic"

            ElseIf strUnicode > 70 Then

                If strUnicode > TextBoxMsg.MaxLength Then
                    TextBoxMsg.Text = Mid(TextBoxMsg.Text, 1, TextBoxMsg.MaxLength)
                    Label5.Text = TextBoxMsg.MaxLength & "  " & "Characters" & " " & "of" & " " & TextBoxMsg.MaxLength

                Else
                    If strUnicode <= TextBoxMsg.MaxLength Then
                        Label5.Text = strUnicode & "  " & "Characters" & " " & "of" & " " & TextBoxMsg.MaxLength
                    End If

                End If

                Label12.Visible = True
                Label12.Text = CInt(Math.Ceiling(strUnicode / 67)) & " " & "Units"

                smstype = "LongArabic"

                If CheckBoxFlash.Checked = True Then
                    UnicodeChars = 1 : CheckBoxFlash.Checked = False : CheckBoxFlash.Enabled = False
                ElseIf CheckBoxFlash.Checked = False Then
                    CheckBoxFlash.Enabled = False
                End If
            End If

        End If

        Exit Sub
' Any runtime error in the handler is shown to the user and logged with the handler's name as a
' prefix.
ErrorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<TextBoxMsg_TextChanged/frmsend> " & Err.Description)

    End Sub


#End Region
End Class
