' Declares a Windows Forms form class whose fields hold its controls and dialogs, with private
' state alongside them. There are text boxes for a path and a separator, list views and combo
' boxes, a rules group with starting, length and interval inputs, buttons, a progress bar and file
' dialogs. The constructor builds the form through InitializeComponent, and Dispose releases the
' component container before handing off to the base Form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmText
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control field is Friend WithEvents, so methods in any part of this partial class can
    ''' bind to its events with Handles clauses. Assigning a new object to one of these fields moves
    ''' those handlers to the new object.
    ''' </summary>
    Friend WithEvents TextBoxFullPath As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSeparator As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonBrowse As System.Windows.Forms.Button
    Friend WithEvents ButtonRefresh As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' OpenFileDialog1 and SaveFileDialog1 are components rather than child controls, so they are
    ''' not placed on the form's surface.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ListViewVariables As System.Windows.Forms.ListView
    Friend WithEvents ListViewColumns As System.Windows.Forms.ListView
    Friend WithEvents ListViewVarcol As System.Windows.Forms.ListView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ButtonForward As System.Windows.Forms.Button
    Friend WithEvents ButtonBackward As System.Windows.Forms.Button
    ''' <summary>
    ''' The column header fields only define the columns that the list views display. They hold no
    ''' item data.
    ''' </summary>
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelGrp4 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp3 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp2 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents LabelGrp8 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp7 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp6 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp5 As System.Windows.Forms.Label
    Friend WithEvents ButtonImport As System.Windows.Forms.Button
    Friend WithEvents ButtonExit As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ButtonExit2 As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents pbText As System.Windows.Forms.ProgressBar
    Friend WithEvents GroupBoxrules As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxInter1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLength1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxstarting1 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ButtonOkRules As System.Windows.Forms.Button
    Friend WithEvents ListViewRulesText As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ButtonDeleteRule As System.Windows.Forms.Button
    Friend WithEvents ButtonAddRule As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' None of these private fields has an initializer. Until assigned, the strings hold Nothing
    ''' rather than an empty string, the integers hold 0 and boolrulesText holds False, so any code
    ''' that reads them must handle those defaults.
    ''' </summary>
    Private VarItem1 As String
    Private VarItem2 As String
    Private varindex1 As Integer
    Private varindex2 As Integer
    Private k As Integer
    Private boolrulesText As Boolean
    Private strGroupSub As String

    ''' <summary>
    ''' Code added to this constructor that touches a control field belongs after
    ''' InitializeComponent, because each field holds Nothing until it is assigned.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs the base disposal even if disposing the component container
        ' throws.
        Try
            ' disposing is False when the call comes from finalization, and then managed objects
            ' must not be touched. components is Nothing if no container was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form.Dispose releases the window handle and disposes the child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
