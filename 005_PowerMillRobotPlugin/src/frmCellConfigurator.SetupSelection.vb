' Lets the user choose a robot cell setup and shows its data on the form. Entry 0 of the setup
' combo is the robot exactly as the MTD file defines it; every other entry names a setup element
' under /Config/Setups in the shared oSetup XML document. On each selection, LoadGrid first fills
' the axis list, attach points and tool control from the global robot, and then any matching setup
' element overrides those fields one attribute at a time. The New and Edit radio buttons, the
' selected index and the typed name together decide whether Save, Delete and UseByDefault are
' enabled. The XML helpers at the end expect oSetup to be loaded already.
Imports RobotSimulationLibrary
Imports RobotSimulationLibrary.Enumerators
Imports RobotSimulationLibrary.PublicFunctions
Imports System.Xml

Partial Friend Class frmCellConfigurator
    Inherits System.Windows.Forms.Form

#Region "GridExt"

    ''' <summary>
    ''' Rebuilds the axis list from GlobalVariables.Robot and resets the attach point and tool
    ''' control fields. FromMtd picks the machine Min/Max/Priority when True and the user-defined
    ''' ones when False. Sub-items go in the order Address, Min, Max, Priority, Home, so the
    ''' ConstCol indexes used by the selection handler must follow that order, with the item Text as
    ''' column zero.
    ''' </summary>
    Private Sub LoadGrid(ByVal FromMtd As Boolean)

        ' Fill Axis data
        ListAxes.Items.Clear()
        ' Axis indexes start at 1 and are turned into a Joint by GetJointFromIndex, so each row is
        ' keyed by joint rather than by loop position.
        For i As Integer = 1 To GlobalVariables._TotalNumberOfAxis
            Dim CurrentJoint As Joint
            CurrentJoint = GetJointFromIndex(i)
            If GlobalVariables.Robot.Axis(CurrentJoint).Exists Then
                Dim oListViewItem As New ListViewItem
                ' Turned off so that sub-items can carry their own style instead of copying the
                ' row's style.
                oListViewItem.UseItemStyleForSubItems = False
                ' Indexes 1 to 6 are labelled as robot axes and anything higher as external. For
                ' example, i = 7 produces the translated "External" text followed by that joint's
                ' name.
                If i <= 6 Then
                    oListViewItem.Text = Translate("Robot") & " " & CurrentJoint.ToString
                Else
                    oListViewItem.Text = Translate("External") & " " & CurrentJoint.ToString
                End If
                oListViewItem.SubItems.Add(GlobalVariables.Robot.Axis(CurrentJoint).Address)
                If FromMtd Then ' Load Machine Limits
                    oListViewItem.SubItems.Add(GlobalVariables.Robot.Axis(CurrentJoint).Min.ToString)
                    oListViewItem.SubItems.Add(GlobalVariables.Robot.Axis(CurrentJoint).Max.ToString)
                    oListViewItem.SubItems.Add(GetStringFromPriority(GlobalVariables.Robot.Axis(CurrentJoint).Priority))
                Else ' Load User Defined Limits
                    oListViewItem.SubItems.Add(GlobalVariables.Robot.Axis(CurrentJoint).UserDefineMin.ToString)
                    oListViewItem.SubItems.Add(GlobalVariables.Robot.Axis(CurrentJoint).UserDefineMax.ToString)
                    oListViewItem.SubItems.Add(GetStringFromPriority(GlobalVariables.Robot.Axis(CurrentJoint).UserDefinedPriority))
                End If
                oListViewItem.SubItems.Add(GlobalVariables.Robot.Axis(CurrentJoint).Home.ToString)
                ' A row is built for every existing axis but added only if it has an address.
                ' Setups match rows by address, so an axis without one can never be overridden by
                ' a setup.
                If GlobalVariables.Robot.Axis(CurrentJoint).Address <> "" Then
                    ListAxes.Items.Add(oListViewItem)
                End If
            End If
        Next

        ' Fill Machine Tool Attach Point Data
        TxtHeadAttachPointX.Text = GlobalVariables.Robot.MTDFile.Machine.HeadAttachPoint.X.ToString
        TxtHeadAttachPointY.Text = GlobalVariables.Robot.MTDFile.Machine.HeadAttachPoint.Y.ToString
        TxtHeadAttachPointZ.Text = GlobalVariables.Robot.MTDFile.Machine.HeadAttachPoint.Z.ToString
        TxtHeadAttachPointI.Text = GlobalVariables.Robot.MTDFile.Machine.HeadAttachPoint.I.ToString
        TxtHeadAttachPointJ.Text = GlobalVariables.Robot.MTDFile.Machine.HeadAttachPoint.J.ToString
        TxtHeadAttachPointK.Text = GlobalVariables.Robot.MTDFile.Machine.HeadAttachPoint.K.ToString
        TxtHeadAttachPointU.Text = GlobalVariables.Robot.MTDFile.Machine.HeadAttachPoint.U.ToString
        TxtHeadAttachPointV.Text = GlobalVariables.Robot.MTDFile.Machine.HeadAttachPoint.V.ToString
        TxtHeadAttachPointW.Text = GlobalVariables.Robot.MTDFile.Machine.HeadAttachPoint.W.ToString
        ' Unchecking the box disables the head group box through its CheckedChanged handler. The
        ' MTD values stay visible but greyed until a setup supplies a head attach point.
        ChkHeadAttachPoint.Checked = False
        TxtTableAttachPointX.Text = GlobalVariables.Robot.MTDFile.Machine.TableAttachPoint.X.ToString
        TxtTableAttachPointY.Text = GlobalVariables.Robot.MTDFile.Machine.TableAttachPoint.Y.ToString
        TxtTableAttachPointZ.Text = GlobalVariables.Robot.MTDFile.Machine.TableAttachPoint.Z.ToString
        TxtTableAttachPointI.Text = GlobalVariables.Robot.MTDFile.Machine.TableAttachPoint.I.ToString
        TxtTableAttachPointJ.Text = GlobalVariables.Robot.MTDFile.Machine.TableAttachPoint.J.ToString
        TxtTableAttachPointK.Text = GlobalVariables.Robot.MTDFile.Machine.TableAttachPoint.K.ToString
        TxtTableAttachPointU.Text = GlobalVariables.Robot.MTDFile.Machine.TableAttachPoint.U.ToString
        TxtTableAttachPointV.Text = GlobalVariables.Robot.MTDFile.Machine.TableAttachPoint.V.ToString
        TxtTableAttachPointW.Text = GlobalVariables.Robot.MTDFile.Machine.TableAttachPoint.W.ToString
        ' Same reset for the table side. A setup's TABLE_ATTACH_POINT element checks this box
        ' again.
        ChkTableAttachPoint.Checked = False
        ' Fill Tool Control Data
        TxtToolControlI.Text = "0"
        TxtToolControlJ.Text = "0"
        TxtToolControlK.Text = "0"
        TxtToolControlAngle.Text = "0"
        TxtToolControlAUXVAR.Text = "0"
        ' Tool control has no MTD source, so it is zeroed and unchecked until a TOOLCONTROL
        ' element in a setup fills it in.
        ChkToolControl.Checked = False
    End Sub

#End Region

#Region "Form"

    ''' <summary>
    ''' Shared by both radio buttons, so it runs once for the button that becomes unchecked and once
    ''' for the one that becomes checked. In Edit mode, entry 0 (the MTD robot) can be neither
    ''' deleted nor made the default here. In New mode Delete is always off.
    ''' </summary>
    Private Sub RadEdit_CheckedChanged(sender As Object, e As EventArgs) Handles RadNew.CheckedChanged, RadEdit.CheckedChanged

        If RadEdit.Checked = True Then
            ButDelete.Enabled = True
            If CboRobotSetup.SelectedIndex = 0 Then
                ChkUseByDefault.Enabled = False
                ButDelete.Enabled = False
            Else
                ChkUseByDefault.Enabled = True
                ButDelete.Enabled = True
            End If

        Else
            If RadNew.Checked = True Then
                ChkUseByDefault.Enabled = True
                ButDelete.Enabled = False
            End If
        End If
        ' Runs last so that the Save state reflects the radio button just changed.
        UpdateSaveButtonState()
    End Sub

    ''' <summary>
    ''' In Edit mode, Save is allowed for any entry except index 0. In New mode, the name must be
    ''' non-blank after trimming and must not match any combo entry, ignoring case. For example,
    ''' "cell a" is refused when "Cell A" exists. The match does not trim, so "Cell A " with a
    ''' trailing space counts as new. If neither radio button is checked, Save keeps its current
    ''' state.
    ''' </summary>
    Private Sub UpdateSaveButtonState()
        ' Save Button enabling controls
        If RadEdit.Checked Then
            If CboRobotSetup.SelectedIndex = 0 Then
                ButSave.Enabled = False
            Else
                ButSave.Enabled = True
            End If
        ElseIf RadNew.Checked Then
            If TxtRobotName.Text.Trim = "" Then
                ButSave.Enabled = False
            Else
                Dim Found As Boolean = False
                ' A linear search over every combo entry, including entry 0, so the text shown for
                ' the MTD entry is also treated as a taken name.
                For i As Integer = 0 To CboRobotSetup.Items.Count - 1
                    If CboRobotSetup.Items.Item(i).ToString.ToUpper = TxtRobotName.Text.ToUpper Then
                        Found = True
                        Exit For
                    End If
                Next
                If Found Then
                    ButSave.Enabled = False
                Else
                    ButSave.Enabled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Disabled first so that a second click during closing does nothing.
    ''' </summary>
    Private Sub ButClose_Click(sender As Object, e As EventArgs) Handles ButClose.Click
        ButClose.Enabled = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on each setup selection. It sets the button states, reloads the MTD values, and for
    ''' named setups applies the stored overrides. The combo is disabled during the load and enabled
    ''' again at the end.
    ''' </summary>
    Private Sub CboRobotSetup_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboRobotSetup.SelectedIndexChanged
        UpdateSaveButtonState()

        ' Block combo a few seconds
        CboRobotSetup.Enabled = False
        ' Refresh paints the disabled combo right away, because the loading below runs on the UI
        ' thread and no repaint would happen until the handler returns.
        CboRobotSetup.Refresh()

        If CboRobotSetup.SelectedIndex = 0 Then ' Robot From MTD selected
            ButDelete.Enabled = False
            If RadEdit.Checked Then
                ChkUseByDefault.Enabled = False
            Else
                ChkUseByDefault.Enabled = True
            End If
            ' An empty Default attribute means the MTD robot is the default, so UseByDefault is
            ' checked for entry 0 exactly when no named default exists.
            If GetDefaultCellConfiguration() = "" Then
                ChkUseByDefault.Checked = True
            Else
                ChkUseByDefault.Checked = False
            End If
        Else
            If RadEdit.Checked Then
                ButDelete.Enabled = True
            Else
                ButDelete.Enabled = False
            End If
            ChkUseByDefault.Enabled = True
            ' An exact, case-sensitive comparison between the stored default name and the combo
            ' text.
            If GetDefaultCellConfiguration() = CboRobotSetup.Text Then
                ChkUseByDefault.Checked = True
            Else
                ChkUseByDefault.Checked = False
            End If
        End If

        'Load Mtd
        If CboRobotSetup.SelectedIndex = 0 Then
            LoadGrid(True)
        Else
            ' Both branches load machine limits. A named setup therefore starts from the MTD
            ' values, and only non-blank attributes it contains replace them.
            LoadGrid(True)
            Try

                Dim RootNode As System.Xml.XmlNode
                RootNode = oSetup.Xml.DocumentElement.SelectSingleNode("/Config/Setups")
                ' The combo must be re-enabled here, because leaving early skips the final line
                ' that normally does it.
                If RootNode Is Nothing Then CboRobotSetup.Enabled = True : Exit Sub 'No setups section found
                If RootNode.HasChildNodes Then
                    For Each oConNode As System.Xml.XmlNode In RootNode.ChildNodes
                        ' Setup names match exactly. A child without a Name attribute throws into
                        ' the outer catch, which shows the error and stops scanning the remaining
                        ' setups.
                        If oConNode.Attributes("Name").InnerText = CboRobotSetup.Text Then
                            ' Setup found
                            For Each oSetupNode As System.Xml.XmlNode In oConNode.ChildNodes
                                ' Load all axis available
                                If oSetupNode.Name.ToUpper = "AXIS" Then
                                    Dim sAddress As String
                                    sAddress = ""
                                    Try
                                        ' If ADDRESS is missing, this throws into the axis-level
                                        ' catch and the whole element is skipped without a
                                        ' message.
                                        sAddress = oSetupNode.Attributes("ADDRESS").InnerText
                                        Dim Item As System.Windows.Forms.ListViewItem = Nothing
                                        For Each oLVI As System.Windows.Forms.ListViewItem In ListAxes.Items
                                            ' Setup axes are matched to grid rows by address,
                                            ' which is the address column. If no row has this address, Item
                                            ' stays Nothing and the first write throws into the
                                            ' catch below, so that axis is silently ignored.
                                            If oLVI.SubItems(ConstColAddress).Text = sAddress Then
                                                Item = oLVI
                                                Exit For
                                            End If
                                        Next

                                        ' Homes
                                        Dim sHome As String
                                        Try
                                            ' Each attribute has its own Try, so a missing HOME
                                            ' does not stop MIN, MAX or PRIORITY from being
                                            ' applied. Blank values keep the MTD text already in
                                            ' the row.
                                            sHome = oSetupNode.Attributes("HOME").InnerText
                                            If sHome.Trim <> "" Then
                                                Item.SubItems(ConstColHome).Text = sHome
                                            End If
                                        Catch ex As Exception
                                        End Try

                                        ' Min
                                        Dim sMin As String
                                        Try
                                            ' If MIN is missing or blank, the machine minimum
                                            ' stays in the row.
                                            sMin = oSetupNode.Attributes("MIN").InnerText
                                            If sMin.Trim <> "" Then
                                                Item.SubItems(ConstColMin).Text = sMin
                                            End If
                                        Catch ex As Exception
                                        End Try

                                        ' Max
                                        Dim sMax As String
                                        Try
                                            ' If MAX is missing or blank, the machine maximum
                                            ' stays in the row.
                                            sMax = oSetupNode.Attributes("MAX").InnerText
                                            If sMax.Trim <> "" Then
                                                Item.SubItems(ConstColMax).Text = sMax
                                            End If
                                        Catch ex As Exception
                                        End Try

                                        ' Priority
                                        Dim sPriority As String
                                        Try
                                            ' The stored text goes straight into the column
                                            ' without passing through GetStringFromPriority. The
                                            ' row shows exactly what the XML holds.
                                            sPriority = oSetupNode.Attributes("PRIORITY").InnerText
                                            If sPriority.Trim <> "" Then
                                                Item.SubItems(ConstColPriority).Text = sPriority
                                            End If
                                        Catch ex As Exception
                                        End Try

                                    Catch ex As Exception

                                    End Try
                                End If

                                ' Get TableAttachPoint
                                If oSetupNode.Name.ToUpper = "TABLE_ATTACH_POINT" Then
                                    ' X, Y and Z are required. If any one is missing, the outer
                                    ' catch unchecks the box, and the coordinates read before the
                                    ' failure remain in their text boxes. I, J and K fall back to
                                    ' 0, 0, 1 as a group, and U, V and W fall back to 1, 0, 0.
                                    Try
                                        TxtTableAttachPointX.Text = oSetupNode.Attributes("X").InnerText
                                        TxtTableAttachPointY.Text = oSetupNode.Attributes("Y").InnerText
                                        TxtTableAttachPointZ.Text = oSetupNode.Attributes("Z").InnerText
                                        Try
                                            TxtTableAttachPointI.Text = oSetupNode.Attributes("I").InnerText
                                            TxtTableAttachPointJ.Text = oSetupNode.Attributes("J").InnerText
                                            TxtTableAttachPointK.Text = oSetupNode.Attributes("K").InnerText
                                        Catch ex As Exception
                                            TxtTableAttachPointI.Text = "0"
                                            TxtTableAttachPointJ.Text = "0"
                                            TxtTableAttachPointK.Text = "1"
                                        End Try
                                        ' Checking the box enables the table group box through
                                        ' ChkTableAttachPoint_CheckedChanged.
                                        ChkTableAttachPoint.Checked = True
                                        Try
                                            TxtTableAttachPointU.Text = oSetupNode.Attributes("U").InnerText
                                            TxtTableAttachPointV.Text = oSetupNode.Attributes("V").InnerText
                                            TxtTableAttachPointW.Text = oSetupNode.Attributes("W").InnerText
                                        Catch
                                            TxtTableAttachPointU.Text = "1"
                                            TxtTableAttachPointV.Text = "0"
                                            TxtTableAttachPointW.Text = "0"
                                        End Try
                                    Catch ex As Exception
                                        ChkTableAttachPoint.Checked = False
                                    End Try
                                End If

                                ' Get HeadAttachPoint
                                If oSetupNode.Name.ToUpper = "HEAD_ATTACH_POINT" Then
                                    ' Unlike the table point, I, J and K are required here. A
                                    ' missing one unchecks the head box, and the head fields have
                                    ' no 0, 0, 1 fallback.
                                    Try
                                        TxtHeadAttachPointX.Text = oSetupNode.Attributes("X").InnerText
                                        TxtHeadAttachPointY.Text = oSetupNode.Attributes("Y").InnerText
                                        TxtHeadAttachPointZ.Text = oSetupNode.Attributes("Z").InnerText
                                        TxtHeadAttachPointI.Text = oSetupNode.Attributes("I").InnerText
                                        TxtHeadAttachPointJ.Text = oSetupNode.Attributes("J").InnerText
                                        TxtHeadAttachPointK.Text = oSetupNode.Attributes("K").InnerText
                                        ' Checked only after all six required values are read, so
                                        ' a partial read leaves the box unchecked.
                                        ChkHeadAttachPoint.Checked = True
                                        Try
                                            TxtHeadAttachPointU.Text = oSetupNode.Attributes("U").InnerText
                                            TxtHeadAttachPointV.Text = oSetupNode.Attributes("V").InnerText
                                            TxtHeadAttachPointW.Text = oSetupNode.Attributes("W").InnerText
                                        Catch
                                            TxtHeadAttachPointU.Text = "1"
                                            TxtHeadAttachPointV.Text = "0"
                                            TxtHeadAttachPointW.Text = "0"
                                        End Try
                                    Catch ex As Exception
                                        ChkHeadAttachPoint.Checked = False
                                    End Try
                                End If

                                ' Tool Control
                                If oSetupNode.Name.ToUpper = "TOOLCONTROL" Then
                                    Try

                                        ' Type picks the workplane mode, and any unknown value
                                        ' falls back to free. A missing Type attribute throws, so
                                        ' ChkToolControl is unchecked and none of the fields below
                                        ' are read.
                                        Select Case oSetupNode.Attributes("Type").InnerText.ToUpper(GlobalVariables._InvariantCulture)
                                            Case "FREE"
                                                SetToolWorkplaneFree()
                                            Case "GIVEN"
                                                SetToolWorkplaneGiven()
                                            Case "VECTOR"
                                                SetToolWorkplaneVector()
                                            Case "FIXED"
                                                SetToolWorkplaneFixed()
                                            Case "FOLLOW"
                                                SetToolWorkplaneFollow()
                                            Case Else
                                                SetToolWorkplaneFree()
                                        End Select

                                        ' Index 0 is machine-tool space and index 1 is toolpath
                                        ' space. Unknown values use toolpath space, but a missing
                                        ' Space attribute aborts the whole element.
                                        Select Case oSetupNode.Attributes("Space").InnerText.ToUpper(GlobalVariables._InvariantCulture)
                                            Case "MACHINETOOL"
                                                CboToolpathMachineSpace.SelectedIndex = 0
                                            Case "TOOLPATH"
                                                CboToolpathMachineSpace.SelectedIndex = 1
                                            Case Else
                                                CboToolpathMachineSpace.SelectedIndex = 1
                                        End Select

                                        ' I, J, K and Angle are required. AuxVar alone is optional
                                        ' and defaults to "0".
                                        TxtToolControlI.Text = oSetupNode.Attributes("I").InnerText
                                        TxtToolControlJ.Text = oSetupNode.Attributes("J").InnerText
                                        TxtToolControlK.Text = oSetupNode.Attributes("K").InnerText
                                        TxtToolControlAngle.Text = oSetupNode.Attributes("Angle").InnerText
                                        Try
                                            TxtToolControlAUXVAR.Text = oSetupNode.Attributes("AuxVar").InnerText
                                        Catch ex As Exception
                                            TxtToolControlAUXVAR.Text = "0"
                                        End Try
                                        ' Set only after the required attributes are read, so
                                        ' ChkToolControl means a complete tool control was loaded.
                                        ChkToolControl.Checked = True
                                        Try
                                            ' The comparison is exact and case-sensitive. Only
                                            ' "True" checks the box, so "true" or a missing
                                            ' attribute leaves it unchecked.
                                            If oSetupNode.Attributes("AutomaticWristLimits").InnerText = "True" Then
                                                ChkWristSingularityAvoidance.Checked = True
                                            Else
                                                ChkWristSingularityAvoidance.Checked = False
                                            End If
                                        Catch ex As Exception
                                            ChkWristSingularityAvoidance.Checked = False
                                        End Try

                                        Try
                                            ' Same rule as above: only the exact text "True" turns
                                            ' singularity avoidance on.
                                            If oSetupNode.Attributes("AutomaticSingularityAvoidance").InnerText = "True" Then
                                                ChkAutomaticSingularityAvoidance.Checked = True
                                            Else
                                                ChkAutomaticSingularityAvoidance.Checked = False
                                            End If
                                        Catch ex As Exception
                                            ChkAutomaticSingularityAvoidance.Checked = False
                                        End Try

                                    Catch ex As Exception
                                        ChkToolControl.Checked = False
                                    End Try
                                End If

                                'Tool Axis
                                If oSetupNode.Name.ToUpper = "TOOLAXISCONTROL" Then
                                    Try
                                        ' NONE maps to a free tool axis, DIRECTION to a vector and
                                        ' PLANE to a plane. Unknown types fall back to free.
                                        Select Case oSetupNode.Attributes("Type").InnerText.ToUpper(GlobalVariables._InvariantCulture)
                                            Case "NONE"
                                                SetToolAxisFree()
                                            Case "DIRECTION"
                                                SetToolAxisVector()
                                            Case "PLANE"
                                                SetToolAxisPlane()
                                            Case Else
                                                SetToolAxisFree()
                                        End Select

                                        ' XY, YZ and ZX only pick a radio button and leave the I,
                                        ' J, K boxes as they were. Any other value selects Other
                                        ' and reads I, J and K, and a missing one throws into the
                                        ' catch below.
                                        Select Case oSetupNode.Attributes("Plane").InnerText.ToUpper(GlobalVariables._InvariantCulture)
                                            Case "XY"
                                                RadXY.Checked = True
                                            Case "YZ"
                                                RadYZ.Checked = True
                                            Case "ZX"
                                                RadZX.Checked = True
                                            Case Else
                                                RadOther.Checked = True
                                                TxtToolAxisAxisI.Text = oSetupNode.Attributes("I").InnerText
                                                TxtToolAxisAxisJ.Text = oSetupNode.Attributes("J").InnerText
                                                TxtToolAxisAxisK.Text = oSetupNode.Attributes("K").InnerText
                                        End Select

                                    Catch ex As Exception
                                        ' Any failure while reading this element, including a
                                        ' missing Plane attribute after Type was applied, resets
                                        ' the tool axis to free.
                                        SetToolAxisFree()
                                    End Try
                                End If

                            Next
                            ' Stops after the first setup with the matching name, so a duplicate
                            ' name further on is never applied.
                            Exit For
                        End If
                    Next
                End If

            Catch ex As Exception
                ' Reached only for errors outside the per-element catches, such as a setup without
                ' a Name attribute. Execution then continues and re-enables the combo.
                MessageBox.Show("Error in Robot Setups: " & ex.Message, "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try
        End If

        ' Uncked combobox
        CboRobotSetup.Enabled = True

    End Sub

    ''' <summary>
    ''' The group box is enabled exactly when the box is checked, which is how the loaders above
    ''' show whether a setup overrides the head point.
    ''' </summary>
    Private Sub ChkHeadAttachPoint_CheckedChanged(sender As Object, e As EventArgs) Handles ChkHeadAttachPoint.CheckedChanged
        ' enable disable grid
        BoxHeadAttachPoint.Enabled = ChkHeadAttachPoint.Checked
    End Sub

    ''' <summary>
    ''' Same link for the table point. LoadGrid unchecks it and a TABLE_ATTACH_POINT element checks
    ''' it.
    ''' </summary>
    Private Sub ChkTableAttachPoint_CheckedChanged(sender As Object, e As EventArgs) Handles ChkTableAttachPoint.CheckedChanged
        ' enable disable grid
        BoxTableAttachPoint.Enabled = ChkTableAttachPoint.Checked
    End Sub

    Private Sub TxtHeadAttachPointUVW_EnabledChanged(sender As Object, e As EventArgs) Handles TxtHeadAttachPointU.EnabledChanged, TxtHeadAttachPointW.EnabledChanged, TxtHeadAttachPointV.EnabledChanged
        ' sender is converted to TextBoxEx. This holds because the handler is wired only to the U,
        ' V and W text boxes.
        Dim _UVW As TextBoxEx = sender
        ' The background shows whether the box can be edited: white when enabled and WhiteSmoke
        ' when disabled.
        If _UVW.Enabled Then
            _UVW.BackColor = Color.White
        Else
            _UVW.BackColor = Color.WhiteSmoke
        End If
    End Sub

    Private Sub TxtTableAttachPointUVW_EnabledChanged(sender As Object, e As EventArgs) Handles TxtTableAttachPointU.EnabledChanged, TxtTableAttachPointW.EnabledChanged, TxtTableAttachPointV.EnabledChanged
        ' Same background rule for the table's U, V and W boxes.
        Dim _UVW As TextBoxEx = sender
        If _UVW.Enabled Then
            _UVW.BackColor = Color.White
        Else
            _UVW.BackColor = Color.WhiteSmoke
        End If
    End Sub

#End Region

#Region "XML"

    ''' <summary>
    ''' Returns the first setup element under /Config/Setups whose Name matches exactly, or Nothing
    ''' if none does. A missing Setups section throws to the caller instead of showing a message as
    ''' GetSetupNode does.
    ''' </summary>
    Private Function GetMainSetupNode(ByVal Name As String) As System.Xml.XmlNode
        ' Function to retrieve XmlNode from xml for some setup
        ' xml should be previously loaded
        Dim RootNode As System.Xml.XmlNode
        RootNode = oSetup.Xml.DocumentElement.SelectSingleNode("/Config/Setups")
        ' A missing Setups section is reported as an exception so callers cannot mistake it for a
        ' setup that simply does not exist.
        If RootNode Is Nothing Then Throw New Exception("GetMainSetupNode -> Setup not found: /Config/Setups")
        If RootNode.HasChildNodes Then
            For Each oConNode As System.Xml.XmlNode In RootNode.ChildNodes
                If oConNode.Attributes("Name").InnerText = Name Then
                    Return oConNode
                End If
            Next
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Finds a child element of a named setup. Type is compared with the upper-cased element name,
    ''' so callers must pass it in upper case; "Axis" would never match. For "AXIS" the child's
    ''' ADDRESS must also equal Address. Any other type returns the first child of that name.
    ''' </summary>
    Private Function GetSetupNode(ByVal Name As String, ByVal Type As String, Optional ByVal Address As String = "") As System.Xml.XmlNode
        ' Function to retrieve XmlNode from xml for some setup
        ' xml should be previously loaded
        Try
            Dim RootNode As System.Xml.XmlNode
            RootNode = oSetup.Xml.DocumentElement.SelectSingleNode("/Config/Setups")
            If RootNode Is Nothing Then Throw New Exception("GetSetupNode -> Setup not found: /Config/Setups")
            If RootNode.HasChildNodes Then
                For Each oConNode As System.Xml.XmlNode In RootNode.ChildNodes
                    ' Unlike the selection handler, this keeps scanning later setups with the same
                    ' name until a matching child is found.
                    If oConNode.Attributes("Name").InnerText = Name Then
                        For Each oSupNode As System.Xml.XmlNode In oConNode.ChildNodes
                            If oSupNode.Name.ToUpper = Type Then
                                Select Case oSupNode.Name.ToUpper
                                    Case "AXIS"
                                        ' If an AXIS child has no ADDRESS attribute, this throws
                                        ' into the catch, the error message is shown and Nothing
                                        ' is returned.
                                        If oSupNode.Attributes("ADDRESS").InnerText = Address Then
                                            Return oSupNode
                                        End If
                                    Case Else
                                        Return oSupNode
                                End Select
                            End If
                        Next
                    End If
                Next
            End If
        Catch ex As Exception
            ' Errors are shown to the user and swallowed here, so callers see only Nothing and
            ' cannot tell an error from a node that was not found.
            MessageBox.Show("GetSetupNode -> Error in Robot Setups " & ex.Message, "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Also reached when the setup or child is absent.
        Return Nothing
    End Function

    ''' <summary>
    ''' The name of the setup used by default (Setups/@Default), "" for the robot as in the MTD file.
    ''' </summary>
    Private Function GetDefaultCellConfiguration() As String
        ' The selection handler compares this value with "" and with the combo text, so its exact
        ' text decides whether UseByDefault is checked.
        Return oSetup.ReadAttribute("Setups", "Default")
    End Function

    ''' <summary>
    ''' Stores sName as the Default attribute of /Config/Setups and writes the XML at once. Passing
    ''' "" makes the MTD robot the default. If the Setups section is missing, RootNode is Nothing
    ''' and the Append call throws to the caller.
    ''' </summary>
    Private Sub SetDefaultRobotCellName(ByVal sName As String)
        Dim RootNode As System.Xml.XmlNode
        RootNode = oSetup.Xml.DocumentElement.SelectSingleNode("/Config/Setups")
        Dim xdAttDefault As XmlAttribute
        xdAttDefault = oSetup.Xml.CreateAttribute("Default")
        xdAttDefault.Value = sName
        ' Appending an attribute whose name already exists replaces the old one, so the element
        ' never holds two Default attributes.
        RootNode.Attributes.Append(xdAttDefault)
        ' Save Xml
        oSetup.Save()
    End Sub


#End Region

End Class
