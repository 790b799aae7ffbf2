''' <summary>
''' What the two robot plug-in test projects share of their HostRun: the robot project lines, and
''' what a test does in the host window. Each project's HostRun.vb starts the host its own way.
''' </summary>
Partial Public Class HostRun

    ''' <summary>The library's sample six-axis robot, copied to the test's folder, as the project's active
    ''' machine tool, with the axis and tool position parameters the host would compute.</summary>
    Private Sub AddRobot()
        Directory.CreateDirectory(Path.Combine(Folder, "robot"))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Library", "Robots", "Generic", "SixAxis", "SixAxis.mtd"), Path.Combine(Folder, "robot", "SixAxis.mtd"))
        Dim robot As New Text.StringBuilder
        robot.Append("parameter Units = Metric" & vbLf)
        robot.Append("machinetool SixAxis active" & vbLf)
        robot.Append("  PathName = " & Path.Combine(Folder, "robot", "SixAxis.mtd") & vbLf)
        robot.Append("  Post = SimPost.1" & vbLf)
        File.AppendAllText(Path.Combine(Folder, "project.txt"), robot.ToString() & RobotPositionLines())
    End Sub

    ''' <summary>The project lines of the axis and tool position parameters the host would compute for
    ''' the sample robot at home.</summary>
    Public Shared Function RobotPositionLines() As String
        Dim robot As New Text.StringBuilder
        For Each a As String In {"A", "B", "C", "D", "E", "F"}
            robot.Append("parameter machine()." & a & " = 0" & vbLf)
        Next
        For Each v As KeyValuePair(Of String, Double()) In New Dictionary(Of String, Double()) From {
                {"tool_tip_position()", {1075, 0, 1250}}, {"gauge_face_position()", {1075, 0, 1250}},
                {"tool_axis_direction()", {1, 0, 0}}, {"orientation_vector_direction()", {0, 0, -1}}}
            For i As Integer = 0 To 2
                robot.Append("parameter " & v.Key & "[" & i & "] = " & v.Value(i).ToString(Globalization.CultureInfo.InvariantCulture) & vbLf)
            Next
        Next
        Return robot.ToString()
    End Function

    ''' <summary>Answers the plug-in's own file window with FileAnswer the way the user does; False when
    ''' there is no answer for it.</summary>
    Private Function AnswerFileDialog(ByVal f As Form) As Boolean
        If FileAnswer Is Nothing Then Return False
        Dim name As String = FileAnswer
        If f.GetType().Name = "frmGetFileSave" Then
            ' The user types the name and saves.
            f.Controls.Find("TxtName", True)(0).Text = name
            FileAnswer = Nothing
            CType(f.Controls.Find("ButSave", True)(0), Button).PerformClick()
        ElseIf f.GetType().Name = "frmGetFileOpen" Then
            ' The user picks the file in the list and opens it.
            Dim list As ListView = CType(f.Controls.Find("ListFile", True)(0), ListView)
            list.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = name).Selected = True
            FileAnswer = Nothing
            CType(f.Controls.Find("ButOpen", True)(0), Button).PerformClick()
        Else
            Return False
        End If
        Return True
    End Function

    ''' <summary>Raises a control's event the way a user's action does (KeyDown, MouseDown, ...).</summary>
    Public Sub Raise(ByVal Target As Control, ByVal EventName As String, ByVal Args As EventArgs)
        Target.GetType().GetMethod("On" & EventName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, New Type() {Args.GetType()}, Nothing).Invoke(Target, New Object() {Args})
        Pump()
    End Sub

    ''' <summary>Types a value into a field the way the user does.</summary>
    Public Sub Type(ByVal Field As Control, ByVal Text As String)
        Field.Focus()
        Field.Text = Text
        Pump(50)
    End Sub

    ''' <summary>Presses a jog button and lets it go after Milliseconds, the way a user holds it.</summary>
    Public Sub Hold(ByVal Target As Control, ByVal Milliseconds As Integer)
        Dim release As New Windows.Forms.Timer With {.Interval = Milliseconds}
        AddHandler release.Tick, Sub()
                                     release.Stop()
                                     Raise(Target, "MouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                                 End Sub
        release.Start()
        Raise(Target, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
    End Sub

    ''' <summary>Clicks a button the way the user does: its tab page brought to the front first.</summary>
    Public Sub Click(ByVal Target As Button)
        Dim c As Control = Target
        While c IsNot Nothing
            If TypeOf c Is TabPage AndAlso TypeOf c.Parent Is TabControl Then CType(c.Parent, TabControl).SelectedTab = CType(c, TabPage)
            c = c.Parent
        End While
        Pump(100)
        Target.PerformClick()
        Pump()
    End Sub

    ''' <summary>The host's robot position event for the six axis values.</summary>
    Public Sub MoveRobot(ByVal ParamArray Values As Double())
        Dim fields As New List(Of String)
        For i As Integer = 0 To 5
            fields.AddRange({"ABCDEF".Substring(i, 1), Values(i).ToString(Globalization.CultureInfo.InvariantCulture)})
        Next
        fields.AddRange({"PosX", "1000", "PosY", "0", "PosZ", "1200", "DirI", "1", "DirJ", "0", "DirK", "0", "AuxI", "0", "AuxJ", "0", "AuxK", "-1",
                         "Tool", "1", "Feed", "1000", "MoveType", "1", "ComponentType", "0", "PointGeometry", "0", "CollisionState", "0", "SpindleSpeed", "0", "Time", "0"})
        Services.RaiseHostEvent("MachineToolMovement", fields.ToArray())
        Pump(800)
    End Sub

    ''' <summary>The plug-in's controls shown in the host window, by their class name.</summary>
    Public Function Shown(ByVal TypeName As String) As Control
        Dim todo As New Stack(Of Control)
        todo.Push(Host)
        While todo.Count > 0
            Dim c As Control = todo.Pop()
            If c.GetType().Name = TypeName Then Return c
            For Each child As Control In c.Controls
                todo.Push(child)
            Next
        End While
        Return Nothing
    End Function
End Class
