Imports RobotSimulationLibrary

''' <summary>
''' Loading a robot cell. The sample cell in Data/ is a KUKA robot (cell.xml), its machine file
''' (cell.mtd), post-processor (cell.PRIPost) and a recorded toolpath (toolpath.robsim); other
''' brands and variants are copies of it made in a temp folder.
''' </summary>
Public Class RobotCellTests

    ''' <summary>
    ''' Sample files are looked for beside the test binaries, so the Data folder has to be copied to
    ''' the build output.
    ''' </summary>
    Friend Shared ReadOnly DataFolder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data")

    ''' <summary>
    ''' The machine file comes first and the cell configuration second in the constructor.
    ''' </summary>
    Friend Shared Function LoadCell() As RobotSimulation
        Return New RobotSimulation(Path.Combine(DataFolder, "cell.mtd"), Path.Combine(DataFolder, "cell.xml"))
    End Function

    ''' <summary>Copies the sample cell to a temp folder as the given brand, with optional edits, and returns the folder.</summary>
    Friend Shared Function MakeCell(ByVal Brand As String, Optional ByVal EditMtd As Func(Of String, String) = Nothing, Optional ByVal EditPost As Func(Of String, String) = Nothing, Optional ByVal WithPost As Boolean = True) As String
        ' Each call makes a new folder named by a GUID; nothing here deletes it.
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), "robotlib-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(sFolder)
        ' The brand is set by replacing the exact attribute text, so if the sample's spelling
        ' changed, the copy would silently stay KUKA.
        File.WriteAllText(Path.Combine(sFolder, "cell.xml"), File.ReadAllText(Path.Combine(DataFolder, "cell.xml")).Replace("MANUFACTURER=""KUKA""", "MANUFACTURER=""" & Brand & """"))
        Dim sMtd As String = File.ReadAllText(Path.Combine(DataFolder, "cell.mtd"))
        File.WriteAllText(Path.Combine(sFolder, "cell.mtd"), If(EditMtd Is Nothing, sMtd, EditMtd(sMtd)))
        ' With WithPost False no cell.PRIPost is written, which is how the cell without a
        ' post-processor is made.
        If WithPost Then
            ' The post file spells the attribute Manufacturer, not MANUFACTURER as in cell.xml, so
            ' each file needs its own replace.
            Dim sPost As String = File.ReadAllText(Path.Combine(DataFolder, "cell.PRIPost")).Replace("Manufacturer=""KUKA""", "Manufacturer=""" & Brand & """")
            File.WriteAllText(Path.Combine(sFolder, "cell.PRIPost"), If(EditPost Is Nothing, sPost, EditPost(sPost)))
        End If
        ' Every variant gets its own copy of the recorded toolpath, so tests can derive edited
        ' toolpaths beside it.
        File.Copy(Path.Combine(DataFolder, "toolpath.robsim"), Path.Combine(sFolder, "toolpath.robsim"))
        Return sFolder
    End Function

    Friend Shared Function LoadCell(ByVal Folder As String) As RobotSimulation
        Return New RobotSimulation(Path.Combine(Folder, "cell.mtd"), Path.Combine(Folder, "cell.xml"))
    End Function

    <Fact>
    Public Sub LoadCell_ReadsConfigurationMachineAndPostProcessor()
        Dim oRobot As RobotSimulation = LoadCell()
        Assert.Equal(RobotSimulation.emunRobotManufacturer.KUKA, oRobot.Configuration.RobotManufacturer)
        Assert.True(oRobot.IsRobotValid(RobotSimulation.emunRobotManufacturer.KUKA))
        Assert.Equal("B", oRobot.A2.Address)
        Assert.Equal(-90.0, oRobot.HomeFromMTD.A2)
        ' The False form gives the position as one string of axis letters and values.
        Assert.Equal("A0 B-90 C90 D0 E0 F0", oRobot.CalibrationPosition(False))
        Assert.Equal("A2", oRobot(Enumerators.Joint.A2))
        ' The brand's calibration position (KUKA: A2 -90, A3 90) and the singularity set-up from the arm axes.
        Assert.Equal(-90.0, oRobot.CalibrationPosition(RobotSimulation.emunRobotManufacturer.KUKA).A2)
        Assert.Equal(90.0, oRobot.CalibrationPosition(RobotSimulation.emunRobotManufacturer.KUKA).A3)
        Assert.True(SingularityChecking.CheckSingularity)
        Assert.NotNull(oRobot.PostProcessor)
        Assert.Equal(3.0, oRobot.PostProcessor.Version)
    End Sub

    <Fact>
    Public Sub LoadCell_MissingMachineFileThrows()
        ' ThrowsAny accepts any IOException subtype, such as FileNotFoundException.
        Assert.ThrowsAny(Of IOException)(Function() New RobotSimulation(Path.Combine(DataFolder, "missing.mtd"), Path.Combine(DataFolder, "cell.xml")))
    End Sub

    <Fact>
    Public Sub LoadCell_TableAxisInANestedPartOfAPartWithoutAxis()
        ' The table part gets no axis of its own; the rotary axis sits in a nested part that holds
        ' the TABLE part. E1 must still be found and tied to the table.
        Dim oRobot As RobotSimulation = LoadCell(MakeCell("KUKA", Function(mtd) mtd.Replace("<machine_part NAME=""table"" />", "<machine_part NAME=""table""><machine_part NAME=""turn""><axis><control_info ADDRESS=""T"" MIN=""-360"" MAX=""360"" HOME=""0"" PRIORITY=""AUTO"" /><simple_rotary X=""0"" Y=""0"" Z=""0"" I=""0"" J=""0"" K=""1"" /></axis><machine_part NAME=""TABLE"" /></machine_part></machine_part>")))
        Assert.True(oRobot.E1.Exists)
        Assert.Equal(Enumerators.MachinePart.Table, oRobot.E1.MachinePart)
    End Sub

    <Fact>
    Public Sub LoadCell_WithoutPostProcessorStillLoadsTheSimulation()
        Dim oRobot As RobotSimulation = LoadCell(MakeCell("KUKA", WithPost:=False))
        Assert.Null(oRobot.PostProcessor)
        ' Without a post file the path reads as an empty string, not Nothing.
        Assert.Equal("", oRobot.PostProcessorFilePath)
        Dim oPoints As PowerMILLSimuPointList = NcProgram.LoadPowerMILLPointList(Path.Combine(DataFolder, "toolpath.robsim"), Nothing, False)
        Assert.Equal(3, oPoints.Count)
    End Sub

    <Fact>
    Public Sub XmlDom_ReadsBackSpecialCharactersOfAFileWithACommentAfterItsRoot()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "robotlib-" & Guid.NewGuid.ToString("N") & ".xml")
        Dim oXml As New XmlDOM(sFile, "Config")
        oXml.Write("Toolpath/Name", "Roughing & <Finishing>")
        ' The comment is added at document level after the root element, so reading back must pass
        ' over it to find the root.
        oXml.Xml.AppendChild(oXml.Xml.CreateComment("saved"))
        oXml.Save()
        ' The ampersand and angle brackets come back unescaped after the round trip through the
        ' file.
        Assert.Equal("Roughing & <Finishing>", New XmlDOM(sFile).Read("Toolpath/Name"))
    End Sub

    <Fact>
    Public Sub XmlDom_WritesAndReadsBack()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "robotlib-" & Guid.NewGuid.ToString("N") & ".xml")
        Dim oXml As New XmlDOM(sFile, "Config")
        ' The numeric value is stored as text and read back below as the string "12.5".
        oXml.WriteAttribute("Robot/Base", "X", 12.5)
        oXml.Write("Robot/Name", "KR 120")
        oXml.Save()
        Dim oRead As New XmlDOM(sFile)
        Assert.Equal("12.5", oRead.ReadAttribute("Robot/Base", "X"))
        Assert.Equal("KR 120", oRead.Read("Robot/Name"))
        ' A missing attribute reads as an empty string, not Nothing.
        Assert.Equal("", oRead.ReadAttribute("Robot/Base", "Y"))
    End Sub

End Class
