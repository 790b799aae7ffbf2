' Holds the shared on/off switch for singularity checking and builds the per-joint rotary
' transforms that the singularity tests read. LoadRobotAxesMatrix fills A2 to A6 on
' GlobalVariables.oRobot in order, passing each joint's axis vector and offset through the forward
' matrices of the joints before it. A2 must therefore be built before A3, and so on. It has to run
' before GetPositionOnAxis, which returns False while these transforms are Nothing.
Public Partial Class SingularityChecking
    ''' <summary>
    ''' Shared, so one setting applies to the whole process; starts False.
    ''' </summary>
    Private Shared oCheckSingularity As Boolean = False

    Public Shared Property CheckSingularity() As Boolean
        Get
            Return oCheckSingularity
        End Get
        Set(value As Boolean)
            oCheckSingularity = value
        End Set
    End Property

    Public Enum enumAxis
        X = 0
        Y = 1
        Z = 2
    End Enum

    ''' <summary>
    ''' Each joint's current Value becomes its start angle, so later matrices rotate by the
    ''' difference between a point's joint value and the load-time value. At load time that
    ''' difference is 0, so the forward matrices used here rotate by nothing. With H = 0 for
    ''' vectors, they pass axis vectors and offsets through unchanged: an A3 vector of (0,1,0) stays
    ''' (0,1,0), which satisfies SetAxisFromVector's exact ±1 test.
    ''' </summary>
    Friend Shared Sub LoadRobotAxesMatrix()
        With GlobalVariables.oRobot
            ' A1 gets no transform; A2's offset is measured from A1's origin instead.
            .A1.AxisTransform = Nothing
            .A2.AxisTransform = New RotaryAxisTransform(.A2.AxisVector, .A2.Value, New MathObjects.Vector(.A1.AxisOrigin, .A2.AxisOrigin))
            .A3.AxisTransform = New RotaryAxisTransform(GetMatrixTransform(.A2.AxisTransform.GetForwardMatrix4x4(.A2.Value), .A3.AxisVector),
                                                         .A3.Value,
                                                         GetMatrixTransform(.A2.AxisTransform.GetForwardMatrix4x4(.A2.Value), New MathObjects.Vector(.A2.AxisOrigin, .A3.AxisOrigin)))
            .A4.AxisTransform = New RotaryAxisTransform(GetMatrixTransform(.A3.AxisTransform.GetForwardMatrix4x4(.A3.Value),
                                                            GetMatrixTransform(.A2.AxisTransform.GetForwardMatrix4x4(.A2.Value), .A4.AxisVector)),
                                                         .A4.Value,
                                                         GetMatrixTransform(.A3.AxisTransform.GetForwardMatrix4x4(.A3.Value),
                                                            GetMatrixTransform(.A2.AxisTransform.GetForwardMatrix4x4(.A2.Value), New MathObjects.Vector(.A3.AxisOrigin, .A4.AxisOrigin))))
            .A5.AxisTransform = New RotaryAxisTransform(GetMatrixTransform(.A4.AxisTransform.GetForwardMatrix4x4(.A4.Value),
                                                            GetMatrixTransform(.A3.AxisTransform.GetForwardMatrix4x4(.A3.Value),
                                                                GetMatrixTransform(.A2.AxisTransform.GetForwardMatrix4x4(.A2.Value), .A5.AxisVector))),
                                                         .A5.Value,
                                                         GetMatrixTransform(.A4.AxisTransform.GetForwardMatrix4x4(.A4.Value),
                                                            GetMatrixTransform(.A3.AxisTransform.GetForwardMatrix4x4(.A3.Value),
                                                                GetMatrixTransform(.A2.AxisTransform.GetForwardMatrix4x4(.A2.Value), New MathObjects.Vector(.A4.AxisOrigin, .A5.AxisOrigin)))))
            If GlobalVariables.oRobot.A6.Exists Then
                .A6.AxisTransform = New RotaryAxisTransform(GetMatrixTransform(.A5.AxisTransform.GetForwardMatrix4x4(.A5.Value),
                                                                GetMatrixTransform(.A4.AxisTransform.GetForwardMatrix4x4(.A4.Value),
                                                                    GetMatrixTransform(.A3.AxisTransform.GetForwardMatrix4x4(.A3.Value),
                                                                        GetMatrixTransform(.A2.AxisTransform.GetForwardMatrix4x4(.A2.Value), .A6.AxisVector)))),
                                                             .A6.Value,
                                                             GetMatrixTransform(.A5.AxisTransform.GetForwardMatrix4x4(.A5.Value),
                                                                GetMatrixTransform(.A4.AxisTransform.GetForwardMatrix4x4(.A4.Value),
                                                                    GetMatrixTransform(.A3.AxisTransform.GetForwardMatrix4x4(.A3.Value),
                                                                        GetMatrixTransform(.A2.AxisTransform.GetForwardMatrix4x4(.A2.Value), New MathObjects.Vector(.A5.AxisOrigin, .A6.AxisOrigin))))))
            Else
                ' With no A6 the transform is cleared; GetPositionOnAxis checks A6.Exists before
                ' using it.
                .A6.AxisTransform = Nothing
            End If
        End With
    End Sub


End Class
