Imports System.Security.Cryptography
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmAccess
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ButtonDelete As System.Windows.Forms.Button
    Friend WithEvents ButtonAdd As System.Windows.Forms.Button
    Friend WithEvents ListViewAccesss As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ChkDupEntry As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Created by testConnection for the chosen file; a connection string must be assigned before
    ''' Open, and it can only change while the connection is closed.
    ''' </summary>
    Dim connection As System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' While a data reader is open, its connection is busy and cannot run another command until the
    ''' reader is closed.
    ''' </summary>
    Dim sourceReader As System.Data.OleDb.OleDbDataReader
    Dim VarItem1, VarItem2, strquerydefault, ConnectionStringTemplate As String
    Dim strMobileCol As String
    Dim varindex1, varindex2, h As Integer
    Dim da As New OleDbDataAdapter
    ''' <summary>
    ''' The adapter and data set live as long as the form. Filling a table name that already exists
    ''' in the data set adds rows to it rather than replacing them, so clear it before reloading.
    ''' </summary>
    Dim ds As New DataSet

    ''' <summary>
    ''' Starts as False until set.
    ''' </summary>
    Dim boolrulesAccess As Boolean
    Dim strGroupSub As String
    ''' <summary>
    ''' A second connection, separate from the one above; opening or closing one has no effect on
    ''' the other.
    ''' </summary>
    Dim con As OleDbConnection

    ''' <summary>
    ''' InitializeComponent must run before any control is touched; the WithEvents fields are
    ''' Nothing until it creates them.
    ''' </summary>
    Public Sub New()

        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer has added no components. When disposing is
        ' False the call comes from the finalizer, so other managed objects are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Always called, so the base form releases its window handle even when there was nothing
        ' to dispose here.
        MyBase.Dispose(disposing)
    End Sub

End Class
