''' <summary>
''' A form that charts simulation data for each machine axis, with nine checkboxes that switch
''' per-axis charts in GraphPane on and off. Each checkbox's CheckedChanged handler writes its state
''' into GraphPane.ChartWithZoom at a fixed index from 0 to 8. When a machine is loaded,
''' frmGraph_Load fills GraphPane from VarPublic.oMemory, labels and hides checkboxes by axis count,
''' and then ticks them, which reaches the charts through those handlers. The shared flag
''' VarPublic.IsGraphLoading is True while the charts are built and False from just before the
''' checkboxes are ticked. Closing clears VarPublic.oGraph and disposes the form.
''' </summary>
Public Class frmGraph

    ''' <summary>
    ''' Holds the tooltips for this form; GraphPane_Load registers the only one, on the
    ''' line-thickness button.
    ''' </summary>
    Dim oToolTip As New ToolTip

    Public Sub New()
        InitializeComponent()
        ' The handlers are attached after InitializeComponent, so Checked values set by the
        ' designer do not reach GraphPane; only later changes, such as those made by DisplayAxes
        ' or by the user, are forwarded. The order of attaching does not matter.
        AddHandler ChkA6.CheckedChanged, AddressOf ChkA6_CheckedChanged
        AddHandler ChkA5.CheckedChanged, AddressOf ChkA5_CheckedChanged
        AddHandler ChkA4.CheckedChanged, AddressOf ChkA4_CheckedChanged
        AddHandler ChkA3.CheckedChanged, AddressOf ChkA3_CheckedChanged
        AddHandler ChkA2.CheckedChanged, AddressOf ChkA2_CheckedChanged
        AddHandler ChkA1.CheckedChanged, AddressOf ChkA1_CheckedChanged
        AddHandler ChkA9.CheckedChanged, AddressOf ChkA9_CheckedChanged
        AddHandler ChkA8.CheckedChanged, AddressOf ChkA8_CheckedChanged
        AddHandler ChkA7.CheckedChanged, AddressOf ChkA7_CheckedChanged
    End Sub

    ''' <summary>
    ''' Checkbox ChkAn maps to chart index n-1, so ChkA1 drives index 0 and ChkA9 drives index 8.
    ''' The same offset is used by NameAxes, which labels ChkAn from machine axis n-1.
    ''' </summary>
    Private Sub ChkA1_CheckedChanged(sender As Object, e As EventArgs)
        GraphPane.ChartWithZoom(0) = ChkA1.Checked
    End Sub

    Private Sub ChkA2_CheckedChanged(sender As Object, e As EventArgs)
        GraphPane.ChartWithZoom(1) = ChkA2.Checked
    End Sub

    Private Sub ChkA3_CheckedChanged(sender As Object, e As EventArgs)
        GraphPane.ChartWithZoom(2) = ChkA3.Checked
    End Sub

    Private Sub ChkA4_CheckedChanged(sender As Object, e As EventArgs)
        GraphPane.ChartWithZoom(3) = ChkA4.Checked
    End Sub

    Private Sub ChkA5_CheckedChanged(sender As Object, e As EventArgs)
        GraphPane.ChartWithZoom(4) = ChkA5.Checked
    End Sub

    Private Sub ChkA6_CheckedChanged(sender As Object, e As EventArgs)
        GraphPane.ChartWithZoom(5) = ChkA6.Checked
    End Sub

    Private Sub ChkA7_CheckedChanged(sender As Object, e As EventArgs)
        GraphPane.ChartWithZoom(6) = ChkA7.Checked
    End Sub

    Private Sub ChkA8_CheckedChanged(sender As Object, e As EventArgs)
        GraphPane.ChartWithZoom(7) = ChkA8.Checked
    End Sub

    Private Sub ChkA9_CheckedChanged(sender As Object, e As EventArgs)
        GraphPane.ChartWithZoom(8) = ChkA9.Checked
    End Sub

    ''' <summary>
    ''' Runs when the GraphPane control loads. It sets the form title, and frmGraph_Load also sets
    ''' it through VarPublic.oGraph, so whichever runs last decides the caption.
    ''' </summary>
    Private Sub GraphPane_Load(sender As Object, e As EventArgs) Handles GraphPane.Load

        Me.Text = Translations.Translate("Simulation Analysis")
        'Fill Tooltips
        oToolTip.SetToolTip(ButLineThickness, Translations.Translate("Change graph line thickness"))
    End Sub

    Private Sub frmGraph_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Puts the shared flag back to the value frmGraph_Load starts from, and clears the shared
        ' form reference so it no longer points at this closed form.
        VarPublic.IsGraphLoading = True
        VarPublic.oGraph = Nothing
        'Remove non-managed elements created with windows API
        Dispose()
        'Call garbage collector to remove non-used objects to save memory
        GC.Collect()

    End Sub

    Private Sub frmGraph_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Writes through VarPublic.oGraph rather than Me, so that reference must already point at
        ' this form before it is shown, or this line throws.
        VarPublic.oGraph.Text = Translations.Translate("Simulation analysis")
        VarPublic.IsGraphLoading = True
        ' With no machine loaded, nothing else happens: the charts stay unfilled and the
        ' checkboxes keep their designer text, visibility and state.
        If VarPublic.oMachine IsNot Nothing Then
            GraphPane.LoadChart(VarPublic.oMemory)
            NameAxes()
            HideUnUsedAxes()
            ' The flag is cleared only after the charts are filled and the checkboxes are labelled
            ' and hidden. This means it is already False while DisplayAxes fires the
            ' CheckedChanged handlers.
            VarPublic.IsGraphLoading = False
            'Update axes selections checkboxes
            DisplayAxes()
            'Update all graphs (must be done at least once to display graphs)
            GraphPane.TrackSimulation.Value = GraphPane.TrackSimulation.Minimum + 1
            ' A TrackBar raises ValueChanged only when its value actually changes. If the slider
            ' already sits at Minimum, assigning Minimum alone would fire nothing, so stepping to
            ' Minimum+1 and back guarantees the refresh. This needs Maximum to be at least
            ' Minimum+1, or the first assignment throws.
            GraphPane.TrackSimulation.Value = GraphPane.TrackSimulation.Minimum

            Using g As System.Drawing.Graphics = CreateGraphics()
                ' 96 DPI is the 100% Windows scaling level. At 125% DpiX is 120, so the warning
                ' appears. The message body is not passed through Translations, although the title
                ' is.
                If g.DpiX > 96 Then
                    MessageBox.Show("The screen DPI is not set to 100%. This will result in display errors on the graph form...", Translations.Translate("Simulation Analysis"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End Using
        End If

    End Sub

    ''' <summary>
    ''' For each machine axis with index 0 to 8, the matching checkbox gets the translated word, a
    ''' space and the axis Address. A trailing " *" is added when IsAxisLimitSet is False. Entries
    ''' are read through Machine.Item while Machine.Axis.Count is the bound. For example, with three
    ''' axes where the second has no limit, ChkA1 to ChkA3 are relabelled with " *" on ChkA2, and
    ''' ChkA4 to ChkA9 keep their designer text. Axes beyond the ninth get no checkbox.
    ''' </summary>
    Private Sub NameAxes()
        'Display Axes
        If VarPublic.oMachine.Machine.Axis.Count > 0 Then
            ChkA1.Text = Translations.Translate("Axis") & " " & VarPublic.oMachine.Machine.Item(0).Address
            If Not VarPublic.oMachine.Machine.Item(0).IsAxisLimitSet Then ChkA1.Text &= " *"
        End If
        If VarPublic.oMachine.Machine.Axis.Count > 1 Then
            ChkA2.Text = Translations.Translate("Axis") & " " & VarPublic.oMachine.Machine.Item(1).Address
            If Not VarPublic.oMachine.Machine.Item(1).IsAxisLimitSet Then ChkA2.Text &= " *"
        End If
        If VarPublic.oMachine.Machine.Axis.Count > 2 Then
            ChkA3.Text = Translations.Translate("Axis") & " " & VarPublic.oMachine.Machine.Item(2).Address
            If Not VarPublic.oMachine.Machine.Item(2).IsAxisLimitSet Then ChkA3.Text &= " *"
        End If
        If VarPublic.oMachine.Machine.Axis.Count > 3 Then
            ChkA4.Text = Translations.Translate("Axis") & " " & VarPublic.oMachine.Machine.Item(3).Address
            If Not VarPublic.oMachine.Machine.Item(3).IsAxisLimitSet Then ChkA4.Text &= " *"
        End If
        If VarPublic.oMachine.Machine.Axis.Count > 4 Then
            ChkA5.Text = Translations.Translate("Axis") & " " & VarPublic.oMachine.Machine.Item(4).Address
            If Not VarPublic.oMachine.Machine.Item(4).IsAxisLimitSet Then ChkA5.Text &= " *"
        End If
        If VarPublic.oMachine.Machine.Axis.Count > 5 Then
            ChkA6.Text = Translations.Translate("Axis") & " " & VarPublic.oMachine.Machine.Item(5).Address
            If Not VarPublic.oMachine.Machine.Item(5).IsAxisLimitSet Then ChkA6.Text &= " *"
        End If
        If VarPublic.oMachine.Machine.Axis.Count > 6 Then
            ChkA7.Text = Translations.Translate("Axis") & " " & VarPublic.oMachine.Machine.Item(6).Address
            If Not VarPublic.oMachine.Machine.Item(6).IsAxisLimitSet Then ChkA7.Text &= " *"
        End If
        If VarPublic.oMachine.Machine.Axis.Count > 7 Then
            ChkA8.Text = Translations.Translate("Axis") & " " & VarPublic.oMachine.Machine.Item(7).Address
            If Not VarPublic.oMachine.Machine.Item(7).IsAxisLimitSet Then ChkA8.Text &= " *"
        End If
        If VarPublic.oMachine.Machine.Axis.Count > 8 Then
            ChkA9.Text = Translations.Translate("Axis") & " " & VarPublic.oMachine.Machine.Item(8).Address
            If Not VarPublic.oMachine.Machine.Item(8).IsAxisLimitSet Then ChkA9.Text &= " *"
        End If
    End Sub

    ''' <summary>
    ''' Shows the first N checkboxes and hides the rest, where N is the axis count. For a count of 9
    ''' the case is empty, so visibility stays as the designer set it. A count of 0 or above 9
    ''' matches no case, so nothing changes.
    ''' </summary>
    Private Sub HideUnUsedAxes()
        'Hide unused axes
        Select Case VarPublic.oMachine.Machine.Axis.Count
            Case 1
                ChkA1.Visible = True
                ChkA2.Visible = False
                ChkA3.Visible = False
                ChkA4.Visible = False
                ChkA5.Visible = False
                ChkA6.Visible = False
                ChkA7.Visible = False
                ChkA8.Visible = False
                ChkA9.Visible = False
            Case 2
                ChkA1.Visible = True
                ChkA2.Visible = True
                ChkA3.Visible = False
                ChkA4.Visible = False
                ChkA5.Visible = False
                ChkA6.Visible = False
                ChkA7.Visible = False
                ChkA8.Visible = False
                ChkA9.Visible = False
            Case 3
                ChkA1.Visible = True
                ChkA2.Visible = True
                ChkA3.Visible = True
                ChkA4.Visible = False
                ChkA5.Visible = False
                ChkA6.Visible = False
                ChkA7.Visible = False
                ChkA8.Visible = False
                ChkA9.Visible = False
            Case 4
                ChkA1.Visible = True
                ChkA2.Visible = True
                ChkA3.Visible = True
                ChkA4.Visible = True
                ChkA5.Visible = False
                ChkA6.Visible = False
                ChkA7.Visible = False
                ChkA8.Visible = False
                ChkA9.Visible = False
            Case 5
                ChkA1.Visible = True
                ChkA2.Visible = True
                ChkA3.Visible = True
                ChkA4.Visible = True
                ChkA5.Visible = True
                ChkA6.Visible = False
                ChkA7.Visible = False
                ChkA8.Visible = False
                ChkA9.Visible = False
            Case 6
                ChkA1.Visible = True
                ChkA2.Visible = True
                ChkA3.Visible = True
                ChkA4.Visible = True
                ChkA5.Visible = True
                ChkA6.Visible = True
                ChkA7.Visible = False
                ChkA8.Visible = False
                ChkA9.Visible = False
            Case 7
                ChkA1.Visible = True
                ChkA2.Visible = True
                ChkA3.Visible = True
                ChkA4.Visible = True
                ChkA5.Visible = True
                ChkA6.Visible = True
                ChkA7.Visible = True
                ChkA8.Visible = False
                ChkA9.Visible = False
            Case 8
                ChkA1.Visible = True
                ChkA2.Visible = True
                ChkA3.Visible = True
                ChkA4.Visible = True
                ChkA5.Visible = True
                ChkA6.Visible = True
                ChkA7.Visible = True
                ChkA8.Visible = True
                ChkA9.Visible = False
            Case 9
        End Select
    End Sub

    ''' <summary>
    ''' Ticks the first N checkboxes and unticks the rest. Every change fires the handler wired in
    ''' New, so the charts end up matching. For example, a count of 4 sets chart indexes 0 to 3 to
    ''' True and 4 to 8 to False. A handler fires only for boxes whose state differs from the
    ''' designer value. A count of 0 or above 9 changes nothing.
    ''' </summary>
    Private Sub DisplayAxes()
        Select Case VarPublic.oMachine.Machine.Axis.Count
            Case 1
                ChkA1.Checked = True
                ChkA2.Checked = False
                ChkA3.Checked = False
                ChkA4.Checked = False
                ChkA5.Checked = False
                ChkA6.Checked = False
                ChkA7.Checked = False
                ChkA8.Checked = False
                ChkA9.Checked = False
            Case 2
                ChkA1.Checked = True
                ChkA2.Checked = True
                ChkA3.Checked = False
                ChkA4.Checked = False
                ChkA5.Checked = False
                ChkA6.Checked = False
                ChkA7.Checked = False
                ChkA8.Checked = False
                ChkA9.Checked = False
            Case 3
                ChkA1.Checked = True
                ChkA2.Checked = True
                ChkA3.Checked = True
                ChkA4.Checked = False
                ChkA5.Checked = False
                ChkA6.Checked = False
                ChkA7.Checked = False
                ChkA8.Checked = False
                ChkA9.Checked = False
            Case 4
                ChkA1.Checked = True
                ChkA2.Checked = True
                ChkA3.Checked = True
                ChkA4.Checked = True
                ChkA5.Checked = False
                ChkA6.Checked = False
                ChkA7.Checked = False
                ChkA8.Checked = False
                ChkA9.Checked = False
            Case 5
                ChkA1.Checked = True
                ChkA2.Checked = True
                ChkA3.Checked = True
                ChkA4.Checked = True
                ChkA5.Checked = True
                ChkA6.Checked = False
                ChkA7.Checked = False
                ChkA8.Checked = False
                ChkA9.Checked = False
            Case 6
                ChkA1.Checked = True
                ChkA2.Checked = True
                ChkA3.Checked = True
                ChkA4.Checked = True
                ChkA5.Checked = True
                ChkA6.Checked = True
                ChkA7.Checked = False
                ChkA8.Checked = False
                ChkA9.Checked = False
            Case 7
                ChkA1.Checked = True
                ChkA2.Checked = True
                ChkA3.Checked = True
                ChkA4.Checked = True
                ChkA5.Checked = True
                ChkA6.Checked = True
                ChkA7.Checked = True
                ChkA8.Checked = False
                ChkA9.Checked = False
            Case 8
                ChkA1.Checked = True
                ChkA2.Checked = True
                ChkA3.Checked = True
                ChkA4.Checked = True
                ChkA5.Checked = True
                ChkA6.Checked = True
                ChkA7.Checked = True
                ChkA8.Checked = True
                ChkA9.Checked = False
            Case 9
                ChkA1.Checked = True
                ChkA2.Checked = True
                ChkA3.Checked = True
                ChkA4.Checked = True
                ChkA5.Checked = True
                ChkA6.Checked = True
                ChkA7.Checked = True
                ChkA8.Checked = True
                ChkA9.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Cycles the line width for all charts through 1, 2, 3 and back to 1. The current value is
    ''' taken from series 0 of ChartWithZoom.Graph, so at least one series must exist. Any width
    ''' other than 1, 2 or 3, such as 5, restarts the cycle at 1.
    ''' </summary>
    Private Sub ButLineThickness_Click(sender As Object, e As EventArgs) Handles ButLineThickness.Click

        Dim line_thick As Integer

        'Get BorderWidth of 3D graph compatible with all graphs
        'We take the border width of the top graph, and create the next border width values
        line_thick = GraphPane.ChartWithZoom.Graph.Series(0).BorderWidth
        Select Case line_thick
            Case 1
                line_thick = 2
            Case 2
                line_thick = 3
            Case 3
                line_thick = 1
            Case Else
                line_thick = 1
        End Select

        'Apply it to all 2D graphs
        For i As Integer = 0 To GraphPane.ChartWithZoom.Graph.Series.Count - 1
            GraphPane.ChartWithZoom.Graph.Series(i).BorderWidth = line_thick
        Next

        ' This loop is bounded by the series count of ChartWithZoom.Graph but writes to
        ' ChartDetails.Graph. ChartDetails is therefore expected to hold at least as many series.
        For i As Integer = 0 To GraphPane.ChartWithZoom.Graph.Series.Count - 1
            GraphPane.ChartDetails.Graph.Series(i).BorderWidth = line_thick
        Next

        'Apply it to Point and Tool graphs
        GraphPane.ChartWithZoom.GraphExtra.Series("P0").BorderWidth = line_thick
        GraphPane.ChartWithZoom.GraphExtra.Series("T0").BorderWidth = line_thick
    End Sub

    Private Sub SplitContainer1_Panel1_Paint(sender As Object, e As PaintEventArgs) Handles SplitContainer1.Panel1.Paint

    End Sub
End Class
