Partial Public Class FrmPhonebook

    ''' <summary>
    ''' Fills DataGridPhonebook from PhoneBook.xml: every contact with CheckBoxDisplayAll, else the
    ''' contacts of each subgroup chosen in ComboBox1-8 under the group named by LabelGrp1-8. The 14
    ''' columns are in the order the callers index them (0 first name, 1 last name, 2 mobile, 12
    ''' group, 13 subgroup).
    ''' </summary>
    Public Sub displaycontacts()
        Try
            DataGridPhonebook.DataSource = Nothing
            Dim xdoc As XDocument = XDocument.Load(strPhoneBookPath)
            Dim chosen As New List(Of String)
            Dim labels() As Label = {LabelGrp1, LabelGrp2, LabelGrp3, LabelGrp4, LabelGrp5, LabelGrp6, LabelGrp7, LabelGrp8}
            Dim combos() As ComboBox = {ComboBox1, ComboBox2, ComboBox3, ComboBox4, ComboBox5, ComboBox6, ComboBox7, ComboBox8}
            For i As Integer = 0 To 7
                If combos(i).Text <> "" And LCase(combos(i).Text) <> "none" Then chosen.Add(labels(i).Text & "/" & combos(i).Text)
            Next
            Dim query = From xe In xdoc.Descendants().<Contact> _
                        Where CheckBoxDisplayAll.Checked Or chosen.Contains(xe.Parent.Parent.Name.LocalName & "/" & xe.Parent.Name.LocalName) _
                        Select _
                            _FirstName = xe.Attribute("FN").Value, _
                            _LastName = xe.Attribute("LN").Value, _
                            _MobileNumber = xe.Attribute("Mobile").Value, _
                            _Title = xe.Attribute("Title").Value, _
                            Address = xe.Attribute("Address").Value, _
                            BusinessPhone = xe.Attribute("BusinessPhone").Value, _
                            Company = xe.Attribute("Company").Value, _
                            Country = xe.Attribute("Country").Value, _
                            DateofBirth = xe.Attribute("DoB").Value, _
                            Email = xe.Attribute("Email").Value, _
                            Fax = xe.Attribute("Fax").Value, _
                            Gender = xe.Attribute("Gender").Value, _
                            InGroup = xe.Attribute("InGroup").Value, _
                            InSubGroup = xe.Attribute("InSubGroup").Value
            DataGridPhonebook.DataSource = query.ToList
            LabelCountRecords.Text = DataGridPhonebook.Rows.Count & "  Record(s)"
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            StoreError("<displaycontacts/FrmPhonebook> " & ex.Message)
        End Try
    End Sub
End Class
