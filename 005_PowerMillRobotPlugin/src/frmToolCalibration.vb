' Derives a tool's tip coordinates and orientation from a chosen spindle calibration and a tool
' length, then either writes them into the post-processor's user parameter list or adds them as a
' tool to the robot configuration's tool database. Load disables the buttons that open this form,
' translates the labels, sets up the rotation fields for the robot's data convention, fills both
' combos, and only then clears IsFormLoading and runs the length handler once. Picking a
' calibration rebuilds oSpindleCalibrationObj, picking a tool fills the length and number, and
' each length change reruns CalculateToolInfo, whose result enables or disables the send button.
' Closing re-enables those buttons and disposes the instance held in oToolCalibration.
Imports System.Configuration

Imports RobotSimulationLibrary.MathTools

Imports RobotSimulationLibrary.RobotConfiguration
Imports RobotSimulationLibrary.Enumerators
Imports RobotSimulationLibrary
Imports PowerMILLAutomation
Imports PowerMillRobotPlugin.GlobalVariables
Imports RobotSimulationLibrary.MathObjects

Friend Class frmToolCalibration

    ''' <summary>
    ''' Used for positions as well as angles: X, Y, Z and R1 to R3 are all rounded to 3 places, so
    ''' 12.34567 shows as 12.346.
    ''' </summary>
    Private Const DecimalPlacesAngles As Integer = 3
    ''' <summary>
    ''' Keeps TxtToolLenght_TextChanged from computing while Load is still filling controls; it is
    ''' cleared just before Load calls that handler itself.
    ''' </summary>
    Dim IsFormLoading As Boolean = True

    ''' <summary>
    ''' Rebuilt from the combo's text whenever a calibration is selected or the list is reloaded;
    ''' CalculateToolInfo reads it, and if it was never created the call throws and the fields are
    ''' cleared.
    ''' </summary>
    Dim oSpindleCalibrationObj As RobotSimulationLibrary.RobotConfiguration.SpindleCalibrationObj

    Private oToolTip As New ToolTip

    Public Enum enumType As Integer
        ToolDatabase = 0
        ToolCalibration = 1
    End Enum
    ''' <summary>
    ''' Must be set before the form is shown, because Load reads oDisplayType to decide which
    ''' controls to hide.
    ''' </summary>
    Public WriteOnly Property DisplayType() As enumType
        Set(value As enumType)
            oDisplayType = value
        End Set
    End Property

    Private oDisplayType As enumType = enumType.ToolCalibration 'if form is called from ToolDataBase, editing is not permitted


    Private Sub frmToolCalibration_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        TabKeyManagement.SendTabKey(e)
    End Sub
    Private Sub frmToolCalibration_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        TabKeyManagement.RemoveBeep(e)
    End Sub

    Private Sub frmToolCalibration_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Both buttons stay disabled while this form is open and are re-enabled in FormClosed; the
        ' configuration form may not be open, hence the Nothing check.
        oRobotCell.ButToolCalibration.Enabled = False
        If Not oRobotConfiguration Is Nothing Then
            oRobotConfiguration.ButToolAddFromToolCalibration.Enabled = False
        End If

        TranslateMe()
        Initialize()
        ' False means no attempt to restore an earlier selection: the first item is selected, then
        ' the default calibration if one is marked.
        LoadListOfSpindleCalibrations(False)
        UpdateToolList()

        ' In tool database mode no calibration may be added or edited, the base/tool choice is
        ' hidden and the send button adds to the database instead.
        If oDisplayType = enumType.ToolDatabase Then
            ButEdit.Enabled = False
            ButAdd.Enabled = False
            PanelToolBase.Visible = False
            ButSendToUserParametersList.Text = Translations.Translate("Add to tool database")
        End If

        IsFormLoading = False

        ' Runs once with the flag now cleared, so the fields are computed for the initial length
        ' and the send button gets its starting state.
        TxtToolLenght_TextChanged(Nothing, Nothing)

    End Sub 'frmToolCalibration_Load

    Private Sub ButAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButAdd.Click
        ' The new form is owned by the form in oToolCalibration, which is then hidden rather than
        ' closed, so its state is still there when it is shown again.
        oSpindleCalibration = New frmSpindleCalibration
        oSpindleCalibration.EditMode = False
        oSpindleCalibration.Show(oToolCalibration)
        oToolCalibration.Visible = False
    End Sub

    Private Sub ButEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButEdit.Click
        oSpindleCalibration = New frmSpindleCalibration
        ' The calibration is loaded by the name shown in the combo before the form is shown in
        ' edit mode.
        oSpindleCalibration.LoadCalibrationData(CboSpindleCalibration.Text)
        oSpindleCalibration.EditMode = True
        oSpindleCalibration.Show(oToolCalibration)
        oToolCalibration.Visible = False
    End Sub

    Private Sub ButSendToUserParametersList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButSendToUserParametersList.Click
        ' Runs before any text box below is read.
        Functions.ValidateAllEvaluatedFields(Me)

        If oDisplayType = enumType.ToolCalibration Then
            ' Keys are parameter tags. Tool tags and Base tags never share a name, so Add cannot
            ' hit a duplicate key even when both radio buttons report Checked.
            Dim ListOfParameters As New Dictionary(Of String, String)

            If RadCopyTool.Checked = True Then
                ListOfParameters.Add("WkpToolNumber", TxtToolNumber.Text.ToString)

                ListOfParameters.Add("WkpToolX", TxtToolX.Text.ToString)
                ListOfParameters.Add("WkpToolY", TxtToolY.Text.ToString)
                ListOfParameters.Add("WkpToolZ", TxtToolZ.Text.ToString)
                ListOfParameters.Add("WkpToolQ1", TxtToolQ1.Text.ToString)
                ListOfParameters.Add("WkpToolQ2", TxtToolQ2.Text.ToString)
                ListOfParameters.Add("WkpToolQ3", TxtToolQ3.Text.ToString)
                ListOfParameters.Add("WkpToolQ4", TxtToolQ4.Text.ToString)
            End If

            If RadCopyBase.Checked = True Then
                ' Base tags are filled from the same tool text boxes, including TxtToolNumber for
                ' the base number.
                ListOfParameters.Add("WkpBaseNumber", TxtToolNumber.Text.ToString)

                ListOfParameters.Add("WkpBaseX", TxtToolX.Text.ToString)
                ListOfParameters.Add("WkpBaseY", TxtToolY.Text.ToString)
                ListOfParameters.Add("WkpBaseZ", TxtToolZ.Text.ToString)
                ListOfParameters.Add("WkpBaseQ1", TxtToolQ1.Text.ToString)
                ListOfParameters.Add("WkpBaseQ2", TxtToolQ2.Text.ToString)
                ListOfParameters.Add("WkpBaseQ3", TxtToolQ3.Text.ToString)
                ListOfParameters.Add("WkpBaseQ4", TxtToolQ4.Text.ToString)
            End If

            Select Case Robot.Configuration.RobotManufacturer
                ' Manufacturers STAUBLI to FANUC send R1, R2 and R3 as Rx, Ry and Rz. Every other
                ' value sends them in reverse, with R1 as Rz and R3 as Rx. The text boxes are the
                ' same in both cases; only the parameter tag each one goes to changes.
                Case RobotSimulationLibrary.RobotSimulation.emunRobotManufacturer.STAUBLI To RobotSimulationLibrary.RobotSimulation.emunRobotManufacturer.FANUC
                    If RadCopyTool.Checked = True Then
                        ListOfParameters.Add("WkpToolRx", TxtToolR1.Text.ToString)
                        ListOfParameters.Add("WkpToolRy", TxtToolR2.Text.ToString)
                        ListOfParameters.Add("WkpToolRz", TxtToolR3.Text.ToString)
                    End If
                    If RadCopyBase.Checked = True Then
                        ListOfParameters.Add("WkpBaseRx", TxtToolR1.Text.ToString)
                        ListOfParameters.Add("WkpBaseRy", TxtToolR2.Text.ToString)
                        ListOfParameters.Add("WkpBaseRz", TxtToolR3.Text.ToString)
                    End If
                ' Example: with R1 = 10, R2 = 20, R3 = 30 and Tool checked, this branch gives
                ' WkpToolRz = 10 and WkpToolRx = 30, the opposite of the range above.
                Case Else
                    If RadCopyTool.Checked = True Then
                        ListOfParameters.Add("WkpToolRz", TxtToolR1.Text.ToString)
                        ListOfParameters.Add("WkpToolRy", TxtToolR2.Text.ToString)
                        ListOfParameters.Add("WkpToolRx", TxtToolR3.Text.ToString)
                    End If
                    If RadCopyBase.Checked = True Then
                        ListOfParameters.Add("WkpBaseRz", TxtToolR1.Text.ToString)
                        ListOfParameters.Add("WkpBaseRy", TxtToolR2.Text.ToString)
                        ListOfParameters.Add("WkpBaseRx", TxtToolR3.Text.ToString)
                    End If
            End Select

            ' Each tag is turned into a parameter name and compared with every row's text; every
            ' matching row gets the value in its second column. A tag with no matching row is
            ' skipped without a message.
            For Each ParameterTag As String In ListOfParameters.Keys
                For Each item As ListViewItem In oPRIPost.ListParameters.Items
                    If item.Text = Robot.PostProcessor.UserDefineParameters.GetNameFromTag(ParameterTag) Then
                        item.SubItems(1).Text = ListOfParameters.Item(ParameterTag)
                    End If
                Next
            Next

        ElseIf oDisplayType = enumType.ToolDatabase Then 'this form is diplayed from tool database form so editing is not permitted

            ' Exactly one row must be selected in the tool database list, because the row's
            ' position sets the tool number: the third row (index 2) becomes tool 3.
            If GlobalVariables.oRobotConfiguration Is Nothing OrElse GlobalVariables.oRobotConfiguration.ListToolDatabase.SelectedItems.Count <> 1 Then
                MessageBox.Show(Translations.Translate("Select a tool in database"), "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Dim ToolName As String = CboToolList.Text
            If ToolName.Trim = "" Then ToolName = Translations.Translate("New tool")     'reset tool name if combo is empty to differentiate a new from ToolDatabase if exists one with identical tool number
            Dim ToolNumber As Integer = GlobalVariables.oRobotConfiguration.ListToolDatabase.SelectedItems.Item(0).Index + 1

            ' The values passed depend on the convention. Quaternion passes Q1 to Q4. Axis
            ' orientation passes Q1 to Q3 and a 0. Every other convention passes R1 to R3 and two
            ' zeros. The tool length is always last.
            If Robot.ToolDataConventionType = RotaryConventionType.Quaternion Then
                oRobotConfiguration.AddNewTool(ToolName, ToolNumber, TxtToolX.Value, TxtToolY.Value, TxtToolZ.Value, TxtToolQ1.Value, TxtToolQ2.Value, TxtToolQ3.Value, TxtToolQ4.Value, 0, TxtToolLenght.Value)
            ElseIf Robot.ToolDataConventionType = RotaryConventionType.Q1Q2Q3Q4_AxisOrientation Then
                oRobotConfiguration.AddNewTool(ToolName, ToolNumber, TxtToolX.Value, TxtToolY.Value, TxtToolZ.Value, TxtToolQ1.Value, TxtToolQ2.Value, TxtToolQ3.Value, 0, 0, TxtToolLenght.Value)
            Else
                oRobotConfiguration.AddNewTool(ToolName, ToolNumber, TxtToolX.Value, TxtToolY.Value, TxtToolZ.Value, TxtToolR1.Value, TxtToolR2.Value, TxtToolR3.Value, 0, 0, TxtToolLenght.Value)
            End If
        End If
    End Sub

    Private Sub frmToolCalibration_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        oRobotCell.ButToolCalibration.Enabled = True
        ' The add-from-calibration button comes back only when a robot exists, it has at least one
        ' spindle calibration, and the configuration form is open.
        If Not Robot Is Nothing AndAlso Robot.Configuration.SpindleCalibrations(False).Count > 0 AndAlso Not oRobotConfiguration Is Nothing Then oRobotConfiguration.ButToolAddFromToolCalibration.Enabled = True

        ' The instance is disposed and the reference set to Nothing here, so the global no longer
        ' points at a closed form.
        oToolCalibration.Dispose()
        oToolCalibration = Nothing
        Functions.SetSpindleCalibrationIcon()
    End Sub


    ''' <summary>
    ''' Rebuilds the calibration combo from the robot configuration. With ReLoadCurrentIfExists True
    ''' it tries to keep the name that was shown; otherwise, or when that fails, it selects the
    ''' first item and then the default one. With at least one item it enables the dependent
    ''' controls and rebuilds oSpindleCalibrationObj; with none it disables them.
    ''' </summary>
    Public Sub LoadListOfSpindleCalibrations(ByVal ReLoadCurrentIfExists As Boolean)

        ' Saved before Clear, which empties the combo's text.
        Dim ActualText As String = CboSpindleCalibration.Text

        CboSpindleCalibration.Items.Clear()
        ' Stays disabled unless at least one calibration is added below.
        CboSpindleCalibration.Enabled = False

        Dim ObjList As List(Of RobotSimulationLibrary.RobotConfiguration.SpindleCalibrationObj) = Robot.Configuration.SpindleCalibrations(True)
        For Each ObjInList As RobotSimulationLibrary.RobotConfiguration.SpindleCalibrationObj In ObjList
            CboSpindleCalibration.Items.Add(ObjInList.Name)
        Next

        If CboSpindleCalibration.Items.Count > 0 Then

            CboSpindleCalibration.Enabled = True

            If ReLoadCurrentIfExists = True Then
                Try
                    CboSpindleCalibration.Text = ActualText
                    ' An empty text means the old name could not be restored. The first item is
                    ' chosen so that something is selected even when no calibration is marked as
                    ' default.
                    If CboSpindleCalibration.Text = "" Then
                        CboSpindleCalibration.SelectedIndex = 0
                        For Each ObjInList As RobotSimulationLibrary.RobotConfiguration.SpindleCalibrationObj In ObjList
                            If ObjInList.IsDefault = True Then
                                CboSpindleCalibration.Text = ObjInList.Name
                                Exit For
                            End If
                        Next
                    End If
                Catch ex As Exception
                    ' The same fallback is used when restoring the old name throws.
                    CboSpindleCalibration.SelectedIndex = 0
                    For Each ObjInList As RobotSimulationLibrary.RobotConfiguration.SpindleCalibrationObj In ObjList
                        If ObjInList.IsDefault = True Then
                            CboSpindleCalibration.Text = ObjInList.Name
                            Exit For
                        End If
                    Next
                End Try
                ' Recomputes the tool fields for the restored selection; the selection-change
                ' handler will already have rebuilt oSpindleCalibrationObj when the index changed.
                CalculateToolInfo()

            Else
                CboSpindleCalibration.SelectedIndex = 0
                For Each ObjInList As RobotSimulationLibrary.RobotConfiguration.SpindleCalibrationObj In ObjList
                    If ObjInList.IsDefault = True Then
                        CboSpindleCalibration.Text = ObjInList.Name
                        Exit For
                    End If
                Next
            End If

            ButEdit.Enabled = True
            RadLengthFromLibrary.Enabled = True
            RadLengthFromPowerMILL.Enabled = True
            CboToolList.Enabled = True
            ButToolBataBase.Enabled = True
            BoxToolInfo.Enabled = True
            TxtToolLenght.Enabled = True

            'manage user parameters
            Dim ParamterWorkplaneExists As Boolean = Functions.UserParametersWorkplaneExists
            ButSendToUserParametersList.Enabled = ParamterWorkplaneExists
            RadCopyTool.Enabled = ParamterWorkplaneExists
            RadCopyBase.Enabled = ParamterWorkplaneExists

            ' Created again from the final combo text, so the object matches the selection whether
            ' or not SelectedIndexChanged fired.
            oSpindleCalibrationObj = New RobotSimulationLibrary.RobotConfiguration.SpindleCalibrationObj(CboSpindleCalibration.Text, True)

        Else
            ' Without calibrations nothing can be computed, so every control that depends on one
            ' is disabled; oSpindleCalibrationObj keeps its previous value.
            ButEdit.Enabled = False
            RadLengthFromLibrary.Enabled = False
            RadLengthFromPowerMILL.Enabled = False
            CboToolList.Enabled = False
            ButToolBataBase.Enabled = False
            BoxToolInfo.Enabled = False
            TxtToolLenght.Enabled = False
            ButSendToUserParametersList.Enabled = False
            RadCopyBase.Enabled = False
            RadCopyTool.Enabled = False
        End If
    End Sub

    Private Sub TranslateMe()
        Try
            Me.Text = Translations.Translate("Tool calibration")
        Catch ex As Exception
            Me.Text = Translations.Translate("Tool calibration")
        End Try

        LabSpindleCalibration.Text = Translations.Translate("Spindle calibration")
        LabSelectTool.Text = Translations.Translate("Select tool to load its length")

        ButSendToUserParametersList.Text = Translations.Translate("Copy to user parameters list")

        RadCopyBase.Text = Translations.Translate("Base")
        RadCopyTool.Text = Translations.Translate("Tool")
        BoxToolInfo.Text = Translations.Translate("Tool information")

        LabToolLength.Text = Translations.Translate("Tool length")
        LabToolNumber.Text = Translations.Translate("Tool number")

        LabToolCoord.Text = Translations.Translate("Tool tip coordinates")
        LabToolOrientation.Text = Translations.Translate("Tool workplane orientation")
        ButClose.Text = Translations.Translate("Close")

        oToolTip.SetToolTip(ButAdd, Translations.Translate("Add a new spindle calibration"))
        oToolTip.SetToolTip(ButEdit, Translations.Translate("Edit current spindle calibration"))

        oToolTip.SetToolTip(Me.RadLengthFromPowerMILL, Translations.Translate("Display PowerMill tools"))
        oToolTip.SetToolTip(Me.RadLengthFromLibrary, Translations.Translate("Display tools from database"))
        oToolTip.SetToolTip(ButToolBataBase, Translations.Translate("Tool length database"))

    End Sub

    ''' <summary>
    ''' Sets the rotation labels and the Q fields for the robot's tool data convention. Without a
    ''' robot, adding and editing are disabled and the labels are left unchanged.
    ''' </summary>
    Private Sub Initialize()

        If Robot Is Nothing Then
            ButEdit.Enabled = False
            ButAdd.Enabled = False
            Exit Sub
        End If

        ' Quaternion: R1 to R3 are labelled Rz, Ry, Rx, and all four Q boxes are enabled under the
        ' robot's own names.
        If Robot.ToolDataConventionType = RotaryConventionType.Quaternion Then
            LabToolR1.Text = "Rz"
            LabToolR2.Text = "Ry"
            LabToolR3.Text = "Rx"
            LabToolQ1.Text = Robot.RotaryConventionNameInRobotConvention(Rotations.R1)
            LabToolQ2.Text = Robot.RotaryConventionNameInRobotConvention(Rotations.R2)
            LabToolQ3.Text = Robot.RotaryConventionNameInRobotConvention(Rotations.R3)
            LabToolQ4.Text = Robot.RotaryConventionNameInRobotConvention(Rotations.R4)
            TxtToolQ1.Enabled = True
            TxtToolQ2.Enabled = True
            TxtToolQ3.Enabled = True
            TxtToolQ4.Enabled = True

        ElseIf Robot.ToolDataConventionType = RotaryConventionType.Q1Q2Q3Q4_AxisOrientation Then
            LabToolR1.Text = "Rz"
            LabToolR2.Text = "Ry"
            LabToolR3.Text = "Rx"
            LabToolQ1.Text = Robot.RotaryConventionNameInRobotConvention(Rotations.R1)
            LabToolQ2.Text = Robot.RotaryConventionNameInRobotConvention(Rotations.R2)
            LabToolQ3.Text = Robot.RotaryConventionNameInRobotConvention(Rotations.R3)
            LabToolQ4.Text = ""
            TxtToolQ1.Enabled = True
            TxtToolQ2.Enabled = True
            TxtToolQ3.Enabled = True
            TxtToolQ4.Enabled = False

        Else
            LabToolR1.Text = Robot.RotaryConventionNameInRobotConvention(Rotations.R1)
            LabToolR2.Text = Robot.RotaryConventionNameInRobotConvention(Rotations.R2)
            LabToolR3.Text = Robot.RotaryConventionNameInRobotConvention(Rotations.R3)
            TxtToolQ1.Text = ""
            TxtToolQ1.Enabled = False
            TxtToolQ2.Text = ""
            TxtToolQ2.Enabled = False
            TxtToolQ3.Text = ""
            TxtToolQ3.Enabled = False
            TxtToolQ4.Text = ""
            TxtToolQ4.Enabled = False
        End If
    End Sub 'Initialize()

    ''' <summary>
    ''' A successful calculation enables sending only in database mode or when the user-parameter
    ''' workplane exists; otherwise the button keeps its state. A failed calculation always disables
    ''' it.
    ''' </summary>
    Private Sub TxtToolLenght_TextChanged(sender As Object, e As EventArgs) Handles TxtToolLenght.TextChanged
        If Not IsFormLoading Then
            If CalculateToolInfo() Then
                If oDisplayType = enumType.ToolDatabase OrElse Functions.UserParametersWorkplaneExists() = True Then
                    ButSendToUserParametersList.Enabled = True
                End If
            Else
                ButSendToUserParametersList.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks the spindle calibration for the tool workplane at the current length and fills X, Y, Z,
    ''' R1 to R3, and the Q boxes for the convention. Returns True on success. A length of zero or
    ''' less, or any exception, clears all ten boxes and returns False.
    ''' </summary>
    Public Function CalculateToolInfo() As Boolean
        Try

            ' Zero or negative lengths are treated as no tool.
            If TxtToolLenght.Value > 0 Then
                Dim ToolResult As SpindleCalibrationObj.ToolWorkplaneResultObj = oSpindleCalibrationObj.GetToolWorkplane(TxtToolLenght.Value)
                TxtToolX.Text = Math.Round(ToolResult.X, DecimalPlacesAngles).ToString
                TxtToolY.Text = Math.Round(ToolResult.Y, DecimalPlacesAngles).ToString
                TxtToolZ.Text = Math.Round(ToolResult.Z, DecimalPlacesAngles).ToString

                TxtToolR1.Text = Math.Round(ToolResult.R1, DecimalPlacesAngles).ToString
                TxtToolR2.Text = Math.Round(ToolResult.R2, DecimalPlacesAngles).ToString
                TxtToolR3.Text = Math.Round(ToolResult.R3, DecimalPlacesAngles).ToString

                If Robot.ToolDataConventionType = RotaryConventionType.Quaternion Then
                    ' Quaternion parts are rounded to 8 places, and "0.########" drops trailing
                    ' zeros: 0.70710678118 shows as 0.70710678 and 1.0 as 1.
                    Dim ToolAngles As RobotSimulationLibrary.MathObjects.Quaternion = RobotSimulationLibrary.MathTools.GetQuaternionFromMatrix3x3(ToolResult.RotationMatrix)

                    TxtToolQ1.Text = System.Math.Round(ToolAngles.Q1, 8).ToString("0.########")
                    TxtToolQ2.Text = System.Math.Round(ToolAngles.Q2, 8).ToString("0.########")
                    TxtToolQ3.Text = System.Math.Round(ToolAngles.Q3, 8).ToString("0.########")
                    TxtToolQ4.Text = System.Math.Round(ToolAngles.Q4, 8).ToString("0.########")

                ElseIf Robot.ToolDataConventionType = RotaryConventionType.Q1Q2Q3Q4_AxisOrientation Then
                    ' Axis-angle parts are rounded to 6 places rather than 8 but use the same
                    ' format; Q4 has no value here and is blanked.
                    Dim ToolAngles As AxisAngle3 = RobotSimulationLibrary.MathTools.AxisAngles.GetAxisAngle3FromMatrix3x3(ToolResult.RotationMatrix)

                    TxtToolQ1.Text = System.Math.Round(ToolAngles.Ax, 6).ToString("0.########")
                    TxtToolQ2.Text = System.Math.Round(ToolAngles.Ay, 6).ToString("0.########")
                    TxtToolQ3.Text = System.Math.Round(ToolAngles.Az, 6).ToString("0.########")
                    TxtToolQ4.Text = ""

                Else
                    TxtToolQ1.Text = ""
                    TxtToolQ2.Text = ""
                    TxtToolQ3.Text = ""
                    TxtToolQ4.Text = ""
                End If
                Return True
            Else
                TxtToolX.Text = ""
                TxtToolY.Text = ""
                TxtToolZ.Text = ""
                TxtToolR1.Text = ""
                TxtToolR2.Text = ""
                TxtToolR3.Text = ""
                TxtToolQ1.Text = ""
                TxtToolQ2.Text = ""
                TxtToolQ3.Text = ""
                TxtToolQ4.Text = ""
                Return False
            End If

        Catch ex As Exception
            TxtToolX.Text = ""
            TxtToolY.Text = ""
            TxtToolZ.Text = ""
            TxtToolR1.Text = ""
            TxtToolR2.Text = ""
            TxtToolR3.Text = ""
            TxtToolQ1.Text = ""
            TxtToolQ2.Text = ""
            TxtToolQ3.Text = ""
            TxtToolQ4.Text = ""
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Ignores changes with no robot or an empty name. Otherwise it rebuilds the calibration object
    ''' and recomputes, using the same send-button rule as the length handler.
    ''' </summary>
    Private Sub CboSpindleCalibration_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CboSpindleCalibration.SelectedIndexChanged
        If Not Robot Is Nothing AndAlso CboSpindleCalibration.Text <> "" Then
            oSpindleCalibrationObj = New RobotSimulationLibrary.RobotConfiguration.SpindleCalibrationObj(CboSpindleCalibration.Text, True)

            If CalculateToolInfo() Then
                If oDisplayType = enumType.ToolDatabase OrElse Functions.UserParametersWorkplaneExists() = True Then
                    ButSendToUserParametersList.Enabled = True
                End If
            Else
                ButSendToUserParametersList.Enabled = False
            End If
        End If
    End Sub

    Private Sub ButClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each change of either radio button rebuilds the tool list from its new source.
    ''' </summary>
    Private Sub RadLengthFromPowerMILL_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadLengthFromPowerMILL.CheckedChanged
        UpdateToolList()
    End Sub

    Private Sub RadLengthFromLibrary_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadLengthFromLibrary.CheckedChanged
        UpdateToolList()
    End Sub

    Private Sub ButToolBataBase_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButToolBataBase.Click
        PublicFunctions.DisplayToolDatabase()
    End Sub

    ''' <summary>
    ''' In PowerMill mode the combo is filled with the tool names returned by Pmill. Otherwise it
    ''' lists the tools from the calibration as "Number - Name (Lengthmm)", for example "5 - Drill
    ''' (120.5mm)". Tools with a blank name and a length of zero or less are skipped. The first
    ''' entry is selected, which fills the length through the selection handler.
    ''' </summary>
    Public Sub UpdateToolList()

        If Me.RadLengthFromPowerMILL.Checked = True Then
            Dim ListOfTools As List(Of String) = Pmill.GetListOf(enumEntityType.Tool)
            PowerMILLProject.UpdateComboBox(Me.CboToolList, ListOfTools, False)
        Else
            Me.CboToolList.Items.Clear()

            For Each oItem As Tool In Robot.Configuration.ToolsFromCalibration
                If oItem.Name.Trim <> "" OrElse oItem.MeasuredLength > 0 Then
                    Me.CboToolList.Items.Add(oItem.Number & " - " & oItem.Name & " (" & oItem.MeasuredLength & "mm)")
                End If
            Next

            If Me.CboToolList.Items.Count > 0 Then Me.CboToolList.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' The list is rebuilt on every click. In library mode this moves the selection back to the
    ''' first entry.
    ''' </summary>
    Private Sub CboToolList_MouseDown(sender As Object, e As MouseEventArgs) Handles CboToolList.MouseDown
        UpdateToolList()
    End Sub

    ''' <summary>
    ''' Fills the length and number for the chosen tool; setting the length text triggers the
    ''' recalculation. In PowerMill mode a negative gauge length gives an empty length, and a number
    ''' of -1 or less becomes 0.
    ''' </summary>
    Private Sub CboToolList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CboToolList.SelectedIndexChanged
        If Me.RadLengthFromPowerMILL.Checked = True Then
            Dim Length As Double = Pmill.GetToolGaugeLength(CboToolList.Text)
            Dim Number As Double = Pmill.GetToolNumber(CboToolList.Text)
            If Length >= 0 Then
                Me.TxtToolLenght.Text = Length.ToString
            Else
                Me.TxtToolLenght.Text = ""
            End If
            If Number > -1 Then
                Me.TxtToolNumber.Text = Number.ToString
            Else
                Me.TxtToolNumber.Text = "0"
            End If
        Else
            If Me.CboToolList.SelectedIndex >= 0 Then
                Me.TxtToolLenght.Text = "0"
                Me.TxtToolNumber.Text = "0"
                ' Only the part before the first '-' is used. "5 - Drill (120.5mm)" gives "5 ",
                ' which CInt turns into 5, so a name that contains a dash does not matter.
                Dim ToolPart As String() = Me.CboToolList.Text.Split("-"c)

                For Each oItem As Tool In Robot.Configuration.ToolsFromCalibration
                    ' Length and number start at "0", so with no match the length stays 0 and the
                    ' calculation fails. If several tools share the number, the last match wins,
                    ' and its length is used as an absolute value.
                    If oItem.Number = CInt(ToolPart(0)) Then
                        Me.TxtToolLenght.Text = (Math.Abs(oItem.MeasuredLength)).ToString
                        Me.TxtToolNumber.Text = oItem.Number.ToString
                    End If
                Next
            Else
                Me.TxtToolLenght.Text = "0"
                Me.TxtToolNumber.Text = "0"
            End If
        End If
    End Sub


End Class
