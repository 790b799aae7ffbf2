' Handles the save, delete and check actions of the spindle calibration form, along with the
' enabling and colouring of its input boxes. Calibrations live in the robot configuration XML as
' SpindleCalibration elements under /Config/SpindleCalibrations, and GetMainNode finds each one by
' its Name attribute, while the default calibration is the Default attribute on that container.
' Saving first drops the old element in edit mode, then appends a fresh named element, then lets
' AddSpindleCalibrationToRobConfig fill in its children, so GetMainNode must find the new name
' before that call. The shared oSpindleCalibXml field holds the configuration DOM and is filled
' from GlobalVariables.Robot.Configuration.XmlDOM when still Nothing. The check button builds a
' robot workplane from the spindle point and vectors on the form, tied to the flange or world
' workplane depending on the part position.
Imports RobotSimulationLibrary

Partial Friend Class frmSpindleCalibration
    Inherits System.Windows.Forms.Form


    'If checked indicates that axis measure 3 is defined.
    Private Sub ChkLPMeas3_CheckedChanged(sender As Object, e As System.EventArgs) Handles ChkLPMeas3.CheckedChanged
        ' The measure 3 boxes are editable only when the check box is both checked and enabled; a
        ' checked but disabled box leaves X, Y and Z greyed out and disabled.
        If ChkLPMeas3.Checked And ChkLPMeas3.Enabled Then
            TxtLPMeas3X.Enabled = True
            TxtLPMeas3X.BackColor = Color.White
            TxtLPMeas3Y.Enabled = True
            TxtLPMeas3Y.BackColor = Color.White
            TxtLPMeas3Z.Enabled = True
            TxtLPMeas3Z.BackColor = Color.White
        Else
            TxtLPMeas3X.Enabled = False
            TxtLPMeas3X.BackColor = Color.WhiteSmoke
            TxtLPMeas3Y.Enabled = False
            TxtLPMeas3Y.BackColor = Color.WhiteSmoke
            TxtLPMeas3Z.Enabled = False
            TxtLPMeas3Z.BackColor = Color.WhiteSmoke
        End If
        ' CalculateValues runs on either branch, after the boxes have taken their new state.
        CalculateValues()
    End Sub

    'This event relates to set enabled property.
    Private Sub ChkLPMeas3_EnabledChanged(sender As Object, e As System.EventArgs) Handles ChkLPMeas3.EnabledChanged
        ' Reusing the CheckedChanged logic means that disabling the check box also disables its
        ' three text boxes, even while it stays checked.
        ChkLPMeas3_CheckedChanged(sender, e)
    End Sub

    'If checked indicates that long probe length is Enabled
    Private Sub ChkLPLength_CheckedChanged(sender As Object, e As System.EventArgs) Handles ChkLPLength.CheckedChanged
        ' Unlike measure 3, only the Checked state is tested here, so TxtLPLength follows the
        ' check box even when the check box itself is disabled.
        If ChkLPLength.Checked Then
            TxtLPLength.Enabled = True
            TxtLPLength.BackColor = Color.White
        Else
            TxtLPLength.Enabled = False
            TxtLPLength.BackColor = Color.WhiteSmoke
        End If
        CalculateValues()
    End Sub

    'Save tool calibration in robot configuration file.
    Private Sub ButSave_Click(sender As System.Object, e As System.EventArgs) Handles ButSave.Click
        'If name change, I need to remove the previous calibration
        If EditMode Then
            ' The element stored under sInitialName is removed and saved on every edit, whether or
            ' not the name changed; the rewritten element is appended later under the possibly new
            ' name.
            Dim oNode As Xml.XmlNode
            oNode = GetMainNode(sInitialName)
            If oNode IsNot Nothing Then     'Delete actual calibration
                oNode.ParentNode.RemoveChild(oNode)
                oSpindleCalibXml.Save()
            End If
        End If

        Dim sNewName As String = TxtName.Text
        ' Names of the calibrations the robot configuration lists are collected so
        ' Functions.GetValidName can weigh the typed name against them before it becomes the
        ' element's Name attribute.
        Dim oSpindleCalibList As List(Of RobotConfiguration.SpindleCalibrationObj) = GlobalVariables.Robot.Configuration.SpindleCalibrations(False)
        Dim sNameList As New List(Of String)
        For Each oSpindleCalib As RobotConfiguration.SpindleCalibrationObj In oSpindleCalibList
            sNameList.Add(oSpindleCalib.Name)
        Next
        sNewName = Functions.GetValidName(sNewName, sNameList)

        ' Field validation comes after any old element has already been removed in edit mode and
        ' before anything new is written.
        Functions.ValidateAllEvaluatedFields(Me)

        Dim oSpindleCalibNode As Xml.XmlNode
        Dim oCalibToolAttrib As Xml.XmlAttribute

        ' GetMainNode throws when this container is missing, so it is created under /Config here
        ' before the new calibration is added; /Config itself must exist.
        oSpindleCalibNode = oSpindleCalibXml.Xml.DocumentElement.SelectSingleNode("/Config/SpindleCalibrations")
        If oSpindleCalibNode Is Nothing Then
            Dim oSpindleCalibNodeItem As Xml.XmlNode = oSpindleCalibXml.Xml.CreateElement("SpindleCalibrations")
            oSpindleCalibNode = oSpindleCalibXml.Xml.DocumentElement.SelectSingleNode("/Config").AppendChild(oSpindleCalibNodeItem)
        End If

        ' Only the bare element with its Name attribute is added and saved here;
        ' AddSpindleCalibrationToRobConfig later finds it through GetMainNode(sNewName) and writes
        ' the probe, workplane, note and spindle children into it.
        Dim oToolCalibNodeItem As Xml.XmlNode = oSpindleCalibXml.Xml.CreateElement("SpindleCalibration")
        oToolCalibNodeItem = oSpindleCalibNode.AppendChild(oToolCalibNodeItem)
        oCalibToolAttrib = oSpindleCalibXml.Xml.CreateAttribute("Name")
        oCalibToolAttrib.Value = sNewName
        oToolCalibNodeItem.Attributes.Append(oCalibToolAttrib)
        oSpindleCalibXml.Save()

        Dim oSpindleCalibration As RobotConfiguration.SpindleCalibrationObj = GetSpindleCalibrationObjFromGUI()
        ' The object takes the same checked name as the XML element, so the lookup inside
        ' AddSpindleCalibrationToRobConfig finds the element just created.
        oSpindleCalibration.Name = sNewName
        AddSpindleCalibrationToRobConfig(oSpindleCalibration, ChkUseByDefault.Checked)

        'I'm not saving because it is saved at robot configuration level
        GlobalVariables.oToolCalibration.LoadListOfSpindleCalibrations(True)

        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads the Default attribute of the container. A missing container or attribute raises an
    ''' exception that is caught, so both cases return an empty string, the same value
    ''' SetDefaultSpindleCalibrationName stores to clear the default.
    ''' </summary>
    Private Function GetDefaultSpindleCalibrationName() As String

        If oSpindleCalibXml Is Nothing Then
            oSpindleCalibXml = GlobalVariables.Robot.Configuration.XmlDOM
        End If

        Try
            Return oSpindleCalibXml.Xml.DocumentElement.SelectSingleNode("/Config/SpindleCalibrations").Attributes("Default").InnerText
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Writes the Default attribute on the container and saves at once. Appending an attribute
    ''' whose name is already present replaces the old one in an XmlAttributeCollection, so repeated
    ''' calls keep a single Default. Expects oSpindleCalibXml to be set and the container to exist;
    ''' otherwise the lookup yields Nothing and the append fails.
    ''' </summary>
    Private Sub SetDefaultSpindleCalibrationName(ByVal sName As String)

        Dim oSpindleCalibNode As Xml.XmlNode

        oSpindleCalibNode = oSpindleCalibXml.Xml.DocumentElement.SelectSingleNode("/Config/SpindleCalibrations")
        Dim oCalibToolAttrib As Xml.XmlAttribute = oSpindleCalibXml.Xml.CreateAttribute("Default")
        oCalibToolAttrib.Value = sName
        oSpindleCalibNode.Attributes.Append(oCalibToolAttrib)
        oSpindleCalibXml.Save()

    End Sub

    ''' <summary>
    ''' Writes every part of the calibration into the element named oSpindleCalib.Name, which must
    ''' already exist under the container: otherwise GetMainNode returns Nothing and the first
    ''' SelectSingleNode call fails. Each child is looked up, created only when missing, then
    ''' appended, and the document is saved once at the end.
    ''' </summary>
    Private Sub AddSpindleCalibrationToRobConfig(ByVal oSpindleCalib As RobotConfiguration.SpindleCalibrationObj, ByVal UseByDefault As Boolean)
        ' A checked box makes this calibration the default. Unchecking it while editing clears a
        ' default that named the calibration being edited.
        If UseByDefault Then
            SetDefaultSpindleCalibrationName(oSpindleCalib.Name)
        ElseIf EditMode AndAlso GetDefaultSpindleCalibrationName() = sInitialName Then
            SetDefaultSpindleCalibrationName("")
        End If

        Dim oSpindleCalibNode As Xml.XmlNode = GetMainNode(oSpindleCalib.Name)
        ' Write short probe information
        Dim oShortProbeNode As Xml.XmlNode = oSpindleCalibNode.SelectSingleNode("ShortProbe")
        If oShortProbeNode Is Nothing Then
            oShortProbeNode = oSpindleCalibXml.Xml.CreateElement("ShortProbe")
        End If
        ' AppendChild on a node already in the tree moves it to the end, so existing children end
        ' up in the order written here and new ones get attached, without duplicates.
        oSpindleCalibNode.AppendChild(oShortProbeNode)
        oSpindleCalibXml.WriteNodeAttribute(oShortProbeNode, "Length", oSpindleCalib.ShortProbe.Length)

        ' Write measure 1
        Dim oMeas As Xml.XmlNode = oShortProbeNode.SelectSingleNode("Meas1")
        If oMeas Is Nothing Then
            oMeas = oSpindleCalibXml.Xml.CreateElement("Meas1")
        End If
        oShortProbeNode.AppendChild(oMeas)
        ' Measure 1 of each probe is written without a Used flag; only measures 2 and 3 carry one.
        oSpindleCalibXml.WriteNodeAttribute(oMeas, "X", oSpindleCalib.ShortProbe.Measure1.X)
        oSpindleCalibXml.WriteNodeAttribute(oMeas, "Y", oSpindleCalib.ShortProbe.Measure1.Y)
        oSpindleCalibXml.WriteNodeAttribute(oMeas, "Z", oSpindleCalib.ShortProbe.Measure1.Z)

        ' Write measure 2
        oMeas = oShortProbeNode.SelectSingleNode("Meas2")
        If oMeas Is Nothing Then
            oMeas = oSpindleCalibXml.Xml.CreateElement("Meas2")
        End If
        oShortProbeNode.AppendChild(oMeas)
        ' Booleans are stored through ToString, so the attribute holds True or False.
        oSpindleCalibXml.WriteNodeAttribute(oMeas, "Used", oSpindleCalib.ShortProbe.Measure2.Used.ToString)
        oSpindleCalibXml.WriteNodeAttribute(oMeas, "X", oSpindleCalib.ShortProbe.Measure2.X)
        oSpindleCalibXml.WriteNodeAttribute(oMeas, "Y", oSpindleCalib.ShortProbe.Measure2.Y)
        oSpindleCalibXml.WriteNodeAttribute(oMeas, "Z", oSpindleCalib.ShortProbe.Measure2.Z)

        ' Write measure 3
        oMeas = oShortProbeNode.SelectSingleNode("Meas3")
        If oMeas Is Nothing Then
            oMeas = oSpindleCalibXml.Xml.CreateElement("Meas3")
        End If
        oShortProbeNode.AppendChild(oMeas)
        oSpindleCalibXml.WriteNodeAttribute(oMeas, "Used", oSpindleCalib.ShortProbe.Measure3.Used.ToString)
        oSpindleCalibXml.WriteNodeAttribute(oMeas, "X", oSpindleCalib.ShortProbe.Measure3.X)
        oSpindleCalibXml.WriteNodeAttribute(oMeas, "Y", oSpindleCalib.ShortProbe.Measure3.Y)
        oSpindleCalibXml.WriteNodeAttribute(oMeas, "Z", oSpindleCalib.ShortProbe.Measure3.Z)

        ' Write long probe information
        Dim oLongProbeNode As Xml.XmlNode = oSpindleCalibNode.SelectSingleNode("LongProbe")
        If oLongProbeNode Is Nothing Then
            oLongProbeNode = oSpindleCalibXml.Xml.CreateElement("LongProbe")
        End If
        oSpindleCalibNode.AppendChild(oLongProbeNode)
        oSpindleCalibXml.WriteNodeAttribute(oLongProbeNode, "Length", oSpindleCalib.LongProbe.Length)
        ' The long probe also stores LengthUsed, which the short probe does not have.
        oSpindleCalibXml.WriteNodeAttribute(oLongProbeNode, "LengthUsed", oSpindleCalib.LongProbe.LengthUsed.ToString)

        ' Write measure 1
        oMeas = oLongProbeNode.SelectSingleNode("Meas1")
        If oMeas Is Nothing Then
            oMeas = oSpindleCalibXml.Xml.CreateElement("Meas1")
        End If
        oLongProbeNode.AppendChild(oMeas)
        oSpindleCalibXml.WriteNodeAttribute(oMeas, "X", oSpindleCalib.LongProbe.Measure1.X)
        oSpindleCalibXml.WriteNodeAttribute(oMeas, "Y", oSpindleCalib.LongProbe.Measure1.Y)
        oSpindleCalibXml.WriteNodeAttribute(oMeas, "Z", oSpindleCalib.LongProbe.Measure1.Z)

        ' Write measure 2
        oMeas = oLongProbeNode.SelectSingleNode("Meas2")
        If oMeas Is Nothing Then
            oMeas = oSpindleCalibXml.Xml.CreateElement("Meas2")
        End If
        oLongProbeNode.AppendChild(oMeas)
        oSpindleCalibXml.WriteNodeAttribute(oMeas, "Used", oSpindleCalib.LongProbe.Measure2.Used.ToString)
        oSpindleCalibXml.WriteNodeAttribute(oMeas, "X", oSpindleCalib.LongProbe.Measure2.X)
        oSpindleCalibXml.WriteNodeAttribute(oMeas, "Y", oSpindleCalib.LongProbe.Measure2.Y)
        oSpindleCalibXml.WriteNodeAttribute(oMeas, "Z", oSpindleCalib.LongProbe.Measure2.Z)

        ' Write measure 3
        oMeas = oLongProbeNode.SelectSingleNode("Meas3")
        If oMeas Is Nothing Then
            oMeas = oSpindleCalibXml.Xml.CreateElement("Meas3")
        End If
        oLongProbeNode.AppendChild(oMeas)
        oSpindleCalibXml.WriteNodeAttribute(oMeas, "Used", oSpindleCalib.LongProbe.Measure3.Used.ToString)
        oSpindleCalibXml.WriteNodeAttribute(oMeas, "X", oSpindleCalib.LongProbe.Measure3.X)
        oSpindleCalibXml.WriteNodeAttribute(oMeas, "Y", oSpindleCalib.LongProbe.Measure3.Y)
        oSpindleCalibXml.WriteNodeAttribute(oMeas, "Z", oSpindleCalib.LongProbe.Measure3.Z)

        ' Write toolworkplane information
        Dim oToolWorkplane As Xml.XmlNode = oSpindleCalibNode.SelectSingleNode("ToolWorkplane")
        If oToolWorkplane Is Nothing Then
            oToolWorkplane = oSpindleCalibXml.Xml.CreateElement("ToolWorkplane")
        End If
        oSpindleCalibNode.AppendChild(oToolWorkplane)

        ' AxisDefined and Direction are passed as they are, while Reversed is stored as text under
        ' the attribute name Reverse.
        oSpindleCalibXml.WriteNodeAttribute(oToolWorkplane, "AxisDefined", oSpindleCalib.ToolWorkplane.AxisDefined)
        oSpindleCalibXml.WriteNodeAttribute(oToolWorkplane, "Reverse", oSpindleCalib.ToolWorkplane.Reversed.ToString)
        oSpindleCalibXml.WriteNodeAttribute(oToolWorkplane, "Direction", oSpindleCalib.ToolWorkplane.Direction)
        oSpindleCalibXml.WriteNodeAttribute(oToolWorkplane, "I", oSpindleCalib.ToolWorkplane.I)
        oSpindleCalibXml.WriteNodeAttribute(oToolWorkplane, "J", oSpindleCalib.ToolWorkplane.J)
        oSpindleCalibXml.WriteNodeAttribute(oToolWorkplane, "K", oSpindleCalib.ToolWorkplane.K)

        ' Write Note information
        Dim oNote As Xml.XmlNode = oSpindleCalibNode.SelectSingleNode("Note")
        If oNote Is Nothing Then
            oNote = oSpindleCalibXml.Xml.CreateElement("Note")
        End If
        oSpindleCalibNode.AppendChild(oNote)
        ' Clearing the inner text first removes any CDATA left by an earlier save, so the note
        ' ends up with exactly one CDATA section holding the current text.
        oNote.InnerText = ""

        ' In a CDATA section, characters such as < and & in the note stay unescaped in the file.
        Dim cDataSection As System.Xml.XmlCDataSection = oSpindleCalibXml.Xml.CreateCDataSection(oSpindleCalib.Note)
        oNote.AppendChild(cDataSection)

        ' Write Spindle information
        Dim oSpindleData As Xml.XmlNode = oSpindleCalibNode.SelectSingleNode("Spindle")
        If oSpindleData Is Nothing Then
            oSpindleData = oSpindleCalibXml.Xml.CreateElement("Spindle")
        End If
        oSpindleCalibNode.AppendChild(oSpindleData)

        oSpindleCalibXml.WriteNodeAttribute(oSpindleData, "Override", oSpindleCalib.IsOverrideSpindleData.ToString)

        ' The override point goes to X, Y and Z, the tool axis vector to I, J and K, and the
        ' orientation vector to U, V and W, the same letters as the TxtSpindle boxes that the
        ' check workplane reads.
        oSpindleCalibXml.WriteNodeAttribute(oSpindleData, "X", oSpindleCalib.OverrideToolAttachPoint.X)
        oSpindleCalibXml.WriteNodeAttribute(oSpindleData, "Y", oSpindleCalib.OverrideToolAttachPoint.Y)
        oSpindleCalibXml.WriteNodeAttribute(oSpindleData, "Z", oSpindleCalib.OverrideToolAttachPoint.Z)

        oSpindleCalibXml.WriteNodeAttribute(oSpindleData, "I", oSpindleCalib.OverrideToolAxisVector.X)
        oSpindleCalibXml.WriteNodeAttribute(oSpindleData, "J", oSpindleCalib.OverrideToolAxisVector.Y)
        oSpindleCalibXml.WriteNodeAttribute(oSpindleData, "K", oSpindleCalib.OverrideToolAxisVector.Z)

        oSpindleCalibXml.WriteNodeAttribute(oSpindleData, "U", oSpindleCalib.OverrideOrientationVector.X)
        oSpindleCalibXml.WriteNodeAttribute(oSpindleData, "V", oSpindleCalib.OverrideOrientationVector.Y)
        oSpindleCalibXml.WriteNodeAttribute(oSpindleData, "W", oSpindleCalib.OverrideOrientationVector.Z)

        ' All children are written to the DOM before this single save, so a failure part way
        ' through leaves the file as it was after the bare element was saved.
        oSpindleCalibXml.Save()

    End Sub

    ''' <summary>
    ''' Returns the first child of the container whose Name attribute equals Name, or Nothing when
    ''' none matches or the container has no children. It throws when the container itself is
    ''' missing. Every child is expected to carry a Name attribute, because a child without one
    ''' yields Nothing from Attributes and the comparison then fails.
    ''' </summary>
    Private Function GetMainNode(ByVal Name As String) As Xml.XmlNode
        If oSpindleCalibXml Is Nothing Then
            oSpindleCalibXml = GlobalVariables.Robot.Configuration.XmlDOM
        End If

        Dim oSpindleCalibNode As Xml.XmlNode
        ' Get the tool calibration node
        oSpindleCalibNode = oSpindleCalibXml.Xml.DocumentElement.SelectSingleNode("/Config/SpindleCalibrations")
        If oSpindleCalibNode Is Nothing Then
            Throw New Exception("SpindleCalibration not found: " & "/Config/SpindleCalibrations")
        Else
            If oSpindleCalibNode.HasChildNodes Then
                For Each oSpindleCalibItem As Xml.XmlNode In oSpindleCalibNode.ChildNodes
                    If oSpindleCalibItem.Attributes("Name").InnerText = Name Then Return oSpindleCalibItem
                Next
            End If
            Return Nothing
        End If
    End Function

    Private Sub ButDelete_Click(sender As System.Object, e As System.EventArgs) Handles ButDelete.Click
        ' The second button, No, is the default, so pressing Enter cancels; nothing changes and
        ' the form stays open unless the answer is Yes.
        If MessageBox.Show(Translations.Translate("This action will delete the spindle calibration") + " '" + sInitialName + "'" + vbCrLf + vbCrLf + Translations.Translate("Would you like to continue?"), "PowerMill Robot", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
            Dim oNode As Xml.XmlNode
            oNode = GetMainNode(sInitialName)
            If oNode IsNot Nothing Then     'Delete actual calibration
                oNode.ParentNode.RemoveChild(oNode)
                ' The removal is saved before the default is compared, and the default is cleared
                ' only when it named exactly the deleted calibration.
                oSpindleCalibXml.Save()
                If GetDefaultSpindleCalibrationName() = sInitialName Then 'if the deleted calibration was the default then set the calibration by default empty
                    SetDefaultSpindleCalibrationName("")
                End If
            End If
            'I'm not saving because it is saved at robot configuration level
            GlobalVariables.oToolCalibration.LoadListOfSpindleCalibrations(False)
            ' Reached on every Yes answer, whether or not an element was found, after the
            ' calibration list has been reloaded.
            Me.Close()
        End If
    End Sub

    Private Sub TxtName_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtName.TextChanged
        ' Text made only of spaces counts as empty: "  " disables ButSave, while " A " enables it.
        If TxtName.Text.Trim() = "" Then
            ButSave.Enabled = False
        Else
            ButSave.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Builds a check workplane from the spindle point and vectors on the form, tied to the first
    ''' workplane of type RobotAxis6 in the robot configuration; when none exists it shows a warning
    ''' and creates nothing.
    ''' </summary>
    Private Sub CreateTheTCPFromWorkplaneFlange()

        Dim bFound As Boolean = False
        Dim oFlange As RobotConfiguration.Workplane = Nothing
        For Each oWorkplane In GlobalVariables.Robot.Configuration.Workplanes
            If oWorkplane.Type = RobotConfiguration.Workplane.enumtype.RobotAxis6 Then
                oFlange = oWorkplane
                bFound = True
                ' Exit For keeps the first match when several workplanes share the type.
                Exit For
            End If
        Next

        If bFound Then
            ' The machine is sent to its calibration position before the workplane is created.
            PowerMILLFun.GotoCalibrationPosition()
            Dim oTargetPoint As New MathObjects.Point(TxtSpindleX.Value,
                                                      TxtSpindleY.Value,
                                                      TxtSpindleZ.Value)
            Dim oTargetDirection As New MathObjects.Vector(TxtSpindleVectI.Value,
                                                           TxtSpindleVectJ.Value,
                                                           TxtSpindleVectK.Value)

            Dim oTargetOrientation = New MathObjects.Vector(TxtSpindleVectU.Value,
                                                            TxtSpindleVectV.Value,
                                                            TxtSpindleVectW.Value)

            ' The matrix takes the orientation vector, a zero vector and the direction vector in
            ' that order, then is normalized and inverted; its Z and X vectors become the two
            ' directions handed to CreateRobotWorkplane together with the flange as reference.
            Dim temp As New MathObjects.Matrix3x3(oTargetOrientation, New MathObjects.Vector, oTargetDirection)
            temp.Normalize()
            temp = MathTools.Matrix.GetInvertMatrix(temp)
            Functions.CreateRobotWorkplane(Translations.Translate("Spindle calibration"), oTargetPoint, temp.VectorZ, temp.VectorX, oFlange)
        Else
            MessageBox.Show(Translations.Translate("Robot 6th axis workplane (flange) not found") + System.Environment.NewLine +
                            Translations.Translate("Ensure robot workplane information is correctly set in robot configuration form"),
                            "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' Same steps as CreateTheTCPFromWorkplaneFlange, but the reference is the first workplane of
    ''' type RobotWorld, which the oFlange variable holds here.
    ''' </summary>
    Private Sub CreateTheTCPFromWorkplaneWorld()

        Dim bFound As Boolean = False
        Dim oFlange As RobotConfiguration.Workplane = Nothing
        For Each oWorkplane In GlobalVariables.Robot.Configuration.Workplanes
            If oWorkplane.Type = RobotConfiguration.Workplane.enumtype.RobotWorld Then
                oFlange = oWorkplane
                bFound = True
                Exit For
            End If
        Next

        If bFound Then
            PowerMILLFun.GotoCalibrationPosition()
            Dim oTargetPoint As New MathObjects.Point(TxtSpindleX.Value,
                                                      TxtSpindleY.Value,
                                                      TxtSpindleZ.Value)
            Dim oTargetDirection As New MathObjects.Vector(TxtSpindleVectI.Value,
                                                           TxtSpindleVectJ.Value,
                                                           TxtSpindleVectK.Value)

            Dim oTargetOrientation = New MathObjects.Vector(TxtSpindleVectU.Value,
                                                            TxtSpindleVectV.Value,
                                                            TxtSpindleVectW.Value)

            Dim temp As New MathObjects.Matrix3x3(oTargetOrientation, New MathObjects.Vector, oTargetDirection)
            temp.Normalize()
            temp = MathTools.Matrix.GetInvertMatrix(temp)
            Functions.CreateRobotWorkplane(Translations.Translate("Spindle calibration"), oTargetPoint, temp.VectorZ, temp.VectorX, oFlange)
        Else
            MessageBox.Show(Translations.Translate("Robot world workplane not found") + System.Environment.NewLine +
                            Translations.Translate("Ensure robot workplane information is correctly set in robot configuration form"),
                            "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub ButCheck_Click(sender As System.Object, e As System.EventArgs) Handles ButCheck.Click
        ' Disabling and repainting the button at once shows it greyed while the work below runs on
        ' the UI thread.
        ButCheck.Enabled = False
        ButCheck.Refresh()
        ' The current axis 6 opacity is kept in oCurrentSpindleOpacity before it is changed.
        oCurrentSpindleOpacity = PowerMILLFun.GetMachineAxis6Opacity()
        ' With the part on the head, the workplane hangs off the flange and axis 6 is set to an
        ' opacity of 25; otherwise it hangs off the world workplane and the opacity stays as it
        ' was.
        If GlobalVariables.Robot.Configuration.PartPosition = Enumerators.PartPosition.Head Then
            CreateTheTCPFromWorkplaneFlange()
            PowerMILLFun.SetMachineAxis6Opacity(25)
        Else
            CreateTheTCPFromWorkplaneWorld()
        End If
        ' Re-enabled on both paths, including when no reference workplane was found.
        ButCheck.Enabled = True
    End Sub


    ''' <summary>
    ''' The default choice is read from ChkUseByDefault.Checked when ButSave_Click runs, not here.
    ''' </summary>
    Private Sub ChkUseByDefault_CheckedChanged(sender As Object, e As System.EventArgs) Handles ChkUseByDefault.CheckedChanged

    End Sub

    ''' <summary>
    ''' TxtSpindleX text changes are also handled by TxtSpindleOverride_TextChanged.
    ''' </summary>
    Private Sub TxtSpindleX_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtSpindleX.TextChanged

    End Sub

    Private Sub LabHeadAttachPointDefinition_Click(sender As System.Object, e As System.EventArgs) Handles LabHeadAttachPointDefinition.Click

    End Sub

    ''' <summary>
    ''' Checking disables the probe and tool parameter groups and makes the nine spindle boxes
    ''' editable; unchecking does the reverse. Each ReadOnly change fires the matching
    ''' ReadOnlyChanged handler below, which sets the back colour.
    ''' </summary>
    Private Sub ChkOverrideSpindleInfo_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkOverrideSpindleInfo.CheckedChanged
        'When checked we can't change spindle information or spindle calculated information because we are overriding it
        BoxShortProbe.Enabled = Not ChkOverrideSpindleInfo.Checked
        BoxLongProbe.Enabled = Not ChkOverrideSpindleInfo.Checked
        BoxToolParam.Enabled = Not ChkOverrideSpindleInfo.Checked

        'Calculated information
        TxtSpindleVectI.ReadOnly = Not ChkOverrideSpindleInfo.Checked
        TxtSpindleVectJ.ReadOnly = Not ChkOverrideSpindleInfo.Checked
        TxtSpindleVectK.ReadOnly = Not ChkOverrideSpindleInfo.Checked

        TxtSpindleVectU.ReadOnly = Not ChkOverrideSpindleInfo.Checked
        TxtSpindleVectV.ReadOnly = Not ChkOverrideSpindleInfo.Checked
        TxtSpindleVectW.ReadOnly = Not ChkOverrideSpindleInfo.Checked

        TxtSpindleX.ReadOnly = Not ChkOverrideSpindleInfo.Checked
        TxtSpindleY.ReadOnly = Not ChkOverrideSpindleInfo.Checked
        TxtSpindleZ.ReadOnly = Not ChkOverrideSpindleInfo.Checked

        ' CalculateValues runs after the switch, so it sees the new override state.
        CalculateValues()
    End Sub

    ''' <summary>
    ''' Read-only boxes are shown WhiteSmoke and editable ones White, the same colours used for
    ''' disabled and enabled probe boxes.
    ''' </summary>
    Private Sub TxtSpindleVectI_ReadOnlyChanged(sender As Object, e As System.EventArgs) Handles TxtSpindleVectI.ReadOnlyChanged
        If TxtSpindleVectI.ReadOnly Then TxtSpindleVectI.BackColor = Color.WhiteSmoke Else TxtSpindleVectI.BackColor = Color.White
    End Sub

    Private Sub TxtSpindleVectJ_ReadOnlyChanged(sender As Object, e As System.EventArgs) Handles TxtSpindleVectJ.ReadOnlyChanged
        If TxtSpindleVectJ.ReadOnly Then TxtSpindleVectJ.BackColor = Color.WhiteSmoke Else TxtSpindleVectJ.BackColor = Color.White
    End Sub

    Private Sub TxtSpindleVectK_ReadOnlyChanged(sender As Object, e As System.EventArgs) Handles TxtSpindleVectK.ReadOnlyChanged
        If TxtSpindleVectK.ReadOnly Then TxtSpindleVectK.BackColor = Color.WhiteSmoke Else TxtSpindleVectK.BackColor = Color.White
    End Sub

    Private Sub TxtSpindleVectU_ReadOnlyChanged(sender As Object, e As System.EventArgs) Handles TxtSpindleVectU.ReadOnlyChanged
        If TxtSpindleVectU.ReadOnly Then TxtSpindleVectU.BackColor = Color.WhiteSmoke Else TxtSpindleVectU.BackColor = Color.White
    End Sub

    Private Sub TxtSpindleVectV_ReadOnlyChanged(sender As Object, e As System.EventArgs) Handles TxtSpindleVectV.ReadOnlyChanged
        If TxtSpindleVectV.ReadOnly Then TxtSpindleVectV.BackColor = Color.WhiteSmoke Else TxtSpindleVectV.BackColor = Color.White
    End Sub

    Private Sub TxtSpindleVectW_ReadOnlyChanged(sender As Object, e As System.EventArgs) Handles TxtSpindleVectW.ReadOnlyChanged
        If TxtSpindleVectW.ReadOnly Then TxtSpindleVectW.BackColor = Color.WhiteSmoke Else TxtSpindleVectW.BackColor = Color.White
    End Sub

    Private Sub TxtSpindleX_ReadOnlyChanged(sender As Object, e As System.EventArgs) Handles TxtSpindleX.ReadOnlyChanged
        If TxtSpindleX.ReadOnly Then TxtSpindleX.BackColor = Color.WhiteSmoke Else TxtSpindleX.BackColor = Color.White
    End Sub

    Private Sub TxtSpindleY_ReadOnlyChanged(sender As Object, e As System.EventArgs) Handles TxtSpindleY.ReadOnlyChanged
        If TxtSpindleY.ReadOnly Then TxtSpindleY.BackColor = Color.WhiteSmoke Else TxtSpindleY.BackColor = Color.White
    End Sub

    Private Sub TxtSpindleZ_ReadOnlyChanged(sender As Object, e As System.EventArgs) Handles TxtSpindleZ.ReadOnlyChanged
        If TxtSpindleZ.ReadOnly Then TxtSpindleZ.BackColor = Color.WhiteSmoke Else TxtSpindleZ.BackColor = Color.White
    End Sub


    ''' <summary>
    ''' Edits to the nine spindle boxes trigger a recalculation only while override is on; with
    ''' override off, those boxes are read-only and their text changes do not call CalculateValues.
    ''' </summary>
    Private Sub TxtSpindleOverride_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtSpindleVectI.TextChanged, TxtSpindleVectJ.TextChanged, TxtSpindleVectK.TextChanged, TxtSpindleX.TextChanged, TxtSpindleY.TextChanged, TxtSpindleZ.TextChanged, TxtSpindleVectW.TextChanged, TxtSpindleVectV.TextChanged, TxtSpindleVectU.TextChanged
        If ChkOverrideSpindleInfo.Checked Then
            CalculateValues()
        End If
    End Sub

End Class
