' Configures the teach pendant's jog controls from the current Robot object's joint and
' external-axis configuration. InitializeUsingRobotSettings is the entry point. It resets the jog
' type and chooses which external-axis page is shown. It then calls
' DisplayAxisNameUsingPreferences for the label and button text, and sets the visibility, enabled
' state and direction icon of each axis control from that axis's Exists and AxisType. Finally it
' opens the coordinates screen, refreshes the SpaceBall axis locks if that window exists, and
' redraws the pendant. The file also has a close-confirmation check for unsaved teach-and-learn
' programs and a setter for the RTCP toolbar icon.
Imports PowerMillRobotPlugin.GlobalVariables
Imports RobotSimulationLibrary.Enumerators


Partial Friend Class frmTeachPendant
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gets every axis name from Functions.GetRobotAxisNameUsingCurrentConvention, so the labels
    ''' and buttons follow whatever naming convention is active when the call is made. The six
    ''' robot-axis labels are always renamed, because InitializeUsingRobotSettings hides the labels
    ''' of absent axes separately. The external-axis labels are handled by
    ''' SetExternalAxisJointNaming.
    ''' </summary>
    Public Sub DisplayAxisNameUsingPreferences()
        'Update Labels 
        LabA1.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.A1)
        LabA2.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.A2)
        LabA3.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.A3)
        LabA4.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.A4)
        LabA5.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.A5)
        LabA6.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.A6)
        'Update Joint Name
        SetExternalAxisJointNaming()

        ' Each jog button pair carries the axis name as its text only when the axis exists. For an
        ' absent axis the text is set to an empty string, so the button shows just its neutral
        ' icon. The same pattern repeats for A2–A6 and E1–E12.
        If Robot.A1.Exists Then
            ButA1Neg.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.A1)
            ButA1Pos.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.A1)
        Else
            ButA1Neg.Text = ""
            ButA1Pos.Text = ""
        End If
        If Robot.A2.Exists Then
            ButA2Neg.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.A2)
            ButA2Pos.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.A2)
        Else
            ButA2Neg.Text = ""
            ButA2Pos.Text = ""
        End If
        If Robot.A3.Exists Then
            ButA3Neg.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.A3)
            ButA3Pos.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.A3)
        Else
            ButA3Neg.Text = ""
            ButA3Pos.Text = ""
        End If
        If Robot.A4.Exists Then
            ButA4Neg.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.A4)
            ButA4Pos.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.A4)
        Else
            ButA4Neg.Text = ""
            ButA4Pos.Text = ""
        End If
        If Robot.A5.Exists Then
            ButA5Neg.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.A5)
            ButA5Pos.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.A5)
        Else
            ButA5Neg.Text = ""
            ButA5Pos.Text = ""
        End If
        If Robot.A6.Exists Then
            ButA6Neg.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.A6)
            ButA6Pos.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.A6)
        Else
            ButA6Neg.Text = ""
            ButA6Pos.Text = ""
        End If
        ' E1 and E2 each have a second "Bis" pair of jog buttons, and both pairs get the same
        ' text. E3 to E12 have a single pair only.
        If Robot.E1.Exists Then
            ButE1Neg.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E1)
            ButE1Pos.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E1)
            ButE1NegBis.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E1)
            ButE1PosBis.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E1)
        Else
            ButE1Neg.Text = ""
            ButE1Pos.Text = ""
            ButE1NegBis.Text = ""
            ButE1PosBis.Text = ""
        End If
        If Robot.E2.Exists Then
            ButE2Neg.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E2)
            ButE2Pos.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E2)
            ButE2NegBis.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E2)
            ButE2PosBis.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E2)
        Else
            ButE2Neg.Text = ""
            ButE2Pos.Text = ""
            ButE2NegBis.Text = ""
            ButE2PosBis.Text = ""
        End If
        If Robot.E3.Exists Then
            ButE3Neg.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E3)
            ButE3Pos.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E3)
        Else
            ButE3Neg.Text = ""
            ButE3Pos.Text = ""
        End If
        If Robot.E4.Exists Then
            ButE4Neg.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E4)
            ButE4Pos.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E4)
        Else
            ButE4Neg.Text = ""
            ButE4Pos.Text = ""
        End If
        If Robot.E5.Exists Then
            ButE5Neg.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E5)
            ButE5Pos.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E5)
        Else
            ButE5Neg.Text = ""
            ButE5Pos.Text = ""
        End If
        If Robot.E6.Exists Then
            ButE6Neg.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E6)
            ButE6Pos.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E6)
        Else
            ButE6Neg.Text = ""
            ButE6Pos.Text = ""
        End If
        If Robot.E7.Exists Then
            ButE7Neg.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E7)
            ButE7Pos.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E7)
        Else
            ButE7Neg.Text = ""
            ButE7Pos.Text = ""
        End If
        If Robot.E8.Exists Then
            ButE8Neg.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E8)
            ButE8Pos.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E8)
        Else
            ButE8Neg.Text = ""
            ButE8Pos.Text = ""
        End If
        If Robot.E9.Exists Then
            ButE9Neg.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E9)
            ButE9Pos.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E9)
        Else
            ButE9Neg.Text = ""
            ButE9Pos.Text = ""
        End If
        If Robot.E10.Exists Then
            ButE10Neg.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E10)
            ButE10Pos.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E10)
        Else
            ButE10Neg.Text = ""
            ButE10Pos.Text = ""
        End If
        If Robot.E11.Exists Then
            ButE11Neg.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E11)
            ButE11Pos.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E11)
        Else
            ButE11Neg.Text = ""
            ButE11Pos.Text = ""
        End If
        If Robot.E12.Exists Then
            ButE12Neg.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E12)
            ButE12Pos.Text = Functions.GetRobotAxisNameUsingCurrentConvention(Joint.E12)
        Else
            ButE12Neg.Text = ""
            ButE12Pos.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' The order of steps matters. Axis names are written before visibility and enabled states are
    ''' applied. The screen switch and the final UpdateTeachPendantDisplay come last, so they see
    ''' the fully configured controls.
    ''' </summary>
    Public Sub InitializeUsingRobotSettings()
        ' Calls the click handler directly with Nothing for sender and event args, as though the
        ' user had picked tool jogging. This puts every configuration back into the same starting
        ' jog mode, so that handler must not rely on its arguments.
        TSJOGTypeTool_Click(Nothing, Nothing)
        ' The E1–E6 page is always selected first. Both page radio buttons appear only when there
        ' are more than six external axes. Example: with 8 external axes both are visible and the
        ' user can switch to E7–E12. With 4 axes both are hidden and the display stays on E1–E6.
        RadDisplayE1E6.Checked = True
        If Robot.NumberOfExternalAxes > 6 Then
            RadDisplayE1E6.Visible = True
            RadDisplayE7E12.Visible = True
        Else
            RadDisplayE1E6.Visible = False
            RadDisplayE7E12.Visible = False
        End If
        ' Update Original Axis names
        DisplayAxisNameUsingPreferences()
        'Update Teach Pendant Interface
        LabA1.Visible = Robot.A1.Exists
        ' Each robot axis hides its label and its value text box together, keyed on the same
        ' Exists flag. A robot with five axes therefore shows no A6 row at all.
        TxtA1.Visible = Robot.A1.Exists
        LabA2.Visible = Robot.A2.Exists
        TxtA2.Visible = Robot.A2.Exists
        LabA3.Visible = Robot.A3.Exists
        TxtA3.Visible = Robot.A3.Exists
        LabA4.Visible = Robot.A4.Exists
        TxtA4.Visible = Robot.A4.Exists
        LabA5.Visible = Robot.A5.Exists
        TxtA5.Visible = Robot.A5.Exists
        LabA6.Visible = Robot.A6.Exists
        TxtA6.Visible = Robot.A6.Exists
        ' Called as the name stands. It decides which external-axis rows are shown, so it runs
        ' after the robot-axis rows are set and before the jog buttons are enabled.
        DislpayAvailableExternalAxis()

        'if Robot has external axis, then JogType is taken on Table
        If Robot.HasExternalAxes Then
            'MenuStrip
            TSJOGTypeRobot.Enabled = False
            ' Robot jog type and table jog type are mutually exclusive. Exactly one of the two
            ' menu entries is enabled, depending on HasExternalAxes.
            TSJOGTypeTable.Enabled = True
            'TeachPendant Ribbon
            TSJOGTypeExternalAxisE1E6.Enabled = True
            ' Uses the same threshold as the page radio buttons above: more than six external
            ' axes. This keeps the E7–E12 ribbon entry and the E7–E12 page consistent.
            If Robot.NumberOfExternalAxes > 6 Then
                TSJOGTypeExternalAxisE7E12.Enabled = True
            Else
                TSJOGTypeExternalAxisE7E12.Enabled = False
            End If
        Else
            'MenuStrip
            TSJOGTypeTable.Enabled = False
            ' With no external axes, the table jog type and both external-axis ribbon entries are
            ' disabled. Only robot jogging remains selectable.
            TSJOGTypeRobot.Enabled = True

            'TeachPendant Ribbon
            TSJOGTypeExternalAxisE1E6.Enabled = False
            TSJOGTypeExternalAxisE7E12.Enabled = False
        End If

        ' The Enabled state of every jog button mirrors its axis's Exists flag. A button for a
        ' missing axis may stay on screen with blank text and a neutral icon, but it cannot be
        ' clicked.
        ButA1Neg.Enabled = Robot.A1.Exists
        ButA1Pos.Enabled = Robot.A1.Exists
        ButA2Neg.Enabled = Robot.A2.Exists
        ButA2Pos.Enabled = Robot.A2.Exists
        ButA3Neg.Enabled = Robot.A3.Exists
        ButA3Pos.Enabled = Robot.A3.Exists
        ButA4Neg.Enabled = Robot.A4.Exists
        ButA4Pos.Enabled = Robot.A4.Exists
        ButA5Neg.Enabled = Robot.A5.Exists
        ButA5Pos.Enabled = Robot.A5.Exists
        ButA6Neg.Enabled = Robot.A6.Exists
        ButA6Pos.Enabled = Robot.A6.Exists

        ' External-axis buttons follow the same rule, for all twelve axes. This is independent of
        ' which E1–E6 or E7–E12 page is currently displayed.
        ButE1Neg.Enabled = Robot.E1.Exists
        ButE1Pos.Enabled = Robot.E1.Exists
        ButE2Neg.Enabled = Robot.E2.Exists
        ButE2Pos.Enabled = Robot.E2.Exists
        ButE3Neg.Enabled = Robot.E3.Exists
        ButE3Pos.Enabled = Robot.E3.Exists
        ButE4Neg.Enabled = Robot.E4.Exists
        ButE4Pos.Enabled = Robot.E4.Exists
        ButE5Neg.Enabled = Robot.E5.Exists
        ButE5Pos.Enabled = Robot.E5.Exists
        ButE6Neg.Enabled = Robot.E6.Exists
        ButE6Pos.Enabled = Robot.E6.Exists
        ButE7Neg.Enabled = Robot.E7.Exists
        ButE7Pos.Enabled = Robot.E7.Exists
        ButE8Neg.Enabled = Robot.E8.Exists
        ButE8Pos.Enabled = Robot.E8.Exists
        ButE9Neg.Enabled = Robot.E9.Exists
        ButE9Pos.Enabled = Robot.E9.Exists
        ButE10Neg.Enabled = Robot.E10.Exists
        ButE10Pos.Enabled = Robot.E10.Exists
        ButE11Neg.Enabled = Robot.E11.Exists
        ButE11Pos.Enabled = Robot.E11.Exists
        ButE12Neg.Enabled = Robot.E12.Exists
        ButE12Pos.Enabled = Robot.E12.Exists
        ' The duplicate E1 and E2 button pairs get the same enabled state as the primary pairs, so
        ' the two sets never disagree.
        ButE1NegBis.Enabled = Robot.E1.Exists
        ButE1PosBis.Enabled = Robot.E1.Exists
        ButE2NegBis.Enabled = Robot.E2.Exists
        ButE2PosBis.Enabled = Robot.E2.Exists

        ' Icons follow a three-way rule. A linear axis gets the Mov arrows, any other existing
        ' axis type gets the Rot arrows, and an absent axis gets the plain Neg/Pos icons. Among
        ' the robot axes, only A6 has its icon chosen here; A1–A5 keep whatever image they already
        ' have.
        If Robot.A6.Exists Then
            If Robot.A6.AxisType = AxisType.Linear Then
                ButA6Neg.Image = My.Resources.resIcon.MovNeg24_1
                ButA6Pos.Image = My.Resources.resIcon.MovPos24_1
            Else
                ButA6Neg.Image = My.Resources.resIcon.RotNeg24_1
                ButA6Pos.Image = My.Resources.resIcon.RotPos24_1
            End If
        Else
            ButA6Neg.Image = My.Resources.resIcon.Neg24_1
            ButA6Pos.Image = My.Resources.resIcon.Pos24_1
        End If

        ' E1 applies the icon choice to both of its button pairs. For example, a linear E1 gets
        ' MovNeg/MovPos on ButE1Neg and ButE1NegBis alike.
        If Robot.E1.Exists Then
            If Robot.E1.AxisType = AxisType.Linear Then
                ButE1Neg.Image = My.Resources.resIcon.MovNeg24_1
                ButE1Pos.Image = My.Resources.resIcon.MovPos24_1
                ButE1NegBis.Image = My.Resources.resIcon.MovNeg24_1
                ButE1PosBis.Image = My.Resources.resIcon.MovPos24_1
            Else
                ButE1Neg.Image = My.Resources.resIcon.RotNeg24_1
                ButE1Pos.Image = My.Resources.resIcon.RotPos24_1
                ButE1NegBis.Image = My.Resources.resIcon.RotNeg24_1
                ButE1PosBis.Image = My.Resources.resIcon.RotPos24_1
            End If
        Else
            ButE1Neg.Image = My.Resources.resIcon.Neg24_1
            ButE1Pos.Image = My.Resources.resIcon.Pos24_1
            ButE1NegBis.Image = My.Resources.resIcon.Neg24_1
            ButE1PosBis.Image = My.Resources.resIcon.Pos24_1
        End If

        ' E2 mirrors E1, updating both its primary and Bis pairs from the same Exists and AxisType
        ' test.
        If Robot.E2.Exists Then
            If Robot.E2.AxisType = AxisType.Linear Then
                ButE2Neg.Image = My.Resources.resIcon.MovNeg24_1
                ButE2Pos.Image = My.Resources.resIcon.MovPos24_1
                ButE2NegBis.Image = My.Resources.resIcon.MovNeg24_1
                ButE2PosBis.Image = My.Resources.resIcon.MovPos24_1
            Else
                ButE2Neg.Image = My.Resources.resIcon.RotNeg24_1
                ButE2Pos.Image = My.Resources.resIcon.RotPos24_1
                ButE2NegBis.Image = My.Resources.resIcon.RotNeg24_1
                ButE2PosBis.Image = My.Resources.resIcon.RotPos24_1
            End If
        Else
            ButE2Neg.Image = My.Resources.resIcon.Neg24_1
            ButE2Pos.Image = My.Resources.resIcon.Pos24_1
            ButE2NegBis.Image = My.Resources.resIcon.Neg24_1
            ButE2PosBis.Image = My.Resources.resIcon.Pos24_1
        End If

        ' E3 through E12 repeat the same linear, rotary or absent icon test on a single button
        ' pair each.
        If Robot.E3.Exists Then
            If Robot.E3.AxisType = AxisType.Linear Then
                ButE3Neg.Image = My.Resources.resIcon.MovNeg24_1
                ButE3Pos.Image = My.Resources.resIcon.MovPos24_1
            Else
                ButE3Neg.Image = My.Resources.resIcon.RotNeg24_1
                ButE3Pos.Image = My.Resources.resIcon.RotPos24_1
            End If
        Else
            ButE3Neg.Image = My.Resources.resIcon.Neg24_1
            ButE3Pos.Image = My.Resources.resIcon.Pos24_1
        End If

        If Robot.E4.Exists Then
            If Robot.E4.AxisType = AxisType.Linear Then
                ButE4Neg.Image = My.Resources.resIcon.MovNeg24_1
                ButE4Pos.Image = My.Resources.resIcon.MovPos24_1
            Else
                ButE4Neg.Image = My.Resources.resIcon.RotNeg24_1
                ButE4Pos.Image = My.Resources.resIcon.RotPos24_1
            End If
        Else
            ButE4Neg.Image = My.Resources.resIcon.Neg24_1
            ButE4Pos.Image = My.Resources.resIcon.Pos24_1
        End If

        If Robot.E5.Exists Then
            If Robot.E5.AxisType = AxisType.Linear Then
                ButE5Neg.Image = My.Resources.resIcon.MovNeg24_1
                ButE5Pos.Image = My.Resources.resIcon.MovPos24_1
            Else
                ButE5Neg.Image = My.Resources.resIcon.RotNeg24_1
                ButE5Pos.Image = My.Resources.resIcon.RotPos24_1
            End If
        Else
            ButE5Neg.Image = My.Resources.resIcon.Neg24_1
            ButE5Pos.Image = My.Resources.resIcon.Pos24_1
        End If

        If Robot.E6.Exists Then
            If Robot.E6.AxisType = AxisType.Linear Then
                ButE6Neg.Image = My.Resources.resIcon.MovNeg24_1
                ButE6Pos.Image = My.Resources.resIcon.MovPos24_1
            Else
                ButE6Neg.Image = My.Resources.resIcon.RotNeg24_1
                ButE6Pos.Image = My.Resources.resIcon.RotPos24_1
            End If
        Else
            ButE6Neg.Image = My.Resources.resIcon.Neg24_1
            ButE6Pos.Image = My.Resources.resIcon.Pos24_1
        End If

        If Robot.E7.Exists Then
            If Robot.E7.AxisType = AxisType.Linear Then
                ButE7Neg.Image = My.Resources.resIcon.MovNeg24_1
                ButE7Pos.Image = My.Resources.resIcon.MovPos24_1
            Else
                ButE7Neg.Image = My.Resources.resIcon.RotNeg24_1
                ButE7Pos.Image = My.Resources.resIcon.RotPos24_1
            End If
        Else
            ButE7Neg.Image = My.Resources.resIcon.Neg24_1
            ButE7Pos.Image = My.Resources.resIcon.Pos24_1
        End If

        If Robot.E8.Exists Then
            If Robot.E8.AxisType = AxisType.Linear Then
                ButE8Neg.Image = My.Resources.resIcon.MovNeg24_1
                ButE8Pos.Image = My.Resources.resIcon.MovPos24_1
            Else
                ButE8Neg.Image = My.Resources.resIcon.RotNeg24_1
                ButE8Pos.Image = My.Resources.resIcon.RotPos24_1
            End If
        Else
            ButE8Neg.Image = My.Resources.resIcon.Neg24_1
            ButE8Pos.Image = My.Resources.resIcon.Pos24_1
        End If

        If Robot.E9.Exists Then
            If Robot.E9.AxisType = AxisType.Linear Then
                ButE9Neg.Image = My.Resources.resIcon.MovNeg24_1
                ButE9Pos.Image = My.Resources.resIcon.MovPos24_1
            Else
                ButE9Neg.Image = My.Resources.resIcon.RotNeg24_1
                ButE9Pos.Image = My.Resources.resIcon.RotPos24_1
            End If
        Else
            ButE9Neg.Image = My.Resources.resIcon.Neg24_1
            ButE9Pos.Image = My.Resources.resIcon.Pos24_1
        End If

        If Robot.E10.Exists Then
            If Robot.E10.AxisType = AxisType.Linear Then
                ButE10Neg.Image = My.Resources.resIcon.MovNeg24_1
                ButE10Pos.Image = My.Resources.resIcon.MovPos24_1
            Else
                ButE10Neg.Image = My.Resources.resIcon.RotNeg24_1
                ButE10Pos.Image = My.Resources.resIcon.RotPos24_1
            End If
        Else
            ButE10Neg.Image = My.Resources.resIcon.Neg24_1
            ButE10Pos.Image = My.Resources.resIcon.Pos24_1
        End If

        If Robot.E11.Exists Then
            If Robot.E11.AxisType = AxisType.Linear Then
                ButE11Neg.Image = My.Resources.resIcon.MovNeg24_1
                ButE11Pos.Image = My.Resources.resIcon.MovPos24_1
            Else
                ButE11Neg.Image = My.Resources.resIcon.RotNeg24_1
                ButE11Pos.Image = My.Resources.resIcon.RotPos24_1
            End If
        Else
            ButE11Neg.Image = My.Resources.resIcon.Neg24_1
            ButE11Pos.Image = My.Resources.resIcon.Pos24_1
        End If

        If Robot.E12.Exists Then
            If Robot.E12.AxisType = AxisType.Linear Then
                ButE12Neg.Image = My.Resources.resIcon.MovNeg24_1
                ButE12Pos.Image = My.Resources.resIcon.MovPos24_1
            Else
                ButE12Neg.Image = My.Resources.resIcon.RotNeg24_1
                ButE12Pos.Image = My.Resources.resIcon.RotPos24_1
            End If
        Else
            ButE12Neg.Image = My.Resources.resIcon.Neg24_1
            ButE12Pos.Image = My.Resources.resIcon.Pos24_1
        End If

        ' After every control reflects the new robot, the pendant always returns to the
        ' coordinates screen, whatever screen was open before.
        DisplayScreen(enumScreen.Coordinates)

        ' reset SpaceBall Axis Lock
        If oSpaceBallSettings IsNot Nothing Then
            ' The SpaceBall settings window may never have been created, hence the Nothing check.
            ' When it exists, its axis-lock labels and availability are recomputed so locks cannot
            ' refer to axes the new robot lacks.
            oSpaceBallSettings.SetAxisLockLabelsAndAvailability()
        End If

        ' A final full refresh of the pendant display, passing Nothing as the argument. It runs
        ' last, so it works from the jog mode, screen and controls set above.
        UpdateTeachPendantDisplay(Nothing)
    End Sub

    ''' <summary>
    ''' Returns True when the caller may go ahead and close. That happens either when the
    ''' teach-and-learn program is unchanged, with no prompt shown, or when the user answers Yes to
    ''' quitting without saving. A No answer returns False, and nothing is saved here either way.
    ''' </summary>
    Private Function WarnUserTeachAndLearnProgramChangedAndCanClose() As Boolean
        'Verify if program is changed : if not teach does not displays verification
        If TeachAndLearnProgramHasChanged Then
            ' The two prompt lines are translated separately and joined with a newline, so each
            ' phrase needs its own translation entry. Only a Yes result allows the close.
            If MessageBox.Show(Translations.Translate("The program has been changed") & System.Environment.NewLine & Translations.Translate("Do you want to quit without saving?"), Translations.Translate("Question"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Return True
            Else
                Return False
            End If
        Else
            Return True
        End If
    End Function

    'Use in Menu and Ribbon
    Friend Sub SetRTCPIcon(ByVal State As RobotSimulationLibrary.Enumerators.OnOffState)
        ' Only the IsON and IsOFF states change the RTCP button image. Any other OnOffState value
        ' falls through the Select Case and leaves the current image as it is.
        Select Case State
            Case OnOffState.IsON
                TSRTCP.Image = My.Resources.resIcon.RTCPOn24_2
            Case OnOffState.IsOFF
                TSRTCP.Image = My.Resources.resIcon.RTCPOff24_2
        End Select
    End Sub

End Class
