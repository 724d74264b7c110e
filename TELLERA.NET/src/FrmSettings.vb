' Declares part of a settings form with a web browser, text box and label, plus private string,
' boolean and object fields the rest of the class can share.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmSettings
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents WebBrowser1 As WebBrowser
    Friend WithEvents TxtNbOfTemplte As TextBox
    Friend WithEvents Label10 As Label

    Private strIPs As String

    ''' <summary>
    ''' Despite its int prefix, this field is declared as a String.
    ''' </summary>
    Private intCheckSave As String
    Private groupclick As String

    Dim boolAccountChanged As Boolean
    Private boolG As Boolean
    Private boolS As Boolean

    Dim strReturn As Object

End Class
