''' <summary>
''' Switches the keyboard layout of the application to the one named by a keyboard layout id
''' ("00000409" US/Qwerty, "0000040C" French/Azerty, "00000401" Arabic), through the framework's
''' InputLanguage. A layout that is not installed leaves the current one in place.
''' </summary>
Public Module KbLayout

    Public Sub SetKbLayout(ByVal strLayoutId As String)
        Dim intLangId As Integer = Convert.ToInt32(strLayoutId, 16) And &HFFFF
        For Each lang As InputLanguage In InputLanguage.InstalledInputLanguages
            If lang.Culture.KeyboardLayoutId = intLangId Then
                InputLanguage.CurrentInputLanguage = lang
                Exit Sub
            End If
        Next
    End Sub
End Module
