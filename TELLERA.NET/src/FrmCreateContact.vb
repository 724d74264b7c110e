''' <summary>
''' Contact > New Contact, and the phonebook's New and Edit: one contact's fields, saved to
''' Files\PhoneBook.xml under FreeContacts or under the group and subgroup chosen in ComboBox1-8.
''' An edit (booleditcontact, old values in strcontactEdit) replaces the old contact.
''' </summary>
Public Class FrmCreateContact
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBoxGeneral As System.Windows.Forms.GroupBox
    Friend WithEvents LabelFN As System.Windows.Forms.Label
    Friend WithEvents LabelLN As System.Windows.Forms.Label
    Friend WithEvents LabelMobile As System.Windows.Forms.Label
    Friend WithEvents LabelEmail As System.Windows.Forms.Label
    Friend WithEvents TextBoxFN As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLN As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxMobile As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxEmail As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxPersonalInfo As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxTitle As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxTitle As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBoxGender As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonMale As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonFemale As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBoxCountry As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxCountry As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBoxDoB As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxDay As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxMonth As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxYear As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBoxAddress As System.Windows.Forms.GroupBox
    Friend WithEvents LabelCompany As System.Windows.Forms.Label
    Friend WithEvents LabelBusinessphone As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LabelAddress As System.Windows.Forms.Label
    Friend WithEvents TextBoxCompany As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxBusinessPhone As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxFax As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxAddress As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxGroups As System.Windows.Forms.GroupBox
    Friend WithEvents LabelGrp1 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp2 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp3 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp4 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp5 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp6 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp7 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp8 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents ListViewRules3 As System.Windows.Forms.ListView
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>Places a caption and its field on one row of a group box.</summary>
    Private Shared Sub AddRow(ByVal box As GroupBox, ByVal row As Integer, ByVal caption As Label, ByVal text As String, ByVal field As Control)
        caption.Text = text
        caption.Location = New Point(8, 20 + row * 26)
        caption.Size = New Size(95, 20)
        field.Location = New Point(108, 20 + row * 26)
        field.Size = New Size(150, 20)
        box.Controls.Add(caption)
        box.Controls.Add(field)
    End Sub

    Private Sub InitializeComponent()
        Me.GroupBoxGeneral = New GroupBox : Me.GroupBoxPersonalInfo = New GroupBox : Me.GroupBoxTitle = New GroupBox
        Me.GroupBoxGender = New GroupBox : Me.GroupBoxCountry = New GroupBox : Me.GroupBoxDoB = New GroupBox
        Me.GroupBoxAddress = New GroupBox : Me.GroupBoxGroups = New GroupBox
        Me.LabelFN = New Label : Me.LabelLN = New Label : Me.LabelMobile = New Label : Me.LabelEmail = New Label
        Me.TextBoxFN = New TextBox : Me.TextBoxLN = New TextBox : Me.TextBoxMobile = New TextBox : Me.TextBoxEmail = New TextBox
        Me.ComboBoxTitle = New ComboBox : Me.RadioButtonMale = New RadioButton : Me.RadioButtonFemale = New RadioButton
        Me.ComboBoxCountry = New ComboBox : Me.ComboBoxDay = New ComboBox : Me.ComboBoxMonth = New ComboBox : Me.ComboBoxYear = New ComboBox
        Me.LabelCompany = New Label : Me.LabelBusinessphone = New Label : Me.Label5 = New Label : Me.LabelAddress = New Label
        Me.TextBoxCompany = New TextBox : Me.TextBoxBusinessPhone = New TextBox : Me.TextBoxFax = New TextBox : Me.TextBoxAddress = New TextBox
        Me.LabelGrp1 = New Label : Me.LabelGrp2 = New Label : Me.LabelGrp3 = New Label : Me.LabelGrp4 = New Label
        Me.LabelGrp5 = New Label : Me.LabelGrp6 = New Label : Me.LabelGrp7 = New Label : Me.LabelGrp8 = New Label
        Me.ComboBox1 = New ComboBox : Me.ComboBox2 = New ComboBox : Me.ComboBox3 = New ComboBox : Me.ComboBox4 = New ComboBox
        Me.ComboBox5 = New ComboBox : Me.ComboBox6 = New ComboBox : Me.ComboBox7 = New ComboBox : Me.ComboBox8 = New ComboBox
        Me.ListViewRules3 = New ListView : Me.ButtonSave = New Button : Me.ButtonCancel = New Button
        Me.SuspendLayout()

        Me.GroupBoxGeneral.Text = "General"
        Me.GroupBoxGeneral.SetBounds(8, 8, 270, 130)
        AddRow(GroupBoxGeneral, 0, LabelFN, "First Name", TextBoxFN)
        AddRow(GroupBoxGeneral, 1, LabelLN, "Last Name", TextBoxLN)
        AddRow(GroupBoxGeneral, 2, LabelMobile, "Mobile Number", TextBoxMobile)
        AddRow(GroupBoxGeneral, 3, LabelEmail, "Email", TextBoxEmail)

        Me.GroupBoxPersonalInfo.Text = "Personal Info"
        Me.GroupBoxPersonalInfo.SetBounds(8, 142, 270, 180)
        Me.GroupBoxTitle.Text = "Title"
        Me.GroupBoxTitle.SetBounds(6, 16, 125, 48)
        Me.ComboBoxTitle.Items.AddRange(New Object() {"Mr", "Mrs", "Ms", "Dr"})
        Me.ComboBoxTitle.SetBounds(6, 18, 110, 21)
        Me.GroupBoxTitle.Controls.Add(ComboBoxTitle)
        Me.GroupBoxGender.Text = "Gender"
        Me.GroupBoxGender.SetBounds(137, 16, 125, 48)
        Me.RadioButtonMale.Text = "Male"
        Me.RadioButtonMale.SetBounds(6, 18, 55, 20)
        Me.RadioButtonFemale.Text = "Female"
        Me.RadioButtonFemale.SetBounds(62, 18, 60, 20)
        Me.GroupBoxGender.Controls.AddRange(New Control() {RadioButtonMale, RadioButtonFemale})
        Me.GroupBoxCountry.Text = "Country"
        Me.GroupBoxCountry.SetBounds(6, 68, 256, 48)
        Me.ComboBoxCountry.SetBounds(6, 18, 240, 21)
        Me.GroupBoxCountry.Controls.Add(ComboBoxCountry)
        Me.GroupBoxDoB.Text = "Date of Birth"
        Me.GroupBoxDoB.SetBounds(6, 120, 256, 52)
        Me.ComboBoxDay.SetBounds(6, 20, 60, 21)
        Me.ComboBoxMonth.SetBounds(72, 20, 60, 21)
        Me.ComboBoxYear.SetBounds(138, 20, 80, 21)
        For i As Integer = 1 To 31 : Me.ComboBoxDay.Items.Add(i.ToString) : Next
        For i As Integer = 1 To 12 : Me.ComboBoxMonth.Items.Add(i.ToString) : Next
        For i As Integer = Date.Today.Year To 1900 Step -1 : Me.ComboBoxYear.Items.Add(i.ToString) : Next
        Me.GroupBoxDoB.Controls.AddRange(New Control() {ComboBoxDay, ComboBoxMonth, ComboBoxYear})
        Me.GroupBoxPersonalInfo.Controls.AddRange(New Control() {GroupBoxTitle, GroupBoxGender, GroupBoxCountry, GroupBoxDoB})

        Me.GroupBoxAddress.Text = "Address"
        Me.GroupBoxAddress.SetBounds(8, 326, 270, 130)
        AddRow(GroupBoxAddress, 0, LabelCompany, "Company", TextBoxCompany)
        AddRow(GroupBoxAddress, 1, LabelBusinessphone, "Business Phone", TextBoxBusinessPhone)
        AddRow(GroupBoxAddress, 2, Label5, "Fax", TextBoxFax)
        AddRow(GroupBoxAddress, 3, LabelAddress, "Address", TextBoxAddress)

        Me.GroupBoxGroups.Text = "Groups"
        Me.GroupBoxGroups.SetBounds(286, 8, 270, 240)
        Dim labels() As Label = {LabelGrp1, LabelGrp2, LabelGrp3, LabelGrp4, LabelGrp5, LabelGrp6, LabelGrp7, LabelGrp8}
        Dim combos() As ComboBox = {ComboBox1, ComboBox2, ComboBox3, ComboBox4, ComboBox5, ComboBox6, ComboBox7, ComboBox8}
        For i As Integer = 0 To 7
            combos(i).DropDownStyle = ComboBoxStyle.DropDownList
            AddRow(GroupBoxGroups, i, labels(i), "LabelGrp" & (i + 1), combos(i))
        Next

        Me.ListViewRules3.SetBounds(286, 254, 270, 170)
        Me.ListViewRules3.View = View.Details
        Me.ListViewRules3.Columns.Add("Area Code", 85)
        Me.ListViewRules3.Columns.Add("Length", 80)
        Me.ListViewRules3.Columns.Add("International Code", 100)
        Me.ButtonSave.Text = "Save"
        Me.ButtonSave.SetBounds(400, 430, 75, 25)
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.SetBounds(481, 430, 75, 25)
        Me.AcceptButton = ButtonSave
        Me.CancelButton = ButtonCancel
        Me.ClientSize = New Size(564, 464)
        Me.Controls.AddRange(New Control() {GroupBoxGeneral, GroupBoxPersonalInfo, GroupBoxAddress, GroupBoxGroups, ListViewRules3, ButtonSave, ButtonCancel})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "Contact"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' The first eight groups of groups.xml name LabelGrp1-8; their subgroups (not the
    ''' "...Counter" entries) fill ComboBox1-8 after "None".
    ''' </summary>
    Private Sub FrmCreateContact_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim labels() As Label = {LabelGrp1, LabelGrp2, LabelGrp3, LabelGrp4, LabelGrp5, LabelGrp6, LabelGrp7, LabelGrp8}
            Dim combos() As ComboBox = {ComboBox1, ComboBox2, ComboBox3, ComboBox4, ComboBox5, ComboBox6, ComboBox7, ComboBox8}
            For i As Integer = 0 To 7
                combos(i).Items.Clear()
                combos(i).Items.Add("None")
                combos(i).Text = "None"
            Next
            If My.Computer.FileSystem.FileExists(strgroupsname) Then
                Dim groups = XDocument.Load(CStr(strgroupsname)).Root.Element("Groups").Elements().Take(8).ToList
                For i As Integer = 0 To groups.Count - 1
                    labels(i).Text = groups(i).Name.LocalName
                    For Each xSub As XElement In groups(i).Elements()
                        If InStr(xSub.Name.LocalName, "Counter") = 0 Then combos(i).Items.Add(xSub.Name.LocalName)
                    Next
                Next
            End If
            ' The rules list, as FrmSend's Load fills it: getRules refills the three rule lists.
            If My.Computer.FileSystem.FileExists(strRules) Then
                ListViewRules3.Items.Clear()
                FrmSend.ListViewRules2.Items.Clear()
                FrmSettings.ListViewRules.Items.Clear()
                getRules()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            StoreError("<FrmCreateContact_Load/FrmCreateContact> " & ex.Message)
        End Try
    End Sub

    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        Try
            Dim strMobile As String = CheckMobileRules(TextBoxMobile.Text)
            If strMobile = "" Then
                MsgBox("The mobile number did not match your criteria Rules", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            Dim strGroup As String = "NO", strSubGroup As String = "NO"
            Dim labels() As Label = {LabelGrp1, LabelGrp2, LabelGrp3, LabelGrp4, LabelGrp5, LabelGrp6, LabelGrp7, LabelGrp8}
            Dim combos() As ComboBox = {ComboBox1, ComboBox2, ComboBox3, ComboBox4, ComboBox5, ComboBox6, ComboBox7, ComboBox8}
            For i As Integer = 7 To 0 Step -1
                If combos(i).Text <> "" And combos(i).Text <> "None" Then strGroup = labels(i).Text : strSubGroup = combos(i).Text
            Next
            If booleditcontact Then
                ' The old contact: first name, mobile, group and subgroup of strcontactEdit.
                Dim strOld() As String = Split(strcontactEdit, globalSeparator)
                Dim xdoc As XDocument = XDocument.Load(strPhoneBookPath)
                Dim xOld As XElement = (From xe In xdoc.Descendants("Contact") _
                                        Where CStr(xe.Attribute("FN")) = strOld(0) And CStr(xe.Attribute("Mobile")) = strOld(2) _
                                        And CStr(xe.Attribute("InGroup")) = strOld(12) And (strOld(12) = "NO" Or CStr(xe.Attribute("InSubGroup")) = strOld(13))).FirstOrDefault
                If xOld IsNot Nothing Then xOld.Remove()
                xdoc.Save(strPhoneBookPath)
                booleditcontact = False
            End If
            Dim strGender As String = If(RadioButtonMale.Checked, "Male", If(RadioButtonFemale.Checked, "Female", ""))
            Dim strDoB As String = If(ComboBoxDay.Text = "", "", ComboBoxDay.Text & "-" & ComboBoxMonth.Text & "-" & ComboBoxYear.Text)
            Dim cls As New ClassEvents
            cls.AddXMLContact(strPhoneBookPath, Join(New String() {Trim(TextBoxFN.Text), Trim(TextBoxLN.Text), strMobile, Trim(TextBoxEmail.Text), ComboBoxCountry.Text, strDoB, strGender, ComboBoxTitle.Text, Trim(TextBoxBusinessPhone.Text), Trim(TextBoxCompany.Text), Trim(TextBoxAddress.Text), Trim(TextBoxFax.Text), strGroup, strSubGroup}, globalSeparator))
            MsgBox("The contact has been saved.", MsgBoxStyle.Information)
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            StoreError("<ButtonSave_Click/FrmCreateContact> " & ex.Message)
        End Try
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        booleditcontact = False
        Me.Close()
    End Sub
End Class
