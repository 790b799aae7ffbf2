Imports PowerMillRobotPlugin

''' <summary>
''' The tool windows opened from the panes, computing on the values typed in them.
''' </summary>
Public Class ToolWindowTests

    <Fact>
    Public Sub UnitConverterConvertsTheTypedSpeed()
        HostRun.Run(Sub(r)
                        ' What the Robot Cell pane's button calls (the pane is enabled once a robot is loaded).
                        PublicFunctions.DisplaySpeedUnitConverter()
                        r.Pump()
                        Dim f As Form = GlobalVariables.oUnitConverter
                        Assert.True(f.Visible)
                        Dim mmMin As TextBox = CType(f.Controls.Find("TxtMmMin", True)(0), TextBox)
                        mmMin.Focus()
                        r.Pump(100)
                        mmMin.Text = "6000"
                        r.Pump()
                        ' 6000 mm/min is 100 mm/s, 6 m/min and 0.1 m/s.
                        Assert.Equal("100", f.Controls.Find("TxtMmS", True)(0).Text)
                        Assert.Equal("6", f.Controls.Find("TxtMMin", True)(0).Text)
                        Assert.Equal("0.1", f.Controls.Find("TxtMS", True)(0).Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub TransformationConverterTurnsAQuaternionIntoAxisAngle()
        HostRun.Run(Sub(r)
                        PublicFunctions.DisplayTransformationConverter()
                        r.Pump()
                        Dim f As Form = GlobalVariables.oDisplayTransformationConverter
                        Assert.True(f.Visible)
                        ' A turn of 90 degrees about Z: q = (cos 45, 0, 0, sin 45).
                        f.Controls.Find("TxtQ1In", True)(0).Text = "0.70710678"
                        f.Controls.Find("TxtQ2In", True)(0).Text = "0"
                        f.Controls.Find("TxtQ3In", True)(0).Text = "0"
                        f.Controls.Find("TxtQ4In", True)(0).Text = "0.70710678"
                        r.Pump()
                        Assert.Equal("90", f.Controls.Find("TxtAxisAngleDegOut", True)(0).Text)
                        Assert.Equal("0", f.Controls.Find("TxtAxisAngleIOut", True)(0).Text)
                        Assert.Equal("1", f.Controls.Find("TxtAxisAngleKOut", True)(0).Text.TrimStart("-"c))
                    End Sub)
    End Sub

End Class
