Imports System.IO
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Data
Imports System.Xml
Imports System.Collections.Generic
Imports System.Data.SqlTypes
Imports System.Text

Partial Module Module1

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '' Function StoreError
    '' Description: Stores the errors when they occur, we keep them in a file
    '' Date Created:.....: 2810
    '' Date Last modified:.....: 
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub StoreError(ByVal strError As String)
        On Error GoTo hell
        System.IO.Directory.CreateDirectory(strfoldererror & "\Logs") ' logs
        System.IO.Directory.CreateDirectory(strfoldererror & "\Logs" & "\" & Now.Year) ' year
        System.IO.Directory.CreateDirectory(strfoldererror & "\Logs" & "\" & Now.Year & "\" & Format(Now.Month, "0#"))
        Dim fldrPath As String = strfoldererror & "\Logs" & "\" & Now.Year & "\" & Format(Now.Month, "0#")
        Dim filepath As String = fldrPath & "\" & Now.Day & ".txt"
        Dim now1 As String = Format(Now.Day, "0#") & "-" & Format(Now.Month, "0#") & "-" & Now.Year
        Dim fs As FileStream = Nothing

        If Not System.IO.File.Exists(filepath) Then
            ' Create the file. 
            fs = File.Create(filepath)
            Using (fs)
            End Using
        End If

        Dim writer As System.IO.StreamWriter
        writer = File.AppendText(filepath)
        writer.Write(vbCrLf & now1 & " " & Now.Hour & ":" & Now.Minute & ":" & Now.Second & "," & strError & vbCrLf)
        writer.Close()
        Exit Sub
hell:
        MessageBox.Show(Err.Description)
        If Not strError.StartsWith("<StoreError> ") Then StoreError("<StoreError> " & Err.Description)
    End Sub

    ' Date   : 3006 used for sorting in the listview 
    Public Class ListViewComparer
        Implements IComparer
        ' Stores the column number for performing the comparison
        Private m_ColumnNumber As Integer

        ' Stores the sort order
        Private m_SortOrder As SortOrder

        ' Class constructor. The parameter order_number indicates what column
        ' of the ListView the control will perform its comparison on
        Public Sub New(ByVal column_number As Integer, ByVal sort_order As SortOrder)
            m_ColumnNumber = column_number
            m_SortOrder = sort_order
        End Sub

        ' The IComparer.Compare method. This method is used to
        ' perform the actual comparison of the objects.
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            ' Convert the objects into ListViewItems
            Dim item_x As ListViewItem = DirectCast(x, ListViewItem)
            Dim item_y As ListViewItem = DirectCast(y, ListViewItem)

            ' Get the sub-item values.
            Dim string_x As String
            If (item_x.SubItems.Count <= m_ColumnNumber) Then
                string_x = ""
            Else
                string_x = item_x.SubItems(m_ColumnNumber).Text
            End If

            Dim string_y As String
            If (item_y.SubItems.Count <= m_ColumnNumber) Then
                string_y = ""
            Else
                string_y = item_y.SubItems(m_ColumnNumber).Text
            End If

            ' Compare them.
            If m_SortOrder = SortOrder.Ascending Then
                If IsNumeric(string_x) And IsNumeric(string_y) Then
                    Return Val(string_x).CompareTo(Val(string_y))
                ElseIf IsDate(string_x) And IsDate(string_y) Then
                    Return Date.Parse(string_x).CompareTo(Date.Parse(string_y))
                Else
                    Return String.Compare(string_x, string_y)
                End If
            Else
                If IsNumeric(string_x) And IsNumeric(string_y) Then
                    Return Val(string_y).CompareTo(Val(string_x))
                ElseIf IsDate(string_x) And IsDate(string_y) Then
                    Return Date.Parse(string_y).CompareTo(Date.Parse(string_x))
                Else
                    Return String.Compare(string_y, string_x)
                End If
            End If
        End Function
    End Class

    Public Sub display_sorting()
        ' Get the new sorting column.
        Dim new_sorting_column As ColumnHeader = FrmPhonebook.ListViewSMSList.Columns(0)

        ' Figure out the new sorting order.
        Dim sort_order As System.Windows.Forms.SortOrder
        sort_order = System.Windows.Forms.SortOrder.Descending
  
        m_SortingColumn = new_sorting_column

        ' Create a comparer.
        FrmPhonebook.ListViewSMSList.ListViewItemSorter = New ListViewComparer( _
            0, sort_order)

        ' Sort.
        FrmPhonebook.ListViewSMSList.Sort()
    End Sub
    Public Sub display_sorting1()
        ' Get the new sorting column.
        Dim new_sorting_column As ColumnHeader = FrmPhonebook.ListView1.Columns(0)

        ' Figure out the new sorting order.
        Dim sort_order As System.Windows.Forms.SortOrder
        sort_order = System.Windows.Forms.SortOrder.Descending

        m_SortingColumn = new_sorting_column

        ' Create a comparer.
        FrmPhonebook.ListView1.ListViewItemSorter = New ListViewComparer( _
            0, sort_order)

        ' Sort.
        FrmPhonebook.ListView1.Sort()
    End Sub
    '  Get filtered recipients list to send SMS 
    Public Function getXmlMob(ByVal str As String, Optional ByVal grp As String = "", Optional ByVal subgrp As String = "") As String
        Dim str2 As String = Nothing
        Dim i As Int64
        Dim xDoc As New XmlDocument
        xDoc.Load(strPhoneBookPath)

        Dim xItem As XmlElement
        str2 = "("
        If str = "YES" And grp = "" Then

            For Each xItem In xDoc.DocumentElement("FreeContacts")
                If xItem.GetAttribute("Mobile") <> "" Then
                    str2 += xItem.GetAttribute("Mobile").ToString + ","
                End If
                i = i + 1

            Next xItem
        ElseIf grp <> "" Then
            For Each xItem In xDoc.DocumentElement("Groups").Item(grp).Item(subgrp)
                If xItem.GetAttribute("Mobile") <> "" Then
                    str2 += xItem.GetAttribute("Mobile").ToString + ","
                End If
            Next xItem
        End If
        str2 = str2.Substring(0, Len(str2) - 1) + ")"

        If str2 = ")" Then
            boolPhonebookEmpty = True
        Else
            boolPhonebookEmpty = False
        End If
        Return str2
    End Function

    ' Function that removes MySql duplicate Items - Jan09
    Public Sub FilterSourceReader(ByVal sr As OleDbDataReader, ByVal dt As DataTable, ByVal SortColumn As Integer)
        Dim i As Integer, j As Integer
        For i = 0 To sr.FieldCount - 1
            dt.Columns.Add(sr.GetName(i))
        Next i

        Dim dr As DataRow
        While sr.Read
            dr = dt.NewRow
            For j = 0 To sr.FieldCount - 1
                dr(j) = sr.GetValue(j).ToString
            Next j
            dt.Rows.Add(dr)

        End While
        For i = dt.Rows.Count - 1 To 1 Step -1
            If dt.Rows(i).Item(SortColumn) = dt.Rows(i - 1).Item(SortColumn) Then
                dt.Rows(i).Delete()
            End If
        Next i

    End Sub

    Public Function getRules() As Boolean

        Try
            If File.Exists(strRules) Then
                Dim xmlDOc As New XmlDocument
                xmlDOc.Load(strRules)
                Dim xItem As XmlElement
                Dim i As Int32
                For Each xItem In xmlDOc.DocumentElement
                    FrmSettings.ListViewRules.Items.Add(xItem.GetAttribute("AreaCode"))
                    FrmSettings.ListViewRules.Items(i).SubItems.Add(xItem.GetAttribute("Length"))
                    FrmSettings.ListViewRules.Items(i).SubItems.Add(xItem.GetAttribute("InternationalCode"))

                    FrmSend.ListViewRules2.Items.Add(xItem.GetAttribute("AreaCode"))
                    FrmSend.ListViewRules2.Items(i).SubItems.Add(xItem.GetAttribute("Length"))
                    FrmSend.ListViewRules2.Items(i).SubItems.Add(xItem.GetAttribute("InternationalCode"))

                    FrmCreateContact.ListViewRules3.Items.Add(xItem.GetAttribute("AreaCode"))
                    FrmCreateContact.ListViewRules3.Items(i).SubItems.Add(xItem.GetAttribute("Length"))
                    FrmCreateContact.ListViewRules3.Items(i).SubItems.Add(xItem.GetAttribute("InternationalCode"))
                    i = i + 1
                Next xItem
                Return True
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' 20 Sep 2010 - Function that allows us to decrypt our strings - Global Edition
    Public Function ValsanoDecrypt(ByVal varStr As String) As String
        On Error GoTo hell
        ' if value contains the encPattern value then start decryption
        If InStr(Trim(varStr), "[{}]") Then
            Dim Str As String = ""
            Dim i As Long, j As Long
            Dim a As String, b As String
            Dim varEL As String()
            Dim varFL As String
            Dim varLL As String
            Dim varTempChar As String
      
            varEL = Split(Trim(varStr), "[{}]")
            varFL = Trim(varEL(0))
            varLL = Trim(varEL(1))

            Str = ""
            j = 1
            For i = 1 To varLL.Length
                varTempChar = Mid(varLL, i, 1)
                a = ((CLng(Mid(varFL, j, varTempChar)) / 55) / (varLL.Length + i)) - i
                Str = Str & Chr(a)
                j += varTempChar
            Next i
            ' return the value which is in string form and is not encrypted
            ValsanoDecrypt = Str
        Else
            ' return the encrypted value
            ValsanoDecrypt = varStr
        End If

       
        ' exit this function
        Exit Function

        ' here is the main body of the function if code fails    
hell:
        StoreError("<ValsanoDecrypt> " & Err.Description)
    End Function
    ' 20 Sep 2010 - Function that allows us to encrypt our strings - Global Edition
    Public Function ValsanoEncrypt(ByVal varStr As String) As String
        On Error GoTo hell
        Dim i As Long
        Dim varLL As String = ""
        Dim varTempHolder As String
        Dim varFL As String = ""
        For i = 1 To Len(varStr)
            varTempHolder = (Asc(Mid(Trim(varStr), i, 1)) + i) * (Len(Trim(varStr)) + i) * 55
            varLL = varLL & varTempHolder
            varFL = varFL & Len(varTempHolder)
        Next i
        ' Format the new Encrypted String as First Line, then [{}] then the Last line, this serves as the pattern for valid values
        ValsanoEncrypt = varLL & "[{}]" & varFL
        ' exit this function
        Exit Function

        ' main body of the code if error occurs here
hell:
        StoreError("<ValsanoEncrypt> " & Err.Description)
    End Function
    ' 2609 Rules functions
   
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '' Function: CountLengthInTextbox
    '' Description: counts the number of characters in the sms textbox
    '' Date Created:.....: Aug 2007
    '' Date Last modified:.....: 
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function CountLengthInTextbox(ByVal txt As TextBox, ByVal lst As ListView) As Integer
        Dim strSMSContent As String = txt.Text
        Dim i As Integer = 0
        On Error GoTo hell
        For c As Integer = 0 To strSMSContent.Length - 1
            If strSMSContent(c) = "[" Then
                If InStr(c + 1, strSMSContent, "]") > c Then
                    Dim delSrt As String = strSMSContent.Substring(c, InStr(c + 1, strSMSContent, "]") - c)
                    For r As Integer = 0 To lst.Items.Count - 1
                        Dim str() As String = Split(lst.Items(r).Text, ";")
                        If str(1) = delSrt Then
                            i += CInt(str(0))
                            c += str(1).Length - 1
                            GoTo nextIteration
                        End If
                    Next
                End If
                i += 1
            Else
                If strSMSContent(c) = vbCrLf.ToString Then
                    i += 1
                End If
                i += 1
            End If
nextIteration:
        Next
        Return i
hell:
        MessageBox.Show(Err.Description)
        StoreError("<CountLengthInTextbox/ModuleFunctions> " & Err.Description)
    End Function
    Public Function TranslateNumerals(ByVal sIn As String) As String
        Dim aE As New UTF8Encoding
        Dim enc As Decoder = aE.GetDecoder
        Dim bld As New StringBuilder
        Dim buf(1) As Char
        Dim bts As Byte() = {&HD9, &HA0} ' 217, 160
        Dim ac As Char() = sIn.ToCharArray
        For Each c As Char In ac
            If Char.IsDigit(c) Then
                bts(1) = 160 + CInt(Char.GetNumericValue(c))
                enc.GetChars(bts, 0, 2, buf, 0)
                bld.Append(buf(0))
            Else
                bld.Append(c)
            End If
        Next
        Return bld.ToString
    End Function


    Public Function CheckMobileRules(ByVal StrMobile As String) As String
        Try
            StrMobile = Trim(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Trim(StrMobile), "-", ""), "/", ""), " ", ""), "\", ""), "+", ""), "_", ""), "(", ""), ")", ""), ".", ""), ",", ""), ";", ""), ":", ""))
            CheckMobileRules = StrMobile
            If My.Computer.FileSystem.FileExists(strRules) Then

                While StrMobile.StartsWith("+")
                    StrMobile = StrMobile.Substring(1, Len(StrMobile) - 1)
                End While
                While StrMobile.StartsWith("0")
                    StrMobile = StrMobile.Substring(1, Len(StrMobile) - 1)
                End While

                Dim xDoc As New XmlDocument
                xDoc.Load(strRules)
                Dim xItem As XmlElement
                For Each xItem In xDoc.DocumentElement
                    If xItem.LocalName = "Rule" Then
                        If StrMobile.StartsWith(CInt(xItem.GetAttribute("AreaCode"))) Then
                            If Len(StrMobile) = CInt(xItem.GetAttribute("Length")) + Len(xItem.GetAttribute("AreaCode")) Then
                                StrMobile = CInt(xItem.GetAttribute("InternationalCode")) & StrMobile
                                boolMobilerules = True
                            End If
                        End If
                        If StrMobile.StartsWith(CInt(xItem.GetAttribute("InternationalCode"))) Then
                            boolIncludeInter = True
                            If StrMobile.StartsWith(xItem.GetAttribute("InternationalCode") & xItem.GetAttribute("AreaCode")) Then
                                If Len(StrMobile) > CInt(xItem.GetAttribute("Length")) + Len(xItem.GetAttribute("AreaCode")) + Len(xItem.GetAttribute("InternationalCode")) Then
                                    CheckMobileRules = ""
                                ElseIf Len(StrMobile) < CInt(xItem.GetAttribute("Length")) + Len(xItem.GetAttribute("AreaCode")) + Len(xItem.GetAttribute("InternationalCode")) Then
                                    CheckMobileRules = ""
                                Else
                                    boolMobilerules = True
                                    Exit For
                                End If
                            End If
                        End If
                    End If
                Next xItem
            End If

            ' Test after checking the rules
            CheckMobileRules = StrMobile
            If Len(StrMobile) >= 10 And Not boolMobilerules And boolIncludeInter = True Then
                boolIncludeInter = False
                CheckMobileRules = ""
            End If
            If Len(StrMobile) < 10 And Not boolMobilerules And boolIncludeInter = True Then
                boolIncludeInter = False
                CheckMobileRules = ""
            End If
            If Len(StrMobile) < 10 And Not boolMobilerules And boolIncludeInter = False Then
                boolIncludeInter = False
                CheckMobileRules = ""
            End If
            boolMobilerules = False
            boolIncludeInter = False
            Return CheckMobileRules
        Catch ex As Exception
            boolMobilerules = False
            boolIncludeInter = False
            StoreError("<CheckMobileRules/ModuleFunctions> " & ex.Message)
        End Try
    End Function
End Module
