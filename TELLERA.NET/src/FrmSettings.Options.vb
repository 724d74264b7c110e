' Handles events on the settings form's options: a radio button that applies a keyboard layout, a
' template-count box capped at 5000, and proxy controls. The proxy checkbox turns the other proxy
' fields on or off, and the credential checkbox turns the username and password boxes on or off
' within that.
Partial Public Class FrmSettings
    Inherits System.Windows.Forms.Form

#Region "Keyboard Layout"

    ''' <summary>
    ''' Runs whenever the radio button's checked state changes, whether it becomes checked or
    ''' unchecked.
    ''' </summary>
    Private Sub RadioButtonQwerty_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonQwerty.CheckedChanged
        KbLayout.SetKbLayout("00000409")
    End Sub

#End Region


#Region "TxtNbOfTemplte_"

    Private Sub TxtNbOfTemplte_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNbOfTemplte.TextChanged
        ' The empty-text guard keeps the parse from running on "", including the second TextChanged
        ' raised when the box is cleared below.
        If TxtNbOfTemplte.Text <> "" Then
            Dim value As Integer
            ' Digit groups are read with the current culture, so where "," is the group separator,
            ' "5,001" parses to 5001 and is rejected. Text that does not parse is left as it is.
            If Integer.TryParse(TxtNbOfTemplte.Text, System.Globalization.NumberStyles.Integer Or System.Globalization.NumberStyles.AllowThousands, System.Globalization.CultureInfo.CurrentCulture, value) AndAlso value > 5000 Then
                MsgBox("Kindly fill a number less or equal than 5000")
                TxtNbOfTemplte.Text = ""
            End If
        End If

    End Sub

    
    ''' <summary>
    ''' Blocks every typed character except digits, Backspace and ",", so a digit-group separator
    ''' can still be entered.
    ''' </summary>
    Private Sub TxtNbOfTemplte_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNbOfTemplte.KeyPress
        If (e.KeyChar < "0" OrElse e.KeyChar > "9") _
            AndAlso e.KeyChar <> ControlChars.Back _
            AndAlso e.KeyChar <> "," Then
            e.Handled = True
        End If
    End Sub

#End Region

#Region "Proxy Events"

    Private Sub chkProxy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProxy.CheckedChanged
        If chkProxy.Checked = True Then
            txtproxyIP.Enabled = True
            txtproxyPort.Enabled = True
            txtproxyUN.Enabled = True
            txtproxyPWD.Enabled = True
            chkProxyCr.Enabled = True
            chkProxyCr.Checked = False
        ElseIf chkProxy.Checked = False Then
            ' Unchecking the credential box first fires its handler, which re-enables the username
            ' and password boxes. The lines below then disable them again.
            chkProxyCr.Checked = False
            txtproxyIP.Enabled = False
            txtproxyPort.Enabled = False
            txtproxyUN.Enabled = False
            txtproxyPWD.Enabled = False
            chkProxyCr.Enabled = False
            txtproxyIP.Text = ""
            txtproxyPort.Text = ""
            txtproxyUN.Text = ""
            txtproxyPWD.Text = ""
        End If
    End Sub

    Private Sub chkProxyCr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProxyCr.CheckedChanged
        ' When checked, the username and password boxes are disabled and emptied.
        If chkProxyCr.Checked = True Then
            txtproxyUN.Enabled = False
            txtproxyPWD.Enabled = False
            txtproxyUN.Text = ""
            txtproxyPWD.Text = ""
        ElseIf chkProxyCr.Checked = False Then
            txtproxyUN.Enabled = True
            txtproxyPWD.Enabled = True
        End If

    End Sub
#End Region


End Class
