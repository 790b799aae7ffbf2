''' <summary>
''' Resolves the robot library folder from the registry and falls back to the application's
''' configured library path. The getter first reads the current library version, then the
''' LibraryPath value under that version's key. A 32-bit process on a 64-bit system reads the
''' Wow6432Node branch explicitly, while 64-bit processes and 32-bit systems read the plain branch.
''' CollapseSeparators keeps a leading network-share prefix as two backslashes and collapses doubled
''' slashes after it; the result is used only if that folder exists, with any remaining forward
''' slashes turned into backslashes. Any failure, including a missing folder, returns the configured
''' path instead.
''' </summary>
Class clsRegistry

    Public Sub New()

    End Sub

    Public Shared ReadOnly Property RegistryLibraryPath As String
        Get
            Dim oValue As String = ""
            Dim LibVersion As String = ""
            If System.Environment.Is64BitOperatingSystem = True Then
                If System.Environment.Is64BitProcess = True Then
                    Try
                        LibVersion = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Autodesk\Exec\PowerMill Robot", "CurrentLibraryVersion", "")
                        ' Doubled separators after any leading share prefix collapse in two passes: "C:\\Lib//Robots" becomes
                        ' "C:\Lib//Robots", then "C:\Lib\Robots". Remaining single forward slashes
                        ' are converted on return.
                        oValue = CollapseSeparators(CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\Autodesk\PowerMill Robot Library\" & LibVersion, "LibraryPath", "")))
                        If System.IO.Directory.Exists(oValue) = True Then
                            Return oValue.Replace("/", "\")
                        Else
                            Throw New Exception("RegistryLibraryPath -> Registry library path not found on hard disc")
                        End If
                    Catch ex As Exception
                        Return GlobalVariables.oAppConfig.ApplicationLibraryPath.Replace("/", "\")
                    End Try
                Else
                    Try
                        LibVersion = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\Autodesk\Exec\PowerMill Robot", "CurrentLibraryVersion", "")
                        oValue = CollapseSeparators(CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\Wow6432Node\Autodesk\PowerMill Robot Library\" & LibVersion, "LibraryPath", "")))
                        If System.IO.Directory.Exists(oValue) = True Then
                            Return oValue.Replace("/", "\")
                        Else
                            Throw New Exception("RegistryLibraryPath -> Registry library path not found on hard disc")
                        End If
                    Catch ex As Exception
                        Return GlobalVariables.oAppConfig.ApplicationLibraryPath.Replace("/", "\")
                    End Try
                End If
            Else
                Try
                    LibVersion = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Autodesk\Exec\PowerMill Robot", "CurrentLibraryVersion", "")
                    oValue = CollapseSeparators(CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\Autodesk\PowerMill Robot Library\" & LibVersion, "LibraryPath", "")))
                    If System.IO.Directory.Exists(oValue) = True Then
                        Return oValue.Replace("/", "\")
                    Else
                        Throw New Exception("RegistryLibraryPath -> Registry library path not found on hard disc")
                    End If
                Catch ex As Exception
                    Return GlobalVariables.oAppConfig.ApplicationLibraryPath.Replace("/", "\")
                End Try
            End If
        End Get
    End Property

    Friend Shared Function CollapseSeparators(ByVal sPath As String) As String
        Dim sPrefix As String = ""
        If sPath.StartsWith("\\") OrElse sPath.StartsWith("//") Then
            sPrefix = "\\"
            sPath = sPath.Substring(2)
        End If
        Return sPrefix & sPath.Replace("\\", "\").Replace("//", "\")
    End Function

End Class
