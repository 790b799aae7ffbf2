' Declares the teach pendant's enums and handles adding and deleting point parameters and choosing
' the robot space. The point-parameter handlers turn the current robot position into a segment and
' a distance along the active toolpath. They then get a point number from
' GetOrCreatePointAtDistance using PointParameterProximityTolerance, and read or delete that
' point's parameters. The space handlers update the workplane label and the jog picture, and store
' the chosen space in oCurrentRobotSpace.
Imports RobotSimulationLibrary
Imports System.Configuration.Install
Imports Microsoft.Win32
Imports System.Runtime.InteropServices

Partial Friend Class frmTeachPendant
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Jog modes and coordinate systems
    ''' </summary>
    Public Enum Jog As Integer
        ''' <summary>
        ''' Of these values, only TABLE and HEAD are accepted by TSRobotSpace_Click. Any other value
        ''' reaching that handler throws.
        ''' </summary>
        Robot = 0
        ExternalE1E6 = 1
        ExternalE7E12 = 2
        TCPRobot = 3
        TCPUser = 4
        TCPWorld = 5
        TCPTool = 6
        HEAD = 7
        TABLE = 8
    End Enum

    ''' <summary>
    ''' Define whether table or robot coordinates are used
    ''' </summary>
    Public Enum RobotSpace As Integer
        ''' <summary>
        ''' This value is written to oCurrentRobotSpace by the two space handlers below.
        ''' </summary>
        Robot = 0
        MachineTool = 1
    End Enum

    Private Enum enumScreen As Integer
        Coordinates = 0
        Program = 1
        PointParameters = 2
    End Enum

    Public Enum enumTeachMode As Integer
        Play = 0
        Edit = 1
    End Enum

#Region " PROJECT MANAGEMENT "
    ''' <summary>
    ''' Manages the add button when the point parameter name or value is changed (usually by user interaction)
    ''' </summary>
    Private Sub PP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboPPAddName.SelectedIndexChanged, TxtPPAddValue.TextChanged
        ' Only the value is trimmed, so a value of only spaces counts as empty, while a name of
        ' spaces does not.
        If (CboPPAddName.Text = "") Or (TxtPPAddValue.Text.Trim() = "") Then
            ' The name or the value is empty
            ButPPAddOK.Enabled = False
        Else
            ' Check the parameter name does not exist yet
            Dim oPMSegInfo As PointParameters.ToolpathSegmentInfo
            ' The segment and distance are derived from the X, Y and Z of the current robot
            ' position, so the check applies to the point nearest the robot rather than to any
            ' list selection.
            oPMSegInfo = PointParameters.GetSegmentInfoFromCartesianCoordinates(ActiveToolpathName, CurrentRobotPosition.X, CurrentRobotPosition.Y, CurrentRobotPosition.Z)
            Dim iPointNumber As Integer
            iPointNumber = PointParameters.GetOrCreatePointAtDistance(ActiveToolpathName, oPMSegInfo.Segment, oPMSegInfo.Distance, PointParameterProximityTolerance)

            ' A name that already exists on this point disables the add button, so duplicate names
            ' cannot be added.
            If PointParameters.GetToolpathPointParameters(ActiveToolpathName, oPMSegInfo.Segment, iPointNumber).ContainsKey(CboPPAddName.Text) Then
                ' The param name already exists
                ButPPAddOK.Enabled = False
            Else
                ' The param name and value appear OK
                ButPPAddOK.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Manage the bouton activation according to the listview selection
    ''' </summary>
    Private Sub ListPointParam_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListPointParam.SelectedIndexChanged
        ' Deleting needs exactly one selected item; zero or several selected items disable the
        ' button.
        If ListPointParam.SelectedItems.Count = 1 Then
            ButPPDelete.Enabled = True
        Else
            ButPPDelete.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Delete the selected point parameter
    ''' </summary>
    Private Sub ButPPDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPPDelete.Click
        ' The selection count is checked again because the click handler does not rely on the
        ' button state alone.
        If ListPointParam.SelectedItems.Count = 1 Then
            ' Show a confirmation to the user
            If MessageBox.Show(Translations.Translate("This action will delete the point parameter") & " " & Me.ListPointParam.SelectedItems().Item(0).Text & vbNewLine & vbNewLine & _
                    Translations.Translate("Would you like to continue?"), "PowerMill Robot", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                ' Memorize current position
                Dim CurrentPosition As PowerMILLSimuPoint
                ' The position is saved before deleting so the robot can be sent back to it once
                ' the deletion is done.
                CurrentPosition = CurrentRobotPosition

                Dim oPMSegInfo As PointParameters.ToolpathSegmentInfo
                oPMSegInfo = PointParameters.GetSegmentInfoFromCartesianCoordinates(ActiveToolpathName, CurrentRobotPosition.X, CurrentRobotPosition.Y, CurrentRobotPosition.Z)
                Dim iPointNumber As Integer
                iPointNumber = PointParameters.GetOrCreatePointAtDistance(ActiveToolpathName, oPMSegInfo.Segment, oPMSegInfo.Distance, PointParameterProximityTolerance)

                ' The parameter name is taken from the Text of the single selected list row.
                PointParameters.DeleteToolpathPointParameter(ActiveToolpathName, oPMSegInfo.Segment, iPointNumber, ListPointParam.SelectedItems()(0).Text)

                'Return to the current point
                GoToPowerMILLPoint(CurrentPosition)

                Dim oPointParameters As Dictionary(Of String, String)

                ' This re-read reuses the segment and point number found before the move, so the
                ' display shows the point that was just edited.
                oPointParameters = PointParameters.GetToolpathPointParameters(ActiveToolpathName, oPMSegInfo.Segment, iPointNumber)

                'Refresh point parameters
                DisplayCurrentPointParameters(oPointParameters)

                'Simulate toolpath
                SimulateToolpathNearestPoint()
            End If
        End If
    End Sub

#End Region


#Region " ROBOT SPACE MANAGEMENT "

    Private Sub TSRobotSpace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSRobotSpace.Click
        ' For an unsupported mode, the label shows "???" before the throw, and the picture and
        ' oCurrentRobotSpace keep their old values.
        Select Case JogCoordinateSystem
            Case Jog.TABLE
                LabUserWorkplaneName.Text = Translations.Translate("Table")
            Case Jog.HEAD
                LabUserWorkplaneName.Text = Translations.Translate("Tool")
            Case Else
                LabUserWorkplaneName.Text = "???"
                Throw New Exception("TSRobotSpace_Click => '" & JogCoordinateSystem.ToString & "' space not supported!")
        End Select

        PictJogType.Image = Me.TSRobotSpace.Image

        ' Both TABLE and HEAD map to RobotSpace.Robot; only the label differs.
        oCurrentRobotSpace = PowerMillRobotPlugin.frmTeachPendant.RobotSpace.Robot
    End Sub

    Private Sub TSMachineToolSpace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMachineToolSpace.Click
        LabUserWorkplaneName.Text = Translations.Translate("Machine tool space")
        PictJogType.Image = Me.TSMachineToolSpace.Image

        ' This choice does not depend on JogCoordinateSystem, unlike the robot-space handler
        ' above.
        oCurrentRobotSpace = PowerMillRobotPlugin.frmTeachPendant.RobotSpace.MachineTool
    End Sub

#End Region

    Private Sub ButXPos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButXPos.Click
    End Sub

    Private Sub ButE1PosBis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButE1PosBis.Click
    End Sub

    Private Sub ButXNeg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButXNeg.Click
    End Sub

End Class
