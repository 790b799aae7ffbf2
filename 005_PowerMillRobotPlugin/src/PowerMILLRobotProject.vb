Imports System.IO

''' <summary>
''' The robot data of the open host project, kept in RobotInterfaceProject.xml in the project
''' folder: the toolpath simulation map, the fixture offsets and the interface settings.
''' New(True) reads the file of the project just opened. New(False) is made for a project being
''' saved (or saved as): it starts from the current robot data, so they go with the project.
''' </summary>
Friend Class PowerMILLRobotProject

    Friend Const FileName As String = "RobotInterfaceProject.xml"

    Private oXml As RobotSimulationLibrary.XmlDOM
    Private oToolpathSimulationMap As PowerMILLRobotProjectMap
    Private oFixtureOffsets As FixtureOffsets

    Public Sub New(ByVal LoadFromProjectFile As Boolean)
        Dim sFile As String = Path.Combine(PowerMILLProject.Path, FileName)
        oXml = New RobotSimulationLibrary.XmlDOM(sFile, "RobotInterfaceProject")
        If Not LoadFromProjectFile AndAlso GlobalVariables.oPRIProject IsNot Nothing Then
            oXml.Xml.LoadXml(GlobalVariables.oPRIProject.Xml.Xml.OuterXml)
        End If
        oToolpathSimulationMap = New PowerMILLRobotProjectMap(oXml)
        oFixtureOffsets = New FixtureOffsets(oXml)
    End Sub

    Friend ReadOnly Property Xml() As RobotSimulationLibrary.XmlDOM
        Get
            Return oXml
        End Get
    End Property

    Public ReadOnly Property ToolpathSimulationMap() As PowerMILLRobotProjectMap
        Get
            Return oToolpathSimulationMap
        End Get
    End Property

    Public ReadOnly Property FixtureOffsets() As FixtureOffsets
        Get
            Return oFixtureOffsets
        End Get
    End Property

    ''' <summary>
    ''' Records the robot in use and the plug-in version, and writes the file.
    ''' </summary>
    Public Sub SaveCurrentRobotInterfaceSettings()
        oXml.AutoSaveXml = False
        oXml.WriteAttribute("RobotInterface", "Version", clsApplication._ApplicationVersion)
        oXml.WriteAttribute("RobotInterface", "MachineTool", PowerMILLProject.ActiveMachineToolName)
        oXml.AutoSaveXml = True
    End Sub

End Class
