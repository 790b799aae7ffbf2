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
                        Dim shown As Func(Of String, String) = Function(Names) String.Join(" ", Names.Split(" "c).Select(Function(n) f.Controls.Find("Txt" & n & "Out", True)(0).Text))
                        ' Every output says the same turn: +90 about Z.
                        Assert.Equal("90 0 0 1", shown("AxisAngleDeg AxisAngleI AxisAngleJ AxisAngleK"))
                        Assert.Equal("0.70710678 0 0 0.70710678 | 0 1 0 | 90 0 0", shown("Q1 Q2 Q3 Q4") & " | " & shown("Xi Xj Xk") & " | " & shown("R1 R2 R3"))
                        ' Z, Y', X'' angles (30, 20, 10) in: the same quaternion and X axis.
                        For Each a As String() In {({"R1", "30"}), ({"R2", "20"}), ({"R3", "10"})}
                            f.Controls.Find("Txt" & a(0) & "In", True)(0).Text = a(1)
                        Next
                        r.Pump()
                        Assert.Equal("0.95154852 0.03813458 0.18930786 0.23929834 | 0.813798 0.469846 -0.34202", shown("Q1 Q2 Q3 Q4") & " | " & shown("Xi Xj Xk"))
                    End Sub)
    End Sub

End Class
