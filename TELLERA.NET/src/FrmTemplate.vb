' Declares a designer-generated form's controls and two private fields, smstypeTemplate and
' LenghtofMessageToSend, which every part of this partial class shares.
Imports Infragistics.Win.UltraWinTabControl
Imports System.Data.ODBC

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmTemplate
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods in any part of this partial class handle these controls' events
    ''' through Handles clauses.
    ''' </summary>
    Friend WithEvents Panelsingle As System.Windows.Forms.Panel
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents DTPicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents ComboMin As System.Windows.Forms.ComboBox
    Friend WithEvents ComboHour As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Private still reaches all partial parts of the class.
    ''' </summary>
    Private smstypeTemplate As String
    Private LenghtofMessageToSend As Integer

End Class
