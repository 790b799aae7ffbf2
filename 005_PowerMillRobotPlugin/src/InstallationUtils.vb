Public Class InstallationUtils

  Private Enum RegistrationType
    Register
    Unregister
  End Enum

  Private Const s_plugin_component_category As String = "{311B0135-1826-4A8C-98DE-F313289F815E}"

  Public Shared Sub Install(plugin_guid As String,
                            dll_path As String)
    'Contacting guy says, may not be required any more.
    RegAsm("/register /codebase",
           dll_path)

    ' The category key is added after regasm has registered the class. Uninstall removes the key
    ' first, then unregisters.
    RegisterCOMCategory(plugin_guid,
                        RegistrationType.Register)
  End Sub

  Public Shared Sub Uninstall(plugin_guid As String,
                              dll_path As String)
    RegisterCOMCategory(plugin_guid,
                        RegistrationType.Unregister)

    RegAsm("/u",
           dll_path)
  End Sub

  Private Shared Sub RegAsm(parameters As String,
                            dll_path As String)
    Dim dotnet_folder As String

    ' Goes two levels above the runtime directory, e.g. ...\Microsoft.NET\Framework64\<version>\
    ' gives ...\Microsoft.NET. From there both Framework and Framework64 can be reached.
    dotnet_folder = System.IO.Path.GetFullPath(System.IO.Path.Combine(System.Runtime.InteropServices.RuntimeEnvironment.GetRuntimeDirectory, "..\.."))

    Dim possible_regasm_paths As New List(Of String)

    ' Running both regasm copies registers the class for 32-bit and 64-bit COM clients. The
    ' doubled backslashes are literal in VB; LaunchProcess collapses them.
    possible_regasm_paths.Add(dotnet_folder + "\\Framework\\" + System.Runtime.InteropServices.RuntimeEnvironment.GetSystemVersion + "\\regasm.exe")
    possible_regasm_paths.Add(dotnet_folder + "\\Framework64\\" + System.Runtime.InteropServices.RuntimeEnvironment.GetSystemVersion + "\\regasm.exe")

    For Each regasm_path In possible_regasm_paths
      If Not System.IO.File.Exists(regasm_path) Then
        Return
      Else
        ' The double-quote is needed because the plug-in path may contain spaces
        Dim arguments As String = String.Format("""{0}"" {1}",
                                              dll_path,
                                              parameters)

        Call LaunchProcess(regasm_path,
                           arguments)
      End If
    Next
  End Sub

  Private Shared Sub RegisterCOMCategory(plugin_guid As String,
                                         register As RegistrationType)
    ' Braces are added only where missing, so "ABC" and "{ABC}" both give the same key.
    If Not plugin_guid.StartsWith("{") Then
      plugin_guid = "{" + plugin_guid
    End If

    If Not plugin_guid.EndsWith("}") Then
      plugin_guid += "}"
    End If

    Dim registry_key As String = "HKCR\CLSID\" + plugin_guid + "\Implemented Categories\" + s_plugin_component_category
    Dim reg_exe As String = System.Environment.SystemDirectory + "\reg.exe"

    Dim registry_selectors As New List(Of String)
    registry_selectors.Add("32")
    registry_selectors.Add("64")

    ' Writes the key in the 32-bit registry view first, then in the 64-bit view. The /f flag skips
    ' reg.exe's confirmation prompt.
    For Each selector In registry_selectors
      Dim arguments As String = If(register = RegistrationType.Register, "ADD", "DELETE")

      arguments += " """ + registry_key + """ /f"

      Dim arguments_with_reg_selector As String = " /reg:" + selector

      Dim return_code As Integer = LaunchProcess(reg_exe,
                                                 arguments + arguments_with_reg_selector)
      ' On the first nonzero exit code, the command is rerun once without a view selector and the
      ' loop ends. The remaining view is then not tried.
      If return_code <> 0 Then
        ' The above addition or deletion of the key is failing when the selected reg.exe is the 64-bit version.
        ' Most likely because the 64-bit version of the module is not registered.
        LaunchProcess(reg_exe,
                      arguments)

        ' The approach above is known to work, but we try the command with the additional selector first so
        ' that nothing is added/deleted from the 64-bit registry.
        ' When we have checked that this process is fine, we could only call the deletion of the key once
        Return
      End If
    Next
  End Sub

  ''' <summary>
  ''' Blocks until the process exits and returns its exit code. reg.exe returns 0 on success.
  ''' </summary>
  Private Shared Function LaunchProcess(path As String,
                                        arguments As String) As Integer
    ' Work around to get registration through PSExec running with the /reg flag.
    path = path.Replace("\\", "\")

    Using proc = New System.Diagnostics.Process()
    Dim proc_info = New System.Diagnostics.ProcessStartInfo()
    proc_info.CreateNoWindow = True
    ' CreateNoWindow only takes effect when UseShellExecute is False.
    proc_info.UseShellExecute = False
    proc_info.ErrorDialog = False
    proc_info.FileName = path
    proc_info.Arguments = arguments

    proc.StartInfo = proc_info
    proc.Start()
    proc.WaitForExit()

    Return proc.ExitCode
    End Using
  End Function
End Class
