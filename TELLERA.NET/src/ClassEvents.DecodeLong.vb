' Splits a string on a fixed separator and decodes each segment that follows it, joining the
' decoded pieces in order. Each segment loses its first four characters, then passes through
' GetOct and Getletters, and the results are concatenated.
Partial Public Class ClassEvents

#Region "07. STRING LATIN FILTER AND CONVERT"


    Public Function DecodeLong(ByVal strLatin As String)
        Dim separator As String
        Dim parts
        Dim count As Integer
        Dim part1, part2, part3, part4, part5, part6 As String
        Dim str As String = Nothing

        separator = "050003C8"
        ' The count from CountWordInString, not the length of the Split result, sets how many
        ' segments are decoded, and parts(0), the text before the first separator, is never used.
        count = CountWordInString(strLatin, separator)

        parts = Split(strLatin, separator)

        ' Counts of 1 or more are decoded; any other count returns Nothing.
        Select Case count
            Case 1
                ' Right with length minus 4 drops the first four characters, so a segment of
                ' "ABCDEFG" becomes "DEFG".
                part1 = Right(parts(1), Len(parts(1)) - 4)
                part2 = GetOct(part1)
                part3 = Getletters(part2)
                str = part3
            Case 2
                part1 = Right(parts(1), Len(parts(1)) - 4)
                part2 = GetOct(part1)
                part3 = Getletters(part2)

                part4 = Right(parts(2), Len(parts(2)) - 4)
                part5 = GetOct(part4)
                part6 = Getletters(part5)
                str = part3 + part6

            Case 3
                part1 = Right(parts(1), Len(parts(1)) - 4)
                part2 = GetOct(part1)
                part3 = Getletters(part2)

                part4 = Right(parts(2), Len(parts(2)) - 4)
                part5 = GetOct(part4)
                part6 = Getletters(part5)

                Dim part7 As String = Right(parts(3), Len(parts(3)) - 4)
                Dim part8 As String = GetOct(part7)
                Dim part9 As String = Getletters(part8)
                str = part3 + part6 + part9
            Case Is >= 4
                ' Same steps as cases 1 to 3 for each segment; str starts as Nothing, which &=
                ' treats as an empty string.
                For i As Integer = 1 To count
                    part1 = Right(parts(i), Len(parts(i)) - 4)
                    part2 = GetOct(part1)
                    part3 = Getletters(part2)
                    str &= part3
                Next
        End Select

        ' The function has no As clause, so this value is returned as Object.
        Return str
    End Function


#End Region

End Class
