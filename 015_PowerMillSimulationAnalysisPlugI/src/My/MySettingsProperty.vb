Namespace My

    ''' <summary>My.Settings: the project's settings class (MySettings.Designer.vb).</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        ''' <summary>
        ''' The attribute only gives the designer's F1 help a keyword to look up for My.Settings and
        ''' plays no part at run time.
        ''' </summary>
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.PowerMillSimulationAnalysisPlugIn.My.MySettings
            Get
                Return Global.PowerMillSimulationAnalysisPlugIn.My.MySettings.Default
            End Get
        End Property

    End Module

End Namespace
