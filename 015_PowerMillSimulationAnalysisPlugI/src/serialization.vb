' Holds the plug-in's fixed identity and version constants, resolves its per-project working
' folder and reads and writes typed settings from an XML config file. The constructor must run
' first: it makes sure a machine-wide config exists by seeding it from the copy shipped beside the
' assembly, then loads it into the shared oXml. Every settings property reads and writes through
' that shared document, so a later construction replaces the document all instances use. Each
' getter falls back to a built-in default when its attribute cannot be read or parsed.
Imports System.IO

Public Class clsApplication
    Public Sub New()

        ' The folder under the common application data path is created first so that the copy
        ' below has a target.
        If Not Directory.Exists(Path.GetDirectoryName(ApplicationConfigFilePath)) Then
            Directory.CreateDirectory(Path.GetDirectoryName(ApplicationConfigFilePath))
        End If

        If Not File.Exists(ApplicationConfigFilePath) Then
            ' A failed copy is swallowed on purpose, because the existence check that follows
            ' picks the local file instead.
            Try
                File.Copy(ApplicationConfigFilePathLOCAL, ApplicationConfigFilePath)
            Catch eX As Exception
            End Try
        End If
        If File.Exists(ApplicationConfigFilePath) Then
            oXml = New clsXmlDOM(ApplicationConfigFilePath)
        Else
            MsgBox("Config file do not exist! Using local copy instead!", MsgBoxStyle.Exclamation, ApplicationProductNamePath)
            oXml = New clsXmlDOM(ApplicationConfigFilePathLOCAL)
        End If
    End Sub

    Public Const ApplicationVersionMajor As String = "2"
    Public Const ApplicationVersionMinor As String = "2"
    Public Const ApplicationVersionRevision As String = "12"
    Public Const ApplicationYear As String = "2027"
    Public Const ApplicationYearRelease As String = ""
    Public Const ApplicationYearServicePack As String = ""
    Public Const _PowerMILL_MinVersion_Major As Integer = 21
    Public Const _PowerMILL_MinVersion_Minor As Integer = 0
    Public Const _PowerMILL_MinVersion_Issue As Integer = 30
    ''' <summary>
    ''' The concatenation gives "2.2.12", which becomes a folder in ApplicationConfigFilePath, so a
    ''' new revision looks for a new config file that the constructor seeds from the local copy.
    ''' </summary>
    Public Const ApplicationVersion As String = ApplicationVersionMajor + "." + ApplicationVersionMinor + "." + ApplicationVersionRevision
    Public Const PlugInProductName As String = "Simulation Analysis"
    Public Const ApplicationProductName As String = "PowerMill Simulation Analysis"
    Public Const ApplicationProductNamePath As String = "PowerMillSimulationAnalysis"
    Public Const ApplicationProductNameForRobSim As String = "PowerMill.SimulationAnalysis"

    Public ReadOnly Property WorkingDirectory() As String
        Get
            Dim ret As String
            ' Below version 16000 the older "SimulationAnalysis" folder is moved into
            ' "plugin_data"; otherwise only the newer path is used and created.
            If Pmill.Version() < 16000 Then
                If Directory.Exists(WorkingDirectory2014) Then
                    ret = WorkingDirectory2014
                Else
                    If Directory.Exists(WorkingDirectory2013) Then
                        Try
                            ' The copy overwrites existing files and is done before the delete, so
                            ' the old folder goes to the recycle bin only after its content exists
                            ' in the new place.
                            My.Computer.FileSystem.CopyDirectory(WorkingDirectory2013, WorkingDirectory2014, True)
                            ret = WorkingDirectory2014
                            My.Computer.FileSystem.DeleteDirectory(WorkingDirectory2013, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
                        Catch e As Exception
                            MessageBox.Show("Error updating plugin_data structure: " + vbNewLine + e.Message, Translate("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                            ' If the copy failed, the code falls back to the old folder and
                            ' recreates it when it is missing.
                            If ret Is Nothing Then
                                If Not Directory.Exists(WorkingDirectory2013) Then
                                    Directory.CreateDirectory(WorkingDirectory2013)
                                End If
                                ret = WorkingDirectory2013
                            End If
                        End Try
                    Else
                        If Not Directory.Exists(WorkingDirectory2014) Then
                            ' An empty path means no usable project folder, so nothing is created
                            ' and "" is returned to the caller.
                            If Not WorkingDirectory2014 = "" Then
                                Directory.CreateDirectory(WorkingDirectory2014)
                            End If
                        End If
                        ret = WorkingDirectory2014
                    End If
                End If
            Else
                If Not Directory.Exists(WorkingDirectory2014) Then
                    If Not WorkingDirectory2014 = "" Then
                        Directory.CreateDirectory(WorkingDirectory2014)
                    End If
                End If
                ret = WorkingDirectory2014
            End If
            Return ret
        End Get
    End Property
    Private ReadOnly Property WorkingDirectory2013() As String
        Get
            Dim ret As String
            ' Returns "" when the project path is blank, whitespace or does not exist on disk;
            ' WorkingDirectory relies on this to skip folder creation.
            If Not PowerMILLProject.Path.Trim = "" Then
                If Directory.Exists(PowerMILLProject.Path) Then
                    ret = Path.Combine(PowerMILLProject.Path, "SimulationAnalysis")
                Else
                    ret = ""
                End If
            Else
                ret = ""
            End If
            Return ret
        End Get
    End Property
    Private ReadOnly Property WorkingDirectory2014() As String
        Get
            Dim ret As String
            If Not PowerMILLProject.Path.Trim = "" Then
                If Directory.Exists(PowerMILLProject.Path) Then
                    ret = Path.Combine(PowerMILLProject.Path, "plugin_data", "SimulationAnalysis")
                Else
                    ret = ""
                End If
            Else
                ret = ""
            End If
            Return ret
        End Get
    End Property

    ''' <summary>
    ''' Shared, so every clsApplication instance reads and writes the document loaded by the most
    ''' recent constructor call.
    ''' </summary>
    Private Shared oXml As clsXmlDOM
    Public ReadOnly Property ApplicationConfigFilePath As String
        Get
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData),
                                "Autodesk\" + ApplicationProductNamePath + "\" + ApplicationVersion + "\Application.cfg")
        End Get
    End Property
    Public ReadOnly Property ApplicationConfigFilePathLOCAL As String
        Get
            Return Path.Combine(Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location), "Config\Application.cfg")
        End Get
    End Property
    Public ReadOnly Property LanguageFolder As String
        Get
            Return Path.Combine(Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location), "Lang")
        End Get
    End Property
    Public Property AxesLimitsAngleTolerance As Double
        Get
            Dim ret As Double
            Try
                ' Commas are turned into dots before parsing with _nfi, so values stored as "2,5"
                ' and "2.5" both read as 2.5. A missing attribute or bad text gives the default of
                ' 5.
                ret = Convert.ToDouble(oXml.ReadAttribute("AxesLimitsAnalysis", "ToleranceRotary").Replace(",", "."), _nfi)
            Catch eX As Exception
                ret = 5
            End Try
            Return ret
        End Get
        Set(value As Double)
            ' The setter applies the same comma-to-dot change so the stored text matches what the
            ' getter parses.
            oXml.WriteAttribute("AxesLimitsAnalysis", "ToleranceRotary", value.ToString.Replace(",", "."))
        End Set
    End Property
    Public Property AxesLimitsLinearTolerance As Double
        Get
            Dim ret As Double
            Try
                ' The default of 50 covers any read or parse failure, just as in
                ' AxesLimitsAngleTolerance.
                ret = Convert.ToDouble(oXml.ReadAttribute("AxesLimitsAnalysis", "ToleranceLinear").Replace(",", "."), _nfi)
            Catch eX As Exception
                ret = 50
            End Try
            Return ret
        End Get
        Set(value As Double)
            oXml.WriteAttribute("AxesLimitsAnalysis", "ToleranceLinear", value.ToString.Replace(",", "."))
        End Set
    End Property
    Public Property Zoom_MinZoomAreaWidthPercentage As Double
        Get
            Dim ret As Double
            Try
                ' Math.Abs makes a stored negative value count by its size: "-12,5" reads as 12.5.
                ' Anything above 50 falls back to 4.
                Dim val As Double = Math.Abs(Convert.ToDouble(oXml.ReadAttribute("Zoom", "MinZoomAreaWidthPercentage").Replace(",", "."), _nfi))
                If val < 0 Or val > 50 Then
                    ret = 4
                Else
                    ret = val
                End If
            Catch eX As Exception
                ret = 4
            End Try
            Return ret
        End Get
        Set(value As Double)
            ' The value is written as given; out-of-range values are only corrected when read
            ' back.
            oXml.WriteAttribute("Zoom", "MinZoomAreaWidthPercentage", value.ToString.Replace(",", "."))
        End Set
    End Property
    Public Property Zoom_AreaPickTolerancePercentage As Double
        Get
            Dim ret As Double
            Try
                Dim val As Double = Math.Abs(Convert.ToDouble(oXml.ReadAttribute("Zoom", "AreaPickTolerancePercentage").Replace(",", "."), _nfi))
                ' The upper limit follows the current minimum zoom width: with that at 4, the
                ' limit is 2, so a stored 3 reads as 1 while 1.5 is kept.
                If val < 0 Or val > Zoom_MinZoomAreaWidthPercentage / 2 Then
                    ret = 1
                Else
                    ret = val
                End If
            Catch eX As Exception
                ret = 1
            End Try
            Return ret
        End Get
        Set(value As Double)
            oXml.WriteAttribute("Zoom", "AreaPickTolerancePercentage", value.ToString.Replace(",", "."))
        End Set
    End Property

End Class
''' <summary>
''' Has only an empty parameterless constructor and holds no state.
''' </summary>
Public Class clsRegistry
    Public Sub New()
    End Sub

End Class
