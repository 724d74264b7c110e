' Handles the delete toolbar button. It removes the selected items from the SMS list, or, after a
' Yes to a confirmation, deletes the selected phonebook grid rows from the phonebook XML file and
' then reloads the grid. For the grid, the view picks the branch: all contacts when
' CheckBoxDisplayAll is checked, free contacts when all eight combo boxes read "None", or one
' subgroup when exactly one combo is set. Each branch either searches the loaded document once per
' selected row or, when more than 400 rows are selected from a complete listing, empties the
' section and rebuilds it from the unselected rows. The rebuild writes the kept rows to a
' temporary text file, reads each line back into a template of fourteen placeholders, and appends
' a new Contact element to FreeContacts or to a group's subgroup. Grid cells 0, 2, 12 and 13 carry
' the first name, number, group and subgroup that tie a row to its element in the file.
Imports System.IO
Imports System.Xml
Partial Public Class FrmPhonebook
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each click acts on either the SMS list or the grid, chosen by boolSMSlistDelete. The SMS
    ''' path asks nothing and opens no file. The grid path counts the selection, asks once, then
    ''' runs at most one branch. A No answer, or a combo setting that matches no branch, changes
    ''' nothing. All of these reach the grid reload at the end, and only an error skips it.
    ''' </summary>
    Public Sub deletecontacts() Handles ToolStripButtonDelete.Click
        ' Writes the temporary file of kept rows in every rebuild path. Each rebuild makes a new
        ' writer over the same path and closes it before the file is read back.
        Dim myWriter As System.IO.StreamWriter
        ' Text.txt in the folder the program started from is the only temporary file. The rebuild
        ' paths overwrite it and delete it once the phonebook has been saved.
        Dim pathsent As String = Application.StartupPath.ToString & "\Text.txt"
        ' The writer and the reader open fileSent, while Kill deletes pathsent. Both hold the same
        ' path, so the file that is read back is also the one removed.
        Dim fileSent As String = pathsent

        ' Reads the temporary file back line by line. StreamWriter writes UTF-8 by default and
        ' File.OpenText reads UTF-8, so names with non-ASCII letters come back unchanged.
        Dim oRead As System.IO.StreamReader
        ' Holds the current record line. ReadLine sets it to Nothing at end of file, and that ends
        ' the read loop.
        Dim strRead As String
        Dim row As String = ""
        ' One counter serves every loop here: the SMS list walk, the selection count, the grid
        ' scans and the template passes. Each loop sets it from scratch. The template passes start
        ' only after the grid scan that wrote the file has finished, so no value carries from one
        ' loop into the next.
        Dim itemIndex As Integer
        ' selected starts at zero and only counts. It supplies the number in the confirmation and,
        ' compared with 400, chooses between the rebuild and the per-row search.
        Dim rowid, selected As Integer
        ' One line of the temporary file, built from a single kept grid row and overwritten for
        ' the next one.
        Dim recordfound As String = ""
        Dim phonebookrec As String = ""
        ' The one in-memory copy of the phonebook. Each branch loads it once and makes every
        ' removal and append on it before its single Save.
        Dim xmlRootDoc As Xml.XmlDocument

        Dim ss As String

        ' Made before any branch runs, so whichever branch is taken can Load into it. It is
        ' released after that branch's save.
        xmlRootDoc = New Xml.XmlDocument

        'Array for fields into buffer
        Dim d() As String  'declare an array array that will store the totalcsv file

        ' Any runtime error from here jumps to err_, which reports it and leaves without
        ' refreshing the grid. The phonebook file changes only at the Save calls, so the disk
        ' keeps the state of the last of these.
        On Error GoTo err_

        ' SMS-list mode asks for no confirmation and leaves the phonebook file alone; only the
        ' list view loses items.
        If boolSMSlistDelete = True Then
            ' Walks from the last item down, because Remove lowers the index of every later item
            ' by one. Walking forward, removing item 1 would move item 2 into slot 1 right after
            ' slot 1 was checked. Item 2 would then survive even if it was selected.
            For itemIndex = ListViewSMSList.Items.Count - 1 To 0 Step -1

                If ListViewSMSList.Items(itemIndex).Selected = True Then

                    ListViewSMSList.Items(itemIndex).Remove()

                End If

            Next itemIndex

            ' Clearing the flag sends the next delete click to the grid, unless the flag is set
            ' again first.
            boolSMSlistDelete = False
            ' Shows what is left. For example, 7 items with 2 selected leaves "5 Records".
            LabelSMSlistcount.Text = CStr(ListViewSMSList.Items.Count) & " Records"
        Else

            ' This loop only counts; nothing is removed before the confirmation. A grid of 10 rows
            ' with rows 2, 5 and 9 selected gives selected = 3.
            For itemIndex = DataGridPhonebook.Rows.Count - 1 To 0 Step -1

                If DataGridPhonebook.Rows(itemIndex).Selected = True Then
                    selected = selected + 1
                End If
            Next itemIndex

            ' One question covers the whole selection. With nothing selected it still asks about 0
            ' records. Yes then runs, in a matching view, a per-row branch that removes nothing
            ' and saves the document unchanged. No skips every branch and goes straight to the
            ' reload.
            If MsgBox("Are you sure you want to delete these " & selected & " selected record(s) from the list?", MsgBoxStyle.YesNo, "Deleting...") = MsgBoxResult.Yes Then

                ' The all-contacts view is tested first. The later view checks are reached only
                ' through this Else, so each of them sees the box unchecked.
                If Me.CheckBoxDisplayAll.Checked Then

                    ' Above 400 selected rows, the file is rebuilt from the unselected rows
                    ' instead of being searched once per selected row, when the grid lists every
                    ' contact of the file (a search lists fewer). Exactly 400 still takes the
                    ' per-row path.
                    If selected > 400 AndAlso DataGridPhonebook.Rows.Count = XDocument.Load(strPhoneBookPath).Descendants("Contact").Count Then

                        'all groups of the phonebook with empty subgroups, saved only once the
                        'kept rows are back in them
                        xmlRootDoc.Load(strPhoneBookPath)
                        ' The XPath "//Contact" finds Contact elements at any depth, in
                        ' FreeContacts and in every subgroup. ToList copies the matches before the
                        ' loop starts, so removing nodes cannot disturb the sequence being walked.
                        ' Afterwards the group and subgroup elements remain, emptied of contacts,
                        ' ready for the appends below.
                        For Each contact As XmlNode In xmlRootDoc.SelectNodes("//Contact").Cast(Of XmlNode).ToList
                            contact.ParentNode.RemoveChild(contact)
                        Next

                        ' A new writer for each rebuild. StreamWriter over a path creates the
                        ' file, or truncates one left from an earlier run, so only this click's
                        ' rows are in it.
                        myWriter = Nothing
                        myWriter = New System.IO.StreamWriter(fileSent)

                        ' Rows are written from last to first and appended back in file order. The
                        ' rebuilt document therefore lists the kept contacts in reverse of grid
                        ' order: kept rows A, B, C are written C, B, A and appended in that order.
                        For itemIndex = Me.DataGridPhonebook.Rows.Count - 1 To 0 Step -1

                            ' Selected rows are simply left out. Here, deleting means not writing
                            ' a row back.
                            If Me.DataGridPhonebook.Rows(itemIndex).Selected = False Then

                                ' Cells go out in the order 0,1,2,9,7,8,11,3,5,6,4,10,12,13.
                                ' Position k pairs with placeholder k of the template below,
                                ' so cell 9 fills "Email" and cell 12 fills the group slot.
                                ' Fields are joined by globalSeparator, so a comma inside a
                                ' value stays in its field. Only cell 13 is trimmed.
                                recordfound = DataGridPhonebook.Rows(itemIndex).Cells(0).Text & globalSeparator & Me.DataGridPhonebook.Rows(itemIndex).Cells(1).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(2).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(9).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(7).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(8).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(11).Text & globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(3).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(5).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(6).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(4).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(10).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(12).Text + globalSeparator & Trim(DataGridPhonebook.Rows(itemIndex).Cells(13).Text)

                                ' WriteLine ends each record with a line break, and the reader
                                ' treats each line as one record. A cell value must therefore not
                                ' contain a line break of its own.
                                myWriter.WriteLine(recordfound)

                            End If
                        Next
                        'close stream file
                        myWriter.Close()

                        'reopen the file

                        On Error GoTo err_

                        ' The file is opened for reading only after the Close above, which flushes
                        ' the writer's buffer. Reading earlier could miss the last records.
                        oRead = File.OpenText(fileSent)
                        ' This first line is read once to size the field count. It is then also
                        ' the first record the loop parses.
                        strRead = oRead.ReadLine()

                        ' i comes from the first line alone and then limits the template passes
                        ' for every line. All lines are expected to have the same separator count,
                        ' since the same fourteen-cell expression builds each of them.
                        Dim i As Integer, varArray
                        Dim autostring
                        'Counts how many fields to parse
                        i = CountWordInString(strRead, globalSeparator)
                        'Split everything just after the separator
                        varArray = Split(strRead, globalSeparator, i + 1)

                        Dim phrase, buffer As String
                        phrase = ""
                        buffer = ""
                        ' The template is twelve field labels, then "NO" in both the group and the
                        ' subgroup slot, joined by "#?#". Record field k replaces placeholder k,
                        ' so the label order here must follow the cell order the writer uses.
                        buffer = "First Name#?#" + "Last Name#?#" + "Mobile Number#?#" + "Email#?#" + "Country#?#" + "DoB#?#" + "Gender#?#" + "Title#?#" + "Business Phone#?#" + "Company#?#" + "Address#?#" + "Fax#?#" + "NO#?#" + "NO"
                        Dim NewString
                        ' Splitting on "#?#" gives the placeholder list, from index 0 "First Name"
                        ' to index 13, the second "NO".
                        NewString = Split(buffer, "#?#")
                        Dim BufferString

                        ' Each line of the temporary file becomes one new Contact element. The
                        ' loop ends when ReadLine returns Nothing.
                        Do While Not strRead Is Nothing

                            ' A limit of i + 1 returns at most i + 1 pieces and leaves any
                            ' further separators inside the last one. A line with fewer pieces than
                            ' i + 1 makes BufferString(itemIndex) below raise an index error,
                            ' which jumps to err_.
                            BufferString = Split(strRead, globalSeparator, i + 1)

                            ' Each record starts from an untouched copy of the template, so no
                            ' value from the previous line can be matched or carried over.
                            phrase = buffer

                            ' Each pass swaps the first copy of placeholder itemIndex still in the
                            ' phrase for field itemIndex. With i = 13 that is 14 passes, one per
                            ' template piece. Replace searches the whole phrase, including
                            ' values already put in. So a value containing the text of a later
                            ' placeholder takes that later field instead of the placeholder
                            ' slot. For example, a company "NORTH" written in while "NO" is
                            ' still waiting has its "NO" replaced.
                            For itemIndex = 0 To i
                                ' Example with a record that starts with Ann and Lee: pass 0 turns
                                ' "First Name#?#Last Name#?#Mobile Number..." into "Ann#?#Last
                                ' Name#?#Mobile Number...", and pass 1 makes it
                                ' "Ann#?#Lee#?#Mobile Number...". Matching is case-sensitive,
                                ' which is the default binary compare of Replace.
                                phrase = Replace(phrase, NewString(itemIndex), BufferString(itemIndex), 1, 1)

                            Next
                            ' The template's "#?#" joins stay between the values that were put in.
                            ' This split therefore returns the fields in template order as long as
                            ' globalSeparator is that same text. Indexes 0 to 13 are read below,
                            ' and fewer pieces raise an index error that jumps to err_.
                            autostring = Split(phrase, globalSeparator)

                            Dim xmlEle As XmlElement

                            ' CreateElement makes an element owned by this document but outside
                            ' its tree. It joins the tree only at the AppendChild further down.
                            xmlEle = xmlRootDoc.CreateElement("Contact")

                            'Append attribute firstname
                            If autostring(0) <> "First Name" Then
                                ' A field that still equals its placeholder is stored as an empty
                                ' attribute, not as the label. That happens when its pass never
                                ' ran or when the value is the label text itself. The same rule
                                ' holds for every field down to Fax.
                                xmlEle.SetAttribute("FN", autostring(0))
                            Else
                                xmlEle.SetAttribute("FN", "")
                            End If

                            'Append attribute lastname
                            If autostring(1) <> "Last Name" Then
                                xmlEle.SetAttribute("LN", autostring(1))
                            Else
                                xmlEle.SetAttribute("LN", "")
                            End If
                            'Append attribute number
                            If autostring(2) <> "Mobile Number" Then
                                Dim numbersone As String
                                ' The number is cleaned before it is stored: outer spaces are
                                ' trimmed, then - / space \ + _ ( ) . , ; : are removed and the
                                ' result is trimmed again. Example: " +1 (555) 010-2030 " becomes
                                ' "15550102030". Letters and other characters stay. The per-row
                                ' deletes compare grid cell 2 with this cleaned value.
                                numbersone = (Trim(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Trim(autostring(2)), "-", ""), "/", ""), " ", ""), "\", ""), "+", ""), "_", ""), "(", ""), ")", ""), ".", ""), ",", ""), ";", ""), ":", "")))
                                xmlEle.SetAttribute("Mobile", numbersone)
                            Else
                                xmlEle.SetAttribute("Mobile", "")
                            End If

                            'Append attribute email
                            If autostring(3) <> "Email" Then
                                xmlEle.SetAttribute("Email", autostring(3))
                            Else
                                xmlEle.SetAttribute("Email", "")
                            End If
                            'Append attribute country
                            If autostring(4) <> "Country" Then
                                xmlEle.SetAttribute("Country", autostring(4))
                            Else
                                xmlEle.SetAttribute("Country", "")
                            End If
                            'Append attribute DoB
                            If autostring(5) <> "DoB" Then
                                xmlEle.SetAttribute("DoB", autostring(5))
                            Else
                                xmlEle.SetAttribute("DoB", "")
                            End If
                            'Append attribute gender
                            If autostring(6) <> "Gender" Then
                                xmlEle.SetAttribute("Gender", autostring(6))
                            Else
                                xmlEle.SetAttribute("Gender", "")
                            End If
                            'Append attribute title
                            If autostring(7) <> "Title" Then
                                xmlEle.SetAttribute("Title", autostring(7))
                            Else
                                xmlEle.SetAttribute("Title", "")
                            End If
                            'Append attribute businessphone
                            If autostring(8) <> "Business Phone" Then
                                xmlEle.SetAttribute("BusinessPhone", autostring(8))
                            Else
                                xmlEle.SetAttribute("BusinessPhone", "")
                            End If
                            'Append attribute company
                            If autostring(9) <> "Company" Then
                                xmlEle.SetAttribute("Company", autostring(9))
                            Else
                                xmlEle.SetAttribute("Company", "")
                            End If
                            'Append attribute address
                            If autostring(10) <> "Address" Then
                                xmlEle.SetAttribute("Address", autostring(10))
                            Else
                                xmlEle.SetAttribute("Address", "")
                            End If
                            'Append attribute fax
                            If autostring(11) <> "Fax" Then
                                xmlEle.SetAttribute("Fax", autostring(11))
                            Else
                                xmlEle.SetAttribute("Fax", "")
                            End If
                            'Append attribute ingroup
                            If autostring(12) <> "InGroup" Then
                                ' Unlike the fields above, this one has no empty fallback. InGroup
                                ' is set from the field unless the field is exactly "InGroup", so
                                ' a free contact carries InGroup="NO".
                                xmlEle.SetAttribute("InGroup", autostring(12))
                            End If
                            'Append attribute insubgroup
                            If autostring(13) <> "InSubGroup" Then
                                ' InSubGroup follows the same rule. Cell 13 was trimmed when
                                ' written, so the stored subgroup name has no outer spaces.
                                xmlEle.SetAttribute("InSubGroup", autostring(13))
                            End If

                            ' The element text is the number as read, while the Mobile attribute
                            ' holds the cleaned one. " +1 (555) 010-2030" keeps its punctuation
                            ' here.
                            xmlEle.InnerText = autostring(2)

                            ' The group field decides where the contact goes. Exactly "NO",
                            ' case-sensitive, sends it to FreeContacts; any other value is used as
                            ' a group element name under Groups.
                            If autostring(12) = "NO" Then

                                ' DocumentElement(name) returns the root's first child element
                                ' with that name. A document without FreeContacts makes this call
                                ' fail and jump to err_ before the save.
                                xmlRootDoc.DocumentElement("FreeContacts").AppendChild(xmlEle)

                            Else

                                ' Item(name) gives the first child element of that name, or
                                ' Nothing. A group or subgroup with no element makes
                                ' AppendChild fail and jump to err_. Save below is then never
                                ' reached, so the file on disk keeps every contact. Cell 13 was
                                ' trimmed when written, so the subgroup name has no outer spaces.
                                xmlRootDoc.DocumentElement("Groups").Item(autostring(12)).Item(autostring(13)).AppendChild(xmlEle)

                            End If

                            ' Reads the next record; Nothing at end of file ends the loop.
                            strRead = oRead.ReadLine()
                        Loop

                        'Save updated XML file
                        xmlRootDoc.Save(strPhoneBookPath)
                        ' The rebuilt document is already on disk after Save; clearing the
                        ' reference only ends this branch's use of it.
                        xmlRootDoc = Nothing

                        'close the streamreader
                        oRead.Close()

                        ' Kill comes after the reader's Close, because a file still open for
                        ' reading cannot be deleted. An error anywhere earlier leaves Text.txt in
                        ' place, and the next rebuild truncates it.
                        Kill(pathsent)

                    Else

                        ' Per-row path: the document is loaded once, each selected row removes at
                        ' most one element from it, and one save follows the loop.
                        xmlRootDoc.Load(strPhoneBookPath)

                        ' Walks backward, so deleting a grid row never changes the index of a row
                        ' still to be visited.
                        For itemIndex = Me.DataGridPhonebook.Rows.Count - 1 To 0 Step -1

                            If Me.DataGridPhonebook.Rows(itemIndex).Selected = True Then

                                ' Cell 12 holds the group name, with "NO" marking a free contact.
                                ' It decides which container is searched.
                                If Me.DataGridPhonebook.Rows(itemIndex).Cells(12).Text = "NO" Then

                                    ' For Each over an element walks its child nodes. The loop
                                    ' variable is typed XmlElement, so a child of another node
                                    ' kind, such as a comment, raises a cast error that jumps to
                                    ' err_.
                                    For Each childnode As XmlElement In xmlRootDoc.DocumentElement("FreeContacts")

                                        ' An element matches on Mobile and FN only, compared as
                                        ' exact, case-sensitive text against cells 2 and 0. Two
                                        ' contacts sharing both values cannot be told apart. The
                                        ' first in document order goes, and a second selected row
                                        ' with the same pair takes the next one.
                                        If childnode.GetAttribute("Mobile").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(2).Text And childnode.GetAttribute("FN").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(0).Text Then

                                            childnode.ParentNode.RemoveChild(childnode)

                                            ' Leaving at once removes at most one element per row
                                            ' and stops the walk over a child list that has just
                                            ' changed.
                                            Exit For

                                        End If
                                    Next
                                Else

                                    ' Finds the group element named by cell 12, then its subgroup
                                    ' named by cell 13, both used as the grid shows them, without
                                    ' trimming. A name with no matching element makes Item return
                                    ' Nothing and the For Each fails into err_. The save is then
                                    ' skipped, so removals already made in this click are lost
                                    ' with the document.
                                    For Each childnode As XmlElement In xmlRootDoc.DocumentElement("Groups").Item(Me.DataGridPhonebook.Rows(itemIndex).Cells(12).Text).Item(Me.DataGridPhonebook.Rows(itemIndex).Cells(13).Text)

                                        If childnode.GetAttribute("Mobile").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(2).Text And childnode.GetAttribute("FN").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(0).Text Then

                                            childnode.ParentNode.RemoveChild(childnode)

                                            Exit For
                                        End If
                                    Next

                                End If

                                ' The grid row is deleted whether or not an element matched. Going
                                ' backward keeps the rows not yet visited at their indexes.
                                Me.DataGridPhonebook.Rows.Item(itemIndex).Delete(False)
                            End If
                        Next

                        'Save updated XML file
                        xmlRootDoc.Save(strPhoneBookPath)
                        xmlRootDoc = Nothing

                    End If

                Else

                    ' Free-contacts view: all eight combos read "None" and the all box is
                    ' unchecked. Each later branch needs exactly one combo set and the rest
                    ' "None". With two or more combos set, no branch matches, nothing is deleted,
                    ' and only the reload runs.
                    If ComboBox1.Text = "None" And ComboBox2.Text = "None" And ComboBox3.Text = "None" And ComboBox4.Text = "None" And ComboBox5.Text = "None" And ComboBox6.Text = "None" And ComboBox7.Text = "None" And ComboBox8.Text = "None" And Me.CheckBoxDisplayAll.Checked = False Then

                        ' A large delete here empties FreeContacts and writes back the
                        ' unselected grid rows, when the grid lists every free contact. The
                        ' file is saved once they are all back.
                        If selected > 400 AndAlso DataGridPhonebook.Rows.Count = XDocument.Load(strPhoneBookPath).Root.Element("FreeContacts").Elements("Contact").Count Then
                            ' Loaded only after the count check has passed. That check read the
                            ' file separately through XDocument.
                            xmlRootDoc.Load(strPhoneBookPath)

                            Dim RemoveAllNodes As XmlNode
                            ' The path leads to FreeContacts under a root named Phonebook. When
                            ' nothing matches, SelectSingleNode returns Nothing and the clear is
                            ' skipped.
                            RemoveAllNodes = xmlRootDoc.SelectSingleNode("/Phonebook/FreeContacts")
                            If RemoveAllNodes IsNot Nothing Then
                                ' RemoveAll on an element drops its attributes as well as its
                                ' children. FreeContacts is left bare before the kept rows are
                                ' appended.
                                RemoveAllNodes.RemoveAll()
                            End If

                            myWriter = Nothing
                            ' Uses the same temporary file and line format as the all-contacts
                            ' rebuild. Kept rows are placed by their own group field, so a row
                            ' whose cell 12 is not "NO" goes to its group, not to FreeContacts.
                            myWriter = New System.IO.StreamWriter(fileSent)

                            ' Last row first again, so FreeContacts is rebuilt in reverse grid
                            ' order.
                            For itemIndex = Me.DataGridPhonebook.Rows.Count - 1 To 0 Step -1

                                If Me.DataGridPhonebook.Rows(itemIndex).Selected = False Then

                                    ' Same fourteen-cell order as every other rebuild. A column
                                    ' change must be repeated in each copy of this line and of its
                                    ' template, or fields land in the wrong attributes.
                                    recordfound = DataGridPhonebook.Rows(itemIndex).Cells(0).Text & globalSeparator & Me.DataGridPhonebook.Rows(itemIndex).Cells(1).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(2).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(9).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(7).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(8).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(11).Text & globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(3).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(5).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(6).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(4).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(10).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(12).Text + globalSeparator & Trim(DataGridPhonebook.Rows(itemIndex).Cells(13).Text)

                                    myWriter.WriteLine(recordfound)

                                End If
                            Next
                            'close stream file
                            myWriter.Close()

                            'reopen the file

                            On Error GoTo err_

                            'Open the file in reading mode
                            oRead = File.OpenText(fileSent)
                            'Reads the whole line
                            strRead = oRead.ReadLine()

                            ' i is taken from the first line only and reused for every later
                            ' line's passes.
                            Dim i As Integer, varArray
                            Dim autostring
                            'Counts how many fields to parse
                            i = CountWordInString(strRead, globalSeparator)
                            'Split everything just after the separator
                            varArray = Split(strRead, globalSeparator, i + 1)

                            Dim phrase, buffer As String
                            phrase = ""
                            buffer = ""
                            ' Same template as the all-contacts rebuild, with "NO" in the group
                            ' and subgroup slots.
                            buffer = "First Name#?#" + "Last Name#?#" + "Mobile Number#?#" + "Email#?#" + "Country#?#" + "DoB#?#" + "Gender#?#" + "Title#?#" + "Business Phone#?#" + "Company#?#" + "Address#?#" + "Fax#?#" + "NO#?#" + "NO"
                            Dim NewString
                            ' Placeholder k of this list pairs with field k of each record.
                            NewString = Split(buffer, "#?#")
                            Dim BufferString

                            ' One pass per kept free contact, one line each.
                            Do While Not strRead Is Nothing

                                ' With i = 13, a fourteen-field line yields pieces 0 to 13,
                                ' exactly one per placeholder.
                                BufferString = Split(strRead, globalSeparator, i + 1)

                                ' Fresh template copy for each record.
                                phrase = buffer

                                For itemIndex = 0 To i
                                    ' Fills placeholder itemIndex with field itemIndex, first
                                    ' match only. For example, pass 2 swaps "Mobile Number" for
                                    ' the record's number.
                                    phrase = Replace(phrase, NewString(itemIndex), BufferString(itemIndex), 1, 1)

                                Next
                                ' Splits back into fields. Index 12 is the group value that
                                ' decides placement below.
                                autostring = Split(phrase, globalSeparator)

                                Dim xmlEle As XmlElement

                                ' New element, attached to the tree only by the AppendChild below.
                                xmlEle = xmlRootDoc.CreateElement("Contact")

                                'Append attribute firstname
                                If autostring(0) <> "First Name" Then
                                    ' The placeholder-to-empty rule of the all-contacts rebuild
                                    ' applies here to each field down to Fax.
                                    xmlEle.SetAttribute("FN", autostring(0))
                                Else
                                    xmlEle.SetAttribute("FN", "")
                                End If

                                'Append attribute lastname
                                If autostring(1) <> "Last Name" Then
                                    xmlEle.SetAttribute("LN", autostring(1))
                                Else
                                    xmlEle.SetAttribute("LN", "")
                                End If
                                'Append attribute number
                                If autostring(2) <> "Mobile Number" Then
                                    Dim numbersone As String
                                    ' Cleaning examples: "555.010.2030" becomes "5550102030", and
                                    ' "(555) 010-2030" becomes "5550102030" too.
                                    numbersone = (Trim(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Trim(autostring(2)), "-", ""), "/", ""), " ", ""), "\", ""), "+", ""), "_", ""), "(", ""), ")", ""), ".", ""), ",", ""), ";", ""), ":", "")))
                                    xmlEle.SetAttribute("Mobile", numbersone)
                                Else
                                    xmlEle.SetAttribute("Mobile", "")
                                End If

                                'Append attribute email
                                If autostring(3) <> "Email" Then
                                    xmlEle.SetAttribute("Email", autostring(3))
                                Else
                                    xmlEle.SetAttribute("Email", "")
                                End If
                                'Append attribute country
                                If autostring(4) <> "Country" Then
                                    xmlEle.SetAttribute("Country", autostring(4))
                                Else
                                    xmlEle.SetAttribute("Country", "")
                                End If
                                'Append attribute DoB
                                If autostring(5) <> "DoB" Then
                                    xmlEle.SetAttribute("DoB", autostring(5))
                                Else
                                    xmlEle.SetAttribute("DoB", "")
                                End If
                                'Append attribute gender
                                If autostring(6) <> "Gender" Then
                                    xmlEle.SetAttribute("Gender", autostring(6))
                                Else
                                    xmlEle.SetAttribute("Gender", "")
                                End If
                                'Append attribute title
                                If autostring(7) <> "Title" Then
                                    xmlEle.SetAttribute("Title", autostring(7))
                                Else
                                    xmlEle.SetAttribute("Title", "")
                                End If
                                'Append attribute businessphone
                                If autostring(8) <> "Business Phone" Then
                                    xmlEle.SetAttribute("BusinessPhone", autostring(8))
                                Else
                                    xmlEle.SetAttribute("BusinessPhone", "")
                                End If
                                'Append attribute company
                                If autostring(9) <> "Company" Then
                                    xmlEle.SetAttribute("Company", autostring(9))
                                Else
                                    xmlEle.SetAttribute("Company", "")
                                End If
                                'Append attribute address
                                If autostring(10) <> "Address" Then
                                    xmlEle.SetAttribute("Address", autostring(10))
                                Else
                                    xmlEle.SetAttribute("Address", "")
                                End If
                                'Append attribute fax
                                If autostring(11) <> "Fax" Then
                                    xmlEle.SetAttribute("Fax", autostring(11))
                                Else
                                    xmlEle.SetAttribute("Fax", "")
                                End If
                                'Append attribute ingroup
                                If autostring(12) <> "InGroup" Then
                                    ' Set unless the value is exactly "InGroup", so a row with
                                    ' cell 12 "NO" stores InGroup="NO".
                                    xmlEle.SetAttribute("InGroup", autostring(12))
                                End If
                                'Append attribute insubgroup
                                If autostring(13) <> "InSubGroup" Then
                                    ' Set unless the value is exactly "InSubGroup"; the trimmed
                                    ' cell 13 is stored.
                                    xmlEle.SetAttribute("InSubGroup", autostring(13))
                                End If

                                ' The text node keeps the uncleaned number.
                                xmlEle.InnerText = autostring(2)

                                ' Placement follows the group field: "NO" goes to FreeContacts,
                                ' any other value to its group and subgroup.
                                If autostring(12) = "NO" Then

                                    ' Appends to the FreeContacts element cleared above, in file
                                    ' order.
                                    xmlRootDoc.DocumentElement("FreeContacts").AppendChild(xmlEle)

                                Else

                                    ' A group or subgroup with no element jumps to err_
                                    ' before Save, so the section is not emptied on disk.
                                    xmlRootDoc.DocumentElement("Groups").Item(autostring(12)).Item(autostring(13)).AppendChild(xmlEle)

                                End If

                                ' Advance to the next line; Nothing ends the loop.
                                strRead = oRead.ReadLine()
                            Loop

                            'Save updated XML file
                            xmlRootDoc.Save(strPhoneBookPath)
                            ' Released after the save.
                            xmlRootDoc = Nothing

                            'close the streamreader
                            oRead.Close()

                            ' The temporary file is removed only after the reader has been closed.
                            Kill(pathsent)

                        Else

                            ' Per-row path for the free-contacts view, with the document loaded
                            ' once.
                            xmlRootDoc.Load(strPhoneBookPath)

                            ' Backward, so grid deletions never shift rows still to be visited.
                            For itemIndex = Me.DataGridPhonebook.Rows.Count - 1 To 0 Step -1

                                If Me.DataGridPhonebook.Rows(itemIndex).Selected = True Then

                                    ' Only rows marked "NO" are looked up in the file. A selected
                                    ' row with any other group value is still deleted from the
                                    ' grid below, but its contact stays in the file.
                                    If Me.DataGridPhonebook.Rows(itemIndex).Cells(12).Text = "NO" Then

                                        ' Walks FreeContacts' children, which must all be elements
                                        ' for the typed loop variable.
                                        For Each childnode As XmlElement In xmlRootDoc.DocumentElement("FreeContacts")

                                            ' Matched on the cleaned Mobile value and on FN, as
                                            ' exact, case-sensitive text; the first match in
                                            ' document order goes.
                                            If childnode.GetAttribute("Mobile").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(2).Text And childnode.GetAttribute("FN").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(0).Text Then

                                                childnode.ParentNode.RemoveChild(childnode)

                                                ' One removal per row; leaving at once stops the
                                                ' walk over the changed child list.
                                                Exit For

                                            End If
                                        Next

                                    End If

                                    ' The grid row is deleted for every selected row, matched or
                                    ' not.
                                    Me.DataGridPhonebook.Rows.Item(itemIndex).Delete(False)
                                End If
                            Next

                            'Save updated XML file
                            xmlRootDoc.Save(strPhoneBookPath)
                            xmlRootDoc = Nothing

                        End If

                    Else

                        ' Subgroup view for the second group: only ComboBox2 is set and the all
                        ' box is unchecked. LabelGrp2 supplies the group name and ComboBox2 the
                        ' subgroup name.
                        If ComboBox1.Text = "None" And ComboBox2.Text <> "None" And ComboBox3.Text = "None" And ComboBox4.Text = "None" And ComboBox5.Text = "None" And ComboBox6.Text = "None" And ComboBox7.Text = "None" And ComboBox8.Text = "None" And Me.CheckBoxDisplayAll.Checked = False Then

                            ' Compares the grid with the contact count of that one subgroup, using
                            ' the trimmed label and combo texts. If the group or subgroup element
                            ' is missing, Element returns Nothing and the next call fails into
                            ' err_ before anything changes. Example: a fully listed subgroup of
                            ' 600 contacts with 401 selected is rebuilt from 199 lines.
                            If selected > 400 AndAlso DataGridPhonebook.Rows.Count = XDocument.Load(strPhoneBookPath).Root.Element("Groups").Element(Trim(LabelGrp2.Text)).Element(Trim(ComboBox2.Text)).Elements("Contact").Count Then
                                ' Loaded only once the count check has passed.
                                xmlRootDoc.Load(strPhoneBookPath)

                                Dim RemoveAllNodes As XmlNode
                                ' The XPath is built from the trimmed group and subgroup names. A
                                ' name that is not a valid XPath step raises an error that jumps
                                ' to err_ before any change.
                                RemoveAllNodes = xmlRootDoc.SelectSingleNode("/Phonebook/Groups/" & Trim(LabelGrp2.Text) & "/" & Trim(ComboBox2.Text) & "   ")
                                If RemoveAllNodes IsNot Nothing Then
                                    ' Clears the subgroup element's children and attributes, and
                                    ' leaves the element itself in place for the appends.
                                    RemoveAllNodes.RemoveAll()
                                End If

                                myWriter = Nothing
                                ' Fresh writer over Text.txt for this subgroup's kept rows.
                                myWriter = New System.IO.StreamWriter(fileSent)

                                ' Last row first, so the subgroup is rebuilt in reverse grid
                                ' order.
                                For itemIndex = Me.DataGridPhonebook.Rows.Count - 1 To 0 Step -1

                                    ' Unselected rows only; selected ones are dropped by leaving
                                    ' them out.
                                    If Me.DataGridPhonebook.Rows(itemIndex).Selected = False Then

                                        ' Same fourteen-cell order. Cells 12 and 13 carry the
                                        ' group and the trimmed subgroup that placement reads.
                                        recordfound = DataGridPhonebook.Rows(itemIndex).Cells(0).Text & globalSeparator & Me.DataGridPhonebook.Rows(itemIndex).Cells(1).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(2).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(9).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(7).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(8).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(11).Text & globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(3).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(5).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(6).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(4).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(10).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(12).Text + globalSeparator & Trim(DataGridPhonebook.Rows(itemIndex).Cells(13).Text)

                                        ' One record per line of the temporary file.
                                        myWriter.WriteLine(recordfound)

                                    End If
                                Next
                                'close stream file
                                myWriter.Close()

                                'reopen the file

                                On Error GoTo err_

                                'Open the file in reading mode
                                oRead = File.OpenText(fileSent)
                                'Reads the whole line
                                strRead = oRead.ReadLine()

                                ' Field count taken from the first kept line.
                                Dim i As Integer, varArray
                                Dim autostring
                                'Counts how many fields to parse
                                i = CountWordInString(strRead, globalSeparator)
                                'Split everything just after the separator
                                varArray = Split(strRead, globalSeparator, i + 1)

                                Dim phrase, buffer As String
                                phrase = ""
                                buffer = ""
                                ' Here the group and subgroup slots of the template are
                                ' LabelGrp2.Text and ComboBox2.Text, not "NO". Fields 12 and 13 of
                                ' each line replace the first copies of those texts. Example: with
                                ' group text Sales and subgroup North, the template ends
                                ' "Fax#?#Sales#?#North".
                                buffer = "First Name#?#" + "Last Name#?#" + "Mobile Number#?#" + "Email#?#" + "Country#?#" + "DoB#?#" + "Gender#?#" + "Title#?#" + "Business Phone#?#" + "Company#?#" + "Address#?#" + "Fax#?#" + LabelGrp2.Text + "#?#" + ComboBox2.Text
                                Dim NewString
                                ' Fourteen placeholders, the last two being the group and subgroup
                                ' texts.
                                NewString = Split(buffer, "#?#")
                                Dim BufferString

                                ' Builds one new Contact for each kept line of the subgroup.
                                Do While Not strRead Is Nothing

                                    ' Split with limit i + 1 keeps any extra separators inside
                                    ' the last piece.
                                    BufferString = Split(strRead, globalSeparator, i + 1)

                                    ' Untouched template copy for each record.
                                    phrase = buffer

                                    For itemIndex = 0 To i
                                        ' Passes 12 and 13 search for the group and subgroup
                                        ' texts. If an earlier value already contains one of them,
                                        ' that earlier text is the one replaced.
                                        phrase = Replace(phrase, NewString(itemIndex), BufferString(itemIndex), 1, 1)

                                    Next
                                    ' Fields back in template order, read by index below.
                                    autostring = Split(phrase, globalSeparator)

                                    Dim xmlEle As XmlElement

                                    ' Created now, attached at the append below.
                                    xmlEle = xmlRootDoc.CreateElement("Contact")

                                    'Append attribute firstname
                                    If autostring(0) <> "First Name" Then
                                        xmlEle.SetAttribute("FN", autostring(0))
                                    Else
                                        xmlEle.SetAttribute("FN", "")
                                    End If

                                    'Append attribute lastname
                                    If autostring(1) <> "Last Name" Then
                                        xmlEle.SetAttribute("LN", autostring(1))
                                    Else
                                        xmlEle.SetAttribute("LN", "")
                                    End If
                                    'Append attribute number
                                    If autostring(2) <> "Mobile Number" Then
                                        Dim numbersone As String
                                        ' Cleaning example: "+1-555-010-2030" becomes
                                        ' "15550102030".
                                        numbersone = (Trim(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Trim(autostring(2)), "-", ""), "/", ""), " ", ""), "\", ""), "+", ""), "_", ""), "(", ""), ")", ""), ".", ""), ",", ""), ";", ""), ":", "")))
                                        xmlEle.SetAttribute("Mobile", numbersone)
                                    Else
                                        xmlEle.SetAttribute("Mobile", "")
                                    End If

                                    'Append attribute email
                                    If autostring(3) <> "Email" Then
                                        xmlEle.SetAttribute("Email", autostring(3))
                                    Else
                                        xmlEle.SetAttribute("Email", "")
                                    End If
                                    'Append attribute country
                                    If autostring(4) <> "Country" Then
                                        xmlEle.SetAttribute("Country", autostring(4))
                                    Else
                                        xmlEle.SetAttribute("Country", "")
                                    End If
                                    'Append attribute DoB
                                    If autostring(5) <> "DoB" Then
                                        xmlEle.SetAttribute("DoB", autostring(5))
                                    Else
                                        xmlEle.SetAttribute("DoB", "")
                                    End If
                                    'Append attribute gender
                                    If autostring(6) <> "Gender" Then
                                        xmlEle.SetAttribute("Gender", autostring(6))
                                    Else
                                        xmlEle.SetAttribute("Gender", "")
                                    End If
                                    'Append attribute title
                                    If autostring(7) <> "Title" Then
                                        xmlEle.SetAttribute("Title", autostring(7))
                                    Else
                                        xmlEle.SetAttribute("Title", "")
                                    End If
                                    'Append attribute businessphone
                                    If autostring(8) <> "Business Phone" Then
                                        xmlEle.SetAttribute("BusinessPhone", autostring(8))
                                    Else
                                        xmlEle.SetAttribute("BusinessPhone", "")
                                    End If
                                    'Append attribute company
                                    If autostring(9) <> "Company" Then
                                        xmlEle.SetAttribute("Company", autostring(9))
                                    Else
                                        xmlEle.SetAttribute("Company", "")
                                    End If
                                    'Append attribute address
                                    If autostring(10) <> "Address" Then
                                        xmlEle.SetAttribute("Address", autostring(10))
                                    Else
                                        xmlEle.SetAttribute("Address", "")
                                    End If
                                    'Append attribute fax
                                    If autostring(11) <> "Fax" Then
                                        xmlEle.SetAttribute("Fax", autostring(11))
                                    Else
                                        xmlEle.SetAttribute("Fax", "")
                                    End If
                                    'Append attribute ingroup
                                    If autostring(12) <> "InGroup" Then
                                        ' InGroup is set from field 12 unless that field is
                                        ' exactly "InGroup".
                                        xmlEle.SetAttribute("InGroup", autostring(12))
                                    End If
                                    'Append attribute insubgroup
                                    If autostring(13) <> "InSubGroup" Then
                                        ' InSubGroup is set from the trimmed field 13.
                                        xmlEle.SetAttribute("InSubGroup", autostring(13))
                                    End If

                                    ' The raw number becomes the element text.
                                    xmlEle.InnerText = autostring(2)

                                    ' A field 12 of "NO" sends the contact to FreeContacts even
                                    ' while the subgroup view is shown.
                                    If autostring(12) = "NO" Then

                                        xmlRootDoc.DocumentElement("FreeContacts").AppendChild(xmlEle)

                                    Else

                                        ' A group or subgroup with no element jumps to err_
                                        ' before Save, so the subgroup is not cleared on disk.
                                        xmlRootDoc.DocumentElement("Groups").Item(autostring(12)).Item(autostring(13)).AppendChild(xmlEle)

                                    End If

                                    ' Next kept line; Nothing ends the loop.
                                    strRead = oRead.ReadLine()
                                Loop

                                'Save updated XML file
                                xmlRootDoc.Save(strPhoneBookPath)
                                xmlRootDoc = Nothing

                                'close the streamreader
                                oRead.Close()

                                ' Text.txt is deleted after the save and the reader's Close.
                                Kill(pathsent)

                            Else

                                ' Per-row path for this subgroup view, with the document loaded
                                ' once.
                                xmlRootDoc.Load(strPhoneBookPath)

                                ' Backward, so deletions keep the indexes of unvisited rows valid.
                                For itemIndex = Me.DataGridPhonebook.Rows.Count - 1 To 0 Step -1

                                    If Me.DataGridPhonebook.Rows(itemIndex).Selected = True Then

                                        ' Rows marked "NO" are looked up in FreeContacts; other
                                        ' rows in the group and subgroup named by their own cells.
                                        If Me.DataGridPhonebook.Rows(itemIndex).Cells(12).Text = "NO" Then

                                            ' Children must all be elements for the typed loop
                                            ' variable.
                                            For Each childnode As XmlElement In xmlRootDoc.DocumentElement("FreeContacts")

                                                ' The first element whose Mobile and FN equal cells
                                                ' 2 and 0 goes.
                                                If childnode.GetAttribute("Mobile").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(2).Text And childnode.GetAttribute("FN").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(0).Text Then

                                                    childnode.ParentNode.RemoveChild(childnode)

                                                    ' At most one removal per row.
                                                    Exit For

                                                End If
                                            Next
                                        Else

                                            ' The row's own cells 12 and 13 name the containers,
                                            ' not the combo texts. A missing name fails into err_
                                            ' before the save.
                                            For Each childnode As XmlElement In xmlRootDoc.DocumentElement("Groups").Item(Me.DataGridPhonebook.Rows(itemIndex).Cells(12).Text).Item(Me.DataGridPhonebook.Rows(itemIndex).Cells(13).Text)

                                                ' Same Mobile and FN match, exact and
                                                ' case-sensitive.
                                                If childnode.GetAttribute("Mobile").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(2).Text And childnode.GetAttribute("FN").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(0).Text Then

                                                    childnode.ParentNode.RemoveChild(childnode)

                                                    Exit For
                                                End If
                                            Next

                                        End If

                                        ' The grid row is removed, matched or not.
                                        Me.DataGridPhonebook.Rows.Item(itemIndex).Delete(False)
                                    End If
                                Next

                                'Save updated XML file
                                xmlRootDoc.Save(strPhoneBookPath)
                                xmlRootDoc = Nothing
                            End If

                        Else

                            ' Subgroup view for the first group: ComboBox1 set, the others "None",
                            ' the all box unchecked. LabelGrp1 and ComboBox1 supply the names.
                            If ComboBox1.Text <> "None" And ComboBox2.Text = "None" And ComboBox3.Text = "None" And ComboBox4.Text = "None" And ComboBox5.Text = "None" And ComboBox6.Text = "None" And ComboBox7.Text = "None" And ComboBox8.Text = "None" And Me.CheckBoxDisplayAll.Checked = False Then

                                ' Full-listing check against that subgroup. A missing group or
                                ' subgroup element fails here into err_, before anything has
                                ' changed.
                                If selected > 400 AndAlso DataGridPhonebook.Rows.Count = XDocument.Load(strPhoneBookPath).Root.Element("Groups").Element(Trim(LabelGrp1.Text)).Element(Trim(ComboBox1.Text)).Elements("Contact").Count Then
                                    ' Loaded after the check passes.
                                    xmlRootDoc.Load(strPhoneBookPath)

                                    Dim RemoveAllNodes As XmlNode
                                    ' Selects the subgroup element from the trimmed LabelGrp1 and
                                    ' ComboBox1 texts.
                                    RemoveAllNodes = xmlRootDoc.SelectSingleNode("/Phonebook/Groups/" & Trim(LabelGrp1.Text) & "/" & Trim(ComboBox1.Text) & "   ")
                                    If RemoveAllNodes IsNot Nothing Then
                                        ' Clears that subgroup's children and attributes before
                                        ' the kept rows go back.
                                        RemoveAllNodes.RemoveAll()
                                    End If

                                    myWriter = Nothing
                                    ' New writer; any earlier Text.txt is truncated.
                                    myWriter = New System.IO.StreamWriter(fileSent)

                                    ' Written last row first, so the rebuilt subgroup is in
                                    ' reverse grid order.
                                    For itemIndex = Me.DataGridPhonebook.Rows.Count - 1 To 0 Step -1

                                        ' Only unselected rows are kept.
                                        If Me.DataGridPhonebook.Rows(itemIndex).Selected = False Then

                                            ' Same fourteen-cell record layout as the other
                                            ' rebuilds.
                                            recordfound = DataGridPhonebook.Rows(itemIndex).Cells(0).Text & globalSeparator & Me.DataGridPhonebook.Rows(itemIndex).Cells(1).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(2).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(9).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(7).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(8).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(11).Text & globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(3).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(5).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(6).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(4).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(10).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(12).Text + globalSeparator & Trim(DataGridPhonebook.Rows(itemIndex).Cells(13).Text)

                                            myWriter.WriteLine(recordfound)

                                        End If
                                    Next
                                    'close stream file
                                    myWriter.Close()

                                    'reopen the file

                                    On Error GoTo err_

                                    'Open the file in reading mode
                                    oRead = File.OpenText(fileSent)
                                    'Reads the whole line
                                    strRead = oRead.ReadLine()

                                    ' Field count from the first line, reused for every line.
                                    Dim i As Integer, varArray
                                    Dim autostring
                                    'Counts how many fields to parse
                                    i = CountWordInString(strRead, globalSeparator)
                                    'Split everything just after the separator
                                    varArray = Split(strRead, globalSeparator, i + 1)

                                    Dim phrase, buffer As String
                                    phrase = ""
                                    buffer = ""
                                    buffer = "First Name#?#" + "Last Name#?#" + "Mobile Number#?#" + "Email#?#" + "Country#?#" + "DoB#?#" + "Gender#?#" + "Title#?#" + "Business Phone#?#" + "Company#?#" + "Address#?#" + "Fax#?#" + LabelGrp2.Text + "#?#" + ComboBox2.Text
                                    Dim NewString
                                    ' Placeholders pair with record fields by index.
                                    NewString = Split(buffer, "#?#")
                                    Dim BufferString

                                    ' Builds one Contact for each kept line.
                                    Do While Not strRead Is Nothing

                                        ' A fourteen-field line gives one piece per placeholder
                                        ' when i is 13.
                                        BufferString = Split(strRead, globalSeparator, i + 1)

                                        phrase = buffer

                                        For itemIndex = 0 To i
                                            ' First-match swap of placeholder k for field k,
                                            ' case-sensitive.
                                            phrase = Replace(phrase, NewString(itemIndex), BufferString(itemIndex), 1, 1)

                                        Next
                                        ' Fields back in template order for the attribute checks.
                                        autostring = Split(phrase, globalSeparator)

                                        Dim xmlEle As XmlElement

                                        ' Element owned by the document, attached at the append
                                        ' below.
                                        xmlEle = xmlRootDoc.CreateElement("Contact")

                                        'Append attribute firstname
                                        If autostring(0) <> "First Name" Then
                                            xmlEle.SetAttribute("FN", autostring(0))
                                        Else
                                            xmlEle.SetAttribute("FN", "")
                                        End If

                                        'Append attribute lastname
                                        If autostring(1) <> "Last Name" Then
                                            xmlEle.SetAttribute("LN", autostring(1))
                                        Else
                                            xmlEle.SetAttribute("LN", "")
                                        End If
                                        'Append attribute number
                                        If autostring(2) <> "Mobile Number" Then
                                            Dim numbersone As String
                                            ' Cleaning example: "555/010 2030" becomes
                                            ' "5550102030".
                                            numbersone = (Trim(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Trim(autostring(2)), "-", ""), "/", ""), " ", ""), "\", ""), "+", ""), "_", ""), "(", ""), ")", ""), ".", ""), ",", ""), ";", ""), ":", "")))
                                            xmlEle.SetAttribute("Mobile", numbersone)
                                        Else
                                            xmlEle.SetAttribute("Mobile", "")
                                        End If

                                        'Append attribute email
                                        If autostring(3) <> "Email" Then
                                            xmlEle.SetAttribute("Email", autostring(3))
                                        Else
                                            xmlEle.SetAttribute("Email", "")
                                        End If
                                        'Append attribute country
                                        If autostring(4) <> "Country" Then
                                            xmlEle.SetAttribute("Country", autostring(4))
                                        Else
                                            xmlEle.SetAttribute("Country", "")
                                        End If
                                        'Append attribute DoB
                                        If autostring(5) <> "DoB" Then
                                            xmlEle.SetAttribute("DoB", autostring(5))
                                        Else
                                            xmlEle.SetAttribute("DoB", "")
                                        End If
                                        'Append attribute gender
                                        If autostring(6) <> "Gender" Then
                                            xmlEle.SetAttribute("Gender", autostring(6))
                                        Else
                                            xmlEle.SetAttribute("Gender", "")
                                        End If
                                        'Append attribute title
                                        If autostring(7) <> "Title" Then
                                            xmlEle.SetAttribute("Title", autostring(7))
                                        Else
                                            xmlEle.SetAttribute("Title", "")
                                        End If
                                        'Append attribute businessphone
                                        If autostring(8) <> "Business Phone" Then
                                            xmlEle.SetAttribute("BusinessPhone", autostring(8))
                                        Else
                                            xmlEle.SetAttribute("BusinessPhone", "")
                                        End If
                                        'Append attribute company
                                        If autostring(9) <> "Company" Then
                                            xmlEle.SetAttribute("Company", autostring(9))
                                        Else
                                            xmlEle.SetAttribute("Company", "")
                                        End If
                                        'Append attribute address
                                        If autostring(10) <> "Address" Then
                                            xmlEle.SetAttribute("Address", autostring(10))
                                        Else
                                            xmlEle.SetAttribute("Address", "")
                                        End If
                                        'Append attribute fax
                                        If autostring(11) <> "Fax" Then
                                            xmlEle.SetAttribute("Fax", autostring(11))
                                        Else
                                            xmlEle.SetAttribute("Fax", "")
                                        End If
                                        'Append attribute ingroup
                                        If autostring(12) <> "InGroup" Then
                                            ' InGroup is set unless field 12 is exactly "InGroup".
                                            xmlEle.SetAttribute("InGroup", autostring(12))
                                        End If
                                        'Append attribute insubgroup
                                        If autostring(13) <> "InSubGroup" Then
                                            ' InSubGroup is set from trimmed field 13.
                                            xmlEle.SetAttribute("InSubGroup", autostring(13))
                                        End If

                                        ' The element text keeps the uncleaned number.
                                        xmlEle.InnerText = autostring(2)

                                        ' Field 12 decides the container: "NO" means FreeContacts,
                                        ' any other value a group.
                                        If autostring(12) = "NO" Then

                                            xmlRootDoc.DocumentElement("FreeContacts").AppendChild(xmlEle)

                                        Else

                                            ' A missing group or subgroup element jumps to err_
                                            ' before Save, so the subgroup is not cleared on disk.
                                            xmlRootDoc.DocumentElement("Groups").Item(autostring(12)).Item(autostring(13)).AppendChild(xmlEle)

                                        End If

                                        ' Next line; Nothing ends the loop.
                                        strRead = oRead.ReadLine()
                                    Loop

                                    'Save updated XML file
                                    xmlRootDoc.Save(strPhoneBookPath)
                                    xmlRootDoc = Nothing

                                    'close the streamreader
                                    oRead.Close()

                                    ' The temporary file is removed once the save and the Close
                                    ' are done.
                                    Kill(pathsent)

                                Else

                                    ' Per-row path: one load, one removal per selected row, one
                                    ' save.
                                    xmlRootDoc.Load(strPhoneBookPath)

                                    ' Backward, so grid deletions never shift rows still to be
                                    ' visited.
                                    For itemIndex = Me.DataGridPhonebook.Rows.Count - 1 To 0 Step -1

                                        If Me.DataGridPhonebook.Rows(itemIndex).Selected = True Then

                                            ' Cell 12 picks FreeContacts or the row's own group.
                                            If Me.DataGridPhonebook.Rows(itemIndex).Cells(12).Text = "NO" Then

                                                ' Typed loop: a non-element child raises a cast
                                                ' error into err_.
                                                For Each childnode As XmlElement In xmlRootDoc.DocumentElement("FreeContacts")

                                                    ' Match on Mobile against cell 2 and FN against cell
                                                    ' 0.
                                                    If childnode.GetAttribute("Mobile").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(2).Text And childnode.GetAttribute("FN").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(0).Text Then

                                                        childnode.ParentNode.RemoveChild(childnode)

                                                        Exit For

                                                    End If
                                                Next
                                            Else

                                                ' Group from cell 12, subgroup from cell 13,
                                                ' untrimmed.
                                                For Each childnode As XmlElement In xmlRootDoc.DocumentElement("Groups").Item(Me.DataGridPhonebook.Rows(itemIndex).Cells(12).Text).Item(Me.DataGridPhonebook.Rows(itemIndex).Cells(13).Text)

                                                    ' The first element with both values is removed.
                                                    If childnode.GetAttribute("Mobile").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(2).Text And childnode.GetAttribute("FN").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(0).Text Then

                                                        childnode.ParentNode.RemoveChild(childnode)

                                                        Exit For
                                                    End If
                                                Next

                                            End If

                                            ' Grid row deleted regardless of a match.
                                            Me.DataGridPhonebook.Rows.Item(itemIndex).Delete(False)
                                        End If
                                    Next

                                    'Save updated XML file
                                    xmlRootDoc.Save(strPhoneBookPath)
                                    xmlRootDoc = Nothing

                                End If

                            Else
                                ' Subgroup view for the third group: ComboBox3 set, the rest
                                ' "None", the all box unchecked.
                                If ComboBox1.Text = "None" And ComboBox2.Text = "None" And ComboBox3.Text <> "None" And ComboBox4.Text = "None" And ComboBox5.Text = "None" And ComboBox6.Text = "None" And ComboBox7.Text = "None" And ComboBox8.Text = "None" And Me.CheckBoxDisplayAll.Checked = False Then

                                    ' Rebuild only when over 400 rows are selected and the grid
                                    ' lists every contact of that subgroup. A missing element
                                    ' fails into err_ first.
                                    If selected > 400 AndAlso DataGridPhonebook.Rows.Count = XDocument.Load(strPhoneBookPath).Root.Element("Groups").Element(Trim(LabelGrp3.Text)).Element(Trim(ComboBox3.Text)).Elements("Contact").Count Then

                                        ' Loaded after the count check.
                                        xmlRootDoc.Load(strPhoneBookPath)

                                        Dim RemoveAllNodes As XmlNode
                                        ' Path built from the trimmed LabelGrp3 and ComboBox3
                                        ' texts.
                                        RemoveAllNodes = xmlRootDoc.SelectSingleNode("/Phonebook/Groups/" & Trim(LabelGrp3.Text) & "/" & Trim(ComboBox3.Text) & "   ")
                                        If RemoveAllNodes IsNot Nothing Then
                                            ' Empties the subgroup, attributes included.
                                            RemoveAllNodes.RemoveAll()
                                        End If

                                        myWriter = Nothing
                                        ' Fresh writer over the temporary file.
                                        myWriter = New System.IO.StreamWriter(fileSent)

                                        ' Reverse grid order in the file, and so in the rebuilt
                                        ' subgroup.
                                        For itemIndex = Me.DataGridPhonebook.Rows.Count - 1 To 0 Step -1

                                            ' Selected rows are left out.
                                            If Me.DataGridPhonebook.Rows(itemIndex).Selected = False Then

                                                ' Fourteen cells in the shared record order; cell 13
                                                ' is trimmed.
                                                recordfound = DataGridPhonebook.Rows(itemIndex).Cells(0).Text & globalSeparator & Me.DataGridPhonebook.Rows(itemIndex).Cells(1).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(2).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(9).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(7).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(8).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(11).Text & globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(3).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(5).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(6).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(4).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(10).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(12).Text + globalSeparator & Trim(DataGridPhonebook.Rows(itemIndex).Cells(13).Text)

                                                myWriter.WriteLine(recordfound)

                                            End If
                                        Next
                                        'close stream file
                                        myWriter.Close()

                                        'reopen the file

                                        On Error GoTo err_

                                        'Open the file in reading mode
                                        oRead = File.OpenText(fileSent)
                                        'Reads the whole line
                                        strRead = oRead.ReadLine()

                                        ' i sized from the first line.
                                        Dim i As Integer, varArray
                                        Dim autostring
                                        'Counts how many fields to parse
                                        i = CountWordInString(strRead, globalSeparator)
                                        'Split everything just after the separator
                                        varArray = Split(strRead, globalSeparator, i + 1)

                                        Dim phrase, buffer As String
                                        phrase = ""
                                        buffer = ""
                                        buffer = "First Name#?#" + "Last Name#?#" + "Mobile Number#?#" + "Email#?#" + "Country#?#" + "DoB#?#" + "Gender#?#" + "Title#?#" + "Business Phone#?#" + "Company#?#" + "Address#?#" + "Fax#?#" + LabelGrp2.Text + "#?#" + ComboBox2.Text
                                        Dim NewString
                                        ' Placeholder list, index k for field k.
                                        NewString = Split(buffer, "#?#")
                                        Dim BufferString

                                        ' Builds one Contact per kept line.
                                        Do While Not strRead Is Nothing

                                            BufferString = Split(strRead, globalSeparator, i + 1)

                                            phrase = buffer

                                            For itemIndex = 0 To i
                                                ' Fills the placeholders one by one, first match
                                                ' only.
                                                phrase = Replace(phrase, NewString(itemIndex), BufferString(itemIndex), 1, 1)

                                            Next
                                            ' Split into the fourteen fields read below.
                                            autostring = Split(phrase, globalSeparator)

                                            Dim xmlEle As XmlElement

                                            ' New element, attached at the append below.
                                            xmlEle = xmlRootDoc.CreateElement("Contact")

                                            'Append attribute firstname
                                            If autostring(0) <> "First Name" Then
                                                xmlEle.SetAttribute("FN", autostring(0))
                                            Else
                                                xmlEle.SetAttribute("FN", "")
                                            End If

                                            'Append attribute lastname
                                            If autostring(1) <> "Last Name" Then
                                                xmlEle.SetAttribute("LN", autostring(1))
                                            Else
                                                xmlEle.SetAttribute("LN", "")
                                            End If
                                            'Append attribute number
                                            If autostring(2) <> "Mobile Number" Then
                                                Dim numbersone As String
                                                ' Cleaning example: "555_010_2030" becomes
                                                ' "5550102030".
                                                numbersone = (Trim(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Trim(autostring(2)), "-", ""), "/", ""), " ", ""), "\", ""), "+", ""), "_", ""), "(", ""), ")", ""), ".", ""), ",", ""), ";", ""), ":", "")))
                                                xmlEle.SetAttribute("Mobile", numbersone)
                                            Else
                                                xmlEle.SetAttribute("Mobile", "")
                                            End If

                                            'Append attribute email
                                            If autostring(3) <> "Email" Then
                                                xmlEle.SetAttribute("Email", autostring(3))
                                            Else
                                                xmlEle.SetAttribute("Email", "")
                                            End If
                                            'Append attribute country
                                            If autostring(4) <> "Country" Then
                                                xmlEle.SetAttribute("Country", autostring(4))
                                            Else
                                                xmlEle.SetAttribute("Country", "")
                                            End If
                                            'Append attribute DoB
                                            If autostring(5) <> "DoB" Then
                                                xmlEle.SetAttribute("DoB", autostring(5))
                                            Else
                                                xmlEle.SetAttribute("DoB", "")
                                            End If
                                            'Append attribute gender
                                            If autostring(6) <> "Gender" Then
                                                xmlEle.SetAttribute("Gender", autostring(6))
                                            Else
                                                xmlEle.SetAttribute("Gender", "")
                                            End If
                                            'Append attribute title
                                            If autostring(7) <> "Title" Then
                                                xmlEle.SetAttribute("Title", autostring(7))
                                            Else
                                                xmlEle.SetAttribute("Title", "")
                                            End If
                                            'Append attribute businessphone
                                            If autostring(8) <> "Business Phone" Then
                                                xmlEle.SetAttribute("BusinessPhone", autostring(8))
                                            Else
                                                xmlEle.SetAttribute("BusinessPhone", "")
                                            End If
                                            'Append attribute company
                                            If autostring(9) <> "Company" Then
                                                xmlEle.SetAttribute("Company", autostring(9))
                                            Else
                                                xmlEle.SetAttribute("Company", "")
                                            End If
                                            'Append attribute address
                                            If autostring(10) <> "Address" Then
                                                xmlEle.SetAttribute("Address", autostring(10))
                                            Else
                                                xmlEle.SetAttribute("Address", "")
                                            End If
                                            'Append attribute fax
                                            If autostring(11) <> "Fax" Then
                                                xmlEle.SetAttribute("Fax", autostring(11))
                                            Else
                                                xmlEle.SetAttribute("Fax", "")
                                            End If
                                            'Append attribute ingroup
                                            If autostring(12) <> "InGroup" Then
                                                ' InGroup is set from field 12 unless that field is
                                                ' exactly "InGroup".
                                                xmlEle.SetAttribute("InGroup", autostring(12))
                                            End If
                                            'Append attribute insubgroup
                                            If autostring(13) <> "InSubGroup" Then
                                                ' InSubGroup is set from the trimmed field 13.
                                                xmlEle.SetAttribute("InSubGroup", autostring(13))
                                            End If

                                            ' Uncleaned number as the element text.
                                            xmlEle.InnerText = autostring(2)

                                            ' "NO" goes to FreeContacts; other values name a group
                                            ' under Groups.
                                            If autostring(12) = "NO" Then

                                                xmlRootDoc.DocumentElement("FreeContacts").AppendChild(xmlEle)

                                            Else

                                                ' A missing group or subgroup element jumps to err_
                                                ' before Save, so the subgroup is not cleared on disk.
                                                xmlRootDoc.DocumentElement("Groups").Item(autostring(12)).Item(autostring(13)).AppendChild(xmlEle)

                                            End If

                                            ' Next line; Nothing ends the loop.
                                            strRead = oRead.ReadLine()
                                        Loop

                                        'Save updated XML file
                                        xmlRootDoc.Save(strPhoneBookPath)
                                        xmlRootDoc = Nothing

                                        'close the streamreader
                                        oRead.Close()

                                        ' Temporary file deleted after the save and the Close.
                                        Kill(pathsent)

                                    Else

                                        ' Per-row path, one load and one save.
                                        xmlRootDoc.Load(strPhoneBookPath)

                                        ' Backward, so deletions keep the indexes of unvisited
                                        ' rows valid.
                                        For itemIndex = Me.DataGridPhonebook.Rows.Count - 1 To 0 Step -1

                                            If Me.DataGridPhonebook.Rows(itemIndex).Selected = True Then

                                                ' "NO" rows are searched in FreeContacts, others in
                                                ' their own group.
                                                If Me.DataGridPhonebook.Rows(itemIndex).Cells(12).Text = "NO" Then

                                                    ' Typed loop over FreeContacts' children.
                                                    For Each childnode As XmlElement In xmlRootDoc.DocumentElement("FreeContacts")

                                                        ' Exact, case-sensitive match on Mobile and FN.
                                                        If childnode.GetAttribute("Mobile").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(2).Text And childnode.GetAttribute("FN").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(0).Text Then

                                                            childnode.ParentNode.RemoveChild(childnode)

                                                            Exit For

                                                        End If
                                                    Next
                                                Else

                                                    ' Containers named by the row's cells 12 and 13.
                                                    For Each childnode As XmlElement In xmlRootDoc.DocumentElement("Groups").Item(Me.DataGridPhonebook.Rows(itemIndex).Cells(12).Text).Item(Me.DataGridPhonebook.Rows(itemIndex).Cells(13).Text)

                                                        ' The first element in document order with both
                                                        ' values goes.
                                                        If childnode.GetAttribute("Mobile").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(2).Text And childnode.GetAttribute("FN").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(0).Text Then

                                                            childnode.ParentNode.RemoveChild(childnode)

                                                            Exit For
                                                        End If
                                                    Next

                                                End If

                                                ' The grid row is deleted, matched or not.
                                                Me.DataGridPhonebook.Rows.Item(itemIndex).Delete(False)
                                            End If
                                        Next

                                        'Save updated XML file
                                        xmlRootDoc.Save(strPhoneBookPath)
                                        xmlRootDoc = Nothing

                                    End If
                                Else

                                    ' Subgroup view for the fourth group: ComboBox4 set, the
                                    ' others "None", the all box unchecked.
                                    If ComboBox1.Text = "None" And ComboBox2.Text = "None" And ComboBox3.Text = "None" And ComboBox4.Text <> "None" And ComboBox5.Text = "None" And ComboBox6.Text = "None" And ComboBox7.Text = "None" And ComboBox8.Text = "None" And Me.CheckBoxDisplayAll.Checked = False Then

                                        ' Full-listing check against that subgroup's contacts; a
                                        ' missing element fails into err_ before any change.
                                        If selected > 400 AndAlso DataGridPhonebook.Rows.Count = XDocument.Load(strPhoneBookPath).Root.Element("Groups").Element(Trim(LabelGrp4.Text)).Element(Trim(ComboBox4.Text)).Elements("Contact").Count Then

                                            ' Loaded after the check passes.
                                            xmlRootDoc.Load(strPhoneBookPath)

                                            Dim RemoveAllNodes As XmlNode
                                            ' Path from the trimmed LabelGrp4 and ComboBox4 texts.
                                            RemoveAllNodes = xmlRootDoc.SelectSingleNode("/Phonebook/Groups/" & Trim(LabelGrp4.Text) & "/" & Trim(ComboBox4.Text) & "   ")
                                            If RemoveAllNodes IsNot Nothing Then
                                                ' Clears the subgroup, leaving the element in place.
                                                RemoveAllNodes.RemoveAll()
                                            End If

                                            myWriter = Nothing
                                            ' New writer; earlier contents are truncated.
                                            myWriter = New System.IO.StreamWriter(fileSent)

                                            ' Last row first, so the order comes back reversed.
                                            For itemIndex = Me.DataGridPhonebook.Rows.Count - 1 To 0 Step -1

                                                ' Only unselected rows go to the file.
                                                If Me.DataGridPhonebook.Rows(itemIndex).Selected = False Then

                                                    ' Shared fourteen-cell record layout.
                                                    recordfound = DataGridPhonebook.Rows(itemIndex).Cells(0).Text & globalSeparator & Me.DataGridPhonebook.Rows(itemIndex).Cells(1).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(2).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(9).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(7).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(8).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(11).Text & globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(3).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(5).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(6).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(4).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(10).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(12).Text + globalSeparator & Trim(DataGridPhonebook.Rows(itemIndex).Cells(13).Text)

                                                    myWriter.WriteLine(recordfound)

                                                End If
                                            Next
                                            'close stream file
                                            myWriter.Close()

                                            'reopen the file

                                            On Error GoTo err_

                                            'Open the file in reading mode
                                            oRead = File.OpenText(fileSent)
                                            'Reads the whole line
                                            strRead = oRead.ReadLine()

                                            ' Field count from the first line.
                                            Dim i As Integer, varArray
                                            Dim autostring
                                            'Counts how many fields to parse
                                            i = CountWordInString(strRead, globalSeparator)
                                            'Split everything just after the separator
                                            varArray = Split(strRead, globalSeparator, i + 1)

                                            Dim phrase, buffer As String
                                            phrase = ""
                                            buffer = ""
                                            buffer = "First Name#?#" + "Last Name#?#" + "Mobile Number#?#" + "Email#?#" + "Country#?#" + "DoB#?#" + "Gender#?#" + "Title#?#" + "Business Phone#?#" + "Company#?#" + "Address#?#" + "Fax#?#" + LabelGrp2.Text + "#?#" + ComboBox2.Text
                                            Dim NewString
                                            ' Placeholder k pairs with field k.
                                            NewString = Split(buffer, "#?#")
                                            Dim BufferString

                                            ' Builds one Contact per kept line.
                                            Do While Not strRead Is Nothing

                                                BufferString = Split(strRead, globalSeparator, i + 1)

                                                phrase = buffer

                                                For itemIndex = 0 To i
                                                    ' First-match replacement, case-sensitive.
                                                    phrase = Replace(phrase, NewString(itemIndex), BufferString(itemIndex), 1, 1)

                                                Next
                                                ' Fields split back out by position.
                                                autostring = Split(phrase, globalSeparator)

                                                Dim xmlEle As XmlElement

                                                ' Element created, attached below.
                                                xmlEle = xmlRootDoc.CreateElement("Contact")

                                                'Append attribute firstname
                                                If autostring(0) <> "First Name" Then
                                                    xmlEle.SetAttribute("FN", autostring(0))
                                                Else
                                                    xmlEle.SetAttribute("FN", "")
                                                End If

                                                'Append attribute lastname
                                                If autostring(1) <> "Last Name" Then
                                                    xmlEle.SetAttribute("LN", autostring(1))
                                                Else
                                                    xmlEle.SetAttribute("LN", "")
                                                End If
                                                'Append attribute number
                                                If autostring(2) <> "Mobile Number" Then
                                                    Dim numbersone As String
                                                    ' Cleaning example: "555;010:2030" becomes
                                                    ' "5550102030".
                                                    numbersone = (Trim(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Trim(autostring(2)), "-", ""), "/", ""), " ", ""), "\", ""), "+", ""), "_", ""), "(", ""), ")", ""), ".", ""), ",", ""), ";", ""), ":", "")))
                                                    xmlEle.SetAttribute("Mobile", numbersone)
                                                Else
                                                    xmlEle.SetAttribute("Mobile", "")
                                                End If

                                                'Append attribute email
                                                If autostring(3) <> "Email" Then
                                                    xmlEle.SetAttribute("Email", autostring(3))
                                                Else
                                                    xmlEle.SetAttribute("Email", "")
                                                End If
                                                'Append attribute country
                                                If autostring(4) <> "Country" Then
                                                    xmlEle.SetAttribute("Country", autostring(4))
                                                Else
                                                    xmlEle.SetAttribute("Country", "")
                                                End If
                                                'Append attribute DoB
                                                If autostring(5) <> "DoB" Then
                                                    xmlEle.SetAttribute("DoB", autostring(5))
                                                Else
                                                    xmlEle.SetAttribute("DoB", "")
                                                End If
                                                'Append attribute gender
                                                If autostring(6) <> "Gender" Then
                                                    xmlEle.SetAttribute("Gender", autostring(6))
                                                Else
                                                    xmlEle.SetAttribute("Gender", "")
                                                End If
                                                'Append attribute title
                                                If autostring(7) <> "Title" Then
                                                    xmlEle.SetAttribute("Title", autostring(7))
                                                Else
                                                    xmlEle.SetAttribute("Title", "")
                                                End If
                                                'Append attribute businessphone
                                                If autostring(8) <> "Business Phone" Then
                                                    xmlEle.SetAttribute("BusinessPhone", autostring(8))
                                                Else
                                                    xmlEle.SetAttribute("BusinessPhone", "")
                                                End If
                                                'Append attribute company
                                                If autostring(9) <> "Company" Then
                                                    xmlEle.SetAttribute("Company", autostring(9))
                                                Else
                                                    xmlEle.SetAttribute("Company", "")
                                                End If
                                                'Append attribute address
                                                If autostring(10) <> "Address" Then
                                                    xmlEle.SetAttribute("Address", autostring(10))
                                                Else
                                                    xmlEle.SetAttribute("Address", "")
                                                End If
                                                'Append attribute fax
                                                If autostring(11) <> "Fax" Then
                                                    xmlEle.SetAttribute("Fax", autostring(11))
                                                Else
                                                    xmlEle.SetAttribute("Fax", "")
                                                End If
                                                'Append attribute ingroup
                                                If autostring(12) <> "InGroup" Then
                                                    ' InGroup is set unless field 12 is exactly
                                                    ' "InGroup".
                                                    xmlEle.SetAttribute("InGroup", autostring(12))
                                                End If
                                                'Append attribute insubgroup
                                                If autostring(13) <> "InSubGroup" Then
                                                    ' InSubGroup is set from the trimmed field 13.
                                                    xmlEle.SetAttribute("InSubGroup", autostring(13))
                                                End If

                                                ' The element text keeps the number as read.
                                                xmlEle.InnerText = autostring(2)

                                                ' "NO" means FreeContacts; anything else is a group
                                                ' name.
                                                If autostring(12) = "NO" Then

                                                    xmlRootDoc.DocumentElement("FreeContacts").AppendChild(xmlEle)

                                                Else

                                                    ' A missing group or subgroup element jumps to err_
                                                    ' before Save, so the subgroup is not cleared on disk.
                                                    xmlRootDoc.DocumentElement("Groups").Item(autostring(12)).Item(autostring(13)).AppendChild(xmlEle)

                                                End If

                                                ' Next line; Nothing ends the loop.
                                                strRead = oRead.ReadLine()
                                            Loop

                                            'Save updated XML file
                                            xmlRootDoc.Save(strPhoneBookPath)
                                            xmlRootDoc = Nothing

                                            'close the streamreader
                                            oRead.Close()

                                            ' Temporary file removed after the Close.
                                            Kill(pathsent)

                                        Else

                                            ' Per-row path for this view.
                                            xmlRootDoc.Load(strPhoneBookPath)

                                            ' Backward, so grid deletions do not shift unvisited
                                            ' rows.
                                            For itemIndex = Me.DataGridPhonebook.Rows.Count - 1 To 0 Step -1

                                                If Me.DataGridPhonebook.Rows(itemIndex).Selected = True Then

                                                    ' Cell 12 picks the container to search.
                                                    If Me.DataGridPhonebook.Rows(itemIndex).Cells(12).Text = "NO" Then

                                                        ' Children must be elements for the typed variable.
                                                        For Each childnode As XmlElement In xmlRootDoc.DocumentElement("FreeContacts")

                                                            ' Match on Mobile and FN against cells 2 and 0.
                                                            If childnode.GetAttribute("Mobile").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(2).Text And childnode.GetAttribute("FN").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(0).Text Then

                                                                childnode.ParentNode.RemoveChild(childnode)

                                                                Exit For

                                                            End If
                                                        Next
                                                    Else

                                                        ' Group and subgroup named by the row's own cells.
                                                        For Each childnode As XmlElement In xmlRootDoc.DocumentElement("Groups").Item(Me.DataGridPhonebook.Rows(itemIndex).Cells(12).Text).Item(Me.DataGridPhonebook.Rows(itemIndex).Cells(13).Text)

                                                            ' The first element with both values is removed.
                                                            If childnode.GetAttribute("Mobile").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(2).Text And childnode.GetAttribute("FN").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(0).Text Then

                                                                childnode.ParentNode.RemoveChild(childnode)

                                                                Exit For
                                                            End If
                                                        Next

                                                    End If

                                                    ' Grid row removed regardless of a match.
                                                    Me.DataGridPhonebook.Rows.Item(itemIndex).Delete(False)
                                                End If
                                            Next

                                            'Save updated XML file
                                            xmlRootDoc.Save(strPhoneBookPath)
                                            xmlRootDoc = Nothing

                                        End If
                                    Else
                                        ' Subgroup view for the fifth group: ComboBox5 set, the
                                        ' others "None", the all box unchecked.
                                        If ComboBox1.Text = "None" And ComboBox2.Text = "None" And ComboBox3.Text = "None" And ComboBox4.Text = "None" And ComboBox5.Text <> "None" And ComboBox6.Text = "None" And ComboBox7.Text = "None" And ComboBox8.Text = "None" And Me.CheckBoxDisplayAll.Checked = False Then

                                            ' Full-listing check for that subgroup; a missing
                                            ' element fails into err_ before any change.
                                            If selected > 400 AndAlso DataGridPhonebook.Rows.Count = XDocument.Load(strPhoneBookPath).Root.Element("Groups").Element(Trim(LabelGrp5.Text)).Element(Trim(ComboBox5.Text)).Elements("Contact").Count Then
                                                ' Loaded after the check passes.
                                                xmlRootDoc.Load(strPhoneBookPath)

                                                Dim RemoveAllNodes As XmlNode
                                                ' Path from the trimmed LabelGrp5 and ComboBox5
                                                ' texts.
                                                RemoveAllNodes = xmlRootDoc.SelectSingleNode("/Phonebook/Groups/" & Trim(LabelGrp5.Text) & "/" & Trim(ComboBox5.Text) & "   ")
                                                If RemoveAllNodes IsNot Nothing Then
                                                    ' Clears the subgroup's children and attributes.
                                                    RemoveAllNodes.RemoveAll()
                                                End If

                                                myWriter = Nothing
                                                ' Fresh writer over Text.txt.
                                                myWriter = New System.IO.StreamWriter(fileSent)

                                                ' Written from the last row to the first.
                                                For itemIndex = Me.DataGridPhonebook.Rows.Count - 1 To 0 Step -1

                                                    ' Selected rows are skipped.
                                                    If Me.DataGridPhonebook.Rows(itemIndex).Selected = False Then

                                                        ' Shared record layout, cell 13 trimmed.
                                                        recordfound = DataGridPhonebook.Rows(itemIndex).Cells(0).Text & globalSeparator & Me.DataGridPhonebook.Rows(itemIndex).Cells(1).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(2).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(9).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(7).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(8).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(11).Text & globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(3).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(5).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(6).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(4).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(10).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(12).Text + globalSeparator & Trim(DataGridPhonebook.Rows(itemIndex).Cells(13).Text)

                                                        myWriter.WriteLine(recordfound)

                                                    End If
                                                Next
                                                'close stream file
                                                myWriter.Close()

                                                'reopen the file

                                                On Error GoTo err_

                                                'Open the file in reading mode
                                                oRead = File.OpenText(fileSent)
                                                'Reads the whole line
                                                strRead = oRead.ReadLine()

                                                ' i taken from the first line.
                                                Dim i As Integer, varArray
                                                Dim autostring
                                                'Counts how many fields to parse
                                                i = CountWordInString(strRead, globalSeparator)
                                                'Split everything just after the separator
                                                varArray = Split(strRead, globalSeparator, i + 1)

                                                Dim phrase, buffer As String
                                                phrase = ""
                                                buffer = ""
                                                buffer = "First Name#?#" + "Last Name#?#" + "Mobile Number#?#" + "Email#?#" + "Country#?#" + "DoB#?#" + "Gender#?#" + "Title#?#" + "Business Phone#?#" + "Company#?#" + "Address#?#" + "Fax#?#" + LabelGrp2.Text + "#?#" + ComboBox2.Text
                                                Dim NewString
                                                ' Placeholders by index.
                                                NewString = Split(buffer, "#?#")
                                                Dim BufferString

                                                ' Builds one Contact per kept line.
                                                Do While Not strRead Is Nothing

                                                    BufferString = Split(strRead, globalSeparator, i + 1)

                                                    phrase = buffer

                                                    For itemIndex = 0 To i
                                                        ' First-match swap, case-sensitive.
                                                        phrase = Replace(phrase, NewString(itemIndex), BufferString(itemIndex), 1, 1)

                                                    Next
                                                    ' Fields by position.
                                                    autostring = Split(phrase, globalSeparator)

                                                    Dim xmlEle As XmlElement

                                                    ' New element, attached below.
                                                    xmlEle = xmlRootDoc.CreateElement("Contact")

                                                    'Append attribute firstname
                                                    If autostring(0) <> "First Name" Then
                                                        xmlEle.SetAttribute("FN", autostring(0))
                                                    Else
                                                        xmlEle.SetAttribute("FN", "")
                                                    End If

                                                    'Append attribute lastname
                                                    If autostring(1) <> "Last Name" Then
                                                        xmlEle.SetAttribute("LN", autostring(1))
                                                    Else
                                                        xmlEle.SetAttribute("LN", "")
                                                    End If
                                                    'Append attribute number
                                                    If autostring(2) <> "Mobile Number" Then
                                                        Dim numbersone As String
                                                        ' Cleaning example: "0044 (555) 0102030" becomes
                                                        ' "00445550102030".
                                                        numbersone = (Trim(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Trim(autostring(2)), "-", ""), "/", ""), " ", ""), "\", ""), "+", ""), "_", ""), "(", ""), ")", ""), ".", ""), ",", ""), ";", ""), ":", "")))
                                                        xmlEle.SetAttribute("Mobile", numbersone)
                                                    Else
                                                        xmlEle.SetAttribute("Mobile", "")
                                                    End If

                                                    'Append attribute email
                                                    If autostring(3) <> "Email" Then
                                                        xmlEle.SetAttribute("Email", autostring(3))
                                                    Else
                                                        xmlEle.SetAttribute("Email", "")
                                                    End If
                                                    'Append attribute country
                                                    If autostring(4) <> "Country" Then
                                                        xmlEle.SetAttribute("Country", autostring(4))
                                                    Else
                                                        xmlEle.SetAttribute("Country", "")
                                                    End If
                                                    'Append attribute DoB
                                                    If autostring(5) <> "DoB" Then
                                                        xmlEle.SetAttribute("DoB", autostring(5))
                                                    Else
                                                        xmlEle.SetAttribute("DoB", "")
                                                    End If
                                                    'Append attribute gender
                                                    If autostring(6) <> "Gender" Then
                                                        xmlEle.SetAttribute("Gender", autostring(6))
                                                    Else
                                                        xmlEle.SetAttribute("Gender", "")
                                                    End If
                                                    'Append attribute title
                                                    If autostring(7) <> "Title" Then
                                                        xmlEle.SetAttribute("Title", autostring(7))
                                                    Else
                                                        xmlEle.SetAttribute("Title", "")
                                                    End If
                                                    'Append attribute businessphone
                                                    If autostring(8) <> "Business Phone" Then
                                                        xmlEle.SetAttribute("BusinessPhone", autostring(8))
                                                    Else
                                                        xmlEle.SetAttribute("BusinessPhone", "")
                                                    End If
                                                    'Append attribute company
                                                    If autostring(9) <> "Company" Then
                                                        xmlEle.SetAttribute("Company", autostring(9))
                                                    Else
                                                        xmlEle.SetAttribute("Company", "")
                                                    End If
                                                    'Append attribute address
                                                    If autostring(10) <> "Address" Then
                                                        xmlEle.SetAttribute("Address", autostring(10))
                                                    Else
                                                        xmlEle.SetAttribute("Address", "")
                                                    End If
                                                    'Append attribute fax
                                                    If autostring(11) <> "Fax" Then
                                                        xmlEle.SetAttribute("Fax", autostring(11))
                                                    Else
                                                        xmlEle.SetAttribute("Fax", "")
                                                    End If
                                                    'Append attribute ingroup
                                                    If autostring(12) <> "InGroup" Then
                                                        ' InGroup is set unless field 12 is exactly
                                                        ' "InGroup".
                                                        xmlEle.SetAttribute("InGroup", autostring(12))
                                                    End If
                                                    'Append attribute insubgroup
                                                    If autostring(13) <> "InSubGroup" Then
                                                        ' InSubGroup is set from the trimmed field 13.
                                                        xmlEle.SetAttribute("InSubGroup", autostring(13))
                                                    End If

                                                    ' Uncleaned number as the element text.
                                                    xmlEle.InnerText = autostring(2)

                                                    ' Field 12 of "NO" sends the contact to
                                                    ' FreeContacts.
                                                    If autostring(12) = "NO" Then

                                                        xmlRootDoc.DocumentElement("FreeContacts").AppendChild(xmlEle)

                                                    Else

                                                        ' A missing group or subgroup element jumps to err_
                                                        ' before Save, so the subgroup is not cleared on disk.
                                                        xmlRootDoc.DocumentElement("Groups").Item(autostring(12)).Item(autostring(13)).AppendChild(xmlEle)

                                                    End If

                                                    ' Next line; Nothing ends the loop.
                                                    strRead = oRead.ReadLine()
                                                Loop

                                                'Save updated XML file
                                                xmlRootDoc.Save(strPhoneBookPath)
                                                xmlRootDoc = Nothing

                                                'close the streamreader
                                                oRead.Close()

                                                ' Temporary file deleted after the Close.
                                                Kill(pathsent)

                                            Else

                                                ' Per-row path, one load and one save.
                                                xmlRootDoc.Load(strPhoneBookPath)

                                                ' Backward through the grid.
                                                For itemIndex = Me.DataGridPhonebook.Rows.Count - 1 To 0 Step -1

                                                    If Me.DataGridPhonebook.Rows(itemIndex).Selected = True Then

                                                        ' "NO" rows go to FreeContacts; others to their own
                                                        ' group.
                                                        If Me.DataGridPhonebook.Rows(itemIndex).Cells(12).Text = "NO" Then

                                                            ' Typed walk over FreeContacts' children.
                                                            For Each childnode As XmlElement In xmlRootDoc.DocumentElement("FreeContacts")

                                                                ' Exact Mobile and FN match.
                                                                If childnode.GetAttribute("Mobile").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(2).Text And childnode.GetAttribute("FN").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(0).Text Then

                                                                    childnode.ParentNode.RemoveChild(childnode)

                                                                    Exit For

                                                                End If
                                                            Next
                                                        Else

                                                            ' Containers taken from the row's cells 12 and 13.
                                                            For Each childnode As XmlElement In xmlRootDoc.DocumentElement("Groups").Item(Me.DataGridPhonebook.Rows(itemIndex).Cells(12).Text).Item(Me.DataGridPhonebook.Rows(itemIndex).Cells(13).Text)

                                                                ' The first matching element is removed.
                                                                If childnode.GetAttribute("Mobile").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(2).Text And childnode.GetAttribute("FN").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(0).Text Then

                                                                    childnode.ParentNode.RemoveChild(childnode)

                                                                    Exit For
                                                                End If
                                                            Next

                                                        End If

                                                        ' Grid row removed, matched or not.
                                                        Me.DataGridPhonebook.Rows.Item(itemIndex).Delete(False)
                                                    End If
                                                Next

                                                'Save updated XML file
                                                xmlRootDoc.Save(strPhoneBookPath)
                                                xmlRootDoc = Nothing

                                            End If
                                        Else
                                            ' Subgroup view for the sixth group: ComboBox6 set,
                                            ' the rest "None", the all box unchecked.
                                            If ComboBox1.Text = "None" And ComboBox2.Text = "None" And ComboBox3.Text = "None" And ComboBox4.Text = "None" And ComboBox5.Text = "None" And ComboBox6.Text <> "None" And ComboBox7.Text = "None" And ComboBox8.Text = "None" And Me.CheckBoxDisplayAll.Checked = False Then

                                                ' Rebuild only for over 400 selected rows from a
                                                ' complete listing of that subgroup; a missing
                                                ' element fails into err_.
                                                If selected > 400 AndAlso DataGridPhonebook.Rows.Count = XDocument.Load(strPhoneBookPath).Root.Element("Groups").Element(Trim(LabelGrp6.Text)).Element(Trim(ComboBox6.Text)).Elements("Contact").Count Then
                                                    ' Loaded after the check.
                                                    xmlRootDoc.Load(strPhoneBookPath)

                                                    Dim RemoveAllNodes As XmlNode
                                                    ' Path from the trimmed LabelGrp6 and ComboBox6
                                                    ' texts.
                                                    RemoveAllNodes = xmlRootDoc.SelectSingleNode("/Phonebook/Groups/" & Trim(LabelGrp6.Text) & "/" & Trim(ComboBox6.Text) & "   ")
                                                    If RemoveAllNodes IsNot Nothing Then
                                                        ' Empties the subgroup, attributes included.
                                                        RemoveAllNodes.RemoveAll()
                                                    End If

                                                    myWriter = Nothing
                                                    ' New writer; earlier contents are dropped.
                                                    myWriter = New System.IO.StreamWriter(fileSent)

                                                    ' Reverse grid order in the file.
                                                    For itemIndex = Me.DataGridPhonebook.Rows.Count - 1 To 0 Step -1

                                                        ' Only unselected rows are written.
                                                        If Me.DataGridPhonebook.Rows(itemIndex).Selected = False Then

                                                            ' Shared fourteen-cell record layout.
                                                            recordfound = DataGridPhonebook.Rows(itemIndex).Cells(0).Text & globalSeparator & Me.DataGridPhonebook.Rows(itemIndex).Cells(1).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(2).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(9).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(7).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(8).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(11).Text & globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(3).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(5).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(6).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(4).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(10).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(12).Text + globalSeparator & Trim(DataGridPhonebook.Rows(itemIndex).Cells(13).Text)

                                                            myWriter.WriteLine(recordfound)

                                                        End If
                                                    Next
                                                    'close stream file
                                                    myWriter.Close()

                                                    'reopen the file

                                                    On Error GoTo err_

                                                    'Open the file in reading mode
                                                    oRead = File.OpenText(fileSent)
                                                    'Reads the whole line
                                                    strRead = oRead.ReadLine()

                                                    ' Field count from the first line.
                                                    Dim i As Integer, varArray
                                                    Dim autostring
                                                    'Counts how many fields to parse
                                                    i = CountWordInString(strRead, globalSeparator)
                                                    'Split everything just after the separator
                                                    varArray = Split(strRead, globalSeparator, i + 1)

                                                    Dim phrase, buffer As String
                                                    phrase = ""
                                                    buffer = ""
                                                    buffer = "First Name#?#" + "Last Name#?#" + "Mobile Number#?#" + "Email#?#" + "Country#?#" + "DoB#?#" + "Gender#?#" + "Title#?#" + "Business Phone#?#" + "Company#?#" + "Address#?#" + "Fax#?#" + LabelGrp2.Text + "#?#" + ComboBox2.Text
                                                    Dim NewString
                                                    ' Placeholder list by index.
                                                    NewString = Split(buffer, "#?#")
                                                    Dim BufferString

                                                    ' Builds one Contact per kept line.
                                                    Do While Not strRead Is Nothing

                                                        BufferString = Split(strRead, globalSeparator, i + 1)

                                                        phrase = buffer

                                                        For itemIndex = 0 To i
                                                            ' First-match replacement for each placeholder.
                                                            phrase = Replace(phrase, NewString(itemIndex), BufferString(itemIndex), 1, 1)

                                                        Next
                                                        ' Fields split back out.
                                                        autostring = Split(phrase, globalSeparator)

                                                        Dim xmlEle As XmlElement

                                                        ' Element attached at the append below.
                                                        xmlEle = xmlRootDoc.CreateElement("Contact")

                                                        'Append attribute firstname
                                                        If autostring(0) <> "First Name" Then
                                                            xmlEle.SetAttribute("FN", autostring(0))
                                                        Else
                                                            xmlEle.SetAttribute("FN", "")
                                                        End If

                                                        'Append attribute lastname
                                                        If autostring(1) <> "Last Name" Then
                                                            xmlEle.SetAttribute("LN", autostring(1))
                                                        Else
                                                            xmlEle.SetAttribute("LN", "")
                                                        End If
                                                        'Append attribute number
                                                        If autostring(2) <> "Mobile Number" Then
                                                            Dim numbersone As String
                                                            ' Cleaning example: "555\010\2030" becomes
                                                            ' "5550102030".
                                                            numbersone = (Trim(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Trim(autostring(2)), "-", ""), "/", ""), " ", ""), "\", ""), "+", ""), "_", ""), "(", ""), ")", ""), ".", ""), ",", ""), ";", ""), ":", "")))
                                                            xmlEle.SetAttribute("Mobile", numbersone)
                                                        Else
                                                            xmlEle.SetAttribute("Mobile", "")
                                                        End If

                                                        'Append attribute email
                                                        If autostring(3) <> "Email" Then
                                                            xmlEle.SetAttribute("Email", autostring(3))
                                                        Else
                                                            xmlEle.SetAttribute("Email", "")
                                                        End If
                                                        'Append attribute country
                                                        If autostring(4) <> "Country" Then
                                                            xmlEle.SetAttribute("Country", autostring(4))
                                                        Else
                                                            xmlEle.SetAttribute("Country", "")
                                                        End If
                                                        'Append attribute DoB
                                                        If autostring(5) <> "DoB" Then
                                                            xmlEle.SetAttribute("DoB", autostring(5))
                                                        Else
                                                            xmlEle.SetAttribute("DoB", "")
                                                        End If
                                                        'Append attribute gender
                                                        If autostring(6) <> "Gender" Then
                                                            xmlEle.SetAttribute("Gender", autostring(6))
                                                        Else
                                                            xmlEle.SetAttribute("Gender", "")
                                                        End If
                                                        'Append attribute title
                                                        If autostring(7) <> "Title" Then
                                                            xmlEle.SetAttribute("Title", autostring(7))
                                                        Else
                                                            xmlEle.SetAttribute("Title", "")
                                                        End If
                                                        'Append attribute businessphone
                                                        If autostring(8) <> "Business Phone" Then
                                                            xmlEle.SetAttribute("BusinessPhone", autostring(8))
                                                        Else
                                                            xmlEle.SetAttribute("BusinessPhone", "")
                                                        End If
                                                        'Append attribute company
                                                        If autostring(9) <> "Company" Then
                                                            xmlEle.SetAttribute("Company", autostring(9))
                                                        Else
                                                            xmlEle.SetAttribute("Company", "")
                                                        End If
                                                        'Append attribute address
                                                        If autostring(10) <> "Address" Then
                                                            xmlEle.SetAttribute("Address", autostring(10))
                                                        Else
                                                            xmlEle.SetAttribute("Address", "")
                                                        End If
                                                        'Append attribute fax
                                                        If autostring(11) <> "Fax" Then
                                                            xmlEle.SetAttribute("Fax", autostring(11))
                                                        Else
                                                            xmlEle.SetAttribute("Fax", "")
                                                        End If
                                                        'Append attribute ingroup
                                                        If autostring(12) <> "InGroup" Then
                                                            ' InGroup is set unless field 12 is exactly
                                                            ' "InGroup".
                                                            xmlEle.SetAttribute("InGroup", autostring(12))
                                                        End If
                                                        'Append attribute insubgroup
                                                        If autostring(13) <> "InSubGroup" Then
                                                            ' InSubGroup is set from the trimmed field 13.
                                                            xmlEle.SetAttribute("InSubGroup", autostring(13))
                                                        End If

                                                        ' Raw number as the element text.
                                                        xmlEle.InnerText = autostring(2)

                                                        ' Placement by field 12.
                                                        If autostring(12) = "NO" Then

                                                            xmlRootDoc.DocumentElement("FreeContacts").AppendChild(xmlEle)

                                                        Else

                                                            ' A missing group or subgroup element jumps to err_
                                                            ' before Save, so the subgroup is not cleared on disk.
                                                            xmlRootDoc.DocumentElement("Groups").Item(autostring(12)).Item(autostring(13)).AppendChild(xmlEle)

                                                        End If

                                                        ' Next line; Nothing ends the loop.
                                                        strRead = oRead.ReadLine()
                                                    Loop

                                                    'Save updated XML file
                                                    xmlRootDoc.Save(strPhoneBookPath)
                                                    xmlRootDoc = Nothing

                                                    'close the streamreader
                                                    oRead.Close()

                                                    ' Temporary file removed after the Close.
                                                    Kill(pathsent)

                                                Else

                                                    ' Per-row path for this view.
                                                    xmlRootDoc.Load(strPhoneBookPath)

                                                    ' Backward, so deletions keep indexes valid.
                                                    For itemIndex = Me.DataGridPhonebook.Rows.Count - 1 To 0 Step -1

                                                        If Me.DataGridPhonebook.Rows(itemIndex).Selected = True Then

                                                            ' Cell 12 chooses the container.
                                                            If Me.DataGridPhonebook.Rows(itemIndex).Cells(12).Text = "NO" Then

                                                                ' Children must be elements.
                                                                For Each childnode As XmlElement In xmlRootDoc.DocumentElement("FreeContacts")

                                                                    ' Match on Mobile and FN.
                                                                    If childnode.GetAttribute("Mobile").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(2).Text And childnode.GetAttribute("FN").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(0).Text Then

                                                                        childnode.ParentNode.RemoveChild(childnode)

                                                                        Exit For

                                                                    End If
                                                                Next
                                                            Else

                                                                ' Group and subgroup from the row's own cells.
                                                                For Each childnode As XmlElement In xmlRootDoc.DocumentElement("Groups").Item(Me.DataGridPhonebook.Rows(itemIndex).Cells(12).Text).Item(Me.DataGridPhonebook.Rows(itemIndex).Cells(13).Text)

                                                                    ' The first element with both values goes.
                                                                    If childnode.GetAttribute("Mobile").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(2).Text And childnode.GetAttribute("FN").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(0).Text Then

                                                                        childnode.ParentNode.RemoveChild(childnode)

                                                                        Exit For
                                                                    End If
                                                                Next

                                                            End If

                                                            ' Grid row deleted regardless of a match.
                                                            Me.DataGridPhonebook.Rows.Item(itemIndex).Delete(False)
                                                        End If
                                                    Next

                                                    'Save updated XML file
                                                    xmlRootDoc.Save(strPhoneBookPath)
                                                    xmlRootDoc = Nothing

                                                End If
                                            Else

                                                ' Subgroup view for the seventh group: ComboBox7
                                                ' set, the others "None", the all box unchecked.
                                                If ComboBox1.Text = "None" And ComboBox2.Text = "None" And ComboBox3.Text = "None" And ComboBox4.Text = "None" And ComboBox5.Text = "None" And ComboBox6.Text = "None" And ComboBox7.Text <> "None" And ComboBox8.Text = "None" And Me.CheckBoxDisplayAll.Checked = False Then

                                                    ' Full-listing check for that subgroup; a missing
                                                    ' element fails into err_ before any change.
                                                    If selected > 400 AndAlso DataGridPhonebook.Rows.Count = XDocument.Load(strPhoneBookPath).Root.Element("Groups").Element(Trim(LabelGrp7.Text)).Element(Trim(ComboBox7.Text)).Elements("Contact").Count Then
                                                        ' Loaded after the check passes.
                                                        xmlRootDoc.Load(strPhoneBookPath)

                                                        Dim RemoveAllNodes As XmlNode
                                                        ' Path from the trimmed LabelGrp7 and ComboBox7
                                                        ' texts.
                                                        RemoveAllNodes = xmlRootDoc.SelectSingleNode("/Phonebook/Groups/" & Trim(LabelGrp7.Text) & "/" & Trim(ComboBox7.Text) & "   ")
                                                        If RemoveAllNodes IsNot Nothing Then
                                                            ' Clears the subgroup's children and attributes.
                                                            RemoveAllNodes.RemoveAll()
                                                        End If

                                                        myWriter = Nothing
                                                        ' Fresh writer over the temporary file.
                                                        myWriter = New System.IO.StreamWriter(fileSent)

                                                        ' Last row first.
                                                        For itemIndex = Me.DataGridPhonebook.Rows.Count - 1 To 0 Step -1

                                                            ' Selected rows are left out.
                                                            If Me.DataGridPhonebook.Rows(itemIndex).Selected = False Then

                                                                ' Shared record layout, cell 13 trimmed.
                                                                recordfound = DataGridPhonebook.Rows(itemIndex).Cells(0).Text & globalSeparator & Me.DataGridPhonebook.Rows(itemIndex).Cells(1).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(2).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(9).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(7).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(8).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(11).Text & globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(3).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(5).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(6).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(4).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(10).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(12).Text + globalSeparator & Trim(DataGridPhonebook.Rows(itemIndex).Cells(13).Text)

                                                                myWriter.WriteLine(recordfound)

                                                            End If
                                                        Next
                                                        'close stream file
                                                        myWriter.Close()

                                                        'reopen the file

                                                        On Error GoTo err_

                                                        'Open the file in reading mode
                                                        oRead = File.OpenText(fileSent)
                                                        'Reads the whole line
                                                        strRead = oRead.ReadLine()

                                                        ' i from the first line.
                                                        Dim i As Integer, varArray
                                                        Dim autostring
                                                        'Counts how many fields to parse
                                                        i = CountWordInString(strRead, globalSeparator)
                                                        'Split everything just after the separator
                                                        varArray = Split(strRead, globalSeparator, i + 1)

                                                        Dim phrase, buffer As String
                                                        phrase = ""
                                                        buffer = ""
                                                        buffer = "First Name#?#" + "Last Name#?#" + "Mobile Number#?#" + "Email#?#" + "Country#?#" + "DoB#?#" + "Gender#?#" + "Title#?#" + "Business Phone#?#" + "Company#?#" + "Address#?#" + "Fax#?#" + LabelGrp2.Text + "#?#" + ComboBox2.Text
                                                        Dim NewString
                                                        ' Placeholders by index.
                                                        NewString = Split(buffer, "#?#")
                                                        Dim BufferString

                                                        ' Builds one Contact per kept line.
                                                        Do While Not strRead Is Nothing

                                                            BufferString = Split(strRead, globalSeparator, i + 1)

                                                            phrase = buffer

                                                            For itemIndex = 0 To i
                                                                ' First-match swap, case-sensitive.
                                                                phrase = Replace(phrase, NewString(itemIndex), BufferString(itemIndex), 1, 1)

                                                            Next
                                                            ' Fields by position.
                                                            autostring = Split(phrase, globalSeparator)

                                                            Dim xmlEle As XmlElement

                                                            ' New element, attached below.
                                                            xmlEle = xmlRootDoc.CreateElement("Contact")

                                                            'Append attribute firstname
                                                            If autostring(0) <> "First Name" Then
                                                                xmlEle.SetAttribute("FN", autostring(0))
                                                            Else
                                                                xmlEle.SetAttribute("FN", "")
                                                            End If

                                                            'Append attribute lastname
                                                            If autostring(1) <> "Last Name" Then
                                                                xmlEle.SetAttribute("LN", autostring(1))
                                                            Else
                                                                xmlEle.SetAttribute("LN", "")
                                                            End If
                                                            'Append attribute number
                                                            If autostring(2) <> "Mobile Number" Then
                                                                Dim numbersone As String
                                                                ' Cleaning example: "555,010,2030" becomes
                                                                ' "5550102030".
                                                                numbersone = (Trim(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Trim(autostring(2)), "-", ""), "/", ""), " ", ""), "\", ""), "+", ""), "_", ""), "(", ""), ")", ""), ".", ""), ",", ""), ";", ""), ":", "")))
                                                                xmlEle.SetAttribute("Mobile", numbersone)
                                                            Else
                                                                xmlEle.SetAttribute("Mobile", "")
                                                            End If

                                                            'Append attribute email
                                                            If autostring(3) <> "Email" Then
                                                                xmlEle.SetAttribute("Email", autostring(3))
                                                            Else
                                                                xmlEle.SetAttribute("Email", "")
                                                            End If
                                                            'Append attribute country
                                                            If autostring(4) <> "Country" Then
                                                                xmlEle.SetAttribute("Country", autostring(4))
                                                            Else
                                                                xmlEle.SetAttribute("Country", "")
                                                            End If
                                                            'Append attribute DoB
                                                            If autostring(5) <> "DoB" Then
                                                                xmlEle.SetAttribute("DoB", autostring(5))
                                                            Else
                                                                xmlEle.SetAttribute("DoB", "")
                                                            End If
                                                            'Append attribute gender
                                                            If autostring(6) <> "Gender" Then
                                                                xmlEle.SetAttribute("Gender", autostring(6))
                                                            Else
                                                                xmlEle.SetAttribute("Gender", "")
                                                            End If
                                                            'Append attribute title
                                                            If autostring(7) <> "Title" Then
                                                                xmlEle.SetAttribute("Title", autostring(7))
                                                            Else
                                                                xmlEle.SetAttribute("Title", "")
                                                            End If
                                                            'Append attribute businessphone
                                                            If autostring(8) <> "Business Phone" Then
                                                                xmlEle.SetAttribute("BusinessPhone", autostring(8))
                                                            Else
                                                                xmlEle.SetAttribute("BusinessPhone", "")
                                                            End If
                                                            'Append attribute company
                                                            If autostring(9) <> "Company" Then
                                                                xmlEle.SetAttribute("Company", autostring(9))
                                                            Else
                                                                xmlEle.SetAttribute("Company", "")
                                                            End If
                                                            'Append attribute address
                                                            If autostring(10) <> "Address" Then
                                                                xmlEle.SetAttribute("Address", autostring(10))
                                                            Else
                                                                xmlEle.SetAttribute("Address", "")
                                                            End If
                                                            'Append attribute fax
                                                            If autostring(11) <> "Fax" Then
                                                                xmlEle.SetAttribute("Fax", autostring(11))
                                                            Else
                                                                xmlEle.SetAttribute("Fax", "")
                                                            End If
                                                            'Append attribute ingroup
                                                            If autostring(12) <> "InGroup" Then
                                                                ' InGroup is set unless field 12 is exactly
                                                                ' "InGroup".
                                                                xmlEle.SetAttribute("InGroup", autostring(12))
                                                            End If
                                                            'Append attribute insubgroup
                                                            If autostring(13) <> "InSubGroup" Then
                                                                ' InSubGroup is set from the trimmed field 13.
                                                                xmlEle.SetAttribute("InSubGroup", autostring(13))
                                                            End If

                                                            ' The element text keeps the uncleaned number.
                                                            xmlEle.InnerText = autostring(2)

                                                            ' "NO" goes to FreeContacts; other values name a
                                                            ' group.
                                                            If autostring(12) = "NO" Then

                                                                xmlRootDoc.DocumentElement("FreeContacts").AppendChild(xmlEle)

                                                            Else

                                                                ' A missing group or subgroup element jumps to err_
                                                                ' before Save, so the subgroup is not cleared on disk.
                                                                xmlRootDoc.DocumentElement("Groups").Item(autostring(12)).Item(autostring(13)).AppendChild(xmlEle)

                                                            End If

                                                            ' Next line; Nothing ends the loop.
                                                            strRead = oRead.ReadLine()
                                                        Loop

                                                        'Save updated XML file
                                                        xmlRootDoc.Save(strPhoneBookPath)
                                                        xmlRootDoc = Nothing

                                                        'close the streamreader
                                                        oRead.Close()

                                                        ' Temporary file deleted after the Close.
                                                        Kill(pathsent)

                                                    Else

                                                        ' Per-row path, one load and one save.
                                                        xmlRootDoc.Load(strPhoneBookPath)

                                                        ' Backward through the grid.
                                                        For itemIndex = Me.DataGridPhonebook.Rows.Count - 1 To 0 Step -1

                                                            If Me.DataGridPhonebook.Rows(itemIndex).Selected = True Then

                                                                ' Cell 12 picks FreeContacts or the row's group.
                                                                If Me.DataGridPhonebook.Rows(itemIndex).Cells(12).Text = "NO" Then

                                                                    ' Typed walk over the children.
                                                                    For Each childnode As XmlElement In xmlRootDoc.DocumentElement("FreeContacts")

                                                                        ' Exact Mobile and FN match.
                                                                        If childnode.GetAttribute("Mobile").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(2).Text And childnode.GetAttribute("FN").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(0).Text Then

                                                                            childnode.ParentNode.RemoveChild(childnode)

                                                                            Exit For

                                                                        End If
                                                                    Next
                                                                Else

                                                                    ' Containers from the row's cells 12 and 13.
                                                                    For Each childnode As XmlElement In xmlRootDoc.DocumentElement("Groups").Item(Me.DataGridPhonebook.Rows(itemIndex).Cells(12).Text).Item(Me.DataGridPhonebook.Rows(itemIndex).Cells(13).Text)

                                                                        ' The first matching element is removed.
                                                                        If childnode.GetAttribute("Mobile").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(2).Text And childnode.GetAttribute("FN").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(0).Text Then

                                                                            childnode.ParentNode.RemoveChild(childnode)

                                                                            Exit For
                                                                        End If
                                                                    Next

                                                                End If

                                                                ' Grid row removed, matched or not.
                                                                Me.DataGridPhonebook.Rows.Item(itemIndex).Delete(False)
                                                            End If
                                                        Next

                                                        'Save updated XML file
                                                        xmlRootDoc.Save(strPhoneBookPath)
                                                        xmlRootDoc = Nothing

                                                    End If
                                                Else

                                                    ' Subgroup view for the eighth group: ComboBox8 set,
                                                    ' the others "None", the all box unchecked. This is
                                                    ' the last view check; any other combo setting
                                                    ' deletes nothing.
                                                    If ComboBox1.Text = "None" And ComboBox2.Text = "None" And ComboBox3.Text = "None" And ComboBox4.Text = "None" And ComboBox5.Text = "None" And ComboBox6.Text = "None" And ComboBox7.Text = "None" And ComboBox8.Text <> "None" And Me.CheckBoxDisplayAll.Checked = False Then

                                                        ' Full-listing check for that subgroup; a missing
                                                        ' element fails into err_ before any change.
                                                        If selected > 400 AndAlso DataGridPhonebook.Rows.Count = XDocument.Load(strPhoneBookPath).Root.Element("Groups").Element(Trim(LabelGrp8.Text)).Element(Trim(ComboBox8.Text)).Elements("Contact").Count Then
                                                            ' Loaded after the check passes.
                                                            xmlRootDoc.Load(strPhoneBookPath)

                                                            Dim RemoveAllNodes As XmlNode
                                                            ' Path from the trimmed LabelGrp8 and ComboBox8
                                                            ' texts.
                                                            RemoveAllNodes = xmlRootDoc.SelectSingleNode("/Phonebook/Groups/" & Trim(LabelGrp8.Text) & "/" & Trim(ComboBox8.Text) & "   ")
                                                            If RemoveAllNodes IsNot Nothing Then
                                                                ' Empties the subgroup, attributes included.
                                                                RemoveAllNodes.RemoveAll()
                                                            End If

                                                            myWriter = Nothing
                                                            ' New writer; earlier contents are truncated.
                                                            myWriter = New System.IO.StreamWriter(fileSent)

                                                            ' Reverse grid order in the file.
                                                            For itemIndex = Me.DataGridPhonebook.Rows.Count - 1 To 0 Step -1

                                                                ' Only unselected rows are written.
                                                                If Me.DataGridPhonebook.Rows(itemIndex).Selected = False Then

                                                                    ' Shared fourteen-cell record layout.
                                                                    recordfound = DataGridPhonebook.Rows(itemIndex).Cells(0).Text & globalSeparator & Me.DataGridPhonebook.Rows(itemIndex).Cells(1).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(2).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(9).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(7).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(8).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(11).Text & globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(3).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(5).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(6).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(4).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(10).Text + globalSeparator + DataGridPhonebook.Rows(itemIndex).Cells(12).Text + globalSeparator & Trim(DataGridPhonebook.Rows(itemIndex).Cells(13).Text)

                                                                    myWriter.WriteLine(recordfound)

                                                                End If
                                                            Next
                                                            'close stream file
                                                            myWriter.Close()

                                                            'reopen the file

                                                            On Error GoTo err_

                                                            'Open the file in reading mode
                                                            oRead = File.OpenText(fileSent)
                                                            'Reads the whole line
                                                            strRead = oRead.ReadLine()

                                                            ' Field count from the first line.
                                                            Dim i As Integer, varArray
                                                            Dim autostring
                                                            'Counts how many fields to parse
                                                            i = CountWordInString(strRead, globalSeparator)
                                                            'Split everything just after the separator
                                                            varArray = Split(strRead, globalSeparator, i + 1)

                                                            Dim phrase, buffer As String
                                                            phrase = ""
                                                            buffer = ""
                                                            buffer = "First Name#?#" + "Last Name#?#" + "Mobile Number#?#" + "Email#?#" + "Country#?#" + "DoB#?#" + "Gender#?#" + "Title#?#" + "Business Phone#?#" + "Company#?#" + "Address#?#" + "Fax#?#" + LabelGrp2.Text + "#?#" + ComboBox2.Text
                                                            Dim NewString
                                                            ' Placeholder k pairs with field k.
                                                            NewString = Split(buffer, "#?#")
                                                            Dim BufferString

                                                            ' Builds one Contact per kept line.
                                                            Do While Not strRead Is Nothing

                                                                BufferString = Split(strRead, globalSeparator, i + 1)

                                                                phrase = buffer

                                                                For itemIndex = 0 To i
                                                                    ' First-match replacement, case-sensitive.
                                                                    phrase = Replace(phrase, NewString(itemIndex), BufferString(itemIndex), 1, 1)

                                                                Next
                                                                ' Fields split back out by position.
                                                                autostring = Split(phrase, globalSeparator)

                                                                Dim xmlEle As XmlElement

                                                                ' Element created, attached below.
                                                                xmlEle = xmlRootDoc.CreateElement("Contact")

                                                                'Append attribute firstname
                                                                If autostring(0) <> "First Name" Then
                                                                    xmlEle.SetAttribute("FN", autostring(0))
                                                                Else
                                                                    xmlEle.SetAttribute("FN", "")
                                                                End If

                                                                'Append attribute lastname
                                                                If autostring(1) <> "Last Name" Then
                                                                    xmlEle.SetAttribute("LN", autostring(1))
                                                                Else
                                                                    xmlEle.SetAttribute("LN", "")
                                                                End If
                                                                'Append attribute number
                                                                If autostring(2) <> "Mobile Number" Then
                                                                    Dim numbersone As String
                                                                    ' Letters are not removed: "Ext. 12" becomes
                                                                    ' "Ext12".
                                                                    numbersone = (Trim(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Trim(autostring(2)), "-", ""), "/", ""), " ", ""), "\", ""), "+", ""), "_", ""), "(", ""), ")", ""), ".", ""), ",", ""), ";", ""), ":", "")))
                                                                    xmlEle.SetAttribute("Mobile", numbersone)
                                                                Else
                                                                    xmlEle.SetAttribute("Mobile", "")
                                                                End If

                                                                'Append attribute email
                                                                If autostring(3) <> "Email" Then
                                                                    xmlEle.SetAttribute("Email", autostring(3))
                                                                Else
                                                                    xmlEle.SetAttribute("Email", "")
                                                                End If
                                                                'Append attribute country
                                                                If autostring(4) <> "Country" Then
                                                                    xmlEle.SetAttribute("Country", autostring(4))
                                                                Else
                                                                    xmlEle.SetAttribute("Country", "")
                                                                End If
                                                                'Append attribute DoB
                                                                If autostring(5) <> "DoB" Then
                                                                    xmlEle.SetAttribute("DoB", autostring(5))
                                                                Else
                                                                    xmlEle.SetAttribute("DoB", "")
                                                                End If
                                                                'Append attribute gender
                                                                If autostring(6) <> "Gender" Then
                                                                    xmlEle.SetAttribute("Gender", autostring(6))
                                                                Else
                                                                    xmlEle.SetAttribute("Gender", "")
                                                                End If
                                                                'Append attribute title
                                                                If autostring(7) <> "Title" Then
                                                                    xmlEle.SetAttribute("Title", autostring(7))
                                                                Else
                                                                    xmlEle.SetAttribute("Title", "")
                                                                End If
                                                                'Append attribute businessphone
                                                                If autostring(8) <> "Business Phone" Then
                                                                    xmlEle.SetAttribute("BusinessPhone", autostring(8))
                                                                Else
                                                                    xmlEle.SetAttribute("BusinessPhone", "")
                                                                End If
                                                                'Append attribute company
                                                                If autostring(9) <> "Company" Then
                                                                    xmlEle.SetAttribute("Company", autostring(9))
                                                                Else
                                                                    xmlEle.SetAttribute("Company", "")
                                                                End If
                                                                'Append attribute address
                                                                If autostring(10) <> "Address" Then
                                                                    xmlEle.SetAttribute("Address", autostring(10))
                                                                Else
                                                                    xmlEle.SetAttribute("Address", "")
                                                                End If
                                                                'Append attribute fax
                                                                If autostring(11) <> "Fax" Then
                                                                    xmlEle.SetAttribute("Fax", autostring(11))
                                                                Else
                                                                    xmlEle.SetAttribute("Fax", "")
                                                                End If
                                                                'Append attribute ingroup
                                                                If autostring(12) <> "InGroup" Then
                                                                    ' InGroup is set unless field 12 is exactly
                                                                    ' "InGroup".
                                                                    xmlEle.SetAttribute("InGroup", autostring(12))
                                                                End If
                                                                'Append attribute insubgroup
                                                                If autostring(13) <> "InSubGroup" Then
                                                                    ' InSubGroup is set from the trimmed field 13.
                                                                    xmlEle.SetAttribute("InSubGroup", autostring(13))
                                                                End If

                                                                ' Raw number as the element text.
                                                                xmlEle.InnerText = autostring(2)

                                                                ' Placement by field 12: "NO" means FreeContacts.
                                                                If autostring(12) = "NO" Then

                                                                    xmlRootDoc.DocumentElement("FreeContacts").AppendChild(xmlEle)

                                                                Else

                                                                    ' A missing group or subgroup element jumps to err_
                                                                    ' before Save, so the subgroup is not cleared on disk.
                                                                    xmlRootDoc.DocumentElement("Groups").Item(autostring(12)).Item(autostring(13)).AppendChild(xmlEle)

                                                                End If

                                                                ' Next line; Nothing ends the loop.
                                                                strRead = oRead.ReadLine()
                                                            Loop

                                                            'Save updated XML file
                                                            xmlRootDoc.Save(strPhoneBookPath)
                                                            xmlRootDoc = Nothing

                                                            'close the streamreader
                                                            oRead.Close()

                                                            ' Temporary file removed after the save and the
                                                            ' Close.
                                                            Kill(pathsent)

                                                        Else

                                                            ' Per-row path for the eighth group's view.
                                                            xmlRootDoc.Load(strPhoneBookPath)

                                                            ' Backward, so deletions do not shift unvisited
                                                            ' rows.
                                                            For itemIndex = Me.DataGridPhonebook.Rows.Count - 1 To 0 Step -1

                                                                If Me.DataGridPhonebook.Rows(itemIndex).Selected = True Then

                                                                    ' Cell 12 chooses the container to search.
                                                                    If Me.DataGridPhonebook.Rows(itemIndex).Cells(12).Text = "NO" Then

                                                                        ' Children must be elements for the typed variable.
                                                                        For Each childnode As XmlElement In xmlRootDoc.DocumentElement("FreeContacts")

                                                                            ' Match on Mobile against cell 2 and FN against cell
                                                                            ' 0.
                                                                            If childnode.GetAttribute("Mobile").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(2).Text And childnode.GetAttribute("FN").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(0).Text Then

                                                                                ' Removes the first element whose Mobile and FN both
                                                                                ' match.
                                                                                childnode.ParentNode.RemoveChild(childnode)

                                                                                Exit For

                                                                            End If
                                                                        Next
                                                                    Else

                                                                        ' Group and subgroup named by the row's own cells.
                                                                        For Each childnode As XmlElement In xmlRootDoc.DocumentElement("Groups").Item(Me.DataGridPhonebook.Rows(itemIndex).Cells(12).Text).Item(Me.DataGridPhonebook.Rows(itemIndex).Cells(13).Text)

                                                                            ' The first element with both values is removed.
                                                                            If childnode.GetAttribute("Mobile").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(2).Text And childnode.GetAttribute("FN").ToString = Me.DataGridPhonebook.Rows(itemIndex).Cells(0).Text Then

                                                                                childnode.ParentNode.RemoveChild(childnode)

                                                                                Exit For
                                                                            End If
                                                                        Next

                                                                    End If

                                                                    ' Grid row deleted regardless of a match.
                                                                    Me.DataGridPhonebook.Rows.Item(itemIndex).Delete(False)
                                                                End If
                                                            Next

                                                            'Save updated XML file
                                                            xmlRootDoc.Save(strPhoneBookPath)
                                                            xmlRootDoc = Nothing

                                                        End If

                                                    End If

                                                End If

                                            End If

                                        End If

                                    End If

                                End If

                            End If

                        End If

                    End If

                End If

            End If

        End If
        ' Every path without an error reaches this point, including the SMS path, a No answer and
        ' a view that matched no branch. The grid's data source is dropped before displaycontacts
        ' runs.
        Me.DataGridPhonebook.DataSource = Nothing
        ' Called after the save, so it runs on the file as just written.
        displaycontacts()
        ' The count is read after displaycontacts, so it shows the grid as reloaded, with two
        ' spaces before "Record(s)".
        Me.LabelCountRecords.Text = CStr(Me.DataGridPhonebook.Rows.Count) & "  Record(s)"
        ' Keeps the normal path from falling into the error handler below.
        Exit Sub
err_:
        ' Err.Description is the message of the error that jumped here. The reload above is
        ' skipped, so in a per-row path the grid may already lack rows whose removals were never
        ' saved.
        MessageBox.Show(Err.Description)

        ' Logs the same text behind a tag naming this method and form. The handler then ends the
        ' method, and the error is cleared when the method exits.
        StoreError("<deletecontacts/frmphonebook> " + Err.Description)

    End Sub

End Class
