' Declares part of a designer-generated Windows Forms class: its controls are fields marked
' WithEvents so Handles clauses in the class can bind to their events, and it adds shared state
' fields that any code in the form can read and change.
Imports Microsoft.Win32
Imports System.threading.Thread
Imports System.Threading
Imports System.Data.OleDb
Imports AlviMex.aiTaskList
Imports System.Net.Mail

Imports Microsoft.Office.Interop



Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmSend
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Group7ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Group8ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents groupboxlenght As System.Windows.Forms.GroupBox
    Friend WithEvents Txtlstname As System.Windows.Forms.TextBox
    Friend WithEvents Txtfstname As System.Windows.Forms.TextBox
    Friend WithEvents Txtprefixe As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents btnok As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtoutboxid As System.Windows.Forms.TextBox
    Friend WithEvents TxtMsgStatus As System.Windows.Forms.TextBox
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents BtnAddOptOut As System.Windows.Forms.Button
    Friend WithEvents labidcamp As System.Windows.Forms.Label

    ''' <summary>
    ''' HtmlDocument is the type WebBrowser.Document returns, so this can hold a page from
    ''' WebBrowser1; it stays Nothing until assigned.
    ''' </summary>
    Public value1 As HtmlDocument
#Region "Variables"
    ''' <summary>
    ''' A class-level Dim makes these fields Private, and the one trailing As Boolean types every
    ''' name in the list, so each starts False.
    ''' </summary>
    Dim boolprogressbarReset, BoolrightClickMouse, boolParentNodeChecking, boolNodeChecking, boolEnterPress, boolCheckNumbers, boolCheckComboMulti, boolDTPicker As Boolean
    ''' <summary>
    ''' These Public Integer fields start at 0 and can be changed from outside the form.
    ''' </summary>
    Public x As Integer
    Public cntTimeOut As Integer
    ''' <summary>
    ''' A String field starts as Nothing until code assigns it.
    ''' </summary>
    Public firstStep As String

#End Region

End Class
