' Edits a fixed table of calibration tools with one row per tool number, from 1 to the configured
' count. Column 1 holds the name and column 2 the length. Load disables the calibration window's
' database button, and closing re-enables it. Load then builds blank rows and fills them from the
' robot configuration's calibration tools. Double-clicking a cell places the overlay text box over
' it, and Enter copies the text back in red. Save rebuilds a tool list from every row, hands it to
' the configuration and refreshes the calibration window's list.
Imports RobotSimulationLibrary

Friend Class frmToolLengthDatabase

    Private oToolTip As New ToolTip
    ''' <summary>
    ''' Subitem column picked by the last double-click; ValidateEditedField writes the overlay text
    ''' into this column of the selected row.
    ''' </summary>
    Private selCol As Integer = 0
    Private selItem As ListViewItem = Nothing


    Private Sub frmToolLengthDatabase_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub


    Private Sub frmToolLengthDatabase_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Pairs with the disable in Load, so the calibration window's button comes back however
        ' this form closes.
        GlobalVariables.oToolCalibration.ButToolBataBase.Enabled = True
    End Sub

    Private Sub frmToolLengthDatabase_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        TabKeyManagement.SendTabKey(e)
    End Sub

    Private Sub frmToolLengthDatabase_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        TabKeyManagement.RemoveBeep(e)
    End Sub

    ''' <summary>
    ''' Texts are translated before the rows are built; LoadToolList then fills the columns whose
    ''' headers were just set.
    ''' </summary>
    Private Sub frmToolDatabase_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        GlobalVariables.oToolCalibration.ButToolBataBase.Enabled = False

        TranslateMe()
        LoadToolList()

    End Sub

    Private Sub TranslateMe()
        Me.Text = Translations.Translate("Tool length database")

        ColName.Text = Translations.Translate("Name")
        ColLength.Text = Translations.Translate("Length")
        ColNumber.Text = Translations.Translate("Number")
        ButSave.Text = Translations.Translate("Save")
        ButCancel.Text = Translations.Translate("Cancel")

        oToolTip.SetToolTip(ButAddFromToolCalib, Translations.Translate("Add current tool"))
        oToolTip.SetToolTip(ButDelete, Translations.Translate("Delete selected tool"))

    End Sub

    ''' <summary>
    ''' Works in three passes: create every row, reset each to blank and grey, then overwrite from
    ''' calibration data. Rows must exist before ResetTool and AddNewTool index them by ToolNumber -
    ''' 1.
    ''' </summary>
    Private Sub LoadToolList()
        Dim CurItem As ListViewItem

        ListTool.Items.Clear()
        For i As Integer = 1 To GlobalVariables.oAppConfig.NumberOfToolsInDatabase
            CurItem = New ListViewItem(i.ToString)
            CurItem.SubItems.Add("")
            CurItem.SubItems.Add("")
            ListTool.Items.Add(CurItem)
        Next

        For i As Integer = 1 To GlobalVariables.oAppConfig.NumberOfToolsInDatabase
            ResetTool(i)
        Next

        For i As Integer = 1 To GlobalVariables.oAppConfig.NumberOfToolsInDatabase
            Try
                ' The row is chosen by the tool's own Number, not by i. For example, the tool at
                ' list position 0 with Number 3 fills row 3. Any exception while reading or
                ' placing a tool is ignored, and that row keeps its reset values.
                Dim CurrentTool As RobotConfiguration.Tool = GlobalVariables.Robot.Configuration.ToolsFromCalibration(i - 1)
                AddNewTool(CurrentTool.Number, CurrentTool.Name, CurrentTool.MeasuredLength)
            Catch ex As Exception

            End Try
        Next

    End Sub

    ''' <summary>
    ''' Tool number N maps to row N - 1. Numbers above the configured count return Nothing and
    ''' change no row. Otherwise the row is returned so callers can restyle it.
    ''' </summary>
    Private Function AddNewTool(ToolNumber As Integer, Name As String, Length As Double) As ListViewItem
        If ToolNumber > GlobalVariables.oAppConfig.NumberOfToolsInDatabase Then Return Nothing

        With ListTool.Items(ToolNumber - 1)
            .SubItems(1).Text = Name
            .SubItems(2).Text = Length.ToString

            ' A blank or whitespace-only name greys the row out as an unused slot.
            If Name.Trim = "" Then
                SetColor(Enums.EnableState.Disabled, .Index)
            Else
                SetColor(Enums.EnableState.Enabled, .Index)
            End If
            Return ListTool.Items(ToolNumber - 1)
        End With
    End Function

    Private Sub ButCancel_Click(sender As System.Object, e As System.EventArgs) Handles ButCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every row is saved, including blank ones. Any exception shows the message and leaves the
    ''' form open with its edits intact.
    ''' </summary>
    Private Sub ButSave_Click(sender As System.Object, e As System.EventArgs) Handles ButSave.Click

        Try
            Dim ToolList As List(Of RobotConfiguration.Tool) = New List(Of RobotConfiguration.Tool)

            For Each LI As ListViewItem In ListTool.Items
                Dim Length As Double = 0

                If LI.SubItems(2).Text.Trim <> "" Then
                    ' A comma is replaced with a dot before parsing with GlobalVariables._nfi, so
                    ' "12,5" and "12.5" both give 12.5. Blank or non-numeric text saves as length
                    ' 0.
                    If IsNumeric(LI.SubItems(2).Text.Replace(",", ".")) Then
                        Length = Convert.ToDouble(LI.SubItems(2).Text.Replace(",", "."), GlobalVariables._nfi)
                    End If
                End If

                Dim Name As String = LI.SubItems(1).Text

                ' The tool number comes from column 0, which LoadToolList filled with the row's
                ' 1-based number.
                Dim Tool As RobotConfiguration.Tool = New RobotConfiguration.Tool(Name, Length, CInt(LI.Text))
                ToolList.Add(Tool)
            Next

            GlobalVariables.Robot.Configuration.SaveCalibrationTools(ToolList)

            GlobalVariables.oToolCalibration.UpdateToolList()

            Me.Close()
        Catch ex As Exception
            MessageBox.Show(Translations.Translate("Error while saving tool database. Verify the settings"), "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Hit-tests to find the subitem column under the cursor. Subitem 0's bounds span the whole
    ''' row, so for column 0 the test uses the start of column 1 as its right edge. Other columns
    ''' use their own bounds and width. If no column matches, the loop ends with CurrentSubItem
    ''' equal to the subitem count.
    ''' </summary>
    Private Sub ListTool_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ListTool.MouseDoubleClick
        Dim AddSize As Integer
        If ListTool.SelectedItems.Count = 1 Then
            Dim Cursorlocation As ListViewHitTestInfo = ListTool.HitTest(e.X, e.Y)

            Dim CurrentSubItem As Integer
            For CurrentSubItem = 0 To Cursorlocation.Item.SubItems.Count - 1
                If Cursorlocation.Item.SubItems(CurrentSubItem).Bounds.Left <= e.X Then

                    If CurrentSubItem = 0 And Cursorlocation.Item.SubItems.Count > 1 Then
                        If e.X <= Cursorlocation.Item.SubItems(1).Bounds.Left Then
                            AddSize = Cursorlocation.Item.SubItems(1).Bounds.Left
                            Exit For
                        End If
                    Else
                        If e.X <= Cursorlocation.Item.SubItems(CurrentSubItem).Bounds.Right Then
                            AddSize = Cursorlocation.Item.SubItems(CurrentSubItem).Bounds.Width
                            Exit For
                        End If
                    End If
                End If
            Next

            ' Rejects column 0 and the no-match case, so only the name and length columns can be
            ' edited.
            If CurrentSubItem <> 0 AndAlso CurrentSubItem < Cursorlocation.Item.SubItems.Count Then
                selCol = CurrentSubItem
                selItem = Cursorlocation.Item

                ' The overlay is positioned in form coordinates by adding the list's own offset,
                ' plus 3 pixels horizontally.
                TxtOverlay.Left = ListTool.Left + Cursorlocation.SubItem.Bounds.Left + 3
                TxtOverlay.Top = ListTool.Top + Cursorlocation.SubItem.Bounds.Top
                TxtOverlay.Width = AddSize
                TxtOverlay.Text = Cursorlocation.SubItem.Text
                TxtOverlay.Visible = True

                ' The name column accepts free text with spaces. The length column is restricted
                ' to numbers without spaces.
                If CurrentSubItem = 1 Then
                    TxtOverlay.IsNumericalOnly = False
                    TxtOverlay.AllowSpace = True
                Else
                    TxtOverlay.IsNumericalOnly = True
                    TxtOverlay.AllowSpace = False
                End If
                TxtOverlay.Focus()
                TxtOverlay.SelectAll()
            End If
        End If
    End Sub

    Private Sub ListTool_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListTool.SelectedIndexChanged
        If ListTool.SelectedItems.Count = 1 Then
            ButDelete.Enabled = True
            ButAddFromToolCalib.Enabled = True
        Else
            ButDelete.Enabled = False
            ButAddFromToolCalib.Enabled = False
        End If
        ' Changing the selection hides the overlay without writing its text back, which discards
        ' an open edit.
        TxtOverlay.Visible = False
    End Sub

    Private Sub SetColor(Type As Enums.EnableState, ItemIndex As Integer)
        ' Without turning this off, the per-subitem ForeColor below would be ignored in favor of
        ' the item's style.
        ListTool.Items(ItemIndex).UseItemStyleForSubItems = False

        Select Case Type
            Case Enums.EnableState.Enabled
                ListTool.Items(ItemIndex).SubItems(1).ForeColor = Color.Black
                ListTool.Items(ItemIndex).SubItems(2).ForeColor = Color.Black
            Case Enums.EnableState.Disabled
                ListTool.Items(ItemIndex).SubItems(1).ForeColor = Color.LightGray
                ListTool.Items(ItemIndex).SubItems(2).ForeColor = Color.LightGray
        End Select
    End Sub


    ''' <summary>
    ''' Enter commits the overlay text and Escape hides it, leaving the cell unchanged.
    ''' </summary>
    Private Sub TextBoxOverlay_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtOverlay.KeyDown
        If e.KeyCode = Keys.Enter Then
            ValidateEditedField()
        ElseIf e.KeyCode = Keys.Escape Then
            TxtOverlay.Visible = False
        End If
    End Sub

    Private Sub ValidateEditedField()
        If ListTool.SelectedItems.Count = 1 Then

            ' Writes to the currently selected row rather than selItem. The red color marks the
            ' cell as changed until the form is reloaded.
            ListTool.SelectedItems(0).SubItems(selCol).Text = TxtOverlay.Text
            ListTool.SelectedItems(0).SubItems(selCol).ForeColor = Color.Red

            TxtOverlay.Visible = False
        End If
    End Sub

    Private Sub ButDelete_Click(sender As System.Object, e As System.EventArgs) Handles ButDelete.Click
        ' The default button is No, so pressing Enter on the prompt keeps the tool.
        If MessageBox.Show(Translations.Translate("This action will delete the tool") & " " & ListTool.SelectedItems(0).Text & vbNewLine & vbNewLine & Translations.Translate("Would you like to continue?"), "PowerMill Robot", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            ' Index + 1 turns the zero-based row index into the tool number ResetTool expects.
            ResetTool(ListTool.SelectedItems(0).Index + 1)
        End If
    End Sub

    ''' <summary>
    ''' A cleared row has an empty name and length "0", and Save stores it that way.
    ''' </summary>
    Public Sub ResetTool(ToolNumber As Integer)
        With ListTool.Items(ToolNumber - 1)
            .SubItems(1).Text = ""
            .SubItems(2).Text = "0"
            SetColor(Enums.EnableState.Disabled, .Index)
        End With
    End Sub

    Private Sub ButAddFromToolCalib_Click(sender As System.Object, e As System.EventArgs) Handles ButAddFromToolCalib.Click
        Dim ToolDefined As Boolean = False

        ' A row counts as defined if it has a name or a numeric length above zero. Replacing a
        ' defined row needs confirmation; an empty row is filled directly.
        If ListTool.SelectedItems(0).SubItems(1).Text.Trim <> "" OrElse (IsNumeric(ListTool.SelectedItems(0).SubItems(2).Text) AndAlso Convert.ToDouble(ListTool.SelectedItems(0).SubItems(2).Text) > 0) Then
            ToolDefined = True
        End If

        Dim AddToolOK As Boolean = False
        If ToolDefined Then
            If MessageBox.Show(Translations.Translate("This action will replace the tool") & " " & ListTool.SelectedItems(0).Text & vbNewLine & vbNewLine & Translations.Translate("Would you like to continue?"), "PowerMill Robot", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                AddToolOK = True
            End If
        Else
            AddToolOK = True
        End If

        If AddToolOK Then
            ' The name comes from the calibration window's tool combo and the length from its
            ' measured length field. A blank name becomes the translated "New tool".
            Dim ToolName As String = GlobalVariables.oToolCalibration.CboToolList.Text.Trim

            If ToolName = "" Then ToolName = Translations.Translate("New tool")

            ' The returned row is colored red to mark it as changed and not yet saved.
            AddNewTool(CInt(ListTool.SelectedItems(0).Text), ToolName, GlobalVariables.oToolCalibration.TxtToolLenght.Value).ForeColor = Color.Red
        End If
    End Sub

    Private Sub TxtOverlay_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtOverlay.TextChanged

    End Sub
End Class
