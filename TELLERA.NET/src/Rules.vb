''' <summary>
''' Settings > Add Rule: a mobile rule (area code, number length, international code) appended to
''' Files\Rules.xml and shown in FrmSettings.ListViewRules.
''' </summary>
Public Class Rules
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxstarting1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLength1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxInter1 As System.Windows.Forms.TextBox
    Friend WithEvents ButtonAdd As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBoxstarting1 = New System.Windows.Forms.TextBox
        Me.TextBoxLength1 = New System.Windows.Forms.TextBox
        Me.TextBoxInter1 = New System.Windows.Forms.TextBox
        Me.ButtonAdd = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Dim labels() As System.Windows.Forms.Label = {Label1, Label2, Label3}
        Dim boxes() As System.Windows.Forms.TextBox = {TextBoxstarting1, TextBoxLength1, TextBoxInter1}
        Dim texts() As String = {"Area Code", "Length", "International Code"}
        For i As Integer = 0 To 2
            labels(i).Text = texts(i)
            labels(i).Location = New System.Drawing.Point(12, 15 + i * 28)
            labels(i).Size = New System.Drawing.Size(110, 20)
            boxes(i).Location = New System.Drawing.Point(130, 12 + i * 28)
            boxes(i).Size = New System.Drawing.Size(100, 20)
        Next
        Me.ButtonAdd.Text = "Add"
        Me.ButtonAdd.Location = New System.Drawing.Point(74, 100)
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.Location = New System.Drawing.Point(155, 100)
        Me.AcceptButton = Me.ButtonAdd
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(245, 135)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Label1, Label2, Label3, TextBoxstarting1, TextBoxLength1, TextBoxInter1, ButtonAdd, ButtonCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Rule"
        Me.ResumeLayout(False)
    End Sub

    Private Sub ButtonAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdd.Click
        Try
            ' As the import forms' rule panels: "+" and leading zeros are dropped from the codes.
            TextBoxInter1.Text = TextBoxInter1.Text.Replace("+", "").Trim.TrimStart("0"c)
            TextBoxstarting1.Text = TextBoxstarting1.Text.Trim.TrimStart("0"c)
            If TextBoxstarting1.Text = "" Or Not IsNumeric(TextBoxLength1.Text) Or TextBoxInter1.Text = "" Then
                MsgBox("Kindly fill the area code, the length and the international code.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            Dim xDoc As New Xml.XmlDocument
            If My.Computer.FileSystem.FileExists(strRules) Then
                xDoc.Load(strRules)
            Else
                xDoc.LoadXml("<Rules/>")
            End If
            Dim xRule As Xml.XmlElement = xDoc.CreateElement("Rule")
            xRule.SetAttribute("AreaCode", TextBoxstarting1.Text)
            xRule.SetAttribute("Length", Trim(TextBoxLength1.Text))
            xRule.SetAttribute("InternationalCode", TextBoxInter1.Text)
            xDoc.DocumentElement.AppendChild(xRule)
            xDoc.Save(strRules)
            Dim item As ListViewItem = FrmSettings.ListViewRules.Items.Add(TextBoxstarting1.Text)
            item.SubItems.Add(Trim(TextBoxLength1.Text))
            item.SubItems.Add(TextBoxInter1.Text)
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            StoreError("<ButtonAdd_Click/Rules> " & ex.Message)
        End Try
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub
End Class
