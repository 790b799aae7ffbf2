Imports System.Reflection
Imports PowerMillRobotPlugin

''' <summary>
''' The Robot Control pane's windows: NC file import, batch simulation.
''' </summary>
Public Class ControlTests

    ''' <summary>The user picks a file in the system's open-file dialog (its name typed, then Open).</summary>
    Private Shared Sub PickFile(ByVal Dialog As Form, ByVal FilePath As String)
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim owner As Object = Nothing
        Dim t As Type = Dialog.GetType()
        While owner Is Nothing AndAlso t IsNot Nothing
            Dim fo As FieldInfo = t.GetField("owner", flags)
            If fo IsNot Nothing Then owner = fo.GetValue(Dialog)
            t = t.BaseType
        End While
        If owner Is Nothing Then Throw New Exception("not a file dialog: " & Dialog.GetType().FullName & " " & Dialog.Text)
        CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(owner), ComboBox).Text = FilePath
        CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(owner), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub AptFileIsConvertedAndImportedAsATapeFile()
        HostRun.Run(Sub(r)
                        r.Pump(1500)
                        Dim apt As String = Path.Combine(r.Folder, "part.apt")
                        File.WriteAllLines(apt, {"UNITS/MM", "SPINDL/12000", "FEDRAT/500", "RAPID", "GOTO/100,0,50,0,0,1", "GOTO/100,20,60,0,0,1", "END"})
                        r.Click(GlobalVariables.oRemote.ButNCFileImport)
                        Dim import As frmNCFileImport = GlobalVariables.oNCFileImport
                        r.DialogAnswer = Sub(d) PickFile(d, apt)
                        CType(import.Controls.Find("ButTapeFile", True)(0), Button).PerformClick()
                        r.Pump()
                        ' The APT file became a tape file beside it.
                        Dim converted As String = apt & ".nc"
                        Assert.Equal(converted, import.Controls.Find("TxtTapeFile", True)(0).Text)
                        Assert.Equal({"S12000 M3", "G0 X100 Y0 Z50 I0.000000000 J0.000000000 K1.000000000 F500", "G1 X100 Y20 Z60 I0.000000000 J0.000000000 K1.000000000 F500", "M9 M30"},
                                     File.ReadAllLines(converted).Skip(2).ToArray())
                        Assert.Equal("12000", import.Controls.Find("TxtSpindleSpeed", True)(0).Text)
                        CType(import.Controls.Find("ButImport", True)(0), Button).PerformClick()
                        r.Pump()
                        Assert.Contains(r.Services.CommandLog, Function(l) l.StartsWith("SIMULATE TAPE FILE '" & converted & "' TOOL_AXIS"))
                    End Sub, WithRobot:=True, ProjectLines:="tool t1 active" & vbLf)
    End Sub

End Class
