' Turns presses on the teach pendant's Cartesian jog buttons into jog calls on the robot, picking
' the call from the form's current JogCoordinateSystem. Each MouseDown handler covers one axis and
' sign. Tool and head frames go through JogTCP or the machine-tool-space jog, the table frame
' through the table jog, and the user, world and robot frames through the workplane jog.
' Translation buttons use the linear jog speed and rotation buttons the rotary one. Releasing or
' leaving any listed jog button sets the shared StopDynamicJog flag, and nothing here clears it
' again.
Imports RobotSimulationLibrary
Imports System.Drawing.Drawing2D

Partial Friend Class frmTeachPendant
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

#Region "Methods"


#Region "Jog"

    ''' <summary>
    ''' Wired to the X-negative button, whatever its name says. In the tool frame the TCP direction
    ''' depends on where the part is mounted: with the part on the head the call is JogRight, with
    ''' any other part position it is JogLeft. The mapping is therefore swapped between the two
    ''' set-ups.
    ''' </summary>
    Private Sub ButJogDown_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButXNeg.MouseDown
        ' Any exception from the jog call is caught and its message is shown as a warning.
        Try
            ' The current frame is read at the moment of the press. A value outside the six cases
            ' below matches no branch, so the press does nothing and raises no error.
            Select Case JogCoordinateSystem
                Case Jog.TCPTool
                    ' The part-position test decides the sign of the TCP move. Only
                    ' PartPosition.Head takes the first branch; every other position takes the
                    ' Else.
                    If GlobalVariables.Robot.Configuration.PartPosition = Enumerators.PartPosition.Head Then
                        JogTCP(Enumerators.JogDirection.JogRight, JogSpeed(Enumerators.AxisType.Linear))
                    Else
                        JogTCP(Enumerators.JogDirection.JogLeft, JogSpeed(Enumerators.AxisType.Linear))
                    End If
                ' Head frame example: if oCurrentRobotSpace is not MachineTool and the part is on
                ' the head, the press ends in JogTCP(JogRight, linear speed), exactly as in the
                ' tool frame.
                Case Jog.HEAD
                    ' Only in machine-tool space does the head frame differ from the tool frame.
                    ' There the tool moves along X in the negative sense, with no part-position
                    ' swap.
                    If oCurrentRobotSpace = RobotSpace.MachineTool Then
                        JogMoveTOOLInMachineToolSpace(Enumerators.XYZ.X, Enumerators.Direction.Negative, JogSpeed(Enumerators.AxisType.Linear))
                    Else
                        ' This nested test repeats the tool-frame branch line for line. A change
                        ' to one must be copied to the other, or the two frames will jog
                        ' differently outside machine-tool space.
                        If GlobalVariables.Robot.Configuration.PartPosition = Enumerators.PartPosition.Head Then
                            JogTCP(Enumerators.JogDirection.JogRight, JogSpeed(Enumerators.AxisType.Linear))
                        Else
                            JogTCP(Enumerators.JogDirection.JogLeft, JogSpeed(Enumerators.AxisType.Linear))
                        End If
                    End If
                Case Jog.TABLE
                    ' The table jog gets the axis and sign straight from the button, at linear
                    ' speed. Part position and robot space are not consulted.
                    JogMoveTABLE(Enumerators.XYZ.X, Enumerators.Direction.Negative, JogSpeed(Enumerators.AxisType.Linear))
                Case Jog.TCPUser
                    ' The three workplane cases differ only in the workplane name they pass. None
                    ' of them passes a speed, unlike the TCP, head and table calls.
                    JogMoveAlongWorkplane(UserJOGWorkplane, Enumerators.XYZ.X, Enumerators.Direction.Negative)
                Case Jog.TCPWorld
                    ' The world frame is selected by passing an empty workplane name.
                    JogMoveAlongWorkplane("", Enumerators.XYZ.X, Enumerators.Direction.Negative)
                Case Jog.TCPRobot
                    ' The robot frame uses whatever text the robot cell's origin combo shows at
                    ' the time of the press. Changing that combo changes the frame of the next
                    ' jog.
                    JogMoveAlongWorkplane(GlobalVariables.oRobotCell.CboRobotOrigin.Text, Enumerators.XYZ.X, Enumerators.Direction.Negative)
            End Select

        Catch ex As Exception
            DisplayInformation(ex.Message, True)

        End Try
    End Sub


    ''' <summary>
    ''' Wired to the Y-positive button. Tool-frame example: with the part on the head the call is
    ''' JogDown, with any other part position JogUp. The Y-negative handler below is its exact
    ''' mirror.
    ''' </summary>
    Private Sub ButJogLeft_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButYPos.MouseDown
        Try
            Select Case JogCoordinateSystem
                Case Jog.TCPTool
                    ' As on X, the part-position test reverses the TCP direction for the Y button
                    ' pair.
                    If GlobalVariables.Robot.Configuration.PartPosition = Enumerators.PartPosition.Head Then
                        JogTCP(Enumerators.JogDirection.JogDown, JogSpeed(Enumerators.AxisType.Linear))
                    Else
                        JogTCP(Enumerators.JogDirection.JogUp, JogSpeed(Enumerators.AxisType.Linear))
                    End If
                Case Jog.HEAD
                    If oCurrentRobotSpace = RobotSpace.MachineTool Then
                        ' In machine-tool space, Y positive passes straight through as axis Y with
                        ' sign Positive. No part-position swap applies here.
                        JogMoveTOOLInMachineToolSpace(Enumerators.XYZ.Y, Enumerators.Direction.Positive, JogSpeed(Enumerators.AxisType.Linear))
                    Else
                        If GlobalVariables.Robot.Configuration.PartPosition = Enumerators.PartPosition.Head Then
                            JogTCP(Enumerators.JogDirection.JogDown, JogSpeed(Enumerators.AxisType.Linear))
                        Else
                            JogTCP(Enumerators.JogDirection.JogUp, JogSpeed(Enumerators.AxisType.Linear))
                        End If
                    End If
                Case Jog.TABLE
                    ' The table moves along Y positive at the linear jog speed.
                    JogMoveTABLE(Enumerators.XYZ.Y, Enumerators.Direction.Positive, JogSpeed(Enumerators.AxisType.Linear))
                Case Jog.TCPUser
                    JogMoveAlongWorkplane(UserJOGWorkplane, Enumerators.XYZ.Y, Enumerators.Direction.Positive)
                Case Jog.TCPWorld
                    JogMoveAlongWorkplane("", Enumerators.XYZ.Y, Enumerators.Direction.Positive)
                Case Jog.TCPRobot
                    ' This is the same origin-combo lookup as on the X button, so all three
                    ' translation axes follow one robot origin.
                    JogMoveAlongWorkplane(GlobalVariables.oRobotCell.CboRobotOrigin.Text, Enumerators.XYZ.Y, Enumerators.Direction.Positive)
            End Select

        Catch ex As Exception
            DisplayInformation(ex.Message, True)

        End Try

    End Sub


    ''' <summary>
    ''' Wired to the Y-negative button and mirrors the Y-positive handler branch for branch. The
    ''' tool-frame call is JogUp with the part on the head and JogDown otherwise, and every Positive
    ''' there becomes Negative here.
    ''' </summary>
    Private Sub ButJogRight_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButYNeg.MouseDown
        Try
            Select Case JogCoordinateSystem
                Case Jog.TCPTool
                    ' With the part on the head, Y negative gives JogUp; otherwise it gives
                    ' JogDown.
                    If GlobalVariables.Robot.Configuration.PartPosition = Enumerators.PartPosition.Head Then
                        JogTCP(Enumerators.JogDirection.JogUp, JogSpeed(Enumerators.AxisType.Linear))
                    Else
                        JogTCP(Enumerators.JogDirection.JogDown, JogSpeed(Enumerators.AxisType.Linear))
                    End If
                Case Jog.HEAD
                    If oCurrentRobotSpace = RobotSpace.MachineTool Then
                        ' In machine-tool space the head frame moves the tool along Y in the
                        ' negative sense.
                        JogMoveTOOLInMachineToolSpace(Enumerators.XYZ.Y, Enumerators.Direction.Negative, JogSpeed(Enumerators.AxisType.Linear))
                    Else
                        ' This fallback for other robot spaces must stay identical to the
                        ' tool-frame branch above it.
                        If GlobalVariables.Robot.Configuration.PartPosition = Enumerators.PartPosition.Head Then
                            JogTCP(Enumerators.JogDirection.JogUp, JogSpeed(Enumerators.AxisType.Linear))
                        Else
                            JogTCP(Enumerators.JogDirection.JogDown, JogSpeed(Enumerators.AxisType.Linear))
                        End If
                    End If
                Case Jog.TABLE
                    ' The table moves along Y negative at the linear jog speed.
                    JogMoveTABLE(Enumerators.XYZ.Y, Enumerators.Direction.Negative, JogSpeed(Enumerators.AxisType.Linear))
                Case Jog.TCPUser
                    JogMoveAlongWorkplane(UserJOGWorkplane, Enumerators.XYZ.Y, Enumerators.Direction.Negative)
                Case Jog.TCPWorld
                    JogMoveAlongWorkplane("", Enumerators.XYZ.Y, Enumerators.Direction.Negative)
                Case Jog.TCPRobot
                    ' The robot-frame workplane name again comes from the origin combo's current
                    ' text.
                    JogMoveAlongWorkplane(GlobalVariables.oRobotCell.CboRobotOrigin.Text, Enumerators.XYZ.Y, Enumerators.Direction.Negative)
            End Select

        Catch ex As Exception
            DisplayInformation(ex.Message, True)

        End Try
    End Sub


    ''' <summary>
    ''' Wired to the Z-positive button. Tool-frame Z maps to the in/out TCP directions: JogOut with
    ''' the part on the head, JogIn for any other part position.
    ''' </summary>
    Private Sub ButJogOut_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButZPos.MouseDown
        Try
            Select Case JogCoordinateSystem
                Case Jog.TCPTool
                    If GlobalVariables.Robot.Configuration.PartPosition = Enumerators.PartPosition.Head Then
                        JogTCP(Enumerators.JogDirection.JogOut, JogSpeed(Enumerators.AxisType.Linear))
                    Else
                        JogTCP(Enumerators.JogDirection.JogIn, JogSpeed(Enumerators.AxisType.Linear))
                    End If
                Case Jog.HEAD
                    If oCurrentRobotSpace = RobotSpace.MachineTool Then
                        ' In machine-tool space, Z positive is passed as axis Z with sign
                        ' Positive.
                        JogMoveTOOLInMachineToolSpace(Enumerators.XYZ.Z, Enumerators.Direction.Positive, JogSpeed(Enumerators.AxisType.Linear))
                    Else
                        ' Outside machine-tool space the head frame uses the same in/out swap as
                        ' the tool frame.
                        If GlobalVariables.Robot.Configuration.PartPosition = Enumerators.PartPosition.Head Then
                            JogTCP(Enumerators.JogDirection.JogOut, JogSpeed(Enumerators.AxisType.Linear))
                        Else
                            JogTCP(Enumerators.JogDirection.JogIn, JogSpeed(Enumerators.AxisType.Linear))
                        End If
                    End If
                Case Jog.TABLE
                    ' The table moves along Z positive at the linear jog speed.
                    JogMoveTABLE(Enumerators.XYZ.Z, Enumerators.Direction.Positive, JogSpeed(Enumerators.AxisType.Linear))
                Case Jog.TCPUser
                    JogMoveAlongWorkplane(UserJOGWorkplane, Enumerators.XYZ.Z, Enumerators.Direction.Positive)
                Case Jog.TCPWorld
                    JogMoveAlongWorkplane("", Enumerators.XYZ.Z, Enumerators.Direction.Positive)
                Case Jog.TCPRobot
                    ' The robot frame jogs Z positive along the workplane named by the origin
                    ' combo.
                    JogMoveAlongWorkplane(GlobalVariables.oRobotCell.CboRobotOrigin.Text, Enumerators.XYZ.Z, Enumerators.Direction.Positive)
            End Select

        Catch ex As Exception
            DisplayInformation(ex.Message, True)

        End Try
    End Sub


    ''' <summary>
    ''' Wired to the Z-negative button and mirrors the Z-positive handler. The tool-frame call is
    ''' JogIn with the part on the head and JogOut otherwise, and each Positive becomes Negative.
    ''' </summary>
    Private Sub ButJogIn_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButZNeg.MouseDown
        Try
            Select Case JogCoordinateSystem
                Case Jog.TCPTool
                    If GlobalVariables.Robot.Configuration.PartPosition = Enumerators.PartPosition.Head Then
                        JogTCP(Enumerators.JogDirection.JogIn, JogSpeed(Enumerators.AxisType.Linear))
                    Else
                        JogTCP(Enumerators.JogDirection.JogOut, JogSpeed(Enumerators.AxisType.Linear))
                    End If
                Case Jog.HEAD
                    If oCurrentRobotSpace = RobotSpace.MachineTool Then
                        ' In machine-tool space the head frame moves the tool along Z in the
                        ' negative sense.
                        JogMoveTOOLInMachineToolSpace(Enumerators.XYZ.Z, Enumerators.Direction.Negative, JogSpeed(Enumerators.AxisType.Linear))
                    Else
                        ' This fallback keeps the same part-position swap as the tool-frame
                        ' branch.
                        If GlobalVariables.Robot.Configuration.PartPosition = Enumerators.PartPosition.Head Then
                            JogTCP(Enumerators.JogDirection.JogIn, JogSpeed(Enumerators.AxisType.Linear))
                        Else
                            JogTCP(Enumerators.JogDirection.JogOut, JogSpeed(Enumerators.AxisType.Linear))
                        End If
                    End If
                Case Jog.TABLE
                    ' The table moves along Z negative at the linear jog speed.
                    JogMoveTABLE(Enumerators.XYZ.Z, Enumerators.Direction.Negative, JogSpeed(Enumerators.AxisType.Linear))
                Case Jog.TCPUser
                    JogMoveAlongWorkplane(UserJOGWorkplane, Enumerators.XYZ.Z, Enumerators.Direction.Negative)
                Case Jog.TCPWorld
                    JogMoveAlongWorkplane("", Enumerators.XYZ.Z, Enumerators.Direction.Negative)
                Case Jog.TCPRobot
                    ' The robot frame jogs Z negative along the workplane named by the origin
                    ' combo.
                    JogMoveAlongWorkplane(GlobalVariables.oRobotCell.CboRobotOrigin.Text, Enumerators.XYZ.Z, Enumerators.Direction.Negative)
            End Select

        Catch ex As Exception
            DisplayInformation(ex.Message, True)

        End Try

    End Sub


    ''' <summary>
    ''' Shared by every linear, rotation, A-axis and E-axis jog button in the list, including the
    ''' Bis variants. Moving the pointer off a button sets StopDynamicJog exactly as releasing it
    ''' does.
    ''' </summary>
    Private Sub ButJogUp_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButZPos.MouseLeave, ButXPos.MouseLeave, ButZNeg.MouseLeave, ButYPos.MouseLeave, ButYNeg.MouseLeave, ButXNeg.MouseLeave, ButRzPos.MouseLeave, ButRxPos.MouseLeave, ButRzNeg.MouseLeave, ButRyPos.MouseLeave, ButRyNeg.MouseLeave, ButRxNeg.MouseLeave, ButA3Pos.MouseLeave, ButA1Pos.MouseLeave, ButA3Neg.MouseLeave, ButA2Pos.MouseLeave, ButA2Neg.MouseLeave, ButA1Neg.MouseLeave, ButA6Pos.MouseLeave, ButA4Pos.MouseLeave, ButA6Neg.MouseLeave, ButA5Pos.MouseLeave, ButA5Neg.MouseLeave, ButA4Neg.MouseLeave, ButE6Pos.MouseLeave, ButE4Pos.MouseLeave, ButE6Neg.MouseLeave, ButE5Pos.MouseLeave, ButE5Neg.MouseLeave, ButE4Neg.MouseLeave, ButE3Pos.MouseLeave, ButE1Pos.MouseLeave, ButE3Neg.MouseLeave, ButE2Pos.MouseLeave, ButE2Neg.MouseLeave, ButE1Neg.MouseLeave, ButE1NegBis.MouseLeave, ButE1PosBis.MouseLeave, ButE2NegBis.MouseLeave, ButE2PosBis.MouseLeave, ButE9Pos.MouseLeave, ButE7Pos.MouseLeave, ButE9Neg.MouseLeave, ButE8Pos.MouseLeave, ButE8Neg.MouseLeave, ButE7Neg.MouseLeave, ButE10Neg.MouseLeave, ButE12Pos.MouseLeave, ButE11Neg.MouseLeave, ButE11Pos.MouseLeave, ButE10Pos.MouseLeave, ButE12Neg.MouseLeave
        ' The flag is only ever set to True in this file; no handler here resets it to False.
        StopDynamicJog = True
    End Sub


    ''' <summary>
    ''' Releasing any of the same buttons raises the flag. A newly wired jog button must be added to
    ''' both this Handles list and the MouseLeave one, or only one of the two stop routes will cover
    ''' it.
    ''' </summary>
    Private Sub ButJogUp_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButZPos.MouseUp, ButXPos.MouseUp, ButZNeg.MouseUp, ButYPos.MouseUp, ButYNeg.MouseUp, ButXNeg.MouseUp, ButRzPos.MouseUp, ButRxPos.MouseUp, ButRzNeg.MouseUp, ButRyPos.MouseUp, ButRyNeg.MouseUp, ButRxNeg.MouseUp, ButA3Pos.MouseUp, ButA1Pos.MouseUp, ButA3Neg.MouseUp, ButA2Pos.MouseUp, ButA2Neg.MouseUp, ButA1Neg.MouseUp, ButA6Pos.MouseUp, ButA4Pos.MouseUp, ButA6Neg.MouseUp, ButA5Pos.MouseUp, ButA5Neg.MouseUp, ButA4Neg.MouseUp, ButE6Pos.MouseUp, ButE4Pos.MouseUp, ButE6Neg.MouseUp, ButE5Pos.MouseUp, ButE5Neg.MouseUp, ButE4Neg.MouseUp, ButE3Pos.MouseUp, ButE1Pos.MouseUp, ButE3Neg.MouseUp, ButE2Pos.MouseUp, ButE2Neg.MouseUp, ButE1Neg.MouseUp, ButE1NegBis.MouseUp, ButE1PosBis.MouseUp, ButE2NegBis.MouseUp, ButE2PosBis.MouseUp, ButE9Pos.MouseUp, ButE7Pos.MouseUp, ButE9Neg.MouseUp, ButE8Pos.MouseUp, ButE8Neg.MouseUp, ButE7Neg.MouseUp, ButE10Neg.MouseUp, ButE12Pos.MouseUp, ButE11Neg.MouseUp, ButE11Pos.MouseUp, ButE10Pos.MouseUp, ButE12Neg.MouseUp
        StopDynamicJog = True
    End Sub


    ''' <summary>
    ''' Rotation about X uses the rotary jog speed. Unlike the translation buttons, the tool frame
    ''' always maps to JogRollPos, whatever the part position.
    ''' </summary>
    Private Sub ButRxPos_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButRxPos.MouseDown
        Select Case JogCoordinateSystem
            Case Jog.TCPTool
                JogTCP(Enumerators.JogDirection.JogRollPos, JogSpeed(Enumerators.AxisType.Rotary))
            Case Jog.HEAD
                ' In machine-tool space the head frame rotates the tool about X positive. In any
                ' other space it falls back to the same roll as the tool frame.
                If oCurrentRobotSpace = RobotSpace.MachineTool Then
                    JogRotateTOOLInMachineToolSpace(Enumerators.XYZ.X, Enumerators.Direction.Positive, JogSpeed(Enumerators.AxisType.Rotary))
                Else
                    JogTCP(Enumerators.JogDirection.JogRollPos, JogSpeed(Enumerators.AxisType.Rotary))
                End If
            Case Jog.TABLE
                ' The table rotates about its X axis in the positive sense at rotary speed.
                JogRotateTABLE(Enumerators.XYZ.X, Enumerators.Direction.Positive, JogSpeed(Enumerators.AxisType.Rotary))
            ' The workplane cases are listed robot, user, world here, but each name is chosen
            ' exactly as in the translation handlers, and no speed is passed.
            Case Jog.TCPRobot
                JogRotateAroundWorkplane(GlobalVariables.oRobotCell.CboRobotOrigin.Text, Enumerators.XYZ.X, Enumerators.Direction.Positive)
            Case Jog.TCPUser
                JogRotateAroundWorkplane(UserJOGWorkplane, Enumerators.XYZ.X, Enumerators.Direction.Positive)
            Case Jog.TCPWorld
                JogRotateAroundWorkplane("", Enumerators.XYZ.X, Enumerators.Direction.Positive)
        End Select
    End Sub
    ''' <summary>
    ''' Mirror of the Rx-positive handler: JogRollNeg replaces JogRollPos and Negative replaces
    ''' Positive in every branch.
    ''' </summary>
    Private Sub ButRxNeg_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButRxNeg.MouseDown
        Select Case JogCoordinateSystem
            Case Jog.TCPTool
                JogTCP(Enumerators.JogDirection.JogRollNeg, JogSpeed(Enumerators.AxisType.Rotary))
            Case Jog.HEAD
                If oCurrentRobotSpace = RobotSpace.MachineTool Then
                    ' In machine-tool space the tool rotates about X negative; otherwise the call
                    ' is the tool-frame roll.
                    JogRotateTOOLInMachineToolSpace(Enumerators.XYZ.X, Enumerators.Direction.Negative, JogSpeed(Enumerators.AxisType.Rotary))
                Else
                    JogTCP(Enumerators.JogDirection.JogRollNeg, JogSpeed(Enumerators.AxisType.Rotary))
                End If
            Case Jog.TABLE
                JogRotateTABLE(Enumerators.XYZ.X, Enumerators.Direction.Negative, JogSpeed(Enumerators.AxisType.Rotary))
            Case Jog.TCPRobot
                JogRotateAroundWorkplane(GlobalVariables.oRobotCell.CboRobotOrigin.Text, Enumerators.XYZ.X, Enumerators.Direction.Negative)
            Case Jog.TCPUser
                JogRotateAroundWorkplane(UserJOGWorkplane, Enumerators.XYZ.X, Enumerators.Direction.Negative)
            Case Jog.TCPWorld
                JogRotateAroundWorkplane("", Enumerators.XYZ.X, Enumerators.Direction.Negative)
        End Select
    End Sub
    ''' <summary>
    ''' Rotation about Y maps to pitch in the tool frame and in the head frame outside machine-tool
    ''' space. It uses JogPitchPos with no part-position swap.
    ''' </summary>
    Private Sub ButRyPos_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButRyPos.MouseDown
        Select Case JogCoordinateSystem
            Case Jog.TCPTool
                JogTCP(Enumerators.JogDirection.JogPitchPos, JogSpeed(Enumerators.AxisType.Rotary))
            Case Jog.HEAD
                If oCurrentRobotSpace = RobotSpace.MachineTool Then
                    JogRotateTOOLInMachineToolSpace(Enumerators.XYZ.Y, Enumerators.Direction.Positive, JogSpeed(Enumerators.AxisType.Rotary))
                Else
                    JogTCP(Enumerators.JogDirection.JogPitchPos, JogSpeed(Enumerators.AxisType.Rotary))
                End If
            Case Jog.TABLE
                ' The table rotates about its Y axis in the positive sense at rotary speed.
                JogRotateTABLE(Enumerators.XYZ.Y, Enumerators.Direction.Positive, JogSpeed(Enumerators.AxisType.Rotary))
            Case Jog.TCPRobot
                JogRotateAroundWorkplane(GlobalVariables.oRobotCell.CboRobotOrigin.Text, Enumerators.XYZ.Y, Enumerators.Direction.Positive)
            Case Jog.TCPUser
                JogRotateAroundWorkplane(UserJOGWorkplane, Enumerators.XYZ.Y, Enumerators.Direction.Positive)
            Case Jog.TCPWorld
                JogRotateAroundWorkplane("", Enumerators.XYZ.Y, Enumerators.Direction.Positive)
        End Select
    End Sub
    ''' <summary>
    ''' Mirror of the Ry-positive handler, with JogPitchNeg and Negative throughout.
    ''' </summary>
    Private Sub ButRyNeg_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButRyNeg.MouseDown
        Select Case JogCoordinateSystem
            Case Jog.TCPTool
                JogTCP(Enumerators.JogDirection.JogPitchNeg, JogSpeed(Enumerators.AxisType.Rotary))
            Case Jog.HEAD
                If oCurrentRobotSpace = RobotSpace.MachineTool Then
                    ' In machine-tool space the tool rotates about Y negative; otherwise the call
                    ' is the tool-frame pitch.
                    JogRotateTOOLInMachineToolSpace(Enumerators.XYZ.Y, Enumerators.Direction.Negative, JogSpeed(Enumerators.AxisType.Rotary))
                Else
                    JogTCP(Enumerators.JogDirection.JogPitchNeg, JogSpeed(Enumerators.AxisType.Rotary))
                End If
            Case Jog.TABLE
                JogRotateTABLE(Enumerators.XYZ.Y, Enumerators.Direction.Negative, JogSpeed(Enumerators.AxisType.Rotary))
            Case Jog.TCPRobot
                JogRotateAroundWorkplane(GlobalVariables.oRobotCell.CboRobotOrigin.Text, Enumerators.XYZ.Y, Enumerators.Direction.Negative)
            Case Jog.TCPUser
                JogRotateAroundWorkplane(UserJOGWorkplane, Enumerators.XYZ.Y, Enumerators.Direction.Negative)
            Case Jog.TCPWorld
                JogRotateAroundWorkplane("", Enumerators.XYZ.Y, Enumerators.Direction.Negative)
        End Select
    End Sub
    ''' <summary>
    ''' Rotation about Z maps to yaw: JogYawPos in the tool frame, and in the head frame outside
    ''' machine-tool space.
    ''' </summary>
    Private Sub ButRzPos_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButRzPos.MouseDown
        Select Case JogCoordinateSystem
            Case Jog.TCPTool
                JogTCP(Enumerators.JogDirection.JogYawPos, JogSpeed(Enumerators.AxisType.Rotary))
            Case Jog.HEAD
                If oCurrentRobotSpace = RobotSpace.MachineTool Then
                    JogRotateTOOLInMachineToolSpace(Enumerators.XYZ.Z, Enumerators.Direction.Positive, JogSpeed(Enumerators.AxisType.Rotary))
                Else
                    JogTCP(Enumerators.JogDirection.JogYawPos, JogSpeed(Enumerators.AxisType.Rotary))
                End If
            Case Jog.TABLE
                ' The table rotates about its Z axis in the positive sense at rotary speed.
                JogRotateTABLE(Enumerators.XYZ.Z, Enumerators.Direction.Positive, JogSpeed(Enumerators.AxisType.Rotary))
            Case Jog.TCPRobot
                JogRotateAroundWorkplane(GlobalVariables.oRobotCell.CboRobotOrigin.Text, Enumerators.XYZ.Z, Enumerators.Direction.Positive)
            Case Jog.TCPUser
                JogRotateAroundWorkplane(UserJOGWorkplane, Enumerators.XYZ.Z, Enumerators.Direction.Positive)
            Case Jog.TCPWorld
                JogRotateAroundWorkplane("", Enumerators.XYZ.Z, Enumerators.Direction.Positive)
        End Select
    End Sub
    ''' <summary>
    ''' Mirror of the Rz-positive handler, with JogYawNeg and Negative in every branch.
    ''' </summary>
    Private Sub ButRzNeg_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButRzNeg.MouseDown
        Select Case JogCoordinateSystem
            Case Jog.TCPTool
                JogTCP(Enumerators.JogDirection.JogYawNeg, JogSpeed(Enumerators.AxisType.Rotary))
            Case Jog.HEAD
                If oCurrentRobotSpace = RobotSpace.MachineTool Then
                    JogRotateTOOLInMachineToolSpace(Enumerators.XYZ.Z, Enumerators.Direction.Negative, JogSpeed(Enumerators.AxisType.Rotary))
                Else
                    JogTCP(Enumerators.JogDirection.JogYawNeg, JogSpeed(Enumerators.AxisType.Rotary))
                End If
            Case Jog.TABLE
                ' The table rotates about its Z axis in the negative sense at rotary speed.
                JogRotateTABLE(Enumerators.XYZ.Z, Enumerators.Direction.Negative, JogSpeed(Enumerators.AxisType.Rotary))

            Case Jog.TCPRobot
                JogRotateAroundWorkplane(GlobalVariables.oRobotCell.CboRobotOrigin.Text, Enumerators.XYZ.Z, Enumerators.Direction.Negative)
            Case Jog.TCPUser
                JogRotateAroundWorkplane(UserJOGWorkplane, Enumerators.XYZ.Z, Enumerators.Direction.Negative)
            Case Jog.TCPWorld
                ' The world frame again passes an empty workplane name, here for a negative
                ' rotation about Z.
                JogRotateAroundWorkplane("", Enumerators.XYZ.Z, Enumerators.Direction.Negative)
        End Select
    End Sub


#End Region

#End Region

End Class
