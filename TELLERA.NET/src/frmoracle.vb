' Partial designer-side half of a Windows form that declares its controls and its OleDb
' data-access fields (connection, command, reader, adapter and dataset), and overrides Dispose to
' release the designer's component container before the base form.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Outlook = Microsoft.Office.Interop.Outlook
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frmoracle
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ChkDupEntry As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' myConnection starts as Nothing; myCommand, da and ds are created with the form.
    ''' </summary>
    Dim myConnection As OleDbConnection
    Dim myCommand As New OleDbCommand
    Dim dr As OleDbDataReader

    Dim VarItem1 As String
    Dim VarItem2 As String
    Private ConnectionStringTemplate As String
    Dim strMobileCol As String
    Dim varindex1 As Integer
    Dim varindex2 As Integer
    Dim k As Integer
    Dim h As Integer
    Dim strsql As String
    Dim boolrulesoracle As Boolean
    Dim da As New OleDbDataAdapter()
    Dim ds As New DataSet()
    Dim strGroupSub As String

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose call (disposing is True), and
            ' only when the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sitting in Finally, the base form is still disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
