Partial Public Class ClassEvents

    ''' <summary>
    ''' The reverse of GetUnicode: every 4 hex digits are one UTF-16 code unit.
    ''' </summary>
    Public Function DecodeUnicode(ByVal strHex As String) As String
        Dim sb As New System.Text.StringBuilder
        For i As Integer = 0 To Len(strHex) - 4 Step 4
            sb.Append(ChrW(Convert.ToInt32(strHex.Substring(i, 4), 16)))
        Next
        Return sb.ToString
    End Function
End Class
