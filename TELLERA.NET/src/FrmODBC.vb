' Designer-generated half of an ODBC settings form. It declares the form's controls: three text
' boxes, labels, Add and Delete buttons, a three-column list view and a save dialog. It also holds
' ODBC connection, command, reader, adapter and dataset fields, and its constructor builds the
' controls.
Imports System.Data.Odbc
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmODBC
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes base disposal run even if disposing the component container throws.
        Try
            ' Components are released only on explicit disposal, and the Nothing check covers
            ' forms without designer components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TextBoxInter1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLength1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxstarting1 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ButtonDelete As System.Windows.Forms.Button
    Friend WithEvents ButtonAdd As System.Windows.Forms.Button
    Friend WithEvents ListViewODBC As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog

    ''' <summary>
    ''' Until assigned, connection, command and reader stay Nothing.
    ''' </summary>
    Private con As System.Data.Odbc.OdbcConnection

    Private cmd As System.Data.Odbc.OdbcCommand

    Private dr As System.Data.Odbc.OdbcDataReader

    Private VarItem1 As String

    Private VarItem2 As String

    Private ConnectionStringTemplate As String

    Private strMobileCol As String
    Private varindex1 As Int32
    Private varindex2 As Int32
    Private h As Integer
    ''' <summary>
    ''' Adapter and dataset are created with the form, so they are never Nothing.
    ''' </summary>
    Private da As New OdbcDataAdapter
    Private ds As New DataSet

    Private boolRulesODBC As Boolean
    Public strGroupSub As String
    Private pos As Integer

    ''' <summary>
    ''' WithEvents control fields remain Nothing until InitializeComponent runs here.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
