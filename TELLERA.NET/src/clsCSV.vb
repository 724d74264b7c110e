''' <summary>
''' Splits a comma-separated line one field at a time by consuming the caller's string. With
''' "a,b,c", GetNextField returns "a" and leaves "b,c"; with no comma left, it returns the remainder
''' and empties it.
''' </summary>
Public Class clsCSV

    Public Function GetNextField(ByRef v_strLine As String) As String

        On Error GoTo L0
        'the separator is a comma
        Dim l_lngPos As Long
        l_lngPos = InStr(v_strLine, ",")

        If l_lngPos > 0 Then
            GetNextField = Left$(v_strLine, l_lngPos - 1)
            v_strLine = Mid$(v_strLine, l_lngPos + 1)
        Else 'last item
            GetNextField = v_strLine
            v_strLine = ""
        End If

        Exit Function

L0:
        MessageBox.Show(Err.Description)
        StoreError("<GetNextField> " & Err.Description)
    End Function
End Class
