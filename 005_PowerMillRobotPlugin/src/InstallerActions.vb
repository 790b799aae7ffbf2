' Hooks the plugin into setup. Because of RunInstaller(True), the installer framework creates this
' class and calls Install or Uninstall. Each passes the running assembly's own path and a fixed
' class ID to InstallationUtils for COM registration or removal. Uninstall also clears the
' per-version user settings folder under local application data, retrying while the folder is
' locked.
Imports System.IO
Imports System.Configuration.Install
Imports System.ComponentModel
Imports System.Reflection

<RunInstaller(True)> Public Class InstallerActions
    Inherits System.Configuration.Install.Installer

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub

    Public Sub New()
        MyBase.New()
        'This call is required by the Component Designer.
        InitializeComponent
    End Sub

'UserInstaller overrides the Install method of the base class Installer.
'Perform actions you want to occur when the Plugin is installed here.

    Public Overrides Sub Install(ByVal stateSaver As System.Collections.IDictionary)
        MyBase.Install(stateSaver)

        ' The executing assembly's location is the plugin DLL itself. The ID is given without
        ' braces; RegisterCOMCategory adds them before building the registry key.
        Dim plugin_path As String = Assembly.GetExecutingAssembly.Location
        InstallationUtils.Install("6A07692E-87EB-4CB0-85F7-2E5D54222C0B",
                                  plugin_path)

    End Sub

    Public Overrides Sub Uninstall(ByVal savedState As System.Collections.IDictionary)
        MyBase.Uninstall(savedState)

        Dim plugin_path As String = Assembly.GetExecutingAssembly.Location
        InstallationUtils.Uninstall("6A07692E-87EB-4CB0-85F7-2E5D54222C0B",
                                    plugin_path)

        'Delete the folder including all files
        'User Settings Folder
        Dim sDataFolderPath As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Autodesk\PowerMillRobot\" & clsApplication._ApplicationVersion)
        If IO.Directory.Exists(sDataFolderPath) Then
            Dim iCounter As Integer = 0
            ' Allows 11 attempts in total. Each failure sleeps 100 ms and bumps iCounter, and the
            ' eleventh failure (iCounter = 11) leaves the loop silently, so the folder may remain.
            ' A success reaches Exit Do.
            Do
                Try
                    FileIO.FileSystem.DeleteDirectory(sDataFolderPath, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
                Catch ex As System.Exception
                    Threading.Thread.Sleep(100)
                    iCounter += 1
                    If iCounter > 10 Then Exit Do
                    Continue Do
                End Try
                Exit Do
            Loop
        End If
    End Sub

End Class
