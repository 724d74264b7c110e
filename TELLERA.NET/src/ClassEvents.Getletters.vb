' Two string helpers for ClassEvents. Getletters reads its input as consecutive three-character
' groups and swaps each group for one character from a fixed table. AdjustNodeToXML filters free
' text down to a name made of ASCII letters, digits and underscores that never starts with a digit
' or an underscore. The two functions share no state and neither calls the other, so they can be
' used in any order.
Imports System.Xml
Imports System.Text
Imports Microsoft.Office.Interop

Partial Public Class ClassEvents

    ''' <summary>
    ''' Builds the result by appending one character for each three-character group that the Select
    ''' Case table recognises. The input is never checked. A Nothing input gives Len 0, so the loop
    ''' does not run.
    ''' </summary>
    Public Function Getletters(ByVal strMessage As String) As String
        ' Left as Nothing rather than an empty string. &= treats Nothing as empty while appending,
        ' but an empty input, or one with no recognised group, returns Nothing. Callers must allow
        ' for that.
        Dim strMessage2 As String = Nothing

        Dim c As Integer
        Dim strItem As String
        ' The loop steps through 1-based positions 1, 4, 7 and so on. If the length is not a
        ' multiple of three, the last Mid returns only one or two characters. That short group
        ' matches no Case and is dropped.
        For c = 1 To Len(strMessage) Step 3
            strItem = Mid(strMessage, c, 3)
            ' Each group is compared as a string, so leading zeros matter: "40" or " 40" is not
            ' "040". For example, "110151041" splits into "110", "151" and "041", which gives "H",
            ' "i" and "!", so the result is "Hi!".
            Select Case strItem
                Case "040"
                    strMessage2 &= " "
                Case "041"
                    strMessage2 &= "!"
                Case "042"
                    strMessage2 &= """"
                Case "043"
                    strMessage2 &= "#"
                Case "044"
                    strMessage2 &= "$"
                Case "045"
                    strMessage2 &= "%"
                Case "046"
                    strMessage2 &= "&"
                Case "047"
                    strMessage2 &= "'"
                Case "050"
                    strMessage2 &= "("
                Case "051"
                    strMessage2 &= ")"
                Case "052"
                    strMessage2 &= "*"
                Case "053"
                    strMessage2 &= "+"
                Case "054"
                    strMessage2 &= ","
                Case "055"
                    strMessage2 &= "-"
                Case "056"
                    strMessage2 &= "."
                Case "057"
                    strMessage2 &= "/"
                Case "060"
                    strMessage2 &= "0"
                Case "061"
                    strMessage2 &= "1"
                Case "062"
                    strMessage2 &= "2"
                Case "063"
                    strMessage2 &= "3"
                Case "064"
                    strMessage2 &= "4"
                Case "065"
                    strMessage2 &= "5"
                Case "066"
                    strMessage2 &= "6"
                Case "067"
                    strMessage2 &= "7"
                Case "070"
                    strMessage2 &= "8"
                Case "071"
                    strMessage2 &= "9"
                Case "072"
                    strMessage2 &= ":"
                Case "073"
                    strMessage2 &= ";"
                Case "074"
                    strMessage2 &= "<"
                Case "075"
                    strMessage2 &= "="
                Case "076"
                    strMessage2 &= ">"
                Case "077"
                    strMessage2 &= "?"
                Case "100"
                    strMessage2 &= "@"
                Case "101"
                    strMessage2 &= "A"
                Case "102"
                    strMessage2 &= "B"
                Case "103"
                    strMessage2 &= "C"
                Case "104"
                    strMessage2 &= "D"
                Case "105"
                    strMessage2 &= "E"
                Case "106"
                    strMessage2 &= "F"
                Case "107"
                    strMessage2 &= "G"
                Case "110"
                    strMessage2 &= "H"
                Case "111"
                    strMessage2 &= "I"
                Case "112"
                    strMessage2 &= "J"
                Case "113"
                    strMessage2 &= "K"
                Case "114"
                    strMessage2 &= "L"
                Case "115"
                    strMessage2 &= "M"
                Case "116"
                    strMessage2 &= "N"
                Case "117"
                    strMessage2 &= "O"
                Case "120"
                    strMessage2 &= "P"
                Case "121"
                    strMessage2 &= "Q"
                Case "122"
                    strMessage2 &= "R"
                Case "123"
                    strMessage2 &= "S"
                Case "124"
                    strMessage2 &= "T"
                Case "125"
                    strMessage2 &= "U"
                Case "126"
                    strMessage2 &= "V"
                Case "127"
                    strMessage2 &= "W"
                Case "130"
                    strMessage2 &= "X"
                Case "131"
                    strMessage2 &= "Y"
                Case "132"
                    strMessage2 &= "Z"
                Case "133"
                    strMessage2 &= "["
                Case "134"
                    strMessage2 &= "\"
                Case "135"
                    strMessage2 &= "]"
                Case "136"
                    strMessage2 &= "^"
                Case "137"
                    strMessage2 &= "_"
                Case "140"
                    strMessage2 &= "`"
                Case "141"
                    strMessage2 &= "a"
                Case "142"
                    strMessage2 &= "b"
                Case "143"
                    strMessage2 &= "c"
                Case "144"
                    strMessage2 &= "d"
                Case "145"
                    strMessage2 &= "e"
                Case "146"
                    strMessage2 &= "f"
                Case "147"
                    strMessage2 &= "g"
                Case "150"
                    strMessage2 &= "h"
                Case "151"
                    strMessage2 &= "i"
                Case "152"
                    strMessage2 &= "j"
                Case "153"
                    strMessage2 &= "k"
                Case "154"
                    strMessage2 &= "l"
                Case "155"
                    strMessage2 &= "m"
                Case "156"
                    strMessage2 &= "n"
                Case "157"
                    strMessage2 &= "o"
                Case "160"
                    strMessage2 &= "p"
                Case "161"
                    strMessage2 &= "q"
                Case "162"
                    strMessage2 &= "r"
                Case "163"
                    strMessage2 &= "s"
                Case "164"
                    strMessage2 &= "t"
                Case "165"
                    strMessage2 &= "u"
                Case "166"
                    strMessage2 &= "v"
                Case "167"
                    strMessage2 &= "w"
                Case "170"
                    strMessage2 &= "x"
                Case "171"
                    strMessage2 &= "y"
                Case "172"
                    strMessage2 &= "z"
                Case "173"
                    strMessage2 &= "{"
                Case "174"
                    strMessage2 &= "|"
                Case "175"
                    strMessage2 &= "}"
                Case "176"
                    strMessage2 &= "~"
                ' Every Case label is a distinct literal, so the order of these accented entries
                ' has no effect on the result. A new mapping needs only a new distinct Case.
                Case "224"
                    strMessage2 &= "à"
                Case "233"
                    strMessage2 &= "é"
                Case "234"
                    strMessage2 &= "ê"
                Case "232"
                    strMessage2 &= "è"
                Case "231"
                    strMessage2 &= "ç"
                ' A group not listed adds nothing and raises no error, so any code above
                ' "176" other than the five accented ones vanishes silently.
                Case Else
                    strMessage2 = strMessage2
            End Select
        Next
        strMessage2 = strMessage2
        Return strMessage2
    End Function

    'vaild xml tag names and xpath node names
    Public Function AdjustNodeToXML(ByVal strNode As String) As String
        ' Walks the input one character at a time with a StringBuilder. ASCII letters are always
        ' kept. Digits and a fixed set of punctuation are kept only after the first letter, and
        ' any other character, including "." and non-ASCII letters, is discarded. A Nothing input
        ' throws on strNode.Length.
        Dim newNode As New System.Text.StringBuilder
        ' Becomes True at the first ASCII letter and stays True. This is what stops the output
        ' from starting with a digit or an underscore.
        Dim literalFound As Boolean = False
        For c As Integer = 0 To strNode.Length - 1
            'can only start with a letter
            'can contain letters digits dash undderscore period
            'cannot contain spaces

            If AscW(strNode(c)) >= 48 And AscW(strNode(c)) <= 57 Then
                ' Codes 48 to 57 are the digits "0" to "9". A digit that comes before any letter
                ' is dropped rather than replaced, so "123abc" becomes "abc".
                If literalFound Then newNode.Append(strNode(c))
            ElseIf (AscW(strNode(c)) >= 97 And AscW(strNode(c)) <= 122) Or (AscW(strNode(c)) >= 65 And AscW(strNode(c)) <= 90) Then
                literalFound = True
                ' Codes 97 to 122 and 65 to 90 are "a" to "z" and "A" to "Z". Case is kept as it
                ' is.
                newNode.Append(strNode(c))
            ElseIf strNode(c) = " " Or strNode(c) = "(" Or strNode(c) = ")" Or strNode(c) = "-" Or strNode(c) = "=" Or strNode(c) = "+" Or strNode(c) = "|" Or strNode(c) = "\" Or strNode(c) = "/" Or strNode(c) = "[" Or strNode(c) = "]" Or strNode(c) = "{" Or strNode(c) = "}" Or strNode(c) = "_" Then
                ' Each listed character becomes its own underscore, so neighbouring separators are
                ' not merged: "a (b)" becomes "a__b_". The same characters before the first letter
                ' are dropped.
                If literalFound Then newNode.Append("_")
            End If
        Next
        ' For example, "1st Name (x)" loses the leading "1" and keeps "st". Then the space,
        ' "Name", the space, "(", "x" and ")" follow, which gives "st_Name__x_". Input with no
        ' ASCII letter returns an empty string.
        Return newNode.ToString
    End Function

End Class
