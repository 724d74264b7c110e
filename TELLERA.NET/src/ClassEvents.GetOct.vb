' Converts a string of two-character hexadecimal codes into a run of three-digit codes, one per
' recognised pair, for the partial ClassEvents class. GetOct walks the input two characters at a
' time and maps each pair through a fixed Select Case table, concatenating the results with no
' separators. Pairs 20 through 7E become the octal form of the same value, five pairs in the E
' range get their own codes, and every other pair is silently dropped, so the output can be
' shorter than three characters per input pair. The function keeps no state between calls and
' needs no setup.
Option Strict Off
Option Explicit On

Imports Newtonsoft.Json

Partial Public Class ClassEvents

    ''' <summary>
    ''' Expects upper-case hexadecimal pairs aligned from the first character; the input is never
    ''' validated, so a misaligned or lower-case string does not raise an error and simply yields
    ''' fewer or different codes.
    ''' </summary>
    Function GetOct(ByVal strMessage As String) As String


        Dim x As Integer
        Dim strpart As String

        Dim strRet As String
        ' Starting from vbNullString means an empty input, or one in which no pair matches the
        ' table, returns vbNullString rather than a string of zeros or any placeholder.
        strRet = vbNullString

        ' Mid is 1-based, so x takes the values 1, 3, 5 and so on; for "414" the pairs read are
        ' "41" and "4", and that lone trailing character matches no Case and is dropped.
        For x = 1 To Len(strMessage) Step 2
            ' Mid does not fail when fewer than two characters remain; it returns whatever is
            ' left, which is what lets an odd-length input pass through without an exception.
            strpart = Mid(strMessage, x, 2)

            ' For 20 through 7E each case emits the three-digit octal of the hex value, for
            ' example 41 hex = 4*16+1 = 65 = 1*64+0*8+1, giving "101", so "4142" returns "101102";
            ' the match is on exact text, so "2a" does not hit the "2A" case.
            Select Case strpart
                Case "20"
                    strRet = strRet & "040"
                Case "21"
                    strRet = strRet & "041"
                Case "22"
                    strRet = strRet & "042"
                Case "23"
                    strRet = strRet & "043"
                Case "24"
                    strRet = strRet & "044"
                Case "25"
                    strRet = strRet & "045"
                Case "26"
                    strRet = strRet & "046"
                Case "27"
                    strRet = strRet & "047"
                Case "28"
                    strRet = strRet & "050"
                Case "29"
                    strRet = strRet & "051"
                Case "2A"
                    strRet = strRet & "052"
                Case "2B"
                    strRet = strRet & "053"
                Case "2C"
                    strRet = strRet & "054"
                Case "2D"
                    strRet = strRet & "055"
                Case "2E"
                    strRet = strRet & "056"
                Case "2F"
                    strRet = strRet & "057"
                Case "30"
                    strRet = strRet & "060"
                Case "31"
                    strRet = strRet & "061"
                Case "32"
                    strRet = strRet & "062"
                Case "33"
                    strRet = strRet & "063"
                Case "34"
                    strRet = strRet & "064"
                Case "35"
                    strRet = strRet & "065"
                Case "36"
                    strRet = strRet & "066"
                Case "37"
                    strRet = strRet & "067"
                Case "38"
                    strRet = strRet & "070"
                Case "39"
                    strRet = strRet & "071"
                Case "3A"
                    strRet = strRet & "072"
                Case "3B"
                    strRet = strRet & "073"
                Case "3C"
                    strRet = strRet & "074"
                Case "3D"
                    strRet = strRet & "075"
                Case "3E"
                    strRet = strRet & "076"
                Case "3F"
                    strRet = strRet & "077"
                Case "40"
                    strRet = strRet & "100"
                Case "41"
                    strRet = strRet & "101"
                Case "42"
                    strRet = strRet & "102"
                Case "43"
                    strRet = strRet & "103"
                Case "44"
                    strRet = strRet & "104"
                Case "45"
                    strRet = strRet & "105"
                Case "46"
                    strRet = strRet & "106"
                Case "47"
                    strRet = strRet & "107"
                Case "48"
                    strRet = strRet & "110"
                Case "49"
                    strRet = strRet & "111"
                Case "4A"
                    strRet = strRet & "112"
                Case "4B"
                    strRet = strRet & "113"
                Case "4C"
                    strRet = strRet & "114"
                Case "4D"
                    strRet = strRet & "115"
                Case "4E"
                    strRet = strRet & "116"
                Case "4F"
                    strRet = strRet & "117"
                Case "50"
                    strRet = strRet & "120"
                Case "51"
                    strRet = strRet & "121"
                Case "52"
                    strRet = strRet & "122"
                Case "53"
                    strRet = strRet & "123"
                Case "54"
                    strRet = strRet & "124"
                Case "55"
                    strRet = strRet & "125"
                Case "56"
                    strRet = strRet & "126"
                Case "57"
                    strRet = strRet & "127"
                Case "58"
                    strRet = strRet & "130"
                Case "59"
                    strRet = strRet & "131"
                Case "5A"
                    strRet = strRet & "132"
                Case "5B"
                    strRet = strRet & "133"
                Case "5C"
                    strRet = strRet & "134"
                Case "5D"
                    strRet = strRet & "135"
                Case "5E"
                    strRet = strRet & "136"
                Case "5F"
                    strRet = strRet & "137"
                Case "60"
                    strRet = strRet & "140"
                Case "61"
                    strRet = strRet & "141"
                Case "62"
                    strRet = strRet & "142"
                Case "63"
                    strRet = strRet & "143"
                Case "64"
                    strRet = strRet & "144"
                Case "65"
                    strRet = strRet & "145"
                Case "66"
                    strRet = strRet & "146"
                Case "67"
                    strRet = strRet & "147"
                Case "68"
                    strRet = strRet & "150"
                Case "69"
                    strRet = strRet & "151"
                Case "6A"
                    strRet = strRet & "152"
                Case "6B"
                    strRet = strRet & "153"
                Case "6C"
                    strRet = strRet & "154"
                Case "6D"
                    strRet = strRet & "155"
                Case "6E"
                    strRet = strRet & "156"
                Case "6F"
                    strRet = strRet & "157"
                Case "70"
                    strRet = strRet & "160"
                Case "71"
                    strRet = strRet & "161"
                Case "72"
                    strRet = strRet & "162"
                Case "73"
                    strRet = strRet & "163"
                Case "74"
                    strRet = strRet & "164"
                Case "75"
                    strRet = strRet & "165"
                Case "76"
                    strRet = strRet & "166"
                Case "77"
                    strRet = strRet & "167"
                Case "78"
                    strRet = strRet & "170"
                Case "79"
                    strRet = strRet & "171"
                Case "7A"
                    strRet = strRet & "172"
                Case "7B"
                    strRet = strRet & "173"
                Case "7C"
                    strRet = strRet & "174"
                Case "7D"
                    strRet = strRet & "175"
                Case "7E"
                    strRet = strRet & "176"
                ' These five pairs do not follow the octal rule above; each emits the decimal
                ' value of the pair instead, for example E9 hex = 14*16+9 = 233, so E9 gives "233"
                ' and E0 gives "224".
                Case "E9"
                    strRet = strRet & "233"
                Case "E0"
                    strRet = strRet & "224"
                Case "EA"
                    strRet = strRet & "234"
                Case "E8"
                    strRet = strRet & "232"
                Case "E7"
                    strRet = strRet & "231"
                ' Reassigning strRet to itself leaves the output unchanged, so pairs 00 through
                ' 1F, 7F, every other high pair, lower-case pairs and any non-hex text add nothing
                ' and leave no gap or marker.
                Case Else
                    strRet = strRet

            End Select


        Next x
        ' Assigning to the function name sets the return value; the result is the concatenation in
        ' input order, three characters for each matched pair.
        GetOct = strRet

    End Function

End Class
