' Handles shutting down the main form and stopping a second copy of the program from running. On
' disposal, it writes the chosen colour scheme into an XML settings file if that file exists, then
' closes the form and the splash screen and ends the process. The instance check scans running
' processes for another one with the same executable. If it finds one, it restores that process's
' window, brings it to the front and exits.
Imports System
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Xml
Imports Microsoft.VisualBasic.ControlChars
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win
Imports System.Diagnostics

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Public WithEvents UltraExplorerBar1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar
    Public WithEvents TreeView1 As System.Windows.Forms.TreeView
    Public WithEvents UltraExplorerBar2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar

    Private Sub FrmMain_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        On Error GoTo errhandler
        If My.Computer.FileSystem.FileExists((strDesign)) Then
            Dim myXmlDocument As New System.Xml.XmlDocument
            myXmlDocument.Load(strDesign)
            ' If both flags are set, the file ends up with "Silver", because that line runs
            ' second.
            If boolOriginalDesign Then myXmlDocument.DocumentElement.InnerText = "Original"
            If boolGreyDesign Then myXmlDocument.DocumentElement.InnerText = "Silver"
            myXmlDocument.Save(strDesign)
            myXmlDocument = Nothing
            ' End stops the whole process right after closing the splash screen, so nothing after
            ' this branch runs.
            Me.Close()
            SplashScreen1.Close()
            End
        Else
            Me.Close()
            SplashScreen1.Close()
            End
        End If
        Exit Sub
errhandler:
        ' A failure is shown to the user, then logged with the routine's name as a prefix.
        MessageBox.Show(Err.Description)
        StoreError("<FrmMain_Disposed/FrmMain> " & Err.Description)
    End Sub

    Public Sub ActivatePrevInstance(ByVal argStrAppToFind As String)
        Dim PrevInstance As Process
        Dim av As Long
        Dim RetVal As Long
        ' Exit if another instance of the application is already running.
        PrevInstance = New System.Diagnostics.Process
        For Each PrevInstance In Process.GetProcesses
            ' UCase makes the process-name comparison ignore case.
            If UCase(PrevInstance.ProcessName) = UCase(argStrAppToFind) Then
                ' Matching the executable path skips unrelated programs with the same name, and
                ' the Id check skips this process itself.
                If PrevInstance.MainModule.FileName = Process.GetCurrentProcess.MainModule.FileName And Not PrevInstance.Id = Process.GetCurrentProcess.Id Then
                    MsgBox("Another instance of TELLERA is already running on this machine. You cannot run TWO instances at a time. Please use the other instance.")
                    av = PrevInstance.MainWindowHandle.ToInt32
                    Application.Exit()
                End If
            End If
        Next
        ' av stays 0 when no match was found or the match had no main window.
        If av <> 0 Then
            RetVal = OpenIcon(av)
            RetVal = SetForegroundWindow(av)
            Application.Exit()
        End If
    End Sub

End Class
