Imports TELLERA.NET.ClassEvents
Imports TELLERA.NET.ClassGlobals
Imports TELLERA.NET.messageoperations
Imports TELLERA.NET.ClassGSMOperations
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports System.Threading
Imports Infragistics.Win.UltraWinExplorerBar
Imports System.Windows.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control sits in a WithEvents field, so methods with Handles clauses on it are hooked up
    ''' automatically; assigning a new object to the field unhooks the old one and hooks the new
    ''' one.
    ''' </summary>
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' One ToolTip component can give tips to many controls, each set through SetToolTip with the
    ''' target control.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents AccessDBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A PrintDocument draws nothing by itself; page content comes from whatever handles its
    ''' PrintPage event, and the preview and setup dialogs work on the document assigned to their
    ''' Document property.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents MSSQLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents LabelQuickList As System.Windows.Forms.Label
    Friend WithEvents OracleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TemplateSMSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewContactToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SearchContactToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ODBCConnectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Controls refer to images in an ImageList by index or key, so reordering its images changes
    ''' what index-based references show.
    ''' </summary>
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents CreateTemplateMessageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OutlookToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Personalize As System.Windows.Forms.ColumnHeader
    Friend WithEvents OLDEMSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CalculateBalanceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListViewFilter As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' This is a Windows Forms timer, so Tick runs on the UI thread: handlers may touch controls
    ''' directly, but long work in them freezes the form.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    ''' <summary>
    ''' Despite its name this is a LinkLabel, which reports clicks on its link through the
    ''' LinkClicked event.
    ''' </summary>
    Friend WithEvents Label6 As System.Windows.Forms.LinkLabel
    Friend WithEvents HistoryReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddDataEntryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' MessageID is a ColumnHeader, so it holds a column's caption and width, not message data;
    ''' cell values live in each item's subitems, in column order.
    ''' </summary>
    Friend WithEvents MessageID As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtoutorsent As System.Windows.Forms.TextBox
    Friend WithEvents CheckForUpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The WebBrowser control must be used from the UI thread that created it.
    ''' </summary>
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents CampaignSMSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CampaignID As System.Windows.Forms.ColumnHeader
    Friend WithEvents DeliveryStatusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MobileCount As System.Windows.Forms.ColumnHeader
    Friend WithEvents MobileDelivery As System.Windows.Forms.ColumnHeader
    Friend WithEvents Button1 As System.Windows.Forms.Button

    ''' <summary>
    ''' These flags are Public, so other forms can read and change them, not just this one.
    ''' </summary>
    Public booleanInbox As Boolean
    ''' <summary>
    ''' Like the flag above, these Boolean fields start as False until some code sets them.
    ''' </summary>
    Public booleanOutbox As Boolean
    Public booleanSentMessages As Boolean
    Public boolDeleteOutbox As Boolean
    Public boolskip As Boolean
    ''' <summary>
    ''' Short holds only -32768 to 32767.
    ''' </summary>
    Private intSorting As Short
    Private intColumn As Short

    ''' <summary>
    ''' These Declare statements call user32 directly: OpenIcon restores a minimized window and
    ''' SetForegroundWindow brings a window to the front, each given its window handle; being
    ''' Public, other code can call them through this class.
    ''' </summary>
    Public Declare Function OpenIcon Lib "user32" (ByVal hwnd As Long) As Long
    Public Declare Function SetForegroundWindow Lib "user32" (ByVal hwnd As Long) As Long


    ''' <summary>
    ''' Being Object, any member access on this value is late-bound and resolved only at run time.
    ''' </summary>
    Dim strReturn As Object
    ''' <summary>
    ''' StrErrMessage is Nothing until assigned, so code that reads it before any assignment gets
    ''' Nothing rather than a string.
    ''' </summary>
    Public StrErrMessage As String
End Class
