' Fills the spindle calibration form's text boxes, check boxes and radio buttons from one of three
' sources: an XML file in the newer layout, an XML file in the older layout, or a stored
' calibration object looked up by name. Each load path sets IsDataLoading to True while the
' controls are filled, clears it afterwards, and then calls CalculateValues once. The loaded
' calibration object, held in oSpindleCalibrationObj, is also what DisplayErrors reads to show the
' three average errors. The rest of the code translates labels, sets defaults when the form opens,
' cleans up when it closes, and enables or disables the optional second and third measurement
' inputs as their check boxes change.
Imports System.IO
Imports RobotSimulationLibrary.RobotSimulation.Functions
Imports System.Math
Imports System.Xml
Imports RobotSimulationLibrary

Partial Friend Class frmSpindleCalibration
    Inherits Form

#Region "XML document"

    ''' <summary>
    ''' Reads the older layout, where the tool axis sits under Tool/Yaxis and no AxisDefined
    ''' attribute is read, so the method always ends by selecting RadDefineY. It catches nothing
    ''' except around the note, so any other exception reaches ButOpenToolCalibration_Click, which
    ''' shows one format warning.
    ''' </summary>
    Private Sub ImportSpindleCalibration2012(ByVal Path As String)
        Dim oDoc As New RobotSimulationLibrary.XmlDOM(Path, "SpindleCalibration")

        'Short probe
        TxtSPLength.Text = oDoc.ReadAttribute("ShortProbe", "Length")
        TxtSPMeas1X.Text = oDoc.ReadAttribute("ShortProbe/Meas1", "X")
        TxtSPMeas1Y.Text = oDoc.ReadAttribute("ShortProbe/Meas1", "Y")
        TxtSPMeas1Z.Text = oDoc.ReadAttribute("ShortProbe/Meas1", "Z")
        ' Only an explicit "false" in any letter case unchecks the measure; any other text,
        ' including an empty attribute, leaves it checked.
        If oDoc.ReadAttribute("ShortProbe/Meas2", "Used").ToUpper = "FALSE" Then
            ChkSPMeas2.Checked = False
        Else
            ChkSPMeas2.Checked = True
        End If
        TxtSPMeas2X.Text = oDoc.ReadAttribute("ShortProbe/Meas2", "X")
        TxtSPMeas2Y.Text = oDoc.ReadAttribute("ShortProbe/Meas2", "Y")
        TxtSPMeas2Z.Text = oDoc.ReadAttribute("ShortProbe/Meas2", "Z")
        If oDoc.ReadAttribute("ShortProbe/Meas3", "Used").ToUpper = "FALSE" Then
            ChkSPMeas3.Checked = False
        Else
            ChkSPMeas3.Checked = True
        End If
        TxtSPMeas3X.Text = oDoc.ReadAttribute("ShortProbe/Meas3", "X")
        TxtSPMeas3Y.Text = oDoc.ReadAttribute("ShortProbe/Meas3", "Y")
        TxtSPMeas3Z.Text = oDoc.ReadAttribute("ShortProbe/Meas3", "Z")

        'Long probe
        If oDoc.ReadAttribute("LongProbe", "LengthUsed").ToUpper = "TRUE" Then
            ' This test runs the opposite way from the Meas "Used" flags: only an explicit "true"
            ' in any case checks the length, so an empty or unknown value unchecks it.
            ChkLPLength.Checked = True
        Else
            ChkLPLength.Checked = False
        End If
        TxtLPLength.Text = oDoc.ReadAttribute("LongProbe", "Length")
        ' A blank long-probe length becomes "0" so the box always holds a number; the short-probe
        ' length gets no such default.
        If TxtLPLength.Text.Trim = "" Then TxtLPLength.Text = "0"
        TxtLPMeas1X.Text = oDoc.ReadAttribute("LongProbe/Meas1", "X")
        TxtLPMeas1Y.Text = oDoc.ReadAttribute("LongProbe/Meas1", "Y")
        TxtLPMeas1Z.Text = oDoc.ReadAttribute("LongProbe/Meas1", "Z")
        If oDoc.ReadAttribute("LongProbe/Meas2", "Used").ToUpper = "FALSE" Then
            ChkLPMeas2.Checked = False
        Else
            ChkLPMeas2.Checked = True
        End If
        TxtLPMeas2X.Text = oDoc.ReadAttribute("LongProbe/Meas2", "X")
        TxtLPMeas2Y.Text = oDoc.ReadAttribute("LongProbe/Meas2", "Y")
        TxtLPMeas2Z.Text = oDoc.ReadAttribute("LongProbe/Meas2", "Z")
        If oDoc.ReadAttribute("LongProbe/Meas3", "Used").ToUpper = "FALSE" Then
            ChkLPMeas3.Checked = False
        Else
            ChkLPMeas3.Checked = True
        End If
        TxtLPMeas3X.Text = oDoc.ReadAttribute("LongProbe/Meas3", "X")
        TxtLPMeas3Y.Text = oDoc.ReadAttribute("LongProbe/Meas3", "Y")
        TxtLPMeas3Z.Text = oDoc.ReadAttribute("LongProbe/Meas3", "Z")

        'Spindle 
        If oDoc.ReadAttribute("Tool/Yaxis", "Reverse").ToUpper = "TRUE" Then
            ' Reverse follows the same rule as LengthUsed: it is checked only when the attribute
            ' reads "true".
            ChkReverse.Checked = True
        Else
            ChkReverse.Checked = False
        End If
        TxtToolAxisI.Text = oDoc.ReadAttribute("Tool/Yaxis", "I")
        TxtToolAxisJ.Text = oDoc.ReadAttribute("Tool/Yaxis", "J")
        TxtToolAxisK.Text = oDoc.ReadAttribute("Tool/Yaxis", "K")
        ' The match is exact and case-sensitive, so a value of "xy" or an empty one selects
        ' RadOther.
        Select Case oDoc.ReadAttribute("Tool/Yaxis", "Direction")
            Case "XY"
                RadXY.Checked = True
            Case "YZ"
                RadYZ.Checked = True
            Case "ZX"
                RadZX.Checked = True
            Case Else
                RadOther.Checked = True
        End Select
        ' Runs only when at least one axis component is blank, and only after the direction radio
        ' above has been set, so Rad_CheckedChanged sees the chosen direction.
        If TxtToolAxisI.Text.Trim = "" OrElse TxtToolAxisJ.Text.Trim = "" OrElse TxtToolAxisK.Text.Trim = "" Then Rad_CheckedChanged(Nothing, Nothing)

        ' The note is read from "Note" first and from "Comments" if that read throws; if both
        ' throw, TxtNote keeps whatever text it already had.
        Try
            TxtNote.Text = oDoc.Read("Note")
        Catch ex As Exception
            Try
                TxtNote.Text = oDoc.Read("Comments")
            Catch ex1 As Exception

            End Try
        End Try
        RadDefineY.Checked = True

    End Sub

    ''' <summary>
    ''' Reads the newer layout under ToolWorkplane, which includes AxisDefined, so the X/Y axis
    ''' choice comes from the file here rather than being forced.
    ''' </summary>
    Private Sub ImportSpindleCalibration(ByVal Path As String)
        Dim oDoc As New RobotSimulationLibrary.XmlDOM(Path, "SpindleCalibration")

        'Short probe
        TxtSPLength.Text = oDoc.ReadAttribute("ShortProbe", "Length")
        TxtSPMeas1X.Text = oDoc.ReadAttribute("ShortProbe/Meas1", "X")
        TxtSPMeas1Y.Text = oDoc.ReadAttribute("ShortProbe/Meas1", "Y")
        TxtSPMeas1Z.Text = oDoc.ReadAttribute("ShortProbe/Meas1", "Z")
        If oDoc.ReadAttribute("ShortProbe/Meas2", "Used").ToUpper = "FALSE" Then
            ChkSPMeas2.Checked = False
        Else
            ChkSPMeas2.Checked = True
        End If
        TxtSPMeas2X.Text = oDoc.ReadAttribute("ShortProbe/Meas2", "X")
        TxtSPMeas2Y.Text = oDoc.ReadAttribute("ShortProbe/Meas2", "Y")
        TxtSPMeas2Z.Text = oDoc.ReadAttribute("ShortProbe/Meas2", "Z")
        If oDoc.ReadAttribute("ShortProbe/Meas3", "Used").ToUpper = "FALSE" Then
            ChkSPMeas3.Checked = False
        Else
            ChkSPMeas3.Checked = True
        End If
        TxtSPMeas3X.Text = oDoc.ReadAttribute("ShortProbe/Meas3", "X")
        TxtSPMeas3Y.Text = oDoc.ReadAttribute("ShortProbe/Meas3", "Y")
        TxtSPMeas3Z.Text = oDoc.ReadAttribute("ShortProbe/Meas3", "Z")

        'Long probe
        If oDoc.ReadAttribute("LongProbe", "LengthUsed").ToUpper = "TRUE" Then
            ChkLPLength.Checked = True
        Else
            ChkLPLength.Checked = False
        End If
        TxtLPLength.Text = oDoc.ReadAttribute("LongProbe", "Length")
        If TxtLPLength.Text.Trim = "" Then TxtLPLength.Text = "0"

        TxtLPMeas1X.Text = oDoc.ReadAttribute("LongProbe/Meas1", "X")
        TxtLPMeas1Y.Text = oDoc.ReadAttribute("LongProbe/Meas1", "Y")
        TxtLPMeas1Z.Text = oDoc.ReadAttribute("LongProbe/Meas1", "Z")
        If oDoc.ReadAttribute("LongProbe/Meas2", "Used").ToUpper = "FALSE" Then
            ChkLPMeas2.Checked = False
        Else
            ChkLPMeas2.Checked = True
        End If
        TxtLPMeas2X.Text = oDoc.ReadAttribute("LongProbe/Meas2", "X")
        TxtLPMeas2Y.Text = oDoc.ReadAttribute("LongProbe/Meas2", "Y")
        TxtLPMeas2Z.Text = oDoc.ReadAttribute("LongProbe/Meas2", "Z")
        If oDoc.ReadAttribute("LongProbe/Meas3", "Used").ToUpper = "FALSE" Then
            ChkLPMeas3.Checked = False
        Else
            ChkLPMeas3.Checked = True
        End If
        TxtLPMeas3X.Text = oDoc.ReadAttribute("LongProbe/Meas3", "X")
        TxtLPMeas3Y.Text = oDoc.ReadAttribute("LongProbe/Meas3", "Y")
        TxtLPMeas3Z.Text = oDoc.ReadAttribute("LongProbe/Meas3", "Z")

        'Tool parameters
        If oDoc.ReadAttribute("ToolWorkplane", "Reverse").ToUpper = "TRUE" Then
            ChkReverse.Checked = True
        Else
            ChkReverse.Checked = False
        End If
        ' Only "x" or "X" selects RadDefineX; any other value, including an empty one, selects Y.
        ' Checking either radio also raises RadDefine_CheckedChanged, which does nothing while
        ' IsFormLoading is True.
        If oDoc.ReadAttribute("ToolWorkplane", "AxisDefined").ToUpper = "X" Then
            RadDefineX.Checked = True
        Else
            RadDefineY.Checked = True
        End If
        ' Called straight after the axis choice so the direction label names the axis just
        ' selected before the components are shown.
        UpdateInfoText()
        TxtToolAxisI.Text = oDoc.ReadAttribute("ToolWorkplane", "I")
        TxtToolAxisJ.Text = oDoc.ReadAttribute("ToolWorkplane", "J")
        TxtToolAxisK.Text = oDoc.ReadAttribute("ToolWorkplane", "K")

        Select Case oDoc.ReadAttribute("ToolWorkplane", "Direction")
            Case "XY"
                RadXY.Checked = True
            Case "YZ"
                RadYZ.Checked = True
            Case "ZX"
                RadZX.Checked = True
            Case Else
                RadOther.Checked = True
        End Select


        ' The note is read with no "Comments" fallback and no Try, so an exception from this read
        ' goes to the caller's "Wrong file format!" message.
        TxtNote.Text = oDoc.Read("Note")



    End Sub

    ''' <summary>
    ''' IsDataLoading is raised before the dialog opens and cleared on every path, whether the user
    ''' cancels, the import succeeds or it fails. CalculateValues then runs in every one of these
    ''' cases.
    ''' </summary>
    Private Sub ButOpenToolCalibration_Click(sender As Object, e As EventArgs) Handles ButImportToolCalibration.Click
        IsDataLoading = True
        Dim OpenDialg As New OpenFileDialog
        ' One filter entry offers both extensions, so the user can pick either file layout from
        ' the same dialog.
        OpenDialg.Filter = "Spindle Calibration|*.Robsc; *.RobTC"

        OpenDialg.InitialDirectory = oAppConfig.LibraryOfCalibrations
        If OpenDialg.ShowDialog = DialogResult.OK Then
            Try
                ' The extension test is case-insensitive because of ToUpper. Only names ending in
                ' ROBSC use the newer reader; any other file, including .RobTC, goes to the 2012
                ' reader.
                If OpenDialg.FileName.ToUpper.EndsWith("ROBSC") Then
                    ImportSpindleCalibration(OpenDialg.FileName)
                Else
                    ImportSpindleCalibration2012(OpenDialg.FileName)
                End If
                ' In edit mode the existing name is kept; otherwise the name comes from the file,
                ' so "Head1.Robsc" gives "Head1".
                If Not EditMode Then TxtName.Text = IO.Path.GetFileNameWithoutExtension(OpenDialg.FileName)
            Catch ex As Exception
                ' Any exception from either reader or from the name step produces this one
                ' message. Controls filled before the failure keep their new values, because
                ' nothing is rolled back.
                MessageBox.Show("Wrong file format!", "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try

        End If
        IsDataLoading = False
        CalculateValues()

    End Sub

#End Region


    ''' <summary>
    ''' Only closes the form; all cleanup happens in the FormClosed handler.
    ''' </summary>
    Private Sub ButClose_Click(sender As Object, e As EventArgs) Handles ButCancel.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Restores the axis-6 opacity saved in oCurrentSpindleOpacity, disposes oSpindleCalibration
    ''' and sets it to Nothing, and makes oToolCalibration visible again.
    ''' </summary>
    Private Sub frmToolCalibration_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' PowerMill dialogs and messages are switched off only around the opacity change and
        ' switched back on directly after it.
        Pmill.DialogsAndMessagesOFF(True, True)
        SetMachineAxis6Opacity(oCurrentSpindleOpacity)
        Pmill.DialogsAndMessagesON(True, True)
        oSpindleCalibration.Dispose()
        oSpindleCalibration = Nothing
        oToolCalibration.Visible = True
    End Sub

    ''' <summary>
    ''' Builds a fresh SpindleCalibrationObj for sName and stores it in oSpindleCalibrationObj. It
    ''' must be assigned before DisplayErrors runs, because that method reads its errors from this
    ''' object.
    ''' </summary>
    Public Sub LoadCalibrationData(ByVal sName As String)
        IsDataLoading = True
        oSpindleCalibrationObj = New RobotSimulationLibrary.RobotConfiguration.SpindleCalibrationObj(sName, True)

        TxtName.Text = oSpindleCalibrationObj.Name

        TxtSPLength.Text = oSpindleCalibrationObj.ShortProbe.Length.ToString
        TxtSPMeas1X.Text = oSpindleCalibrationObj.ShortProbe.Measure1.X.ToString
        TxtSPMeas1Y.Text = oSpindleCalibrationObj.ShortProbe.Measure1.Y.ToString
        TxtSPMeas1Z.Text = oSpindleCalibrationObj.ShortProbe.Measure1.Z.ToString

        ChkSPMeas2.Checked = oSpindleCalibrationObj.ShortProbe.Measure2.Used
        TxtSPMeas2X.Text = oSpindleCalibrationObj.ShortProbe.Measure2.X.ToString
        TxtSPMeas2Y.Text = oSpindleCalibrationObj.ShortProbe.Measure2.Y.ToString
        TxtSPMeas2Z.Text = oSpindleCalibrationObj.ShortProbe.Measure2.Z.ToString

        ChkSPMeas3.Checked = oSpindleCalibrationObj.ShortProbe.Measure3.Used
        TxtSPMeas3X.Text = oSpindleCalibrationObj.ShortProbe.Measure3.X.ToString
        TxtSPMeas3Y.Text = oSpindleCalibrationObj.ShortProbe.Measure3.Y.ToString
        TxtSPMeas3Z.Text = oSpindleCalibrationObj.ShortProbe.Measure3.Z.ToString

        ChkLPLength.Checked = oSpindleCalibrationObj.LongProbe.LengthUsed
        TxtLPLength.Text = oSpindleCalibrationObj.LongProbe.Length.ToString
        TxtLPMeas1X.Text = oSpindleCalibrationObj.LongProbe.Measure1.X.ToString
        TxtLPMeas1Y.Text = oSpindleCalibrationObj.LongProbe.Measure1.Y.ToString
        TxtLPMeas1Z.Text = oSpindleCalibrationObj.LongProbe.Measure1.Z.ToString

        ChkLPMeas2.Checked = oSpindleCalibrationObj.LongProbe.Measure2.Used
        TxtLPMeas2X.Text = oSpindleCalibrationObj.LongProbe.Measure2.X.ToString
        TxtLPMeas2Y.Text = oSpindleCalibrationObj.LongProbe.Measure2.Y.ToString
        TxtLPMeas2Z.Text = oSpindleCalibrationObj.LongProbe.Measure2.Z.ToString

        ChkLPMeas3.Checked = oSpindleCalibrationObj.LongProbe.Measure3.Used
        TxtLPMeas3X.Text = oSpindleCalibrationObj.LongProbe.Measure3.X.ToString
        TxtLPMeas3Y.Text = oSpindleCalibrationObj.LongProbe.Measure3.Y.ToString
        TxtLPMeas3Z.Text = oSpindleCalibrationObj.LongProbe.Measure3.Z.ToString

        ' This comparison is exact and case-sensitive, unlike the file import, which upper-cases
        ' the value first; only "X" selects the X axis.
        If oSpindleCalibrationObj.ToolWorkplane.AxisDefined = "X" Then
            RadDefineX.Checked = True
        Else
            RadDefineY.Checked = True
        End If

        ' Refreshes the direction label for the axis just chosen, before the direction radios and
        ' vector components are filled.
        UpdateInfoText()


        Select Case oSpindleCalibrationObj.ToolWorkplane.Direction
            Case "XY"
                RadXY.Checked = True
            Case "YZ"
                RadYZ.Checked = True
            Case "ZX"
                RadZX.Checked = True
            Case Else
                RadOther.Checked = True
        End Select

        ' Reverse and the I/J/K components are set after the direction radio, so the values stored
        ' in the object are the ones left in the boxes.
        ChkReverse.Checked = oSpindleCalibrationObj.ToolWorkplane.Reversed
        TxtToolAxisI.Text = oSpindleCalibrationObj.ToolWorkplane.I.ToString
        TxtToolAxisJ.Text = oSpindleCalibrationObj.ToolWorkplane.J.ToString
        TxtToolAxisK.Text = oSpindleCalibrationObj.ToolWorkplane.K.ToString

        TxtNote.Text = oSpindleCalibrationObj.Note

        ' The override vectors and attach point are copied only when override is on; otherwise
        ' those six boxes and three coordinates keep their previous text.
        ChkOverrideSpindleInfo.Checked = oSpindleCalibrationObj.IsOverrideSpindleData
        If oSpindleCalibrationObj.IsOverrideSpindleData Then
            TxtSpindleVectI.Text = oSpindleCalibrationObj.OverrideToolAxisVector.X.ToString
            TxtSpindleVectJ.Text = oSpindleCalibrationObj.OverrideToolAxisVector.Y.ToString
            TxtSpindleVectK.Text = oSpindleCalibrationObj.OverrideToolAxisVector.Z.ToString

            TxtSpindleVectU.Text = oSpindleCalibrationObj.OverrideOrientationVector.X.ToString
            TxtSpindleVectV.Text = oSpindleCalibrationObj.OverrideOrientationVector.Y.ToString
            TxtSpindleVectW.Text = oSpindleCalibrationObj.OverrideOrientationVector.Z.ToString

            TxtSpindleX.Text = oSpindleCalibrationObj.OverrideToolAttachPoint.X.ToString
            TxtSpindleY.Text = oSpindleCalibrationObj.OverrideToolAttachPoint.Y.ToString
            TxtSpindleZ.Text = oSpindleCalibrationObj.OverrideToolAttachPoint.Z.ToString

        End If



        ' Compares the names as exact strings, so the box is ticked only when this calibration's
        ' name equals the configured default name.
        If GetDefaultSpindleCalibrationName() = oSpindleCalibrationObj.Name Then
            ChkUseByDefault.Checked = True
        Else
            ChkUseByDefault.Checked = False
        End If


        ' Errors are shown while IsDataLoading is still True, and CalculateValues runs only once
        ' the flag has been cleared.
        DisplayErrors()
        IsDataLoading = False
        CalculateValues()
    End Sub

#Region "Calibration errors"


    ''' <summary>
    ''' GetErrors fills the three values by reference; a negative value means the error was not
    ''' determined. Other values are rounded to three decimals, so 0.12345 is shown as 0.123.
    ''' </summary>
    Private Sub DisplayErrors()
        Dim dErrorSP As Double
        Dim dErrorLP As Double
        Dim dErrorSpindlePosition As Double
        oSpindleCalibrationObj.GetErrors(dErrorSP, dErrorLP, dErrorSpindlePosition)

        'Short probe
        If dErrorSP < 0 Then
            LabAverageErrorSP.Text = Translations.Translate("Average error") & " (mm): " & Translations.Translate("not determined")
        Else
            LabAverageErrorSP.Text = Translations.Translate("Average error") & " (mm): " & System.Math.Round(dErrorSP, 3).ToString
        End If

        'Long probe
        If dErrorLP < 0 Then
            LabAverageErrorLP.Text = Translations.Translate("Average error") & " (mm): " & Translations.Translate("not determined")
        Else
            LabAverageErrorLP.Text = Translations.Translate("Average error") & " (mm): " & System.Math.Round(dErrorLP, 3).ToString
        End If

        'spindle position
        If ChkOverrideSpindleInfo.Checked Then
            ' With override on, the spindle position error is always reported as not determined,
            ' whatever value GetErrors returned.
            LabErrorSpindlePosition.Text = Translations.Translate("Average error") & " (mm): " & Translations.Translate("not determined")
        Else
            If dErrorSpindlePosition < 0 Then
                LabErrorSpindlePosition.Text = Translations.Translate("Average error") & " (mm): " & Translations.Translate("not determined")
            Else
                LabErrorSpindlePosition.Text = Translations.Translate("Average error") & " (mm): " & System.Math.Round(dErrorSpindlePosition, 3).ToString
            End If
        End If


    End Sub

#End Region

    Private Sub frmSpindleCalibration_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Passes every key-down on the form to the shared SendTabKey helper.
        Call SendTabKey(e)

    End Sub

    Private Sub frmSpindleCalibration_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Passes every key-press on the form to the shared RemoveBeep helper.
        Call RemoveBeep(e)

    End Sub

    ''' <summary>
    ''' Picks the probe pictures, sets manufacturer defaults for a new calibration, translates the
    ''' texts, and clears both loading flags. CalculateValues runs at the end only in edit mode.
    ''' </summary>
    Private Sub frmToolCalibration_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        PnlDefineAxis.Visible = True

        ' An XML document already held in oSpindleCalibXml is kept; only when it is Nothing is it
        ' taken from the robot configuration.
        If oSpindleCalibXml Is Nothing Then oSpindleCalibXml = Robot.Configuration.XmlDOM

        ' Table mounting uses the PoT pictures; every other part position uses the PoR pictures.
        If Robot.Configuration.PartPosition = Enumerators.PartPosition.Table Then
            PicShortProbe.Image = My.Resources.resPictures.SpindleCalibrationShortProbePoT
            PicLongProbe.Image = My.Resources.resPictures.SpindleCalibrationLongProbePoT
        Else
            PicShortProbe.Image = My.Resources.resPictures.SpindleCalibrationShortProbePoR
            PicLongProbe.Image = My.Resources.resPictures.SpindleCalibrationLongProbePoR
        End If

        ' Defaults apply only when EditMode is False, so editing a calibration never resets its
        ' Reverse or direction choice here.
        If Not EditMode Then
            Select Case Robot.Configuration.RobotManufacturer
                Case RobotSimulationLibrary.RobotSimulation.emunRobotManufacturer.ABB,
                     RobotSimulationLibrary.RobotSimulation.emunRobotManufacturer.COMAU,
                     RobotSimulationLibrary.RobotSimulation.emunRobotManufacturer.Panasonic,
                     RobotSimulationLibrary.RobotSimulation.emunRobotManufacturer.Yamaha,
                     RobotSimulationLibrary.RobotSimulation.emunRobotManufacturer.Janome

                    ' ABB, COMAU, Panasonic, Yamaha and Janome get Reverse; Motoman also gets the
                    ' YZ direction; any other manufacturer gets Reverse unchecked and keeps the
                    ' designer's direction.
                    ChkReverse.Checked = True
                Case RobotSimulationLibrary.RobotSimulation.emunRobotManufacturer.Motoman
                    ChkReverse.Checked = True
                    RadYZ.Checked = True
                Case Else
                    ChkReverse.Checked = False
            End Select
        End If

        TranslateMe()
        ' Until IsFormLoading is cleared here, RadDefine_CheckedChanged ignores radio changes.
        IsFormLoading = False
        IsDataLoading = False

        If EditMode Then
            CalculateValues()
        End If
    End Sub

    ''' <summary>
    ''' The label depends on two conditions: Head mounting names the robot world workplane and any
    ''' other mounting names the 6th-axis workplane, while RadDefineX picks X over Y. Refresh
    ''' repaints the label at once.
    ''' </summary>
    Private Sub UpdateInfoText()
        If Robot.Configuration.PartPosition = Enumerators.PartPosition.Head Then
            If RadDefineX.Checked Then
                LabXYDirection.Text = Translations.Translate("Tool workplane X axis direction (in robot world workplane)")
            Else
                LabXYDirection.Text = Translations.Translate("Tool workplane Y axis direction (in robot world workplane)")
            End If
        Else
            If RadDefineX.Checked Then
                LabXYDirection.Text = Translations.Translate("Tool workplane X axis direction (in robot 6th axis workplane)")
            Else
                LabXYDirection.Text = Translations.Translate("Tool workplane Y axis direction (in robot 6th axis workplane)")
            End If
        End If
        LabXYDirection.Refresh()
    End Sub

    ''' <summary>
    ''' Both radios share this handler, and it fires for the one being unchecked as well as the one
    ''' being checked, so one switch can run UpdateInfoText and CalculateValues twice.
    ''' </summary>
    Private Sub RadDefine_CheckedChanged(sender As Object, e As EventArgs) Handles RadDefineY.CheckedChanged, RadDefineX.CheckedChanged
        If Not IsFormLoading Then
            UpdateInfoText()
            CalculateValues()
        End If


    End Sub

    ''' <summary>
    ''' Sets every caption and tooltip through Translations.Translate. Texts that depend on the part
    ''' position are chosen here and again in UpdateInfoText.
    ''' </summary>
    Private Sub TranslateMe()
        Me.Text = Translations.Translate("Spindle calibration")
        LabName.Text = Translations.Translate("Name")

        BoxShortProbe.Text = Translations.Translate("Short probe")
        BoxLongProbe.Text = Translations.Translate("Long probe")
        BoxToolParam.Text = Translations.Translate("Tool workplane orientation")
        BoxSpindleInfo.Text = Translations.Translate("Spindle information")
        ChkOverrideSpindleInfo.Text = Translations.Translate("Override spindle information")
        LabComments.Text = Translations.Translate("Notes")

        ButSave.Text = Translations.Translate("Save")
        ButCancel.Text = Translations.Translate("Cancel")
        ButCheck.Text = Translations.Translate("Check")

        LabSPLength.Text = Translations.Translate("Length")
        LabSPAverage.Text = Translations.Translate("Average measure")

        ChkLPLength.Text = Translations.Translate("Length")
        LabLPAverage.Text = Translations.Translate("Average measure")

        ' Head mounting labels the points as measures; every other mounting labels them as teach
        ' points.
        If Robot.Configuration.PartPosition = Enumerators.PartPosition.Head Then
            LabSPMeas1.Text = Translations.Translate("Measure 1")
            ChkSPMeas2.Text = Translations.Translate("Measure 2")
            ChkSPMeas3.Text = Translations.Translate("Measure 3")
            LabLPMeas1.Text = Translations.Translate("Measure 1")
            ChkLPMeas2.Text = Translations.Translate("Measure 2")
            ChkLPMeas3.Text = Translations.Translate("Measure 3")
        Else
            LabSPMeas1.Text = Translations.Translate("Teach 1")
            ChkSPMeas2.Text = Translations.Translate("Teach 2")
            ChkSPMeas3.Text = Translations.Translate("Teach 3")
            LabLPMeas1.Text = Translations.Translate("Teach 1")
            ChkLPMeas2.Text = Translations.Translate("Teach 2")
            ChkLPMeas3.Text = Translations.Translate("Teach 3")
        End If

        RadDefineX.Text = Translations.Translate("Define X axis")
        RadDefineY.Text = Translations.Translate("Define Y axis")
        If Robot.Configuration.PartPosition = Enumerators.PartPosition.Head Then
            ' The initial label always names the Y axis; UpdateInfoText replaces it whenever the
            ' axis choice changes after loading.
            LabXYDirection.Text = Translations.Translate("Tool workplane Y axis direction (in the robot world workplane)")
        Else
            LabXYDirection.Text = Translations.Translate("Tool workplane Y axis direction (in the robot 6th axis workplane)")
        End If

        RadOther.Text = Translations.Translate("Other")
        ChkReverse.Text = Translations.Translate("Reverse")
        LabSpindleAxisZ.Text = Translations.Translate("Tool axis vector")
        LabSpindleAxisX.Text = Translations.Translate("Tool workplane X axis vector")

        LabSpindleCoord.Text = Translations.Translate("Tool attach point")

        ChkUseByDefault.Text = Translations.Translate("Use this spindle calibration by default")

        ' Tooltips are set only for the delete, import and export buttons.
        oToolTip.SetToolTip(ButDelete, Translations.Translate("Delete current spindle calibration"))
        oToolTip.SetToolTip(ButImportToolCalibration, Translations.Translate("Import a spindle calibration"))
        oToolTip.SetToolTip(ButExportToolCalibration, Translations.Translate("Export spindle calibration to file"))

        LabHeadAttachPointDefinition.Text = Translations.Translate("Head attach point definition")

    End Sub

#Region "Measurements - Short probe"


    ''' <summary>
    ''' Keeps the rule that measure 3 can be used only while measure 2 is used. Checking measure 2
    ''' enables its boxes and the measure 3 check box. Unchecking measure 2 disables both, and white
    ''' versus WhiteSmoke shows the state.
    ''' </summary>
    Private Sub ChkSPMeas2_CheckedChanged(sender As Object, e As EventArgs) Handles ChkSPMeas2.CheckedChanged
        If ChkSPMeas2.Checked Then
            TxtSPMeas2X.Enabled = True
            TxtSPMeas2X.BackColor = Color.White
            TxtSPMeas2Y.Enabled = True
            TxtSPMeas2Y.BackColor = Color.White
            TxtSPMeas2Z.Enabled = True
            TxtSPMeas2Z.BackColor = Color.White
            ChkSPMeas3.Enabled = True

        Else
            TxtSPMeas2X.Enabled = False
            TxtSPMeas2X.BackColor = Color.WhiteSmoke
            TxtSPMeas2Y.Enabled = False
            TxtSPMeas2Y.BackColor = Color.WhiteSmoke
            TxtSPMeas2Z.Enabled = False
            TxtSPMeas2Z.BackColor = Color.WhiteSmoke
            ' Disabling ChkSPMeas3 raises EnabledChanged, which reruns ChkSPMeas3_CheckedChanged,
            ' and unchecking it raises CheckedChanged again. One click can therefore run
            ' CalculateValues several times.
            ChkSPMeas3.Enabled = False
            ChkSPMeas3.Checked = False

        End If
        Call CalculateValues()

    End Sub

    Private Sub ChkSPMeas3_CheckedChanged(sender As Object, e As EventArgs) Handles ChkSPMeas3.CheckedChanged
        ' Requires Enabled as well as Checked, so a measure 3 left checked while its check box is
        ' disabled still keeps its coordinate boxes disabled.
        If ChkSPMeas3.Checked And ChkSPMeas3.Enabled Then
            TxtSPMeas3X.Enabled = True
            TxtSPMeas3X.BackColor = Color.White
            TxtSPMeas3Y.Enabled = True
            TxtSPMeas3Y.BackColor = Color.White
            TxtSPMeas3Z.Enabled = True
            TxtSPMeas3Z.BackColor = Color.White
        Else
            TxtSPMeas3X.Enabled = False
            TxtSPMeas3X.BackColor = Color.WhiteSmoke
            TxtSPMeas3Y.Enabled = False
            TxtSPMeas3Y.BackColor = Color.WhiteSmoke
            TxtSPMeas3Z.Enabled = False
            TxtSPMeas3Z.BackColor = Color.WhiteSmoke
        End If
        Call CalculateValues()
    End Sub

    Private Sub ChkSPMeas3_EnabledChanged(sender As Object, e As EventArgs) Handles ChkSPMeas3.EnabledChanged
        ' Reuses the checked handler so that the boxes follow the check box's enabled state as
        ' well as its tick.
        ChkSPMeas3_CheckedChanged(sender, e)
    End Sub

#End Region

#Region "Measurements - Long probe"

    ''' <summary>
    ''' Applies the short-probe rule to the long probe: measure 3 is usable only while measure 2 is
    ''' checked.
    ''' </summary>
    Private Sub ChkLPMeas2_CheckedChanged(sender As Object, e As EventArgs) Handles ChkLPMeas2.CheckedChanged
        If ChkLPMeas2.Checked Then
            TxtLPMeas2X.Enabled = True
            TxtLPMeas2X.BackColor = Color.White
            TxtLPMeas2Y.Enabled = True
            TxtLPMeas2Y.BackColor = Color.White
            TxtLPMeas2Z.Enabled = True
            TxtLPMeas2Z.BackColor = Color.White
            ChkLPMeas3.Enabled = True
        Else
            TxtLPMeas2X.Enabled = False
            TxtLPMeas2X.BackColor = Color.WhiteSmoke
            TxtLPMeas2Y.Enabled = False
            TxtLPMeas2Y.BackColor = Color.WhiteSmoke
            TxtLPMeas2Z.Enabled = False
            TxtLPMeas2Z.BackColor = Color.WhiteSmoke
            ChkLPMeas3.Enabled = False
            ' Unchecking here clears measure 3, so a long-probe measure 3 never stays ticked once
            ' measure 2 is turned off.
            ChkLPMeas3.Checked = False
        End If
        Call CalculateValues()
    End Sub

#End Region

End Class
