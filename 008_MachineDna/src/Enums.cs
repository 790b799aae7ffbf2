namespace MachineDna
{
    /// <summary>
    /// The values held in the configuration document (config.xml); GetNodeName gives each one's
    /// element name.
    /// </summary>
    public enum MachineConfigParameter
    {
        CreateNewMtdFile,
        MtdPath,
        Template,
        MaximumFeedrate,
        MachineToolDirectory,
        SavePath,
        MaximumAccelerationXY,
        MaximumAccelerationYZ,
        MaximumAccelerationZX,
        MaximumJerkXY,
        MaximumJerkYZ,
        MaximumJerkZX,
        MinimumTimePerPoint,
        MinimumTestedRadius,
        UseArcs,
        TemplateIdentifier,
        UniqueID
    }

    /// <summary>
    /// The test planes, numbered as the results file gives them (LIMITS and CIRCLE lines); the
    /// debug report walks the values 1 to 3.
    /// </summary>
    public enum ExperimentPlane
    {
        YZ = 1,
        XZ = 2,
        XY = 3
    }

    /// <summary>
    /// The MachineDNA values of an .mtd file, in the order they are reported.
    /// </summary>
    public enum MachineDnaGene
    {
        MinimumTimePerPoint,
        MinimumTestedRadius,
        MachineArcs,
        MaximumAccelerationXY,
        MaximumAccelerationYZ,
        MaximumAccelerationZX,
        MaximumJerkXY,
        MaximumJerkYZ,
        MaximumJerkZX,
        MachineDNAVersion,
        TemplateIdentifier
    }

    /// <summary>The two attributes of a MachineDNA value in an .mtd file.</summary>
    public enum MachineDnaData
    {
        Value,
        Valid
    }

    /// <summary>How a MachineDNA value is shown.</summary>
    public enum MachineDnaGeneType
    {
        Time,
        Bool,
        Acceleration,
        Jerk,
        Length,
        String
    }

    /// <summary>The three tables of an analysis: measured, reported by the controller, and written out.</summary>
    public enum DnaTableType
    {
        Extracted,
        Reported,
        Output
    }

    public enum FlowDocOutputTarget
    {
        Screen,
        RtfFile
    }

    public enum UnitSystem
    {
        NotSet,
        MM,
        Inches
    }

    /// <summary>How close a circle run came to its programmed feedrate.</summary>
    public enum CircleTestFeedrate
    {
        AchievedTargetFeedrate,
        BelowTargetFeedrate,
        VeryBelowTargetFeedrate,
        Achieved = AchievedTargetFeedrate
    }

    /// <summary>
    /// The state of the analysis. None and Unspecified are names of NotAnalysed: no analysis has run
    /// since the last reset.
    /// </summary>
    public enum Test2AnalysisStatus
    {
        NotAnalysed,
        OK,
        Warning,
        Error,
        None = NotAnalysed,
        Unspecified = NotAnalysed
    }

    /// <summary>The values read from a controller template's file.</summary>
    public enum ControllerTemplateInfo
    {
        Identifier,
        MainOutput
    }
}
