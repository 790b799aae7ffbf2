' A save dialog that lists the files of one extension in a folder, lets the user type or pick a
' name, and checks that name live. The constructor normalises the extension and fills the list.
' Every edit of the name re-runs one validation routine, which sets the status icon, status text
' and colour, the Save button caption and enabled state, and the list selection. Callers read the
' full path back through FileName once the dialog closes with OK. When the user confirms an
' overwrite, the existing file is deleted before the dialog returns.
Imports System.IO

Friend Class frmGetFileSave

    Dim sDirectory As String = oAppConfig.LibraryOfSimulations
    Dim sExtension As String = ".RobSim"
    Dim sName As String = ""
    ''' <summary>
    ''' Set only when a valid typed name matches an existing file. It drives the red status colour
    ''' and the confirmation step on Save.
    ''' </summary>
    Dim IsOverwriting As Boolean = False
    ''' <summary>
    ''' Both captions stay empty until Load fills them from Translate. The validation routine then
    ''' switches the Save button between them.
    ''' </summary>
    Dim Overwrite_String As String = ""
    Dim Save_String As String = ""

    Public Sub New(Directory As String, Extension As String, DisplayDeleteButton As Boolean)
        InitializeComponent()
        sDirectory = Directory
        ' Accepts filter-style or bare extensions: "*.RobSim" becomes ".RobSim", and "txt" becomes
        ' ".txt".
        sExtension = Extension.Replace("*", "")
        If Not sExtension.StartsWith(".") Then sExtension = "." & sExtension
        ButDelete.Visible = DisplayDeleteButton
        LoadNcProgramList()
    End Sub

    Private Sub LoadNcProgramList()
        ' If this check returns False, the list keeps whatever items it already has.
        If PowerMILLProjectExists(True) = False Then Return
        Dim files() As String
        Try
            files = Directory.GetFiles(sDirectory, "*" & sExtension)
        Catch ex As Exception
            ' Any directory error reaches the caller as a plain Exception carrying only the
            ' original message.
            Throw New Exception(ex.Message)
        End Try
        ListFile.Items.Clear()
        For Each file As String In files
            ' Items show the name without its extension, so they compare directly with what is
            ' typed in TxtName.
            Dim item As New ListViewItem(Path.GetFileNameWithoutExtension(file), 0)
            ListFile.Items.Add(item)
        Next
    End Sub

    Private Sub frmGetFileSave_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        SendTabKey(e)
    End Sub

    Private Sub frmGetFileSave_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        RemoveBeep(e)
    End Sub

    Private Sub frmGetFileName_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        TxtName.Focus()
        Save_String = Translate("Save")
        Overwrite_String = Translate("Overwrite")
        Me.Text = Translate("Specify a name")
        ButSave.Text = Translate("Save")
        ButCancel.Text = Translate("Cancel")
        ButDelete.Text = Translate("Delete")
        ' Runs validation once, so the status reflects any name set through FileName before the
        ' dialog was shown.
        TxtName_TextChanged(Nothing, Nothing)
    End Sub

    Public Property FileName() As String
        Get
            ' Built from the last non-empty validated name. For example, "Part1" with ".RobSim"
            ' gives "<directory>\Part1.RobSim".
            Return Path.Combine(sDirectory, sName & sExtension)
        End Get
        Set(value As String)
            TxtName.Text = value.Trim
            sName = value.Trim
        End Set
    End Property

    Private Sub TxtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtName.KeyDown
        ' Enter saves only while Save is enabled, which means the current name passed validation.
        If e.KeyCode = Keys.Enter Then If ButSave.Enabled = True Then ButSave_Click(sender, e)
    End Sub

    Private Sub UnselectedSelectedItem()
        If (ListFile.SelectedItems.Count > 0) Then
            ListFile.SelectedItems(0).Selected = False
        End If
    End Sub

    Private Sub TxtName_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TxtName.TextChanged


        ' Each pass starts from the "new file" state, so a name that no longer collides loses the
        ' Overwrite caption.
        ButSave.Text = Save_String
        IsOverwriting = False
        If TxtName.Text.Trim = "" Then
            PicState.Image = My.Resources.resIcon.Forbidden24
            ButSave.Enabled = False
            STinfo.Text = Translate("The name cannot be empty")
            STinfo.ToolTipText = ""
            UnselectedSelectedItem()
            ' Skips the remaining checks but still runs the colour update at Suite.
            GoTo Suite
        End If

        If Not Directory.Exists(sDirectory) Then
            PicState.Image = My.Resources.resIcon.Forbidden24
            ButSave.Enabled = False
            STinfo.Text = Translate("The directory does not exist")
            STinfo.ToolTipText = sDirectory
            UnselectedSelectedItem()
            GoTo Suite
        End If

        If IsValidFileName(TxtName.Text) Then
            Dim SimuFile As String = Path.Combine(sDirectory, TxtName.Text.Trim & sExtension)
            If File.Exists(SimuFile) Then
                IsOverwriting = True
                PicState.Image = My.Resources.resIcon.Warning32_1
                ButSave.Enabled = True
                STinfo.Text = Translate("The file already exists")
                STinfo.ToolTipText = SimuFile
                ButSave.Text = Overwrite_String
                If Not ListFile Is Nothing Then
                    If ListFile.Items.Count > 0 Then
                        For Each item As ListViewItem In ListFile.Items
                            ' Matching ignores case, so typing "part1" selects the list item
                            ' "Part1". This selection is programmatic and does not write back into
                            ' the text, because the list is not focused.
                            If item.Text.ToUpper = TxtName.Text.ToUpper Then
                                item.Selected = True
                                Exit For
                            End If
                        Next
                    End If
                End If
            Else
                PicState.Image = My.Resources.resIcon.Valid24_1
                ButSave.Enabled = True
                STinfo.Text = Translate("The name is valid")
                STinfo.ToolTipText = ""
                UnselectedSelectedItem()
            End If
        Else
            PicState.Image = My.Resources.resIcon.Forbidden24
            ButSave.Enabled = False
            STinfo.Text = Translate("The name contains some invalid characters")
            STinfo.ToolTipText = ""
            UnselectedSelectedItem()
        End If
Suite:
        ' Empty text leaves sName at its previous value.
        If TxtName.Text.Trim <> "" Then sName = TxtName.Text.Trim
        ' Called explicitly because EnabledChanged does not fire when Enabled keeps its value,
        ' even though IsOverwriting may have changed.
        ButSave_EnabledChanged(Nothing, Nothing)
    End Sub

    Private Sub ButSave_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ButSave.EnabledChanged
        ' Red marks an overwrite or a disabled button. Green marks a valid new name.
        If ButSave.Enabled = True Then
            If IsOverwriting Then
                STinfo.ForeColor = Color.Red
            Else
                STinfo.ForeColor = Color.Green
            End If
        Else
            STinfo.ForeColor = Color.Red
        End If
    End Sub

    Private Sub ButSave_Click(sender As Object, e As EventArgs) Handles ButSave.Click
        ' Set before confirmation. Resetting it to None when the user declines keeps the dialog
        ' open.
        Me.DialogResult = DialogResult.OK
        If IsOverwriting Then
            If MessageBox.Show(Translate("This action will overwrite the file") & " " & TxtName.Text & Environment.NewLine & Environment.NewLine _
                    & Translate("Do you want to continue?"), "PowerMill Robot", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Try
                    ' Removes the old file so the caller writes to a free path.
                    If File.Exists(FileName) Then File.Delete(FileName)
                Catch ex As Exception
                    Throw
                End Try
            Else
                Me.DialogResult = DialogResult.None
            End If
        End If
    End Sub

    Private Sub ButDelete_Click(sender As Object, e As EventArgs) Handles ButDelete.Click
        ' Needs a selected item, which the list handler guarantees by enabling Delete only when
        ' exactly one item is selected. The file deleted is FileName, which matches the selected
        ' item once it was clicked.
        If MessageBox.Show(Translate("This action will delete the file") & " " & ListFile.SelectedItems(0).Text & vbCrLf & vbCrLf _
                & Translate("Would you like to continue?"), "PowerMill Robot", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Try
                File.Delete(FileName)
                LoadNcProgramList()
                ' After the delete, re-validation typically reports the name as a new, valid file.
                ButSave.Enabled = False
                TxtName_TextChanged(Nothing, Nothing)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    Private Sub ListFile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListFile.SelectedIndexChanged
        If ListFile.SelectedItems.Count = 1 Then
            ' Only a user click copies the name into the text box. Selections made by validation
            ' leave the text untouched.
            If ListFile.Focused Then
                sName = ListFile.SelectedItems(0).Text
                TxtName.Text = sName
            End If
            ButDelete.Enabled = True
        Else
            ButDelete.Enabled = False
        End If
    End Sub

End Class
