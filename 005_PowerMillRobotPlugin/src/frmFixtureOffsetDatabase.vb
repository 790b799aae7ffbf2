' Edits the project's table of fixture offsets. Each row holds a number, a workplane name, an
' Automatic/Manual method and seven numeric values (X, Y, Z, R1–R4). On load, the form disables
' the display buttons on the post and configuration forms, names the rotation columns from the
' robot's convention, and fills the list from project data through LoadDatabaseAndSettings. Cells
' are edited in place: a double-click places a combo box or text box overlay over the clicked
' cell, and the Validate methods copy the value back into the cell. Save writes the radio choice
' and every row back to the project, refreshes the post form's origin list and closes; closing
' re-enables the buttons and clears the global reference to this form.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Public Class frmFixtureOffsetDatabase

#Region "Private Globals"

    ''' <summary>
    ''' Tooltips for the two icon-only row buttons, assigned in TranslateMe.
    ''' </summary>
    Private oToolTip As New ToolTip


    ''' <summary>
    ''' Column of the cell under edit, set by the double-click handler. The combo loaders and both
    ''' Validate methods use it to address the sub-item. Column 0 (row number) is never edited.
    ''' </summary>
    Private selCol_FixtureOffset As Integer = 0
    ''' <summary>
    ''' Row under the last double-click. The Validate methods address the row through
    ''' SelectedItems(0) instead of this field.
    ''' </summary>
    Private selItem_FixtureOffset As ListViewItem = Nothing

    ''' <summary>
    ''' Origin combo index on the post form, captured at load so Save can restore it if the database
    ''' type has not changed.
    ''' </summary>
    Private CurrentSelectedWorkplaneIndex As Integer = 0
    ''' <summary>
    ''' Database type captured at load; Save compares it with the saved type to decide how to
    ''' reselect the origin.
    ''' </summary>
    Private CurrentDatabaseType As Enums.FixtureOffsetType = Enums.FixtureOffsetType.PowerMILLWorkplane
#End Region

#Region "Tab Navigation Database"


    ''' <summary>
    ''' Acts only when exactly one row is selected. The column is found by scanning sub-items left
    ''' to right for the first one whose span contains the click. Column 0 is tested against the
    ''' left edge of column 1 rather than its own right edge. Example: column 1 starts at x=60; a
    ''' click at x=40 gives i=0 and width 60. A click at x=100 skips column 0; if column 1 ends at
    ''' 160, i=1 and width is column 1's width.
    ''' </summary>
    Private Sub ListFixtureOfset_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListFixtureOffset.MouseDoubleClick

        If (ListFixtureOffset.SelectedItems.Count = 1) Then
            Dim area As ListViewHitTestInfo = ListFixtureOffset.HitTest(e.X, e.Y)
            ' Declared outside the loop so its final value is still readable after Next.
            Dim i As Integer
            Dim width As Integer
            For i = 0 To area.Item.SubItems.Count - 1
                If area.Item.SubItems(i).Bounds.Left <= e.X Then

                    If (i = 0 And area.Item.SubItems.Count > 1) Then
                        If e.X > area.Item.SubItems(1).Bounds.Left Then
                            Continue For
                        End If
                        width = area.Item.SubItems(1).Bounds.Left
                        Exit For
                    End If

                    If e.X <= area.Item.SubItems(i).Bounds.Right Then
                        width = area.Item.SubItems(i).Bounds.Width
                        Exit For
                    End If
                End If
            Next
            ' If no column matched (click right of the last column), the loop leaves i equal to
            ' the sub-item count and nothing is edited.
            If i >= area.Item.SubItems.Count Then Exit Sub

            selCol_FixtureOffset = i
            selItem_FixtureOffset = area.Item

            ' Hides both overlays so only one editor shows at a time.
            TxtOverlay.Visible = False
            CboOverlay.Visible = False

            If selCol_FixtureOffset = 0 Then
                Exit Sub
            ElseIf selCol_FixtureOffset = 1 Then
                ' The combo is filled while still hidden, so the SelectedIndexChanged raised
                ' during filling does not commit anything (that handler checks Visible).
                LoadComboBoxWithWorkplanes()
                ' Cell bounds are in the list's coordinates, so the list's Left/Top are added to
                ' place the overlay in the container; the +3 shifts it right.
                CboOverlay.Left = ListFixtureOffset.Left + area.SubItem.Bounds.Left + 3
                CboOverlay.Top = ListFixtureOffset.Top + area.SubItem.Bounds.Top
                CboOverlay.Width = width
                CboOverlay.Text = area.SubItem.Text
                CboOverlay.Visible = True
                ' Opens the drop-down at once, so one double-click goes straight to choosing.
                CboOverlay.DroppedDown = True
            ElseIf selCol_FixtureOffset = 2 Then
                ' Column 2 holds the method, edited with the two-entry Automatic/Manual combo.
                LoadComboBoxWithMethods()
                CboOverlay.Left = ListFixtureOffset.Left + area.SubItem.Bounds.Left + 3
                CboOverlay.Top = ListFixtureOffset.Top + area.SubItem.Bounds.Top
                CboOverlay.Width = width
                CboOverlay.Text = area.SubItem.Text
                CboOverlay.Visible = True
                CboOverlay.DroppedDown = True
            Else
                ' Columns 3 to 9 are the numeric values, edited with the text overlay.
                TxtOverlay.Left = ListFixtureOffset.Left + area.SubItem.Bounds.Left + 3
                TxtOverlay.Top = ListFixtureOffset.Top + area.SubItem.Bounds.Top
                TxtOverlay.Width = width
                TxtOverlay.Text = area.SubItem.Text
                TxtOverlay.Visible = True
                TxtOverlay.IsNumericalOnly = True
                TxtOverlay.Focus()
                TxtOverlay.SelectAll()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Puts a blank entry first so a row can have no workplane, followed by the workplane names
    ''' read from PowerMill. It then tries to preselect the cell's current text. If reading the
    ''' selected row throws, the blank entry is selected instead.
    ''' </summary>
    Private Sub LoadComboBoxWithWorkplanes()
        CboOverlay.Items.Clear()

        Dim WorkplaneArray As List(Of String)
        WorkplaneArray = GlobalVariables.Pmill.GetListOf(PowerMILLAutomation.enumEntityType.Workplane)

        CboOverlay.Items.Add("")

        For Each wpname As String In WorkplaneArray
            CboOverlay.Items.Add(wpname)
        Next

        Try
            CboOverlay.SelectedItem = ListFixtureOffset.SelectedItems(0).SubItems(selCol_FixtureOffset).Text
        Catch ex As Exception
            CboOverlay.SelectedIndex = 0
        End Try
    End Sub

    ''' <summary>
    ''' Automatic must stay at index 0: ValidateEditedFieldComboBox compares the chosen text with
    ''' Items(0) to decide the colouring.
    ''' </summary>
    Private Sub LoadComboBoxWithMethods()

        CboOverlay.Items.Clear()

        CboOverlay.Items.Add(Translate("Automatic"))
        CboOverlay.Items.Add(Translate("Manual"))

        Try
            CboOverlay.SelectedItem = ListFixtureOffset.SelectedItems(0).SubItems(selCol_FixtureOffset).Text
        Catch ex As Exception
            CboOverlay.SelectedIndex = 0
        End Try

    End Sub

    ''' <summary>
    ''' Any selection change cancels an open editor without committing it. The calculator and reset
    ''' buttons act on one row, so they are enabled only when exactly one row is selected.
    ''' </summary>
    Private Sub ListFixtureOfset_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListFixtureOffset.SelectedIndexChanged
        CboOverlay.Visible = False
        TxtOverlay.Visible = False
        If (ListFixtureOffset.SelectedItems.Count = 1) Then
            ButAddFixtureOffsetFromWorkplaneCalculator.Enabled = True
            ButFixtureOffsetReset.Enabled = True
        Else
            ButAddFixtureOffsetFromWorkplaneCalculator.Enabled = False
            ButFixtureOffsetReset.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Enter commits the text overlay; Escape discards it by hiding it, leaving the cell unchanged.
    ''' </summary>
    Private Sub TextBoxOverlay_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtOverlay.KeyDown
        If e.KeyCode = Keys.Enter Then
            ValidateEditedFieldTextBox_FixtureOffset()
        ElseIf e.KeyCode = Keys.Escape Then
            TxtOverlay.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Losing focus only hides the combo. A combo edit is committed solely through
    ''' SelectedIndexChanged.
    ''' </summary>
    Private Sub CboOverlay_LostFocus(sender As Object, e As EventArgs) Handles CboOverlay.LostFocus
        CboOverlay.Visible = False
    End Sub

    ''' <summary>
    ''' The Visible check keeps programmatic index changes made while the hidden combo is being
    ''' loaded from writing into the cell.
    ''' </summary>
    Private Sub CboOverlay_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboOverlay.SelectedIndexChanged
        If (CboOverlay.Visible) Then
            ValidateEditedFieldComboBox_FixtureOffset()
        End If
    End Sub

    ''' <summary>
    ''' Writes the text into the cell only when it is not blank and differs from the current value;
    ''' a changed cell turns red. Blank input is dropped, so the cell keeps its number. The text is
    ''' stored as typed; it is parsed only at save time.
    ''' </summary>
    Private Sub ValidateEditedFieldTextBox_FixtureOffset()
        If ListFixtureOffset.SelectedItems.Count <> 1 Then Exit Sub
        If (TxtOverlay.Text.Trim <> "" AndAlso ListFixtureOffset.SelectedItems(0).SubItems(selCol_FixtureOffset).Text <> TxtOverlay.Text) Then
            ListFixtureOffset.SelectedItems(0).SubItems(selCol_FixtureOffset).ForeColor = Color.Red
            ListFixtureOffset.SelectedItems(0).SubItems(selCol_FixtureOffset).Text = TxtOverlay.Text
        End If
        TxtOverlay.Visible = False
    End Sub

    ''' <summary>
    ''' Copies the chosen text into the cell and turns it red if it changed. A workplane choice
    ''' (column 1) is activated in PowerMill immediately, not at save. A method choice (column 2)
    ''' recolours the row's numeric cells.
    ''' </summary>
    Private Sub ValidateEditedFieldComboBox_FixtureOffset()

        If ListFixtureOffset.SelectedItems.Count <> 1 Then Exit Sub
        If (ListFixtureOffset.SelectedItems(0).SubItems(selCol_FixtureOffset).Text <> CboOverlay.Text) Then
            ListFixtureOffset.SelectedItems(0).SubItems(selCol_FixtureOffset).ForeColor = Color.Red
            ListFixtureOffset.SelectedItems(0).SubItems(selCol_FixtureOffset).Text = CboOverlay.Text
        End If

        If selCol_FixtureOffset = 1 Then
            ' selected workplane
            PowerMILLFun.ActivateWorkplane(CboOverlay.Text, False)
        ElseIf selCol_FixtureOffset = 2 Then
            ' Items(0) is the translated Automatic entry, so any other choice is treated as
            ' Manual.
            If ListFixtureOffset.SelectedItems(0).SubItems(selCol_FixtureOffset).Text = CboOverlay.Items(0).ToString Then
                SetColor(PowerMillRobotPlugin.Enums.ManualAutoType.Automatic, ListFixtureOffset.SelectedItems(0).Index)
            Else
                SetColor(PowerMillRobotPlugin.Enums.ManualAutoType.Manual, ListFixtureOffset.SelectedItems(0).Index)
            End If
        End If
        CboOverlay.Visible = False


    End Sub

    ''' <summary>
    ''' Greys columns 3–9 for Automatic and blackens them for Manual. This overwrites any red change
    ''' marking on those cells. Each row needs at least ten sub-items, which LoadDatabaseAndSettings
    ''' creates.
    ''' </summary>
    Private Sub SetColor(Type As Enums.ManualAutoType, ItemIndex As Integer)

        Select Case Type
            Case Enums.ManualAutoType.Automatic
                ListFixtureOffset.Items(ItemIndex).SubItems(3).ForeColor = Color.LightGray
                ListFixtureOffset.Items(ItemIndex).SubItems(4).ForeColor = Color.LightGray
                ListFixtureOffset.Items(ItemIndex).SubItems(5).ForeColor = Color.LightGray
                ListFixtureOffset.Items(ItemIndex).SubItems(6).ForeColor = Color.LightGray
                ListFixtureOffset.Items(ItemIndex).SubItems(7).ForeColor = Color.LightGray
                ListFixtureOffset.Items(ItemIndex).SubItems(8).ForeColor = Color.LightGray
                ListFixtureOffset.Items(ItemIndex).SubItems(9).ForeColor = Color.LightGray
            Case Enums.ManualAutoType.Manual
                ListFixtureOffset.Items(ItemIndex).SubItems(3).ForeColor = Color.Black
                ListFixtureOffset.Items(ItemIndex).SubItems(4).ForeColor = Color.Black
                ListFixtureOffset.Items(ItemIndex).SubItems(5).ForeColor = Color.Black
                ListFixtureOffset.Items(ItemIndex).SubItems(6).ForeColor = Color.Black
                ListFixtureOffset.Items(ItemIndex).SubItems(7).ForeColor = Color.Black
                ListFixtureOffset.Items(ItemIndex).SubItems(8).ForeColor = Color.Black
                ListFixtureOffset.Items(ItemIndex).SubItems(9).ForeColor = Color.Black
        End Select

    End Sub
#End Region


#Region "Form Loaded"

    ''' <summary>
    ''' Applies translated texts to labels, tooltips and fixed columns. The rotation column headers
    ''' are set afterwards in the Load handler.
    ''' </summary>
    Private Sub TranslateMe()
        Me.Text = Translate("Fixture offset database")

        RadPowerMILLWorkplane.Text = Translate("PowerMill workplane")
        RadFixtureOffset.Text = Translate("Fixture offset")
        RadSimpleSelection.Text = Translate("Simple fixture offset")
        RadMultipleSelection.Text = Translate("Multiple fixture offset")


        oToolTip.SetToolTip(ButAddFixtureOffsetFromWorkplaneCalculator, Translate("Import fixture offset data from workplane calculator"))
        oToolTip.SetToolTip(ButFixtureOffsetReset, Translate("Reset fixture offset data"))

        ColNumber.Text = Translate("Number")
        ColWorkplane.Text = Translate("Workplane")
        ColData.Text = Translate("Data")

        ButSave.Text = Translate("Save")
        ButClose.Text = Translate("Cancel")

        ChkOutPutFixtureOffsetValues.Text = Translate("Write fixture offset data into robot program")
    End Sub

    ''' <summary>
    ''' Re-enables the buttons that open this form. The configuration form is accessed inside Try
    ''' because the call may throw, and any error there is ignored. Clearing the global reference
    ''' drops the application's hold on this instance.
    ''' </summary>
    Private Sub frmFixtureOffsetDatabase_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        GlobalVariables.oPRIPost.ButDisplayFixtureOffsetDatabase.Enabled = True
        Try
            GlobalVariables.oRobotConfiguration.ButDisplayFixtureOffsetDatabase.Enabled = True
        Catch ex As Exception

        End Try

        GlobalVariables.oFixtureOffsetDatabase = Nothing
    End Sub

    Private Sub frmFixtureOffsetDatabase_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        TabKeyManagement.SendTabKey(e)
    End Sub

    Private Sub frmFixtureOffsetDatabase_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        TabKeyManagement.RemoveBeep(e)
    End Sub

    ''' <summary>
    ''' Order matters. The opener buttons are disabled first. Column captions are set before
    ''' LoadDatabaseAndSettings rebuilds the rows. The origin index and type are captured last,
    ''' after loading, for comparison on Save.
    ''' </summary>
    Private Sub frmFixtureOffsetDatabase_Load(sender As Object, e As EventArgs) Handles Me.Load

        If (GlobalVariables.oPRIPost.IsDisposed = False) Then
            GlobalVariables.oPRIPost.ButDisplayFixtureOffsetDatabase.Enabled = False
        End If
        Try
            If (GlobalVariables.oRobotConfiguration.IsDisposed = False) Then
                GlobalVariables.oRobotConfiguration.ButDisplayFixtureOffsetDatabase.Enabled = False
            End If
        Catch ex As Exception

        End Try

        ' Per-cell ForeColor takes effect only when UseItemStyleForSubItems is False. The rows
        ' rebuilt by LoadDatabaseAndSettings set this again themselves.
        For Each tmpItem As System.Windows.Forms.ListViewItem In ListFixtureOffset.Items
            tmpItem.UseItemStyleForSubItems = False
        Next

        TranslateMe()

        ' Only R4AndOtherCombination shows four rotation columns. OnlyR4 and every other
        ' convention hide R4 by giving it zero width.
        If (GlobalVariables.Robot.BaseDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.OnlyR4) Then
            ColR1.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(RobotSimulationLibrary.Enumerators.Rotations.R1)
            ColR2.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(RobotSimulationLibrary.Enumerators.Rotations.R2)
            ColR3.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(RobotSimulationLibrary.Enumerators.Rotations.R3)
            ColR4.Text = Translate("Not used")
            ColR4.Width = 0
        ElseIf (GlobalVariables.Robot.BaseDataConventionType = RobotSimulationLibrary.Enumerators.RotaryConventionType.R4AndOtherCombination) Then
            ColR1.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(RobotSimulationLibrary.Enumerators.Rotations.R1)
            ColR2.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(RobotSimulationLibrary.Enumerators.Rotations.R2)
            ColR3.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(RobotSimulationLibrary.Enumerators.Rotations.R3)
            ColR4.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(RobotSimulationLibrary.Enumerators.Rotations.R4)
        Else
            ColR1.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(RobotSimulationLibrary.Enumerators.Rotations.R1)
            ColR2.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(RobotSimulationLibrary.Enumerators.Rotations.R2)
            ColR3.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(RobotSimulationLibrary.Enumerators.Rotations.R3)
            ColR4.Text = Translate("Not used")
            ColR4.Width = 0
        End If

        LoadDatabaseAndSettings()


        ' In single mode, the post form's origin index is used directly as the row index to
        ' preselect.
        If GlobalVariables.oPRIProject.FixtureOffsets.Type = Enums.FixtureOffsetType.SingleFixtureOffset Then
            ListFixtureOffset.Items(GlobalVariables.oPRIPost.CboOrigin.SelectedIndex).Selected = True
        End If

        ' The output checkbox is enabled only when the post-processor adds fixture offset
        ' definitions and its definition text is not blank.
        If GlobalVariables.Robot.PostProcessor.AddFixtureOffsetDefinitions Then
            If GlobalVariables.Robot.PostProcessor.FixtureOffsetDefinition.Trim = "" Then
                ChkOutPutFixtureOffsetValues.Enabled = False
            Else
                ChkOutPutFixtureOffsetValues.Enabled = True
            End If

        Else
            ChkOutPutFixtureOffsetValues.Enabled = False
        End If

        CurrentSelectedWorkplaneIndex = GlobalVariables.oPRIPost.CboOrigin.SelectedIndex
        CurrentDatabaseType = GlobalVariables.oPRIProject.FixtureOffsets.Type

    End Sub

#End Region

#Region "Load/Save Settings and Database"

    ''' <summary>
    ''' EnableFixtureOffsetDefinitions runs before the Select. When enabled, it checks the fixture
    ''' offset radio, which the Select may then override. When disabled, it sets the project type to
    ''' PowerMILLWorkplane before the Select reads it. Rows are built first with ten cells each
    ''' (number plus nine blanks) and then filled from the project. Project offsets are numbered
    ''' from 1 and list rows from 0, hence i - 1; for example, with three offsets the rows read "1",
    ''' "2", "3".
    ''' </summary>
    Private Sub LoadDatabaseAndSettings()
        EnableFixtureOffsetDefinitions(GlobalVariables.Robot.PostProcessor.AddFixtureOffsetDefinitions)

        Select Case GlobalVariables.oPRIProject.FixtureOffsets.Type
            Case Enums.FixtureOffsetType.PowerMILLWorkplane
                RadPowerMILLWorkplane.Checked = True
            Case Enums.FixtureOffsetType.SingleFixtureOffset
                RadFixtureOffset.Checked = True
                RadSimpleSelection.Checked = True
            Case Enums.FixtureOffsetType.MultipleFixtureOffset
                RadFixtureOffset.Checked = True
                RadMultipleSelection.Checked = True
        End Select

        ListFixtureOffset.Items.Clear()
        For i As Integer = 1 To GlobalVariables.oAppConfig.NumberOfFixtureOffsetsInDatabase
            Dim oListViewItem As New ListViewItem(i.ToString)
            oListViewItem.UseItemStyleForSubItems = False
            oListViewItem.SubItems.Add("")
            oListViewItem.SubItems.Add("")
            oListViewItem.SubItems.Add("")
            oListViewItem.SubItems.Add("")
            oListViewItem.SubItems.Add("")
            oListViewItem.SubItems.Add("")
            oListViewItem.SubItems.Add("")
            oListViewItem.SubItems.Add("")
            oListViewItem.SubItems.Add("")
            ListFixtureOffset.Items.Add(oListViewItem)
        Next

        For i As Integer = 1 To GlobalVariables.oAppConfig.NumberOfFixtureOffsetsInDatabase
            Dim FixtureOffset As FixtureOffsets.FixtureOffset
            FixtureOffset = GlobalVariables.oPRIProject.FixtureOffsets.GetFixtureOffset(i)

            ListFixtureOffset.Items(i - 1).SubItems(1).Text = FixtureOffset.Workplane

            ' Any type other than Automatic loads as Manual.
            If FixtureOffset.Type = Enums.ManualAutoType.Automatic Then
                ListFixtureOffset.Items(i - 1).SubItems(2).Text = Translate("Automatic")
                SetColor(Enums.ManualAutoType.Automatic, ListFixtureOffset.Items(i - 1).Index)
            Else
                ListFixtureOffset.Items(i - 1).SubItems(2).Text = Translate("Manual")
                SetColor(Enums.ManualAutoType.Manual, ListFixtureOffset.Items(i - 1).Index)
            End If

            ListFixtureOffset.Items(i - 1).SubItems(3).Text = FixtureOffset.X.ToString
            ListFixtureOffset.Items(i - 1).SubItems(4).Text = FixtureOffset.Y.ToString
            ListFixtureOffset.Items(i - 1).SubItems(5).Text = FixtureOffset.Z.ToString
            ListFixtureOffset.Items(i - 1).SubItems(6).Text = FixtureOffset.R1.ToString
            ListFixtureOffset.Items(i - 1).SubItems(7).Text = FixtureOffset.R2.ToString
            ListFixtureOffset.Items(i - 1).SubItems(8).Text = FixtureOffset.R3.ToString
            ListFixtureOffset.Items(i - 1).SubItems(9).Text = FixtureOffset.R4.ToString
        Next

        ' Setting Checked here raises CheckedChanged when the value changes, which also updates
        ' the configuration form's checkboxes.
        ChkOutPutFixtureOffsetValues.Checked = GlobalVariables.Robot.Configuration.FixtureOffsetOutput

    End Sub

    ''' <summary>
    ''' When disabled, writes PowerMILLWorkplane into the project at once rather than waiting for
    ''' Save, so this change persists even if the form is cancelled.
    ''' </summary>
    Friend Sub EnableFixtureOffsetDefinitions(ByVal EnableIt As Boolean)

        If EnableIt Then
            RadFixtureOffset.Enabled = True
            RadFixtureOffset.Checked = True
        Else
            RadPowerMILLWorkplane.Checked = True
            RadFixtureOffset.Enabled = False
            GlobalVariables.oPRIProject.FixtureOffsets.Type = Enums.FixtureOffsetType.PowerMILLWorkplane
        End If
    End Sub

    ''' <summary>
    ''' Radio priority is workplane, then simple, then multiple. If the fixture offset radio is
    ''' checked with neither sub-option checked, the project type is left unchanged. The method is
    ''' saved as Manual only when the cell exactly equals the translated Manual text; anything else
    ''' becomes Automatic.
    ''' </summary>
    Private Sub SaveDatabaseAndSettings()

        If RadPowerMILLWorkplane.Checked = True Then
            GlobalVariables.oPRIProject.FixtureOffsets.Type = Enums.FixtureOffsetType.PowerMILLWorkplane
        ElseIf RadSimpleSelection.Checked = True Then
            GlobalVariables.oPRIProject.FixtureOffsets.Type = Enums.FixtureOffsetType.SingleFixtureOffset
        ElseIf RadMultipleSelection.Checked = True Then
            GlobalVariables.oPRIProject.FixtureOffsets.Type = Enums.FixtureOffsetType.MultipleFixtureOffset
        End If

        For i As Integer = 1 To GlobalVariables.oAppConfig.NumberOfFixtureOffsetsInDatabase
            Dim strWorkplane As String
            Dim strType As Enums.ManualAutoType

            strWorkplane = ListFixtureOffset.Items(i - 1).SubItems(1).Text

            strType = Enums.ManualAutoType.Automatic
            If ListFixtureOffset.Items(i - 1).SubItems(2).Text = Translate("Manual") Then
                strType = Enums.ManualAutoType.Manual
            End If

            ' Commas are replaced with dots before parsing with GlobalVariables._nfi, so a value
            ' typed with either decimal mark reaches the parser in the same form.
            Dim dblX As Double = Convert.ToDouble(ListFixtureOffset.Items(i - 1).SubItems(3).Text.Replace(",", "."), GlobalVariables._nfi)
            Dim dblY As Double = Convert.ToDouble(ListFixtureOffset.Items(i - 1).SubItems(4).Text.Replace(",", "."), GlobalVariables._nfi)
            Dim dblZ As Double = Convert.ToDouble(ListFixtureOffset.Items(i - 1).SubItems(5).Text.Replace(",", "."), GlobalVariables._nfi)
            Dim dblR1 As Double = Convert.ToDouble(ListFixtureOffset.Items(i - 1).SubItems(6).Text.Replace(",", "."), GlobalVariables._nfi)
            Dim dblR2 As Double = Convert.ToDouble(ListFixtureOffset.Items(i - 1).SubItems(7).Text.Replace(",", "."), GlobalVariables._nfi)
            Dim dblR3 As Double = Convert.ToDouble(ListFixtureOffset.Items(i - 1).SubItems(8).Text.Replace(",", "."), GlobalVariables._nfi)
            Dim dblR4 As Double = Convert.ToDouble(ListFixtureOffset.Items(i - 1).SubItems(9).Text.Replace(",", "."), GlobalVariables._nfi)

            Dim FixtureOffset As FixtureOffsets.FixtureOffset
            ' Each row is rebuilt as a new FixtureOffset with its 1-based number and stored
            ' through SetFixtureOffset.
            FixtureOffset = New FixtureOffsets.FixtureOffset(i, strWorkplane, strType, dblX, dblY, dblZ, dblR1, dblR2, dblR3, dblR4)
            GlobalVariables.oPRIProject.FixtureOffsets.SetFixtureOffset(FixtureOffset)
        Next
        GlobalVariables.Robot.Configuration.FixtureOffsetOutput = ChkOutPutFixtureOffsetValues.Checked

    End Sub

#End Region

#Region "OK / Cancel"

    ''' <summary>
    ''' Saves first, then refreshes the post form's origin list, whose contents depend on the saved
    ''' type. If the type is unchanged, the origin index captured at load is restored; otherwise the
    ''' first entry is selected. If restoring throws, the first entry is also used. Close then
    ''' raises FormClosed.
    ''' </summary>
    Private Sub ButSave_Click(sender As Object, e As EventArgs) Handles ButSave.Click
        SaveDatabaseAndSettings()

        GlobalVariables.oPRIPost.RefreshOutputWorkplaneList()

        Try
            If (CurrentDatabaseType = GlobalVariables.oPRIProject.FixtureOffsets.Type) Then
                GlobalVariables.oPRIPost.CboOrigin.SelectedIndex = CurrentSelectedWorkplaneIndex
            Else
                If GlobalVariables.oPRIPost.CboOrigin.Items.Count > 0 Then
                    GlobalVariables.oPRIPost.CboOrigin.SelectedIndex = 0
                End If
            End If
        Catch ex As Exception
            GlobalVariables.oPRIPost.CboOrigin.SelectedIndex = 0
        End Try

        Me.Close()
    End Sub

    ''' <summary>
    ''' Discards the list edits. Workplane activations, type changes made by
    ''' EnableFixtureOffsetDefinitions and checkbox mirroring have already taken effect before this
    ''' point.
    ''' </summary>
    Private Sub ButClose_Click(sender As Object, e As EventArgs) Handles ButClose.Click
        Me.Close()
    End Sub
#End Region

    ''' <summary>
    ''' Handles both top-level radios, enabling only the group that matches the checked option.
    ''' </summary>
    Private Sub RadDirectSelection_CheckedChanged(sender As Object, e As EventArgs) Handles RadPowerMILLWorkplane.CheckedChanged, RadFixtureOffset.CheckedChanged
        If RadPowerMILLWorkplane.Checked = True Then
            GrpFixtureOffsetDatabase.Enabled = False
            GrpPowerMILLWorkplane.Enabled = True
        Else
            GrpPowerMILLWorkplane.Enabled = False
            GrpFixtureOffsetDatabase.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the workplane calculator in its fixture offset mode.
    ''' </summary>
    Private Sub ButAddFixtureOffsetFromWorkplaneCalculator_Click(sender As Object, e As EventArgs) Handles ButAddFixtureOffsetFromWorkplaneCalculator.Click
        PublicFunctions.DisplayRobotWorkplaneCalculator(frmWorkplaneCalculation.enumType.FixtureOffset)
    End Sub

    ''' <summary>
    ''' Mirrors the checkbox to both output checkboxes on the configuration form when that form
    ''' exists. This also fires when loading sets Checked.
    ''' </summary>
    Private Sub ChkOutPutFixtureOffsetValues_CheckedChanged(sender As Object, e As EventArgs) Handles ChkOutPutFixtureOffsetValues.CheckedChanged
        If GlobalVariables.oRobotConfiguration IsNot Nothing Then
            GlobalVariables.oRobotConfiguration.ChkOutPutFixtureOffsetValues.Checked = ChkOutPutFixtureOffsetValues.Checked
            GlobalVariables.oRobotConfiguration.ChkOutPutFixtureOffsetValues2.Checked = ChkOutPutFixtureOffsetValues.Checked
        End If
    End Sub

    ''' <summary>
    ''' Resets the selected row to no workplane, Automatic and all-zero values. The numbers are
    ''' greyed by SetColor and are not marked red.
    ''' </summary>
    Private Sub ButFixtureOffsetReset_Click(sender As Object, e As EventArgs) Handles ButFixtureOffsetReset.Click
        If ListFixtureOffset.SelectedItems.Count <> 1 Then Exit Sub

        ListFixtureOffset.SelectedItems(0).SubItems(1).Text = ""
        ' no workplane selected
        ListFixtureOffset.SelectedItems(0).SubItems(2).Text = Translate("Automatic")
        SetColor(Enums.ManualAutoType.Automatic, ListFixtureOffset.SelectedItems(0).Index)

        ListFixtureOffset.SelectedItems(0).SubItems(3).Text = "0"
        ListFixtureOffset.SelectedItems(0).SubItems(4).Text = "0"
        ListFixtureOffset.SelectedItems(0).SubItems(5).Text = "0"
        ListFixtureOffset.SelectedItems(0).SubItems(6).Text = "0"
        ListFixtureOffset.SelectedItems(0).SubItems(7).Text = "0"
        ListFixtureOffset.SelectedItems(0).SubItems(8).Text = "0"
        ListFixtureOffset.SelectedItems(0).SubItems(9).Text = "0"

    End Sub

    ''' <summary>
    ''' Hides the text overlay without committing, so clicking elsewhere discards the typed text;
    ''' only Enter commits.
    ''' </summary>
    Private Sub TxtOverlay_LostFocus(sender As Object, e As EventArgs) Handles TxtOverlay.LostFocus
        TxtOverlay.Visible = False
    End Sub
End Class
