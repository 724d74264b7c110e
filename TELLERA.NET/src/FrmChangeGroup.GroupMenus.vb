#Region "Namespaces"

Imports System.Data.SqlClient
Imports System.Net.Mail
Imports Microsoft.Office.Interop.Excel
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinExplorerBar
Imports System.Xml
Imports aiTaskList
Imports System.Drawing.Printing

#End Region

Partial Public Class FrmChangeGroup
    Inherits System.Windows.Forms.Form
    Implements IComparer

#Region "Support functions XML"

#Region "Display in Ultragrids from XML (contacts)"
    ''' <summary>
    ''' Fills the bottom grid with contacts read fresh from the phonebook file on every call. A
    ''' Contact is listed when its parent element is named subgrp and its grandparent is named grp.
    ''' When either argument is empty, or subgrp is "FreeContacts", the Contact children of a
    ''' FreeContacts element are listed instead.
    ''' </summary>
    Private Sub DisplaySubgrpInUltraGrid2(subgrp As String, grp As String)
        ' Any failure lands in the Catch below and is shown and logged. The grid is unbound first,
        ' so it stays empty unless the failure comes after the new list is bound.
        Try
            ' Clear the datasource from the grid
            UltraGrid2.DataSource = Nothing

            ' Load xml data in memory
            Dim xDoc As XDocument = XDocument.Load(Module1.strPhoneBookPath)

            ' Define where we want to get our data from
            '----------------------------------------
            If subgrp <> "" And grp <> "" And subgrp <> "FreeContacts" Then
                ' Contact in subgroup
                Dim data = From xe In xDoc.Descendants().Elements("Contact") Where xe.Parent.Name = subgrp And xe.Parent.Parent.Name = grp Select New With {._FirstName = xe.Attribute("FN").Value, ._LastName = xe.Attribute("LN").Value, ._MobileNumber = xe.Attribute("Mobile").Value, .Email = xe.Attribute("Email").Value, .Country = xe.Attribute("Country").Value, .DateofBirth = xe.Attribute("DoB").Value, .Gender = xe.Attribute("Gender").Value, ._Title = xe.Attribute("Title").Value, .BusinessPhone = xe.Attribute("BusinessPhone").Value, .Company = xe.Attribute("Company").Value, .Address = xe.Attribute("Address").Value, .Fax = xe.Attribute("Fax").Value, .InGroup = xe.Attribute("InGroup").Value, .InSubGroup = xe.Attribute("InSubGroup").Value}
                ' The query is deferred and runs here at ToList. Every Contact must carry all
                ' fourteen attributes read above, because Attribute returns Nothing for a missing
                ' one and .Value then throws. And evaluates every operand, so a Contact placed
                ' directly under the root, whose Parent.Parent is Nothing, also throws here. The
                ' anonymous property names, such as _FirstName, become the grid's column keys.
                UltraGrid2.DataSource = data.ToList
                ' Save rewrites the file from the tree just loaded. The rows are already bound, so
                ' if the file cannot be written the grid still shows them while the Catch reports
                ' the error.
                xDoc.Save(Module1.strPhoneBookPath)
                Exit Sub
            Else
                ' Contact not in subgroup (FreeContacts)
                Label3.Text = ""
                Label4.Text = ""
                ' Only the parent's element name is matched, so Contact children of every element
                ' named FreeContacts, at any depth, are listed. The two bottom caption labels were
                ' just blanked because such contacts have no group or subgroup.
                Dim data = From xe In xDoc.Descendants().Elements("Contact") Where xe.Parent.Name = "FreeContacts" Select New With {._FirstName = xe.Attribute("FN").Value, ._LastName = xe.Attribute("LN").Value, ._MobileNumber = xe.Attribute("Mobile").Value, .Email = xe.Attribute("Email").Value, .Country = xe.Attribute("Country").Value, .DateofBirth = xe.Attribute("DoB").Value, .Gender = xe.Attribute("Gender").Value, ._Title = xe.Attribute("Title").Value, .BusinessPhone = xe.Attribute("BusinessPhone").Value, .Company = xe.Attribute("Company").Value, .Address = xe.Attribute("Address").Value, .Fax = xe.Attribute("Fax").Value, .InGroup = xe.Attribute("InGroup").Value, .InSubGroup = xe.Attribute("InSubGroup").Value}
                UltraGrid2.DataSource = data.ToList
                ' The same ordering applies here: the rows are bound before the save, so a failed
                ' save still leaves them shown.
                xDoc.Save(Module1.strPhoneBookPath)

            End If
            '----------------------------------------

        Catch
            ' Inside a Catch, Err holds the caught exception, so Description is its message. The
            ' tag in angle brackets names this routine in the error log.
            MessageBox.Show(Err.Description)
            StoreError("<DisplaySubgrpInUltraGrid2> " & Err.Description)
        End Try
    End Sub

#End Region

#End Region

#Region "Menu items"
    ' TOP grid
    Private Sub Group1ToolStripMenuItemTop_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Group1ToolStripMenuItemTop.DropDownItemClicked
        ' Top-grid handler for group menu 1. The group name is the menu's own text and the
        ' subgroup is whichever drop-down entry is selected at click time. The ClickedItem in e is
        ' not read.
        On Error GoTo ErrorHandler
        ' The group caption is set before the search, so it changes even when no entry is found
        ' selected and the grid keeps its previous rows.
        Label1.Text = Group1ToolStripMenuItemTop.Text
        ' put in label 2 the subgroup and display in the ultragrid1 the first field and the second tile (subgroup) [cause we know what is the first parrent]
        For i As Integer = 0 To Group1ToolStripMenuItemTop.DropDownItems.Count - 1
            ' Selected is the highlight state of the entry. The first highlighted entry wins, and
            ' Exit For stops the search there.
            If Group1ToolStripMenuItemTop.DropDownItems.Item(i).Selected = True Then
                Label2.Text = Group1ToolStripMenuItemTop.DropDownItems.Item(i).Text
                ' The record-count label below must follow this call, because the grid's row count
                ' is only correct once the new data source is bound.
                DisplaySubgrpInUltraGrid1(Group1ToolStripMenuItemTop.DropDownItems.Item(i).Text, Group1ToolStripMenuItemTop.Text)
                ' display record rows after populating the grid
                LabelRecordsUltra1.Text = UltraGrid1.Rows.Count & " Records."
                Exit For
            End If

        Next
        ' Exit Sub keeps the normal path from falling into the error handler.
        Exit Sub
' Any runtime error in the handler jumps here, is shown to the user and is logged with the
' handler's name.
ErrorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<Group1ToolStripMenuItemTop_DropDownItemClicked> " & Err.Description)

    End Sub
    ' BOTTOM grid
    Private Sub Group1ToolStripMenuItemBottom_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Group1ToolStripMenuItemBottom.DropDownItemClicked
        ' Bottom-grid counterpart of the group menu 1 handler. It writes Label3 and Label4 and
        ' reloads UltraGrid2 through the routine above.
        On Error GoTo ErrorHandler
        Label3.Text = Group1ToolStripMenuItemBottom.Text
        ' put in label 4 the subgroup and display in the ultragrid2 the first field and the second tile (subgroup) [cause we know what is the first parrent]
        For i As Integer = 0 To Group1ToolStripMenuItemBottom.DropDownItems.Count - 1
            If Group1ToolStripMenuItemBottom.DropDownItems.Item(i).Selected = True Then
                Label4.Text = Group1ToolStripMenuItemBottom.DropDownItems.Item(i).Text
                ' The entry's text is passed as subgrp and the menu's text as grp: a Contact's
                ' parent element is named after the entry and its grandparent after the menu. An
                ' entry whose text is empty or
                ' "FreeContacts" switches to the free-contacts list.
                DisplaySubgrpInUltraGrid2(Group1ToolStripMenuItemBottom.DropDownItems.Item(i).Text, Group1ToolStripMenuItemBottom.Text)
                ' display record rows after populating the grid
                LabelRecordsUltra2.Text = UltraGrid2.Rows.Count & " Records."
                Exit For
            End If

        Next
        ' Exit Sub keeps the normal path out of the handler below, as in every menu handler here.
        Exit Sub
ErrorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<Group1ToolStripMenuItemBottom_DropDownItemClicked> " & Err.Description)

    End Sub

    ''' <summary>
    ''' Same lookup as the group menu 1 bottom handler, for group menu 2.
    ''' </summary>
    Private Sub Group2ToolStripMenuItemBottom_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Group2ToolStripMenuItemBottom.DropDownItemClicked
        On Error GoTo ErrorHandler
        Label3.Text = Group2ToolStripMenuItemBottom.Text
        ' put in label 4 the subgroup and display in the ultragrid2 the first field and the second tile (subgroup) [cause we know what is the first parrent]
        For i As Integer = 0 To Group2ToolStripMenuItemBottom.DropDownItems.Count - 1
            If Group2ToolStripMenuItemBottom.DropDownItems.Item(i).Selected = True Then
                Label4.Text = Group2ToolStripMenuItemBottom.DropDownItems.Item(i).Text

                ' The count label below reads UltraGrid2 after this call. If the call failed, the
                ' grid was unbound first, so the count shows 0 rather than the old rows.
                DisplaySubgrpInUltraGrid2(Group2ToolStripMenuItemBottom.DropDownItems.Item(i).Text, Group2ToolStripMenuItemBottom.Text)

                ' display record rows after populating the grid
                LabelRecordsUltra2.Text = UltraGrid2.Rows.Count & " Records."
                Exit For
            End If

        Next
        Exit Sub
ErrorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<Group2ToolStripMenuItemBottom_DropDownItemClicked> " & Err.Description)

    End Sub
    ''' <summary>
    ''' Same lookup as the group menu 1 top handler, for group menu 2.
    ''' </summary>
    Private Sub Group2ToolStripMenuItemTop_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Group2ToolStripMenuItemTop.DropDownItemClicked
        On Error GoTo ErrorHandler
        Label1.Text = Group2ToolStripMenuItemTop.Text
        ' put in label 2 the subgroup and display in the ultragrid1 the first field and the second tile (subgroup) [cause we know what is the first parrent]
        For i As Integer = 0 To Group2ToolStripMenuItemTop.DropDownItems.Count - 1
            If Group2ToolStripMenuItemTop.DropDownItems.Item(i).Selected = True Then
                Label2.Text = Group2ToolStripMenuItemTop.DropDownItems.Item(i).Text

                DisplaySubgrpInUltraGrid1(Group2ToolStripMenuItemTop.DropDownItems.Item(i).Text, Group2ToolStripMenuItemTop.Text)

                ' display record rows after populating the grid
                LabelRecordsUltra1.Text = UltraGrid1.Rows.Count & " Records."
                Exit For

            End If

        Next
        Exit Sub
ErrorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<Group2ToolStripMenuItemTop_DropDownItemClicked> " & Err.Description)

    End Sub

    ''' <summary>
    ''' Bottom-grid handler for group menu 3, with the same lookup.
    ''' </summary>
    Private Sub Group3ToolStripMenuItemBottom_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Group3ToolStripMenuItemBottom.DropDownItemClicked
        On Error GoTo ErrorHandler
        Label3.Text = Group3ToolStripMenuItemBottom.Text
        ' put in label 4 the subgroup and display in the ultragrid2 the first field and the second tile (subgroup) [cause we know what is the first parrent]
        For i As Integer = 0 To Group3ToolStripMenuItemBottom.DropDownItems.Count - 1
            If Group3ToolStripMenuItemBottom.DropDownItems.Item(i).Selected = True Then
                Label4.Text = Group3ToolStripMenuItemBottom.DropDownItems.Item(i).Text

                DisplaySubgrpInUltraGrid2(Group3ToolStripMenuItemBottom.DropDownItems.Item(i).Text, Group3ToolStripMenuItemBottom.Text)

                ' display record rows after populating the grid
                LabelRecordsUltra2.Text = UltraGrid2.Rows.Count & " Records."
                Exit For
            End If

        Next
        Exit Sub
ErrorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<Group3ToolStripMenuItemBottom_DropDownItemClicked> " & Err.Description)

    End Sub
    ''' <summary>
    ''' Top-grid handler for group menu 3, with the same lookup.
    ''' </summary>
    Private Sub Group3ToolStripMenuItemTop_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Group3ToolStripMenuItemTop.DropDownItemClicked
        On Error GoTo ErrorHandler
        Label1.Text = Group3ToolStripMenuItemTop.Text
        ' put in label 2 the subgroup and display in the ultragrid1 the first field and the second tile (subgroup) [cause we know what is the first parrent]
        For i As Integer = 0 To Group3ToolStripMenuItemTop.DropDownItems.Count - 1
            If Group3ToolStripMenuItemTop.DropDownItems.Item(i).Selected = True Then
                Label2.Text = Group3ToolStripMenuItemTop.DropDownItems.Item(i).Text
                DisplaySubgrpInUltraGrid1(Group3ToolStripMenuItemTop.DropDownItems.Item(i).Text, Group3ToolStripMenuItemTop.Text)
                ' display record rows after populating the grid
                LabelRecordsUltra1.Text = UltraGrid1.Rows.Count & " Records."
                Exit For
            End If
        Next
        Exit Sub
ErrorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<Group3ToolStripMenuItemTop_DropDownItemClicked> " & Err.Description)
    End Sub
    ' Changing subgroup form grid 1 and 2
    Private Sub Group4ToolStripMenuItemBottom_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Group4ToolStripMenuItemBottom.DropDownItemClicked
        On Error GoTo ErrorHandler
        Label3.Text = Group4ToolStripMenuItemBottom.Text
        ' put in label 4 the subgroup and display in the ultragrid2 the first field and the second tile (subgroup) [cause we know what is the first parrent]
        For i As Integer = 0 To Group4ToolStripMenuItemBottom.DropDownItems.Count - 1
            If Group4ToolStripMenuItemBottom.DropDownItems.Item(i).Selected = True Then
                Label4.Text = Group4ToolStripMenuItemBottom.DropDownItems.Item(i).Text
                DisplaySubgrpInUltraGrid2(Group4ToolStripMenuItemBottom.DropDownItems.Item(i).Text, Group4ToolStripMenuItemBottom.Text)
                ' display record rows after populating the grid
                LabelRecordsUltra2.Text = UltraGrid2.Rows.Count & " Records."
                Exit For
            End If
        Next
        Exit Sub
ErrorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<Group4ToolStripMenuItemBottom_DropDownItemClicked> " & Err.Description)
    End Sub

    ''' <summary>
    ''' Top-grid handler for group menu 4, with the same lookup.
    ''' </summary>
    Private Sub Group4ToolStripMenuItemTop_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Group4ToolStripMenuItemTop.DropDownItemClicked
        On Error GoTo ErrorHandler
        Label1.Text = Group4ToolStripMenuItemTop.Text
        ' put in label 2 the subgroup and display in the ultragrid1 the first field and the second tile (subgroup) [cause we know what is the first parrent]
        For i As Integer = 0 To Group4ToolStripMenuItemTop.DropDownItems.Count - 1
            If Group4ToolStripMenuItemTop.DropDownItems.Item(i).Selected = True Then
                Label2.Text = Group4ToolStripMenuItemTop.DropDownItems.Item(i).Text
                DisplaySubgrpInUltraGrid1(Group4ToolStripMenuItemTop.DropDownItems.Item(i).Text, Group4ToolStripMenuItemTop.Text)
                ' display record rows after populating the grid
                LabelRecordsUltra1.Text = UltraGrid1.Rows.Count & " Records."
                Exit For
            End If
        Next
        Exit Sub
ErrorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<Group4ToolStripMenuItemTop_DropDownItemClicked> " & Err.Description)
    End Sub

    ''' <summary>
    ''' Bottom-grid handler for group menu 5, with the same lookup.
    ''' </summary>
    Private Sub Group5ToolStripMenuItemBottom_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Group5ToolStripMenuItemBottom.DropDownItemClicked
        On Error GoTo ErrorHandler
        Label3.Text = Group5ToolStripMenuItemBottom.Text
        ' put in label 4 the subgroup and display in the ultragrid2 the first field and the second tile (subgroup) [cause we know what is the first parrent]
        For i As Integer = 0 To Group5ToolStripMenuItemBottom.DropDownItems.Count - 1
            If Group5ToolStripMenuItemBottom.DropDownItems.Item(i).Selected = True Then
                Label4.Text = Group5ToolStripMenuItemBottom.DropDownItems.Item(i).Text
                DisplaySubgrpInUltraGrid2(Group5ToolStripMenuItemBottom.DropDownItems.Item(i).Text, Group5ToolStripMenuItemBottom.Text)
                ' display record rows after populating the grid
                LabelRecordsUltra2.Text = UltraGrid2.Rows.Count & " Records."
                Exit For
            End If
        Next
        Exit Sub
ErrorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<Group5ToolStripMenuItemBottom_DropDownItemClicked> " & Err.Description)
    End Sub
    ''' <summary>
    ''' Top-grid handler for group menu 5. The subgroup lookup uses the top menu's entries.
    ''' </summary>
    Private Sub Group5ToolStripMenuItemTop_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Group5ToolStripMenuItemTop.DropDownItemClicked
        On Error GoTo ErrorHandler
        Label1.Text = Group5ToolStripMenuItemTop.Text
        ' put in label 2 the subgroup and display in the ultragrid1 the first field and the second tile (subgroup) [cause we know what is the first parrent]
        For i As Integer = 0 To Group5ToolStripMenuItemTop.DropDownItems.Count - 1
            If Group5ToolStripMenuItemTop.DropDownItems.Item(i).Selected = True Then
                Label2.Text = Group5ToolStripMenuItemTop.DropDownItems.Item(i).Text
                DisplaySubgrpInUltraGrid1(Group5ToolStripMenuItemTop.DropDownItems.Item(i).Text, Group5ToolStripMenuItemTop.Text)
                ' display record rows after populating the grid
                LabelRecordsUltra1.Text = UltraGrid1.Rows.Count & " Records."
                Exit For
            End If
        Next
        Exit Sub
ErrorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<Group5ToolStripMenuItemTop_DropDownItemClicked> " & Err.Description)
    End Sub

    ''' <summary>
    ''' Bottom-grid handler for group menu 6, with the same lookup.
    ''' </summary>
    Private Sub Group6ToolStripMenuItemBottom_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Group6ToolStripMenuItemBottom.DropDownItemClicked
        On Error GoTo ErrorHandler
        Label3.Text = Group6ToolStripMenuItemBottom.Text
        ' put in label 4 the subgroup and display in the ultragrid2 the first field and the second tile (subgroup) [cause we know what is the first parrent]
        For i As Integer = 0 To Group6ToolStripMenuItemBottom.DropDownItems.Count - 1
            If Group6ToolStripMenuItemBottom.DropDownItems.Item(i).Selected = True Then
                Label4.Text = Group6ToolStripMenuItemBottom.DropDownItems.Item(i).Text
                DisplaySubgrpInUltraGrid2(Group6ToolStripMenuItemBottom.DropDownItems.Item(i).Text, Group6ToolStripMenuItemBottom.Text)
                ' display record rows after populating the grid
                LabelRecordsUltra2.Text = UltraGrid2.Rows.Count & " Records."
                Exit For
            End If
        Next
        Exit Sub
ErrorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<Group6ToolStripMenuItemBottom_DropDownItemClicked> " & Err.Description)
    End Sub

    ''' <summary>
    ''' Top-grid handler for group menu 6. The grid is reloaded only for the first selected entry.
    ''' </summary>
    Private Sub Group6ToolStripMenuItemTop_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Group6ToolStripMenuItemTop.DropDownItemClicked
        On Error GoTo ErrorHandler
        Label1.Text = Group6ToolStripMenuItemTop.Text
        ' put in label 2 the subgroup and display in the ultragrid1 the first field and the second tile (subgroup) [cause we know what is the first parrent]
        For i As Integer = 0 To Group6ToolStripMenuItemTop.DropDownItems.Count - 1
            If Group6ToolStripMenuItemTop.DropDownItems.Item(i).Selected = True Then
                Label2.Text = Group6ToolStripMenuItemTop.DropDownItems.Item(i).Text
                DisplaySubgrpInUltraGrid1(Group6ToolStripMenuItemTop.DropDownItems.Item(i).Text, Group6ToolStripMenuItemTop.Text)
                ' display record rows after populating the grid
                LabelRecordsUltra1.Text = UltraGrid1.Rows.Count & " Records."
                Exit For
            End If
        Next
        Exit Sub
ErrorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<Group6ToolStripMenuItemTop_DropDownItemClicked> " & Err.Description)
    End Sub

    ''' <summary>
    ''' Bottom-grid handler for group menu 7. The grid is reloaded only for the first selected
    ''' entry.
    ''' </summary>
    Private Sub Group7ToolStripMenuItemBottom_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Group7ToolStripMenuItemBottom.DropDownItemClicked
        On Error GoTo ErrorHandler
        Label3.Text = Group7ToolStripMenuItemBottom.Text
        ' put in label 4 the subgroup and display in the ultragrid2 the first field and the second tile (subgroup) [cause we know what is the first parrent]
        For i As Integer = 0 To Group7ToolStripMenuItemBottom.DropDownItems.Count - 1
            If Group7ToolStripMenuItemBottom.DropDownItems.Item(i).Selected = True Then
                Label4.Text = Group7ToolStripMenuItemBottom.DropDownItems.Item(i).Text
                DisplaySubgrpInUltraGrid2(Group7ToolStripMenuItemBottom.DropDownItems.Item(i).Text, Group7ToolStripMenuItemBottom.Text)
                ' display record rows after populating the grid
                LabelRecordsUltra2.Text = UltraGrid2.Rows.Count & " Records."
                Exit For
            End If
        Next
        Exit Sub
ErrorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<Group7ToolStripMenuItemBottom_DropDownItemClicked> " & Err.Description)
    End Sub

    ''' <summary>
    ''' Top-grid handler for group menu 7. The grid is reloaded only for the first selected entry.
    ''' </summary>
    Private Sub Group7ToolStripMenuItemTop_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Group7ToolStripMenuItemTop.DropDownItemClicked
        On Error GoTo ErrorHandler
        Label1.Text = Group7ToolStripMenuItemTop.Text
        ' put in label 2 the subgroup and display in the ultragrid1 the first field and the second tile (subgroup) [cause we know what is the first parrent]
        For i As Integer = 0 To Group7ToolStripMenuItemTop.DropDownItems.Count - 1
            If Group7ToolStripMenuItemTop.DropDownItems.Item(i).Selected = True Then
                Label2.Text = Group7ToolStripMenuItemTop.DropDownItems.Item(i).Text
                DisplaySubgrpInUltraGrid1(Group7ToolStripMenuItemTop.DropDownItems.Item(i).Text, Group7ToolStripMenuItemTop.Text)
                ' display record rows after populating the grid
                LabelRecordsUltra1.Text = UltraGrid1.Rows.Count & " Records."
                Exit For
            End If
        Next
        Exit Sub
ErrorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<Group7ToolStripMenuItemTop_DropDownItemClicked> " & Err.Description)
    End Sub

    ''' <summary>
    ''' Bottom-grid handler for group menu 8, with the same lookup.
    ''' </summary>
    Private Sub Group8ToolStripMenuItemBottom_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Group8ToolStripMenuItemBottom.DropDownItemClicked
        On Error GoTo ErrorHandler
        Label3.Text = Group8ToolStripMenuItemBottom.Text
        ' put in label 4 the subgroup and display in the ultragrid2 the first field and the second tile (subgroup) [cause we know what is the first parrent]
        For i As Integer = 0 To Group8ToolStripMenuItemBottom.DropDownItems.Count - 1
            If Group8ToolStripMenuItemBottom.DropDownItems.Item(i).Selected = True Then
                Label4.Text = Group8ToolStripMenuItemBottom.DropDownItems.Item(i).Text
                DisplaySubgrpInUltraGrid2(Group8ToolStripMenuItemBottom.DropDownItems.Item(i).Text, Group8ToolStripMenuItemBottom.Text)
                ' display record rows after populating the grid
                LabelRecordsUltra2.Text = UltraGrid2.Rows.Count & " Records."
                Exit For
            End If
        Next
        Exit Sub
ErrorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<Group8ToolStripMenuItemBottom_DropDownItemClicked> " & Err.Description)
    End Sub

    ''' <summary>
    ''' Top-grid handler for group menu 8. The grid is reloaded only for the first selected entry.
    ''' </summary>
    Private Sub Group8ToolStripMenuItemTop_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Group8ToolStripMenuItemTop.DropDownItemClicked
        On Error GoTo ErrorHandler
        Label1.Text = Group8ToolStripMenuItemTop.Text
        ' put in label 2 the subgroup and display in the ultragrid1 the first field and the second tile (subgroup) [cause we know what is the first parrent]
        For i As Integer = 0 To Group8ToolStripMenuItemTop.DropDownItems.Count - 1
            If Group8ToolStripMenuItemTop.DropDownItems.Item(i).Selected = True Then
                Label2.Text = Group8ToolStripMenuItemTop.DropDownItems.Item(i).Text
                DisplaySubgrpInUltraGrid1(Group8ToolStripMenuItemTop.DropDownItems.Item(i).Text, Group8ToolStripMenuItemTop.Text)
                ' display record rows after populating the grid
                LabelRecordsUltra1.Text = UltraGrid1.Rows.Count & " Records."
                Exit For
            End If
        Next
        Exit Sub
ErrorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<Group8ToolStripMenuItemTop_DropDownItemClicked> " & Err.Description)
    End Sub
#End Region


#Region "Toolstrip Menu Top Grid"
    ''' <summary>
    ''' Only an entry whose text is exactly "Free Contacts" does anything. Any other entry in this
    ''' drop-down leaves the grid and labels unchanged.
    ''' </summary>
    Private Sub ToolStripSplitButtonTopGrid_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripSplitButtonTopGrid.DropDownItemClicked
        ' localize Sub group and put in in label 2 the subgroup and display in the ultragrid1 the first field and the second tile (subgroup) [cause we know what is the first parrent]
        On Error GoTo ErrorHandler
        For i As Integer = 0 To ToolStripSplitButtonTopGrid.DropDownItems.Count - 1
            If ToolStripSplitButtonTopGrid.DropDownItems.Item(i).Selected = True Then
                If ToolStripSplitButtonTopGrid.DropDownItems.Item(i).Text = "Free Contacts" Then
                    ' XML element names cannot contain spaces, so the menu text "Free Contacts"
                    ' maps to the element name FreeContacts. The count label must be set after
                    ' this call for the same reason as in the group handlers.
                    DisplaySubgrpInUltraGrid1("FreeContacts", "Phonebook")
                    ' display record rows after populating the grid
                    LabelRecordsUltra1.Text = UltraGrid1.Rows.Count & " Records."
                    Exit For
                End If

            End If
        Next
        Exit Sub
ErrorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<ToolStripSplitButtonTopGrid_DropDownItemClicked> " & Err.Description)
    End Sub

#End Region

#Region "Toolstrip Menu Bottom Grid"

    ''' <summary>
    ''' Bottom-grid counterpart of the free-contacts drop-down. The same exact-text match on "Free
    ''' Contacts" applies.
    ''' </summary>
    Private Sub ToolStripSplitButtonBottomGrid_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripSplitButtonBottomGrid.DropDownItemClicked
        ' Find subgroup --> put in label 4 the subgroup and display in the ultragrid2 the first field and the second tile (subgroup) [cause we know what is the first parrent]
        On Error GoTo ErrorHandler
        For i As Integer = 0 To ToolStripSplitButtonBottomGrid.DropDownItems.Count - 1
            If ToolStripSplitButtonBottomGrid.DropDownItems.Item(i).Selected = True Then
                If ToolStripSplitButtonBottomGrid.DropDownItems.Item(i).Text = "Free Contacts" Then
                    ' With subgrp set to "FreeContacts", the routine takes its free-contacts
                    ' branch and never reads grp. "Phonebook" therefore has no effect on which
                    ' rows load. That branch also blanks Label3 and Label4.
                    DisplaySubgrpInUltraGrid2("FreeContacts", "Phonebook")
                    ' display record rows after populating the grid
                    LabelRecordsUltra2.Text = UltraGrid2.Rows.Count & " Records."
                    Exit For
                End If

            End If
        Next
        Exit Sub
ErrorHandler:
        MessageBox.Show(Err.Description)
        StoreError("<ToolStripSplitButtonBottomGrid_DropDownItemClicked> " & Err.Description)
    End Sub

#End Region

    ''' <summary>
    ''' Unbinds the top grid and blanks its group and subgroup captions. LabelRecordsUltra1 keeps
    ''' its last text.
    ''' </summary>
    Private Sub ToolStripButtonClearGridTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonClearGridTop.Click
        UltraGrid1.DataSource = Nothing
        Label1.Text = ""
        Label2.Text = ""
    End Sub

    ''' <summary>
    ''' Unbinds the bottom grid and blanks its captions. LabelRecordsUltra2 keeps its last text.
    ''' </summary>
    Private Sub ToolStripButtonClearGridBottom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonClearGridBottom.Click
        UltraGrid2.DataSource = Nothing
        Label3.Text = ""
        Label4.Text = ""
    End Sub

#Region "Count rows on focust to the grid--> can be turn off to save resources"
    ''' <summary>
    ''' Runs on every selection change and replaces the "n Records." text set after loading. With 12
    ''' rows and 3 selected, it reads "12  Record(s), 3 Selected." Rows.Count counts only the root
    ''' band's rows, and Selected.Rows ignores selected cells or columns.
    ''' </summary>
    Private Sub UltraGrid1_AfterSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles UltraGrid1.AfterSelectChange
        LabelRecordsUltra1.Text = UltraGrid1.Rows.Count & "  Record(s), " & UltraGrid1.Selected.Rows.Count & " Selected."
    End Sub

#End Region

End Class
