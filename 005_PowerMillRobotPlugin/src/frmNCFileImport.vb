Imports System.IO
Imports PowerMillRobotPlugin.Enums
Imports PowerMillRobotPlugin.GlobalVariables
Imports RobotSimulationLibrary
Public Class frmNCFileImport
#Region "Form events"
    Private Sub frmImportTapeFile_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        oNCFileImport = Nothing
        ' Clears the shared form reference and re-enables the main button that Load disabled, so
        ' the dialog can be opened again.
        oRemote.ButNCFileImport.Enabled = True
    End Sub
#End Region

#Region "Form methods"
    Private Sub TranslateMe()
        Me.Text = Translate("NC file import")
        Me.LabTapeFile.Text = Translate("NC file path")
        Me.LabTool.Text = Translate("Tool")
        Me.LabWorkplane.Text = Translate("Workplane")
        Me.GrpPointParameters.Text = Translate("Point parameter")
        Me.ChkAddPointParameters.Text = Translate("Add point parameters")
        Me.GrpOptions.Text = Translate("Options")
        Me.GrpAxisType.Text = Translate("NC file format")
        Me.RadToolAxis.Text = Translate("Tool axis")
        Me.RadMachineAxes.Text = Translate("Machine axes")
        Me.ChkMoveTypeDetection.Text = Translate("Detect move types")
        Me.LabPlungeDetection.Text = Translate("Plunge")
        Me.LabCutDetection.Text = Translate("Cut")
        Me.LabSkimDetection.Text = Translate("Skim")
        Me.GrpSpindle.Text = Translate("Spindle")
        Me.LabSpindleSpeed.Text = Translate("Spindle speed")
        Me.GrpFeedrates.Text = Translate("Feed rates")
        Me.LabPlunge.Text = Translate("Plunge")
        Me.LabCut.Text = Translate("Cut")
        Me.LabSkim.Text = Translate("Skim")
        Me.ButImport.Text = Translate("Import")
        Me.ButClose.Text = Translate("Close")
    End Sub
#End Region

#Region "Form shortcut"
    Private Sub frmNCFileImport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is set in the designer, so the form gets key events before its child controls
        ' do.
        TabKeyManagement.SendTabKey(e)
    End Sub

    Private Sub frmNCFileImport_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        TabKeyManagement.RemoveBeep(e)
    End Sub
#End Region

#Region "Form events"
    Private Sub frmImportTapeFile_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Re-enabled in FormClosed.
        oRemote.ButNCFileImport.Enabled = False 'Disable the main UI button
        TranslateMe() 'Translate UI
        PowerMILLProject.UpdateAllToolCombobox() 'Update PowerMILL tools in the combobox
        PowerMILLProject.UpdateAllWorkplaneCombobox() 'Update PowerMILL workplanes in the combobox
        If Me.CboTool.Items.Count > 0 Then
            ' Falls back to the first tool when the active tool name leaves Text empty.
            Me.CboTool.Text = PowerMILLProject.ActiveToolName '[tool]
            If Me.CboTool.Text = "" Then Me.CboTool.SelectedIndex = 0
        End If
    End Sub
#End Region

#Region "Main code"
    Private Sub ButTapeFile_Click(sender As Object, e As System.EventArgs) Handles ButTapeFile.Click
        Dim _Open As New OpenFileDialog 'Declare a new OpenFileDialog
        _Open.Filter = "NC file (*.nc; *.tap)|*.nc;*.tap|Automatically Programmed Tool (*.apt)|*.apt|All files (*.*)|*.*" 'Define the OpenFileDialog window filters
        Dim _FilePath As String 'Declare a variable to store the nc file path
        Dim Plunge As Double, Cut As Double, Skim As Double, SpindleSpeed As Double 'Declare temporary variables
        If _Open.ShowDialog = Windows.Forms.DialogResult.OK Then 'The user clicked the OK button in the OpenFileDialog, then the file path is extracted
            ' Both panels are disabled and repainted right away, because the file is read on the
            ' UI thread and the form would not repaint until the reads finish.
            PnlPreview.Enabled = False 'Disable preview panel
            PnlPreview.Refresh()
            GrpOptions.Enabled = False 'Disable options panel
            GrpOptions.Refresh()
            _FilePath = _Open.FileName 'Extract the selected file path
            ' APT files are converted before TxtTapeFile is set, because setting it raises
            ' TextChanged, which loads the preview and rechecks the import button.
            If _FilePath.ToUpper(GlobalVariables._InvariantCulture).EndsWith(".APT") Then 'Test if the selected file is an APT file taht needs to be converted to a standard text file
                APTConverter.ConvertAPTFiletoStandardInputFile(_FilePath, _FilePath) 'Open the APT conversion window
            End If
            Me.TxtTapeFile.Text = _FilePath 'Display the selected file path

            'Extract feedrates from the tape file
            ExtractFeedrates(Me.TxtTapeFile.Text, Plunge, Cut, Skim)
            ' The detection thresholds and the feed rate fields start from the same values
            ' extracted from the file.
            Me.TxtPlungeDetection.Text = Plunge.ToString
            Me.TxtCutDetection.Text = Cut.ToString
            Me.TxtSkimDetection.Text = Skim.ToString
            Me.TxtPlunge.Text = Plunge.ToString
            Me.TxtCut.Text = Cut.ToString
            Me.TxtSkim.Text = Skim.ToString

            'Extract spindle speed from the tape file
            ExtractSpindleSpeed(Me.TxtTapeFile.Text, SpindleSpeed)
            Me.TxtSpindleSpeed.Text = SpindleSpeed.ToString

            GrpOptions.Enabled = True 'Enable options panel
            PnlPreview.Enabled = True 'Enable preview panel
        End If
    End Sub

    Private Sub TxtTapeFile_TextChanged(sender As Object, e As System.EventArgs) Handles TxtTapeFile.TextChanged
        ' The preview must be filled before CheckImportButtonState runs, because that check reads
        ' TxtPreview.Text.
        DisplayPreview(Me.TxtTapeFile.Text) 'Show the content of the selected NC file in the preview textbox
        CheckImportButtonState() 'Update the state of the import button
    End Sub

    Private Sub CboTool_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles CboTool.SelectedIndexChanged
        ' Skips tool activation and the button check while the combobox list is being repopulated
        ' in code.
        If PowerMILLProject.IsComboBoxRefreshing = False Then 'Test if the tool list is being refreshed manually in the code
            If Me.CboTool.Text <> "" Then PowerMILLFun.ActivateTool(Me.CboTool.Text, False) 'Activate the selected tool in PowerMILL
            CheckImportButtonState() 'Update the state of the import button
        End If
    End Sub

    Private Sub CboTool_TextChanged(sender As Object, e As System.EventArgs) Handles CboTool.TextChanged
        CheckImportButtonState() 'Update the state of the import button
    End Sub

    ''' <summary>
    ''' Import is enabled only when a tool is selected, the file exists, and the preview shows
    ''' non-blank text.
    ''' </summary>
    Private Sub CheckImportButtonState()
        Dim _State As Boolean = True 'Declare variable to store the state of the button 
        If CboTool.Text = "" Then _State = False 'A tool is not selected in the combobox
        If Not File.Exists(Me.TxtTapeFile.Text) Then _State = False 'The selected tape file does not exist
        If Me.TxtPreview.Text.Trim = "" Then _State = False 'The preview textbox is empty
        Me.ButImport.Enabled = _State 'Set the state of the button
    End Sub

    ''' <summary>
    ''' Reads the first numeric value after an S on a non-comment line and stops scanning the file
    ''' there. For "S12000M3" this gives 12000. If no such value is found, SpindleSpeed keeps the
    ''' value it had on entry.
    ''' </summary>
    Private Sub ExtractSpindleSpeed(ByVal FilePath As String, ByRef SpindleSpeed As Double)
        If File.Exists(FilePath) Then 'Test if the file exists
            Dim _StreamReader As New StreamReader(FilePath) 'Open a stream reader
            While _StreamReader.Peek <> -1 'Scan the entire text file line by line
                Dim _Line As String = _StreamReader.ReadLine.Trim.Replace(" ", "") 'Extract and clean line
                If Not _Line.StartsWith("(") Then 'If the beginning of the line is not "(", then
                    If _Line.Contains("S") Then
                        Dim _LineFragment As String
                        Dim _Index As Integer = _Line.IndexOf("S") 'Declare and initialize an index
                        Dim _c As Integer = 0 'Declare and initialize a counter
                        Do 'Search for the spindle speed in the line and process it so that it can be converted to a double
                            _c += 1
                            Try 'Try converting the speed to a double
                                ' Uses the same growing-fragment scan as ExtractFeedrates. Running
                                ' past the end of the line is handled in the catch.
                                _LineFragment = _Line.Substring(_Index + 1, _c)
                                If Not IsNumeric(_LineFragment) Then 'Test if conversion is successful
                                    If _c > 1 Then
                                        _LineFragment = _Line.Substring(_Index + 1, _c - 1)
                                        If IsNumeric(_LineFragment) Then
                                            'A valid spindle speed is has been extracted, jump out from the loop
                                            SpindleSpeed = Convert.ToDouble(_LineFragment, _nfi)
                                            ' The reader has to be closed here because Exit Sub
                                            ' skips the Close after the loop.
                                            _StreamReader.Close() 'Close reader
                                            Exit Sub 'Exit function
                                        End If
                                    End If
                                End If
                            Catch ex As Exception
                                Try
                                    If _c > 1 Then
                                        _LineFragment = _Line.Substring(_Index + 1, _c - 1)
                                        If IsNumeric(_LineFragment) Then
                                            'A valid spindle speed is has been extracted, jump out from the loop
                                            SpindleSpeed = Convert.ToDouble(_LineFragment, _nfi)
                                            _StreamReader.Close() 'Close reader
                                            Exit Sub
                                        End If
                                    End If
                                Catch exx As Exception
                                    Exit Do 'No more characters are available in the string. Exit loop
                                End Try
                            End Try
                        Loop
                    End If
                End If
            End While
            _StreamReader.Close() 'Close reader
        Else 'The file does not exist
            SpindleSpeed = 0.0
        End If
    End Sub

    ''' <summary>
    ''' Collects the distinct F values from the file and sorts them into Plunge, Cut and Skim.
    ''' Outputs are left untouched when no F value is found, so callers must pass them in already
    ''' set to 0.
    ''' </summary>
    Private Sub ExtractFeedrates(ByVal FilePath As String, ByRef Plunge As Double, ByRef Cut As Double, ByRef Skim As Double)
        If File.Exists(FilePath) Then 'Test if the file exists
            Dim _Feedrates As New List(Of Double)
            Dim _StreamReader As New StreamReader(FilePath) 'Open a stream reader
            While _StreamReader.Peek <> -1 'Scan the entire text file line by line
                Dim _Line As String = _StreamReader.ReadLine.Trim.Replace(" ", "") 'Extract and clean line
                If Not _Line.StartsWith("(") Then 'If the beginning of the line is not "(", then
                    If _Line.Contains("F") Then
                        Dim _LineFragment As String
                        ' Only the first F on a line is read. Lines starting with "(" are skipped,
                        ' but a "(" later in a line is not.
                        Dim _Index As Integer = _Line.IndexOf("F") 'Declare and initialize an index
                        Dim _Feedrate As Double = 0.0
                        Dim _c As Integer = 0 'Declare and initialize a counter
                        ' Grows the fragment after F one character at a time until it stops being
                        ' numeric, then keeps the last numeric length. For "G1X10F1500M8" the
                        ' fragments run "1", "15", "150", "1500", then "1500M" fails, so 1500 is
                        ' kept.
                        Do 'Search for the feedrate in the line and process it so that it can be converted to a double
                            _c += 1
                            Try 'Try converting the feedrate to a double
                                _LineFragment = _Line.Substring(_Index + 1, _c)
                                If Not IsNumeric(_LineFragment) Then 'Test if conversion is successful
                                    If _c > 1 Then
                                        _LineFragment = _Line.Substring(_Index + 1, _c - 1)
                                        If IsNumeric(_LineFragment) Then
                                            'A valid feedrate has been extracted, jump out from the loop
                                            _Feedrate = Convert.ToDouble(_LineFragment, _nfi)
                                            ' Only distinct values are kept, so the count below is
                                            ' the number of different feed rates, in order of
                                            ' first appearance.
                                            If _Feedrates.Contains(_Feedrate) = False Then _Feedrates.Add(_Feedrate)
                                            Exit Do
                                        End If
                                    End If
                                End If
                            Catch ex As Exception
                                Try
                                    If _c > 1 Then
                                        _LineFragment = _Line.Substring(_Index + 1, _c - 1)
                                        If IsNumeric(_LineFragment) Then
                                            'A valid feedrate has been extracted, jump out from the loop
                                            _Feedrate = Convert.ToDouble(_LineFragment, _nfi)
                                            If _Feedrates.Contains(_Feedrate) = False Then _Feedrates.Add(_Feedrate)
                                            Exit Do
                                        End If
                                    End If
                                Catch exx As Exception
                                    Exit Do 'No more characters are available in the string. Exit loop
                                End Try
                            End Try
                        Loop
                    End If
                End If
            End While
            _StreamReader.Close() 'Close reader

            'Analyze the extracted feedrates to define the values of Plunge, Cut, Skim feedrates
            If _Feedrates.Count = 0 Then 'There is no feedrate in the file
                ' Unchecking raises CheckedChanged, which also disables the detection group.
                ChkMoveTypeDetection.Checked = False 'Set move type detection off because it cannot be processed with the current detected feedrates
            ElseIf _Feedrates.Count = 1 Then 'There is only one feedrate in the file
                Cut = _Feedrates(0) 'By default, the setting is considered as cut
            ElseIf _Feedrates.Count = 2 Then 'There are two feedrates in the file
                If _Feedrates(0) > _Feedrates(1) Then
                    Cut = _Feedrates(0)
                    Plunge = _Feedrates(1)
                Else
                    Cut = _Feedrates(1)
                    Plunge = _Feedrates(0)
                End If
            Else 'There are more than two feedrates in the file
                'Find skim feedrates
                Skim = 0.0
                ' With three or more rates, skim is the highest, plunge is the lowest, and cut is
                ' the first other value in file order. For 500, 2000, 5000, 1000 this gives Skim
                ' 5000, Plunge 500 and Cut 2000.
                For Each _Feedrate As Double In _Feedrates
                    If _Feedrate > Skim Then
                        Skim = _Feedrate
                    End If
                Next
                'Find plunge feedrate
                Plunge = Skim
                For Each _Feedrate As Double In _Feedrates
                    If _Feedrate < Plunge Then
                        Plunge = _Feedrate
                    End If
                Next
                'Find cut feedrate
                For Each _Feedrate As Double In _Feedrates
                    If _Feedrate <> Plunge Then
                        If _Feedrate <> Skim Then
                            Cut = _Feedrate
                            ' The reader is already closed at this point, so leaving early here is
                            ' safe.
                            Exit Sub
                        End If
                    End If
                Next

            End If
        Else 'The file does not exist
            Plunge = 0.0
            Cut = 0.0
            Skim = 0.0
        End If
    End Sub

    Private Sub DisplayPreview(ByVal FilePath As String)
        If File.Exists(FilePath) Then 'Test if the file exists
            Me.TxtPreview.Text = "" 'Reset preview textbox
            ' Caps the preview at 500 lines so that large tape files do not fill the RichTextBox.
            Dim _CountLine As Integer = 0 'Declare and initialize a counter to limit the preview to a few line
            Dim _StreamReader As New StreamReader(FilePath) 'Open a stream reader
            While _StreamReader.Peek <> -1 'Scan the entire text file line by line
                Me.TxtPreview.Text &= _StreamReader.ReadLine & Environment.NewLine 'Add the line to the preview textbox
                _CountLine += 1
                If _CountLine = 500 Then
                    Me.TxtPreview.Text &= "..." 'Add 3 dots to indicate to the user that there are more lines after these characters
                    Exit While
                End If
            End While
            _StreamReader.Close() 'Close reader
        Else 'Set preview as empty if file does not exist
            Me.TxtPreview.Text = ""
        End If
    End Sub

    Private Sub ButImport_Click(sender As Object, e As System.EventArgs) Handles ButImport.Click
        'Disable the import button during the import process
        Me.ButImport.Enabled = False
        Me.ButImport.Refresh()

        'Validate the fields that need to be evaluated
        ValidateAllEvaluatedFields(Me)

        'Prepare parameters before importing the tape file
        PowerMILLFun.ActivateTool(Me.CboTool.Text, False) 'Activate the selected PowerMILL tool
        PowerMILLFun.ActivateWorkplane(Me.CboWorkplane.Text, False) 'Activate the selected PowerMILL workplane
        ' If neither radio button is checked, this stays at the enum's default value. The designer
        ' checks RadToolAxis at start.
        Dim _AxisPreference As CoordinateType
        If Me.RadToolAxis.Checked = True Then 'Prepare for axes processing in tool axes 
            _AxisPreference = CoordinateType.Cartesian
        ElseIf Me.RadMachineAxes.Checked = True Then 'Prepare for axes processing in machine axes 
            _AxisPreference = CoordinateType.Machine
        End If

        'Prepare parameters before importing the tape file
        Dim LiveMoveTypeDetection As RobotSimulationLibrary.Enumerators.OnOffState 'Declare a variable to store the setting of the CheckBox "Detect move types" 
        ' When detection is off, the thresholds are passed as 0.
        Dim PlungeDetection As Double = 0.0, CutDetection As Double = 0.0, SkimDetection As Double = 0.0 'Declare three double to store the move types detection feedrates values
        If Me.ChkMoveTypeDetection.Checked = True Then
            LiveMoveTypeDetection = RobotSimulationLibrary.Enumerators.OnOffState.IsON
            PlungeDetection = Me.TxtPlungeDetection.Value
            CutDetection = Me.TxtCutDetection.Value
            SkimDetection = Me.TxtSkimDetection.Value
        Else
            LiveMoveTypeDetection = RobotSimulationLibrary.Enumerators.OnOffState.IsOFF
        End If

        'Import NC file in PowerMILL
        PowerMILLFun.ImportTapefile(Me.TxtTapeFile.Text, _AxisPreference,
         LiveMoveTypeDetection, PlungeDetection, CutDetection, SkimDetection, Me.ChkAddPointParameters.Checked)
        'Set optional spindle speed in PowerMILL
        PowerMILLFun.EditSpindleSpeed(Me.TxtSpindleSpeed.Value)
        'Set optional feedrates in PowerMILL
        PowerMILLFun.EditFeedrates(Me.TxtPlunge.Value, Me.TxtCut.Value, Me.TxtSkim.Value)

        'Enable the import button after the import process is completed
        Me.ButImport.Enabled = True
    End Sub

    Private Sub ButClose_Click(sender As Object, e As System.EventArgs) Handles ButClose.Click
        Me.Close()
    End Sub

    Private Sub ChkMoveTypeDetection_CheckedChanged(sender As Object, e As System.EventArgs) Handles ChkMoveTypeDetection.CheckedChanged
        ' The group starts disabled in the designer, which matches the checkbox starting
        ' unchecked.
        Me.GrpMoveTypeDetection.Enabled = Me.ChkMoveTypeDetection.Checked
    End Sub
#End Region

End Class
