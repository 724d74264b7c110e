' Declares part of a Windows form that also declares the IComparer interface. It holds an event
' object, toolstrip controls for a top and a bottom grid, a constructor that builds the designer
' layout, and two flags that track left mouse button presses for each grid.
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports System.Drawing

Partial Public Class FrmChangeGroup
    Inherits System.Windows.Forms.Form
    Implements System.Collections.IComparer
    ''' <summary>
    ''' The field initializer creates this object for each form instance before the constructor body
    ''' runs. Because it is public, other code can reach it.
    ''' </summary>
    Public CLSEVENT6 As New ClassEvents

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, any Handles clauses written against them are connected
    ''' each time a control is assigned to the field.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSplitButtonTopGrid As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSplitButtonBottomGrid As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents Group1ToolStripMenuItemTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Group2ToolStripMenuItemTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FreeContactsToolStripMenuItemTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Group3ToolStripMenuItemTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Group4ToolStripMenuItemTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Group5ToolStripMenuItemTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Group6ToolStripMenuItemTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Group7ToolStripMenuItemTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Group8ToolStripMenuItemTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FreeContactsToolStripMenuItemBottom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Group1ToolStripMenuItemBottom As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' InitializeComponent has to run here before any code touches the toolstrip fields.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

#Region "Datadefinitieve"

    ''' <summary>
    ''' Each form instance has its own pair of flags, one per grid, and both start False.
    ''' </summary>
    Dim c_blnGrid1LeftMouseDown As Boolean = False
    Dim c_blnGrid2LeftMousedown As Boolean = False

#End Region

End Class
