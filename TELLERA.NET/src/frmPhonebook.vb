Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports System.Data
Imports System.ComponentModel
Imports Infragistics.Win.UltraWinGrid.ExcelExport
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmPhonebook
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LabelGrp5 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp4 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp1 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp2 As System.Windows.Forms.Label
    Friend WithEvents LabelGrp3 As System.Windows.Forms.Label
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents chkCaseSensitive As System.Windows.Forms.CheckBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents CheckBoxAutoComplete As System.Windows.Forms.CheckBox
    Friend WithEvents FirstName As System.Windows.Forms.ColumnHeader
    Friend WithEvents LastName As System.Windows.Forms.ColumnHeader
    Friend WithEvents Gender As System.Windows.Forms.ColumnHeader
    Friend WithEvents Title As System.Windows.Forms.ColumnHeader

    Dim CLSEVENT5 As New ClassEvents
    Dim intgroupkey As Integer ' to check combobox selection for groups
    ''' <summary>
    ''' This is a separate instance from the designer's DataSet1, so tables added to one do not
    ''' appear in the other.
    ''' </summary>
    Dim ds As New DataSet

    'flag to be used for checking if the value in the combobox is set
    'to none
    Dim boolCombonotNone As Boolean

    'flag to be used for SMSlistdelete button
    Dim boolSMSlistDelete As Boolean

    Dim boolAllSelected As Boolean
    ''' <summary>
    ''' The count starts at zero for each new form instance.
    ''' </summary>
    Dim CountExcludeNumbers As Integer = 0

    ''' <summary>
    ''' VB runs the field initializers (CLSEVENT5, ds, CountExcludeNumbers) before this body, so
    ''' they already exist when InitializeComponent builds the controls. Code that reads a control
    ''' must come after InitializeComponent.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is always disposed, even if disposing the
        ' components throws.
        Try
            ' A false disposing means the call comes from the finalizer, where other managed
            ' objects must not be touched. components stays Nothing when the form holds no
            ' designer components, hence the check.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
