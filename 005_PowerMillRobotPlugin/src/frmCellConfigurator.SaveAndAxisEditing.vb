' Implements the save, delete and axis-editing side of the cell configurator form: a robot setup
' is written into the XML held by oSetup, or removed from it, and then saved to disk.
' ButSave_Click builds or updates one Setup element from the form's checkboxes, text boxes and the
' ListAxes grid. The two load buttons fill that grid and the tool controls from the live robot and
' oRemote, marking changed cells red. Double-clicking a grid cell opens TxtOverlay or CboOverlay
' over it, remembering the column in selCol for the commit routines. The SetToolAxis* and
' SetToolWorkplane* helpers store the constraint that the save later writes.
Imports System.Xml
Imports RobotSimulationLibrary
Partial Friend Class frmCellConfigurator
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the whole form state into the chosen setup in oSetup.Xml. It then applies the
    ''' default-cell choice and saves once at the end. Sections run in a fixed order: setup
    ''' creation, head attach point, table attach point, tool control, then axes. Each optional
    ''' section is created or updated when its checkbox is ticked and removed when it is not.
    ''' </summary>
    Private Sub ButSave_Click(sender As Object, e As EventArgs) Handles ButSave.Click
        Call ValidateAllEvaluatedFields(Me)

        Dim sSaveConfigName As String = ""

        ' For a new setup the name comes from TxtRobotName; otherwise it comes from the combo.
        ' Every GetSetupNode and GetMainSetupNode call below uses this one name.
        If RadNew.Checked = True Then
            sSaveConfigName = TxtRobotName.Text
        Else
            sSaveConfigName = CboRobotSetup.Text
            ' Only overwriting an existing setup asks for confirmation, with Yes as the default
            ' button. A new setup is saved without asking.
            If MessageBox.Show(Translate("This action will modify the configuration") & " " & sSaveConfigName & vbCrLf & vbCrLf & Translate("Would you like to continue?"), "PowerMill Robot", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.Yes Then
                Exit Sub
            End If
        End If

        ' The new Setup element and its Name attribute are added before any section is written, so
        ' the later lookups by sSaveConfigName run after the setup exists in the document.
        If RadNew.Checked = True Then
            Dim oConfigSetups As XmlNode
            oConfigSetups = oSetup.Xml.DocumentElement.SelectSingleNode("/Config/Setups")
            'Check for new Setup node
            If oConfigSetups Is Nothing Then
                Dim oSetupsNode As XmlNode = oSetup.Xml.CreateElement("Setups")
                oConfigSetups = oSetup.Xml.DocumentElement.SelectSingleNode("/Config").AppendChild(oSetupsNode)
            End If

            Dim oNewNode As XmlNode
            oNewNode = oSetup.Xml.CreateElement("Setup")
            ' AppendChild returns the node now in the tree, so oNewNode refers to the attached
            ' element that gets the Name attribute.
            oNewNode = oConfigSetups.AppendChild(oNewNode)
            Dim oAttribName As XmlAttribute = oSetup.Xml.CreateAttribute("Name")
            oAttribName.Value = TxtRobotName.Text
            oNewNode.Attributes.Append(oAttribName)
        End If

        ' Ticked: find the head attach point node, or append a new head_attach_point element to
        ' the setup, and then set its nine attributes. Unticked: the node is removed.
        If ChkHeadAttachPoint.Checked = True Then

            Dim oHeadAttachPoint As XmlNode
            oHeadAttachPoint = GetSetupNode(sSaveConfigName, "HEAD_ATTACH_POINT", "")

            'Add if not present
            If oHeadAttachPoint Is Nothing Then
                Dim oMainSetupNode As XmlNode = GetMainSetupNode(sSaveConfigName)

                Dim oNewNode As XmlNode
                oNewNode = oSetup.Xml.CreateElement("head_attach_point")
                oHeadAttachPoint = oMainSetupNode.AppendChild(oNewNode)
            End If

            ' XmlAttributeCollection.Append replaces an attribute of the same name, so saving an
            ' existing setup again overwrites X instead of adding a second one. Decimal commas
            ' become points, so "12,5" is stored as "12.5".
            Dim oHeadAttachPointX As XmlAttribute = oSetup.Xml.CreateAttribute("X")
            oHeadAttachPointX.Value = TxtHeadAttachPointX.Text.Replace(",", ".")
            oHeadAttachPoint.Attributes.Append(oHeadAttachPointX)

            Dim oHeadAttachPointY As XmlAttribute = oSetup.Xml.CreateAttribute("Y")
            oHeadAttachPointY.Value = TxtHeadAttachPointY.Text.Replace(",", ".")
            oHeadAttachPoint.Attributes.Append(oHeadAttachPointY)

            Dim oHeadAttachPointZ As XmlAttribute = oSetup.Xml.CreateAttribute("Z")
            oHeadAttachPointZ.Value = TxtHeadAttachPointZ.Text.Replace(",", ".")
            oHeadAttachPoint.Attributes.Append(oHeadAttachPointZ)

            Dim oHeadAttachPointI As XmlAttribute = oSetup.Xml.CreateAttribute("I")
            oHeadAttachPointI.Value = TxtHeadAttachPointI.Text.Replace(",", ".")
            oHeadAttachPoint.Attributes.Append(oHeadAttachPointI)

            Dim oHeadAttachPointJ As XmlAttribute = oSetup.Xml.CreateAttribute("J")
            oHeadAttachPointJ.Value = TxtHeadAttachPointJ.Text.Replace(",", ".")
            oHeadAttachPoint.Attributes.Append(oHeadAttachPointJ)

            Dim oHeadAttachPointK As XmlAttribute = oSetup.Xml.CreateAttribute("K")
            oHeadAttachPointK.Value = TxtHeadAttachPointK.Text.Replace(",", ".")
            oHeadAttachPoint.Attributes.Append(oHeadAttachPointK)

            Dim oHeadAttachPointU As XmlAttribute = oSetup.Xml.CreateAttribute("U")
            oHeadAttachPointU.Value = TxtHeadAttachPointU.Text.Replace(",", ".")
            oHeadAttachPoint.Attributes.Append(oHeadAttachPointU)

            Dim oHeadAttachPointV As XmlAttribute = oSetup.Xml.CreateAttribute("V")
            oHeadAttachPointV.Value = TxtHeadAttachPointV.Text.Replace(",", ".")
            oHeadAttachPoint.Attributes.Append(oHeadAttachPointV)

            Dim oHeadAttachPointW As XmlAttribute = oSetup.Xml.CreateAttribute("W")
            oHeadAttachPointW.Value = TxtHeadAttachPointW.Text.Replace(",", ".")
            oHeadAttachPoint.Attributes.Append(oHeadAttachPointW)

        Else
            ' With the box unticked, an existing node is detached through its parent, and nothing
            ' happens when there is none, so unticking leaves no attach point in the saved setup.
            Dim oHeadAttachPoint As XmlNode
            oHeadAttachPoint = GetSetupNode(sSaveConfigName, "HEAD_ATTACH_POINT", "")
            If oHeadAttachPoint IsNot Nothing Then
                Dim oParent As XmlNode = oHeadAttachPoint.ParentNode
                oParent.RemoveChild(oHeadAttachPoint)
            End If
        End If

        ' Same create, update or remove pattern as the head attach point, applied to the
        ' table_attach_point element and the TxtTableAttachPoint* fields.
        If ChkTableAttachPoint.Checked = True Then

            Dim oTableAttachPoint As XmlNode
            oTableAttachPoint = GetSetupNode(sSaveConfigName, "TABLE_ATTACH_POINT", "")

            'Add if not present
            If oTableAttachPoint Is Nothing Then
                Dim oMainSetupNode As XmlNode = GetMainSetupNode(sSaveConfigName)

                Dim oNewNode As XmlNode
                oNewNode = oSetup.Xml.CreateElement("table_attach_point")
                oTableAttachPoint = oMainSetupNode.AppendChild(oNewNode)
            End If

            Dim oTableAttachPointX As XmlAttribute = oSetup.Xml.CreateAttribute("X")
            oTableAttachPointX.Value = TxtTableAttachPointX.Text.Replace(",", ".")
            oTableAttachPoint.Attributes.Append(oTableAttachPointX)

            Dim oTableAttachPointY As XmlAttribute = oSetup.Xml.CreateAttribute("Y")
            oTableAttachPointY.Value = TxtTableAttachPointY.Text.Replace(",", ".")
            oTableAttachPoint.Attributes.Append(oTableAttachPointY)

            Dim oTableAttachPointZ As XmlAttribute = oSetup.Xml.CreateAttribute("Z")
            oTableAttachPointZ.Value = TxtTableAttachPointZ.Text.Replace(",", ".")
            oTableAttachPoint.Attributes.Append(oTableAttachPointZ)

            Dim oTableAttachPointI As XmlAttribute = oSetup.Xml.CreateAttribute("I")
            oTableAttachPointI.Value = TxtTableAttachPointI.Text.Replace(",", ".")
            oTableAttachPoint.Attributes.Append(oTableAttachPointI)

            Dim oTableAttachPointJ As XmlAttribute = oSetup.Xml.CreateAttribute("J")
            oTableAttachPointJ.Value = TxtTableAttachPointJ.Text.Replace(",", ".")
            oTableAttachPoint.Attributes.Append(oTableAttachPointJ)

            Dim oTableAttachPointK As XmlAttribute = oSetup.Xml.CreateAttribute("K")
            oTableAttachPointK.Value = TxtTableAttachPointK.Text.Replace(",", ".")
            oTableAttachPoint.Attributes.Append(oTableAttachPointK)

            Dim oTableAttachPointU As XmlAttribute = oSetup.Xml.CreateAttribute("U")
            oTableAttachPointU.Value = TxtTableAttachPointU.Text.Replace(",", ".")
            oTableAttachPoint.Attributes.Append(oTableAttachPointU)

            Dim oTableAttachPointV As XmlAttribute = oSetup.Xml.CreateAttribute("V")
            oTableAttachPointV.Value = TxtTableAttachPointV.Text.Replace(",", ".")
            oTableAttachPoint.Attributes.Append(oTableAttachPointV)

            Dim oTableAttachPointW As XmlAttribute = oSetup.Xml.CreateAttribute("W")
            oTableAttachPointW.Value = TxtTableAttachPointW.Text.Replace(",", ".")
            oTableAttachPoint.Attributes.Append(oTableAttachPointW)

        Else
            ' Unticked: the table attach point node, if present, is removed from its parent.
            Dim oTableAttachPoint As XmlNode
            oTableAttachPoint = GetSetupNode(sSaveConfigName, "TABLE_ATTACH_POINT", "")
            If oTableAttachPoint IsNot Nothing Then
                Dim oParent As XmlNode = oTableAttachPoint.ParentNode
                oParent.RemoveChild(oTableAttachPoint)
            End If
        End If

        ' One checkbox governs two elements, ToolControl and ToolAxisControl. Both are written
        ' when it is ticked and both are removed when it is not.
        If ChkToolControl.Checked = True Then

            Dim oToolControl As XmlNode
            oToolControl = GetSetupNode(sSaveConfigName, "TOOLCONTROL", "")

            'Add if not present
            If oToolControl Is Nothing Then
                Dim oMainSetupNode As XmlNode = GetMainSetupNode(sSaveConfigName)

                Dim oNewNode As XmlNode
                oNewNode = oSetup.Xml.CreateElement("ToolControl")
                oToolControl = oMainSetupNode.AppendChild(oNewNode)
            End If

            Dim oToolControlType As XmlAttribute = oSetup.Xml.CreateAttribute("Type")

            ' ToolConstraintSelected is set by the SetToolWorkplane* helpers. A constraint outside
            ' these five cases leaves Value empty, and the Type attribute is still appended.
            Select Case ToolConstraintSelected
                Case Enumerators.ToolConstraint.Free
                    oToolControlType.Value = "FREE"
                Case Enumerators.ToolConstraint.Given
                    oToolControlType.Value = "GIVEN"
                Case Enumerators.ToolConstraint.Vector
                    oToolControlType.Value = "VECTOR"
                Case Enumerators.ToolConstraint.Fixed
                    oToolControlType.Value = "FIXED"
                Case Enumerators.ToolConstraint.Follow
                    oToolControlType.Value = "FOLLOW"
            End Select

            oToolControl.Attributes.Append(oToolControlType)

            Dim oToolControlSpace As XmlAttribute = oSetup.Xml.CreateAttribute("Space")
            ' Any space other than MachineTool or Toolpath throws at this point. Head and table
            ' edits made earlier are then already in the in-memory XML, but oSetup.Save has not
            ' run.
            Select Case SpaceConstraintSelected
                Case Enumerators.SpaceConstraint.MachineTool
                    oToolControlSpace.Value = "MachineTool"
                Case Enumerators.SpaceConstraint.Toolpath
                    oToolControlSpace.Value = "Toolpath"
                Case Else
                    Throw New Exception("frmCellConfigurator.ButSave_Click -> " & SpaceConstraintSelected & " isn't supported!")
            End Select

            oToolControl.Attributes.Append(oToolControlSpace)

            ' Vector components, angle and AuxVar are copied as text, with commas turned into
            ' points like the other numeric fields.
            Dim oToolControlI As XmlAttribute = oSetup.Xml.CreateAttribute("I")
            oToolControlI.Value = TxtToolControlI.Text.Replace(",", ".")
            oToolControl.Attributes.Append(oToolControlI)

            Dim oToolControlJ As XmlAttribute = oSetup.Xml.CreateAttribute("J")
            oToolControlJ.Value = TxtToolControlJ.Text.Replace(",", ".")
            oToolControl.Attributes.Append(oToolControlJ)

            Dim oToolControlK As XmlAttribute = oSetup.Xml.CreateAttribute("K")
            oToolControlK.Value = TxtToolControlK.Text.Replace(",", ".")
            oToolControl.Attributes.Append(oToolControlK)

            Dim oToolControlAngle As XmlAttribute = oSetup.Xml.CreateAttribute("Angle")
            oToolControlAngle.Value = TxtToolControlAngle.Text.Replace(",", ".")
            oToolControl.Attributes.Append(oToolControlAngle)

            Dim oToolControlAUXVAR As XmlAttribute = oSetup.Xml.CreateAttribute("AuxVar")
            oToolControlAUXVAR.Value = TxtToolControlAUXVAR.Text.Replace(",", ".")
            oToolControl.Attributes.Append(oToolControlAUXVAR)

            ' The two checkboxes are stored as the literal strings "True" and "False".
            Dim oToolControlWristSingularityAvoidance As XmlAttribute = oSetup.Xml.CreateAttribute("AutomaticWristLimits")
            If ChkWristSingularityAvoidance.Checked Then
                oToolControlWristSingularityAvoidance.Value = "True"
            Else
                oToolControlWristSingularityAvoidance.Value = "False"
            End If
            oToolControl.Attributes.Append(oToolControlWristSingularityAvoidance)

            Dim oToolControlAutomaticSingularityAvoidance As XmlAttribute = oSetup.Xml.CreateAttribute("AutomaticSingularityAvoidance")
            If ChkAutomaticSingularityAvoidance.Checked Then
                oToolControlAutomaticSingularityAvoidance.Value = "True"
            Else
                oToolControlAutomaticSingularityAvoidance.Value = "False"
            End If
            oToolControl.Attributes.Append(oToolControlAutomaticSingularityAvoidance)

            'Tool Axis Control Part
            Dim oToolAxisControl As XmlNode
            ' The tool axis settings live in their own ToolAxisControl element under the setup,
            ' which is created the same way when missing.
            oToolAxisControl = GetSetupNode(sSaveConfigName, "TOOLAXISCONTROL", "")
            'Add if not present
            If oToolAxisControl Is Nothing Then
                Dim oMainSetupNode As XmlNode = GetMainSetupNode(sSaveConfigName)

                Dim oNewNode As XmlNode
                oNewNode = oSetup.Xml.CreateElement("ToolAxisControl")
                oToolAxisControl = oMainSetupNode.AppendChild(oNewNode)
            End If

            Dim oToolAxisControlType As XmlAttribute = oSetup.Xml.CreateAttribute("Type")

            ' ToolAxisConstraintSelected is set only by SetToolAxisFree, SetToolAxisVector and
            ' SetToolAxisPlane, which map to NONE, DIRECTION and PLANE here.
            Select Case ToolAxisConstraintSelected
                Case Enumerators.ToolAxisConstraint.None
                    oToolAxisControlType.Value = "NONE"
                Case Enumerators.ToolAxisConstraint.Direction
                    oToolAxisControlType.Value = "DIRECTION"
                Case Enumerators.ToolAxisConstraint.Plane
                    oToolAxisControlType.Value = "PLANE"
            End Select
            oToolAxisControl.Attributes.Append(oToolAxisControlType)

            Dim oToolAxisControlPlane As XmlAttribute = oSetup.Xml.CreateAttribute("Plane")
            ' The plane is read from the radio buttons. When none of XY, YZ or ZX is checked (for
            ' example RadOther), Plane is written as an empty string.
            If RadXY.Checked = True Then
                oToolAxisControlPlane.Value = "XY"
            ElseIf RadYZ.Checked = True Then
                oToolAxisControlPlane.Value = "YZ"
            ElseIf RadZX.Checked = True Then
                oToolAxisControlPlane.Value = "ZX"
            Else
                oToolAxisControlPlane.Value = ""
            End If
            oToolAxisControl.Attributes.Append(oToolAxisControlPlane)

            Dim oToolAxisControlI As XmlAttribute = oSetup.Xml.CreateAttribute("I")
            oToolAxisControlI.Value = TxtToolAxisAxisI.Text.Replace(",", ".")
            oToolAxisControl.Attributes.Append(oToolAxisControlI)

            Dim oToolAxisControlJ As XmlAttribute = oSetup.Xml.CreateAttribute("J")
            oToolAxisControlJ.Value = TxtToolAxisAxisJ.Text.Replace(",", ".")
            oToolAxisControl.Attributes.Append(oToolAxisControlJ)

            Dim oToolAxisControlK As XmlAttribute = oSetup.Xml.CreateAttribute("K")
            oToolAxisControlK.Value = TxtToolAxisAxisK.Text.Replace(",", ".")
            oToolAxisControl.Attributes.Append(oToolAxisControlK)

        Else
            ' Both tool elements are removed independently, so a setup holding only one of them is
            ' still cleaned up.
            Dim oToolControl As XmlNode
            oToolControl = GetSetupNode(sSaveConfigName, "TOOLCONTROL", "")
            If oToolControl IsNot Nothing Then
                Dim oParent As XmlNode = oToolControl.ParentNode
                oParent.RemoveChild(oToolControl)
            End If
            Dim oToolAxisControl As XmlNode
            oToolAxisControl = GetSetupNode(sSaveConfigName, "TOOLAXISCONTROL", "")
            If oToolAxisControl IsNot Nothing Then
                Dim oParent As XmlNode = oToolAxisControl.ParentNode
                oParent.RemoveChild(oToolAxisControl)
            End If
        End If

        'AXES
        For Each oAxisItem As ListViewItem In ListAxes.Items
            ' Each grid row is written to the Axis node whose address matches the row's address
            ' column. The grid is the only source, and axis nodes for addresses not listed are
            ' left untouched.
            Dim oAxisNode As XmlNode
            ' Axes are keyed by the address in column ConstColAddress.
            oAxisNode = GetSetupNode(sSaveConfigName, "AXIS", oAxisItem.SubItems(ConstColAddress).Text)

            'Add if not present
            If oAxisNode Is Nothing Then
                ' The ADDRESS attribute is set only when the node is created, because an existing
                ' node was found by that same address.
                Dim oMainSetupNode As XmlNode = GetMainSetupNode(sSaveConfigName)

                Dim oNewNode As XmlNode
                oNewNode = oSetup.Xml.CreateElement("Axis")
                oAxisNode = oMainSetupNode.AppendChild(oNewNode)

                Dim oAxisID As XmlAttribute = oSetup.Xml.CreateAttribute("ADDRESS")
                oAxisID.Value = oAxisItem.SubItems(ConstColAddress).Text
                oAxisNode.Attributes.Append(oAxisID)
            End If

            ' MIN, MAX, PRIORITY and HOME overwrite any earlier values through Append's same-name
            ' replacement. PRIORITY is the combo text and also gets the comma replacement.
            Dim oMin As XmlAttribute = oSetup.Xml.CreateAttribute("MIN")
            oMin.Value = oAxisItem.SubItems(ConstColMin).Text.Replace(",", ".")
            oAxisNode.Attributes.Append(oMin)

            Dim oMax As XmlAttribute = oSetup.Xml.CreateAttribute("MAX")
            oMax.Value = oAxisItem.SubItems(ConstColMax).Text.Replace(",", ".")
            oAxisNode.Attributes.Append(oMax)

            Dim oPriority As XmlAttribute = oSetup.Xml.CreateAttribute("PRIORITY")
            oPriority.Value = oAxisItem.SubItems(ConstColPriority).Text.Replace(",", ".")
            oAxisNode.Attributes.Append(oPriority)

            Dim oHome As XmlAttribute = oSetup.Xml.CreateAttribute("HOME")
            oHome.Value = oAxisItem.SubItems(ConstColHome).Text.Replace(",", ".")
            oAxisNode.Attributes.Append(oHome)

        Next


        ' Ticking "use by default" makes this setup the default in both modes. Only an existing
        ' setup that is currently the default gets cleared to "" when the box is unticked.
        If RadNew.Checked = True Then
            If ChkUseByDefault.Checked = True Then
                Call SetDefaultRobotCellName(sSaveConfigName)
            End If
        Else
            If ChkUseByDefault.Checked = True Then
                Call SetDefaultRobotCellName(sSaveConfigName)
            Else
                If GetDefaultCellConfiguration() = sSaveConfigName Then Call SetDefaultRobotCellName("")
            End If
        End If

        ' Every change above exists only in memory until Save. If Save throws, the error is shown,
        ' the list is not reloaded and HasSomethingBeenSaved keeps its previous value.
        Try
            oSetup.Save()
            ' After a new setup is saved, the combo list is rebuilt and the new name is selected,
            ' so further saves go to the existing-setup path.
            If RadNew.Checked = True Then
                LoadRobotSetupList()
                CboRobotSetup.Text = TxtRobotName.Text
            End If
            HasSomethingBeenSaved = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Any edit of the new robot name re-evaluates whether saving is allowed.
    ''' </summary>
    Private Sub TxtRobotName_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtRobotName.TextChanged
        UpdateSaveButtonState()
    End Sub

    ''' <summary>
    ''' Copies the robot's current state into the form without saving: axis limits and priorities
    ''' from Robot.Axis, then constraints and vectors from the oRemote form. Unsupported space, tool
    ''' or axis constraints throw, leaving the fields set so far already changed.
    ''' </summary>
    Private Sub ButLoadCurrentCellConfig_Click(sender As Object, e As EventArgs) Handles ButLoadCurrentCellConfig.Click
        For Each Elem As ListViewItem In ListAxes.Items
            Dim oJointID As Enumerators.Joint
            ' The address text in each row is turned into a joint identifier to index Robot.Axis.
            oJointID = RobotSimulationLibrary.PublicFunctions.GetJointFromAddress(Elem.SubItems(ConstColAddress).Text)

            'Priority
            If Elem.SubItems(ConstColPriority).Text <> GetStringFromPriority(Robot.Axis(oJointID).UserDefinedPriority) Then
                ' Only cells whose text differs are rewritten, and those turn red, the same
                ' marking manual edits get. Priority is compared as the string
                ' GetStringFromPriority returns.
                Elem.SubItems(ConstColPriority).ForeColor = Color.Red
                Elem.SubItems(ConstColPriority).Text = GetStringFromPriority(Robot.Axis(oJointID).UserDefinedPriority)
            End If

            'Min
            If Elem.SubItems(ConstColMin).Text <> Robot.Axis(oJointID).UserDefineMin.ToString Then
                Elem.SubItems(ConstColMin).ForeColor = Color.Red
                ' The limit is shown with Double.ToString in the current culture. Under a
                ' decimal-comma culture 12.5 appears as "12,5", which the save converts back to
                ' "12.5".
                Elem.SubItems(ConstColMin).Text = Robot.Axis(oJointID).UserDefineMin.ToString
            End If

            'Max
            If Elem.SubItems(ConstColMax).Text <> Robot.Axis(oJointID).UserDefineMax.ToString Then
                Elem.SubItems(ConstColMax).ForeColor = Color.Red
                Elem.SubItems(ConstColMax).Text = Robot.Axis(oJointID).UserDefineMax.ToString
            End If
        Next

        ' Index 0 of CboToolpathMachineSpace stands for MachineTool and index 1 for Toolpath.
        Select Case oCurrentSpaceConstraint
            Case Enumerators.SpaceConstraint.MachineTool
                CboToolpathMachineSpace.SelectedIndex = 0
            Case Enumerators.SpaceConstraint.Toolpath
                CboToolpathMachineSpace.SelectedIndex = 1
            Case Else
                Throw New Exception("frmCellConfigurator.ButLoadCurrentCellConfig_Click -> " & oCurrentSpaceConstraint & " constraint isn't supported at the moment...")
        End Select

        ' Each supported tool constraint is routed to its SetToolWorkplane* helper, which also
        ' updates ToolConstraintSelected for the next save.
        Select Case oCurrentToolOrientationVectorConstraint
            Case Enumerators.ToolConstraint.Free
                Call SetToolWorkplaneFree()
            Case Enumerators.ToolConstraint.Follow
                Call SetToolWorkplaneFollow()
            Case Enumerators.ToolConstraint.Vector
                Call SetToolWorkplaneVector()
            Case Enumerators.ToolConstraint.Given
                Call SetToolWorkplaneGiven()
            Case Enumerators.ToolConstraint.Fixed
                Call SetToolWorkplaneFixed()
            Case Enumerators.ToolConstraint.Point
                Throw New Exception("frmCellConfigurator.ButLoadCurrentCellConfig_Click -> " & "POINT constraint isn't supported at the moment...")
            Case Enumerators.ToolConstraint.Away
                Throw New Exception("frmCellConfigurator.ButLoadCurrentCellConfig_Click -> " & "AWAY constraint isn't supported at the moment...")
            Case Enumerators.ToolConstraint.Towards
                Throw New Exception("frmCellConfigurator.ButLoadCurrentCellConfig_Click -> " & "TOWARDS constraint isn't supported at the moment...")
            Case Else
                Throw New Exception("frmCellConfigurator.ButLoadCurrentCellConfig_Click -> " & oCurrentToolOrientationVectorConstraint & " constraint isn't supported at the moment...")
        End Select

        ' Vector, yaw angle, AuxVar tolerance and singularity options are taken from oRemote's
        ' controls as they currently stand.
        TxtToolControlI.Text = oRemote.TxtToolWpAxisI.Text
        TxtToolControlJ.Text = oRemote.TxtToolWpAxisJ.Text
        TxtToolControlK.Text = oRemote.TxtToolWpAxisK.Text
        TxtToolControlAngle.Text = oRemote.TxtToolWpYawAngle.Text
        TxtToolControlAUXVAR.Text = oRemote.TrackAuxVarTol.Value.ToString
        ChkWristSingularityAvoidance.Checked = oRemote.ChkWristSingularityAvoidance.Checked
        ChkAutomaticSingularityAvoidance.Checked = oRemote.ChkAutomaticSingularityAvoidance.Checked

        ' NONE, DIRECTION and PLANE map to the free, vector and plane tool-axis helpers.
        Select Case oCurrentToolAxisConstraint
            Case Enumerators.ToolAxisConstraint.None
                SetToolAxisFree()
            Case Enumerators.ToolAxisConstraint.Direction
                SetToolAxisVector()
            Case Enumerators.ToolAxisConstraint.Plane
                SetToolAxisPlane()
            Case Else
                Throw New Exception("frmCellConfigurator.ButLoadCurrentCellConfig_Click -> " & oCurrentToolAxisConstraint & " constraint isn't supported at the moment...")
        End Select

        ' All four radio buttons are copied one by one, so the plane choice matches oRemote,
        ' including RadOther.
        RadXY.Checked = oRemote.RadXY.Checked
        RadYZ.Checked = oRemote.RadYZ.Checked
        RadZX.Checked = oRemote.RadZX.Checked
        RadOther.Checked = oRemote.RadOther.Checked

        TxtToolAxisAxisI.Text = oRemote.TxtToolAxisAxisI.Text
        TxtToolAxisAxisJ.Text = oRemote.TxtToolAxisAxisJ.Text
        TxtToolAxisAxisK.Text = oRemote.TxtToolAxisAxisK.Text

    End Sub

    ''' <summary>
    ''' Writes each axis's current simulated position into the HOME column and marks changed cells
    ''' red. Positions come from GetCurrentAxisValue, which is called twice for a row that differs.
    ''' </summary>
    Private Sub ButLoadAsHome_Click(sender As Object, e As EventArgs) Handles ButLoadAsHome.Click
        For Each Elem As ListViewItem In ListAxes.Items
            Dim sAddress As String
            sAddress = Elem.SubItems(ConstColAddress).Text

            If Elem.SubItems(ConstColHome).Text <> GetCurrentAxisValue(sAddress).ToString Then
                Elem.SubItems(ConstColHome).ForeColor = Color.Red
                Elem.SubItems(ConstColHome).Text = GetCurrentAxisValue(sAddress).ToString
            End If

        Next
    End Sub

    ''' <summary>
    ''' Searches oRemote.PnlSimulation for the RobotAxisControl with this address and returns its
    ''' TxtValue. The check uses GetType Is, so only controls of exactly that type match, not
    ''' subclasses.
    ''' </summary>
    Private Function GetCurrentAxisValue(ByVal Address As String) As Double
        For Each Elem As Control In oRemote.PnlSimulation.Controls
            If Elem.GetType Is GetType(RobotAxisControl) Then
                If CType(Elem, RobotAxisControl).Address = Address Then
                    Try
                        Return CType(Elem, RobotAxisControl).TxtValue.Value
                    Catch ex As Exception
                        ' A failed read returns 0, and so does an address with no matching
                        ' control. A caller cannot tell either case from a real position of 0.
                        Return 0
                    End Try
                End If
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Removes the selected setup from the XML, saves the file and refreshes the list.
    ''' </summary>
    Private Sub ButDelete_Click(sender As Object, e As EventArgs) Handles ButDelete.Click
        ' The entry at index 0 is never deleted.
        If CboRobotSetup.SelectedIndex = 0 Then Exit Sub

        Dim sDeleteConfigName As String = CboRobotSetup.Text

        ' No is the default button here, unlike the save confirmation, so pressing Enter cancels
        ' the delete.
        If MessageBox.Show(Translate("This action will delete the configuration") & " " & sDeleteConfigName & vbCrLf & vbCrLf & Translate("Would you like to continue?"), "PowerMill Robot", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
            Exit Sub
        End If

        ' The default-cell setting is cleared before the setup is removed when it points to the
        ' setup being deleted.
        If GetDefaultCellConfiguration() = CboRobotSetup.Text Then
            Call SetDefaultRobotCellName("")
        End If

        ' The whole Setup element is detached from its parent and the file is saved at once,
        ' without the Try used in ButSave_Click.
        Dim oMainSetupNode As XmlNode = GetMainSetupNode(CboRobotSetup.Text)
        oMainSetupNode.ParentNode.RemoveChild(oMainSetupNode)
        oSetup.Save()
        LoadRobotSetupList()

        HasSomethingBeenSaved = True

    End Sub

    ''' <summary>
    ''' The tool control group is editable only while its checkbox is ticked.
    ''' </summary>
    Private Sub ChkToolControl_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkToolControl.CheckedChanged
        BoxToolControl.Enabled = ChkToolControl.Checked

    End Sub

    ''' <summary>
    ''' Opens an in-place editor over the double-clicked cell of the selected row. The column is
    ''' found from the subitem bounds, then CboOverlay is used for priority and TxtOverlay for the
    ''' other editable columns.
    ''' </summary>
    Private Sub ListAxes_MouseDoubleClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles ListAxes.MouseDoubleClick

        If ListAxes.SelectedItems.Count = 1 Then

            Dim oHitTest As ListViewHitTestInfo
            ' HitTest gives the clicked item and subitem. The overlays are positioned with the
            ' subitem bounds, which are relative to the list.
            oHitTest = ListAxes.HitTest(e.X, e.Y)

            'Test in sottoitem è stato premuto
            Dim Contatore As Integer
            Dim colWidth As Integer
            ' The loop looks for the subitem whose horizontal span contains e.X. When nothing
            ' matches, the loop ends with Contatore equal to the subitem count.
            For Contatore = 0 To oHitTest.Item.SubItems.Count - 1
                If oHitTest.Item.SubItems(Contatore).Bounds.Left <= e.X Then
                    ' The first subitem's bounds span the whole row, so column 0 ends where
                    ' subitem 1 starts. With subitem 1 at x=120, a click at x=50 picks column 0
                    ' and sets colWidth to 120.
                    If Contatore = 0 And oHitTest.Item.SubItems.Count > 1 Then ' Preso in colonna 0 ma ALMENO UNA x COLONNA
                        If e.X <= oHitTest.Item.SubItems(1).Bounds.Left Then
                            'Preso in colonna 0
                            colWidth = oHitTest.Item.SubItems(1).Bounds.Left ' Se colonna avvisati principale si deve prendere posizione colonna successiva (perchè posizione con valore)
                            Exit For
                        End If
                    Else
                        If e.X <= oHitTest.Item.SubItems(Contatore).Bounds.Right Then
                            colWidth = oHitTest.Item.SubItems(Contatore).Bounds.Width
                            Exit For
                        End If
                    End If
                End If
            Next
            ' A click past the last column leaves Contatore at the count, and nothing is edited.
            If Contatore >= oHitTest.Item.SubItems.Count Then Exit Sub
            ' selCol is what ValidateEditedFieldTextBox and ValidateEditedFieldComboBox later use
            ' to know which column to write.
            selCol = Contatore
            selItem = oHitTest.Item

            ' The axis and address columns are not editable. The address is what axes are matched
            ' by when saving.
            If selCol = ConstColAxis Or selCol = ConstColAddress Then
                'NON FARE NULLA
            ElseIf selCol = ConstColPriority Then 'PRIORITY
                ' The list's own position is added to the cell bounds so the overlay lands on the
                ' cell in form coordinates.
                CboOverlay.Left = ListAxes.Left + oHitTest.SubItem.Bounds.Left + 3
                CboOverlay.Top = ListAxes.Top + oHitTest.SubItem.Bounds.Top
                CboOverlay.Width = colWidth
                ' Text is set while the combo is still hidden. Any SelectedIndexChanged this
                ' raises is ignored by the Visible check in its handler, so the current value is
                ' not committed early.
                CboOverlay.Text = oHitTest.SubItem.Text
                CboOverlay.Visible = True
            Else

                ' All remaining columns (min, max, home) are edited in the text overlay, placed
                ' and sized the same way.
                TxtOverlay.Left = ListAxes.Left + oHitTest.SubItem.Bounds.Left + 3
                TxtOverlay.Top = ListAxes.Top + oHitTest.SubItem.Bounds.Top
                TxtOverlay.Width = colWidth
                TxtOverlay.Text = oHitTest.SubItem.Text
                TxtOverlay.Visible = True

                If selCol = ConstColAxis Then
                    TxtOverlay.IsNumericalOnly = False
                Else
                    TxtOverlay.IsNumericalOnly = True
                End If

                ' Focus and full selection let the user type over the value at once, and route
                ' Enter and Escape to TextBoxOverlay_KeyDown.
                TxtOverlay.Focus()
                TxtOverlay.SelectAll()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Changing the selected row hides both overlays and drops any edit not yet committed, since
    ''' the commit routines write to the selected row.
    ''' </summary>
    Private Sub ListAxes_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListAxes.SelectedIndexChanged
        TxtOverlay.Visible = False
        CboOverlay.Visible = False

    End Sub

    ''' <summary>
    ''' Enter commits the overlay text into the grid. Escape hides the overlay and keeps the old
    ''' value.
    ''' </summary>
    Private Sub TextBoxOverlay_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TxtOverlay.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call ValidateEditedFieldTextBox()
        ElseIf e.KeyCode = Keys.Escape Then
            TxtOverlay.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Losing focus only hides the combo. A combo edit is committed solely through a selection
    ''' change.
    ''' </summary>
    Private Sub CboOverlay_LostFocus(sender As Object, e As System.EventArgs) Handles CboOverlay.LostFocus
        CboOverlay.Visible = False
    End Sub

    ''' <summary>
    ''' The Visible check keeps programmatic text changes, made while the overlay is hidden, from
    ''' being written into the grid.
    ''' </summary>
    Private Sub CboOverlay_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CboOverlay.SelectedIndexChanged
        If CboOverlay.Visible = True Then
            Call ValidateEditedFieldComboBox()
        End If
    End Sub

    ''' <summary>
    ''' Writes TxtOverlay's text into the selected row at column selCol, turning the cell red only
    ''' when the text changed. The overlay is hidden either way.
    ''' </summary>
    Private Sub ValidateEditedFieldTextBox()

        If ListAxes.SelectedItems.Count = 1 Then
            If ListAxes.SelectedItems(0).SubItems(selCol).Text <> TxtOverlay.Text Then
                ListAxes.SelectedItems(0).SubItems(selCol).ForeColor = Color.Red
                ListAxes.SelectedItems(0).SubItems(selCol).Text = TxtOverlay.Text
            End If
            TxtOverlay.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Same commit for the priority combo: a changed value is written and marked red, then the
    ''' combo is hidden.
    ''' </summary>
    Private Sub ValidateEditedFieldComboBox()
        If ListAxes.SelectedItems.Count = 1 Then
            If ListAxes.SelectedItems(0).SubItems(selCol).Text <> CboOverlay.Text Then
                ListAxes.SelectedItems(0).SubItems(selCol).ForeColor = Color.Red
                ListAxes.SelectedItems(0).SubItems(selCol).Text = CboOverlay.Text
            End If
            CboOverlay.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' The three tool-axis buttons act as a radio group through their ON/OFF icons. Each
    ''' SetToolAxis* helper lights one, dims the other two and stores the matching constraint for
    ''' the save.
    ''' </summary>
    Private Sub SetToolAxisFree()
        ButToolAxisFree.Image = My.Resources.resIcon.Free32x40ON_1
        ButToolAxisVector.Image = My.Resources.resIcon.Vector32x40OFF_2
        ButToolAxisPlane.Image = My.Resources.resIcon.ToolAxisPlane32x40OFF_1
        ToolAxisConstraintSelected = Enumerators.ToolAxisConstraint.None
    End Sub

    ''' <summary>
    ''' Lights the vector button and selects the Direction constraint, written as DIRECTION.
    ''' </summary>
    Private Sub SetToolAxisVector()
        ButToolAxisFree.Image = My.Resources.resIcon.Free32x40OFF_2
        ButToolAxisVector.Image = My.Resources.resIcon.Vector32x40ON_1
        ButToolAxisPlane.Image = My.Resources.resIcon.ToolAxisPlane32x40OFF_1
        ToolAxisConstraintSelected = Enumerators.ToolAxisConstraint.Direction
    End Sub

    ''' <summary>
    ''' Lights the plane button and selects the Plane constraint, written as PLANE along with the
    ''' checked radio plane.
    ''' </summary>
    Private Sub SetToolAxisPlane()
        ButToolAxisFree.Image = My.Resources.resIcon.Free32x40OFF_2
        ButToolAxisVector.Image = My.Resources.resIcon.Vector32x40OFF_2
        ButToolAxisPlane.Image = My.Resources.resIcon.ToolAxisPlane32x40ON_1
        ToolAxisConstraintSelected = Enumerators.ToolAxisConstraint.Plane
    End Sub

    ''' <summary>
    ''' Free disables the toolpath/machine space combo, lights only the free icon and stores Free,
    ''' which the save writes as FREE.
    ''' </summary>
    Private Sub SetToolWorkplaneFree()
        CboToolpathMachineSpace.Enabled = False
        ButToolWpFree.Image = My.Resources.resIcon.Free32x40ON_1
        ButToolWpFollow.Image = My.Resources.resIcon.Follow32x40OFF_2
        ButToolWpVector.Image = My.Resources.resIcon.Vector32x40OFF_2
        ButToolWpOrientationVector.Image = My.Resources.resIcon.OrientationVector32x40OFF_2
        ToolConstraintSelected = Enumerators.ToolConstraint.Free
    End Sub

    ''' <summary>
    ''' Given also disables the space combo and shows the orientation-vector icon as active. The
    ''' stored constraint is Given, written as GIVEN.
    ''' </summary>
    Private Sub SetToolWorkplaneGiven()
        CboToolpathMachineSpace.Enabled = False
        ButToolWpFree.Image = My.Resources.resIcon.Free32x40OFF_2
        ButToolWpFollow.Image = My.Resources.resIcon.Follow32x40OFF_2
        ButToolWpVector.Image = My.Resources.resIcon.Vector32x40OFF_2
        ButToolWpOrientationVector.Image = My.Resources.resIcon.OrientationVector32x40ON_1
        ToolConstraintSelected = Enumerators.ToolConstraint.Given
    End Sub

End Class
