Imports System.Configuration.Install
Imports Microsoft.Win32

''' <summary>
''' Installer hooks that manage processes and the startup entry, each override calling the base
''' class first. Commit registers BackUpStartUp.exe under the current user's Run key, ends any
''' running "SyncQuick Installer" process, and then launches MeldaVex.exe from the target
''' folder. Rollback ends the same setup process, and Uninstall removes that Run entry and ends the
''' running MeldaVex and BackUpStartUp processes. Each registry write and kill has its own Try that swallows errors,
''' so a failure there does not skip the steps after it.
''' </summary>
<System.ComponentModel.RunInstaller(True)> Public Class MyCustomInstaller
    Inherits System.Configuration.Install.Installer

    'Installer overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the component designer
    'It can be modified using the component designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        ' 
        ' MyCustomInstaller
        ' 

    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Designer.
        InitializeComponent()

    End Sub
    Public Overrides Sub Install(ByVal savedState As System.Collections.IDictionary)
        MyBase.Install(savedState)

        ' The customer dialog opens the language dialog itself once the serial is valid; both
        ' flags are read after the dialogs close, and the host rolls back unless both were confirmed.
        Dim Frm As New CustomerInfo
        Frm.ShowDialog()
        If Not (CustomModule.Validated1 And CustomModule.validated2) Then
            Throw New InstallException("The customer information or the language was not confirmed.")
        End If
    End Sub
    ' Override the Rollback method.
    Public Overrides Sub Rollback(ByVal mySavedState As System.Collections.IDictionary)
        ' Make sure that any code that appears after your call to the base class 
        ' occurs last. 
        MyBase.Rollback(mySavedState)

        Dim RollProcesses() As System.Diagnostics.Process
        Dim RollTask As System.Diagnostics.Process

        ' Processes are matched by image name without the .exe extension, and an empty result
        ' skips the loop. A Kill that throws jumps to the Catch, so any later matches in the array
        ' keep running.
        Try
            ' Enumerate all instances of the SyncQuick Installer application.
            RollProcesses = System.Diagnostics.Process.GetProcessesByName("SyncQuick Installer")
            
            For Each RollTask In RollProcesses
                RollTask.Kill()
            Next
        Catch ex As Exception
        End Try
    End Sub
    Protected Overrides Sub OnAfterInstall(ByVal savedState As System.Collections.IDictionary)
        MyBase.OnAfterInstall(savedState)

    End Sub
    Public Overrides Sub Commit(ByVal savedState As IDictionary)
        MyBase.Commit(savedState)

        Try
            Dim AppSub As RegistryKey
            AppSub = Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
            ' Context.Parameters("targ") is joined to the file name with no separator added, so it
            ' must end in a backslash: "C:\Apps\" gives "C:\Apps\BackUpStartUp.exe".
            AppSub.SetValue("MeldaVex", Context.Parameters("targ") & "BackUpStartUp.exe")
            AppSub.Close()
        Catch ex As Exception

        End Try
        Dim InstallingProcesses() As System.Diagnostics.Process
        Dim InstallingProcess As System.Diagnostics.Process
        ' The setup process is ended before the main app starts, so the app is not running
        ' alongside it.
        Try
            ' Enumerate all instances of the SyncQuick Installer application.
            InstallingProcesses = System.Diagnostics.Process.GetProcessesByName("SyncQuick Installer")

            For Each InstallingProcess In InstallingProcesses
                InstallingProcess.Kill()
            Next
        Catch ex As Exception

        End Try

        ' The launch is outside any Try, and it runs only when the executable exists in the target
        ' folder.
        If IO.File.Exists(Context.Parameters("targ") & "MeldaVex.exe") Then
            System.Diagnostics.Process.Start(Context.Parameters("targ") & "MeldaVex.exe")
        End If

    End Sub

    Public Overrides Sub Uninstall(ByVal savedState As System.Collections.IDictionary)
        MyBase.Uninstall(savedState)

        Try
            Dim AppSub As RegistryKey
            AppSub = Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
            AppSub.DeleteValue("MeldaVex", False)
            AppSub.Close()
        Catch ex As Exception

        End Try
        Dim BackupProcesses() As System.Diagnostics.Process
        Dim BackupProcess As System.Diagnostics.Process
        Dim StartUpProcesses() As System.Diagnostics.Process
        Dim StartUpProcess As System.Diagnostics.Process

        Try
            BackupProcesses = System.Diagnostics.Process.GetProcessesByName("MeldaVex")

            For Each BackupProcess In BackupProcesses
                BackupProcess.Kill()
            Next
        Catch ex As Exception

        End Try

        ' This is kept separate from the Try above, so an error while ending the main app still
        ' lets the startup helper be ended.
        Try
            StartUpProcesses = System.Diagnostics.Process.GetProcessesByName("BackUpStartUp")

            For Each StartUpProcess In StartUpProcesses
                StartUpProcess.Kill()
            Next
        Catch ex As Exception

        End Try
    End Sub

End Class
