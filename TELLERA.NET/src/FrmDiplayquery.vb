''' <summary>
''' Form closed by its OK button; on load it applies the colour scheme selected by global design
''' flags.
''' </summary>
Public Class FrmDiplayquery

    Private Sub cmdok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdok.Click
        Me.Dispose()

    End Sub

    Private Sub FrmDiplayquery_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If boolGreyDesign = True Then
            SilverGrey()
        End If

        ' Not an Else branch: if both flags are set, OriginalBlue runs after SilverGrey.
        If boolOriginalDesign = True Then
            OriginalBlue()
        End If
    End Sub
End Class
