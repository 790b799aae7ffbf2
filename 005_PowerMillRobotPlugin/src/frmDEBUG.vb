''' <summary>
''' Collects debug messages by category, writes each to the log file and keeps it in a history list,
''' and shows it in the text box when the checkbox for its category is ticked. Messages are only
''' accepted while the global debug-form flag is set. Ticking or unticking any category checkbox
''' rebuilds the whole text box from the history. The text box scrolls to its end after every
''' change, except while a rebuild is running.
''' </summary>
Friend Class frmDEBUG
    Private Class DebugObject
        ''' <summary>
        ''' Each field is set by a constructor, and the history rebuild reads them back to choose
        ''' and format the lines to show.
        ''' </summary>
        Public oMessage As String
        Public oDebugType As PowerMillRobotPlugin.frmDEBUG.EnumDebugType
        ''' <summary>
        ''' The first constructor keeps this empty dictionary. The second constructor replaces it
        ''' with whatever it is given, which can be Nothing.
        ''' </summary>
        Public oParamDic As New Dictionary(Of String, String)
        Public Sub New(ByVal Message As String, ByVal DebugType As EnumDebugType)
            oMessage = Message
            oDebugType = DebugType
        End Sub
        Public Sub New(ByVal Message As String, ByVal DebugType As EnumDebugType, ParamDic As Dictionary(Of String, String))
            oMessage = Message
            oDebugType = DebugType
            oParamDic = ParamDic
        End Sub
    End Class

    ''' <summary>
    ''' Each category is shown or hidden by one checkbox. IsCommand and IsCommandEx share
    ''' ChkCommands.
    ''' </summary>
    Public Enum EnumDebugType
        IsCommand
        IsCommandEx
        IsEvent
        IsPath
        IsMachineToolMovement
        IsOther
    End Enum

    ''' <summary>
    ''' Every accepted message is stored here, whichever boxes are ticked, so a box ticked later can
    ''' still show older entries.
    ''' </summary>
    Private DicDebug As New List(Of DebugObject)
    ''' <summary>
    ''' Set only while the category handler rebuilds the text, so the auto-scroll handler does not
    ''' run on each line it appends.
    ''' </summary>
    Private IsDisplaying As Boolean = False
    ''' <summary>
    ''' Returns False whenever the form is flagged closed, so the checkbox state is ignored then.
    ''' </summary>
    Public ReadOnly Property DisplayMachineToolMovementInDebug() As Boolean
        Get
            If Not GlobalVariables.IsDebugFormOpen Then
                Return False
            Else
                Return ChkMachineToolMovement.Checked
            End If
        End Get
    End Property
    ''' <summary>
    ''' Parameters are shown one per line after the message, indented by four spaces. For example, a
    ''' message "Move" of type IsEvent with the pair X = 10 shows "Move" and then "    X -&gt; 10"
    ''' when ChkEvents is ticked.
    ''' </summary>
    Public Sub AddMessage(ByVal Message As String, ByVal Type As EnumDebugType, Optional ByVal oDic As Dictionary(Of String, String) = Nothing)
        ' While the form is flagged closed, nothing is logged or stored.
        If IsActive = False Then Exit Sub
        ' The log file gets only the type and message, never the parameters, and it gets them
        ' whether or not the category box is ticked.
        Debug.AddToLogFile(Type.ToString & ": " & Message.ToString)
        Dim oDebug As New DebugObject(Message, Type, oDic)
        Select Case Type
            Case EnumDebugType.IsCommand
                DicDebug.Add(oDebug)
                If ChkCommands.Checked = True Then
                    TxtInfo.Text &= Message & vbNewLine
                    ' Refresh repaints the box right away, so the new line shows even before the
                    ' caller returns to the message loop.
                    TxtInfo.Refresh()
                    If Not oDic Is Nothing Then
                        For Each Key As String In oDic.Keys
                            TxtInfo.Text &= "    " & Key & " -> " & oDic(Key) & vbNewLine
                        Next
                        TxtInfo.Refresh()
                    End If
                End If
            Case EnumDebugType.IsCommandEx
                DicDebug.Add(oDebug)
                If ChkCommands.Checked = True Then
                    TxtInfo.Text &= Message & vbNewLine
                    TxtInfo.Refresh()
                    If Not oDic Is Nothing Then
                        For Each Key As String In oDic.Keys
                            TxtInfo.Text &= "    " & Key & " -> " & oDic(Key) & vbNewLine
                        Next
                        TxtInfo.Refresh()
                    End If
                End If
            Case EnumDebugType.IsEvent
                DicDebug.Add(oDebug)
                If ChkEvents.Checked = True Then
                    TxtInfo.Text &= Message & vbNewLine
                    TxtInfo.Refresh()
                    If Not oDic Is Nothing Then
                        For Each Key As String In oDic.Keys
                            TxtInfo.Text &= "    " & Key & " -> " & oDic(Key) & vbNewLine
                        Next
                        TxtInfo.Refresh()
                    End If
                End If
            Case EnumDebugType.IsPath
                DicDebug.Add(oDebug)
                If ChkPath.Checked = True Then
                    TxtInfo.Text &= Message & vbNewLine
                    TxtInfo.Refresh()
                    If Not oDic Is Nothing Then
                        For Each Key As String In oDic.Keys
                            TxtInfo.Text &= "    " & Key & " -> " & oDic(Key) & vbNewLine
                        Next
                        TxtInfo.Refresh()
                    End If
                End If
            Case EnumDebugType.IsMachineToolMovement
                DicDebug.Add(oDebug)
                If ChkMachineToolMovement.Checked = True Then
                    TxtInfo.Text &= Message & vbNewLine
                    TxtInfo.Refresh()
                    If Not oDic Is Nothing Then
                        For Each Key As String In oDic.Keys
                            TxtInfo.Text &= "    " & Key & " -> " & oDic(Key) & vbNewLine
                        Next
                        TxtInfo.Refresh()
                    End If
                End If
            Case EnumDebugType.IsOther
                DicDebug.Add(oDebug)
                If ChkOther.Checked = True Then
                    TxtInfo.Text &= Message & vbNewLine
                    TxtInfo.Refresh()
                    If Not oDic Is Nothing Then
                        For Each Key As String In oDic.Keys
                            TxtInfo.Text &= "    " & Key & " -> " & oDic(Key) & vbNewLine
                        Next
                        TxtInfo.Refresh()
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The history is cleared as well, so a later checkbox toggle cannot bring the old lines back.
    ''' </summary>
    Private Sub ButClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButClear.Click
        TxtInfo.Text = ""
        DicDebug.Clear()
    End Sub

    Private Sub TxtInfo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtInfo.TextChanged
        If IsDisplaying Then Exit Sub
        Try
            ' When the text is empty, Length - 1 is -1 and the assignment throws, so the empty
            ' Catch leaves the box as it is.
            TxtInfo.SelectionStart = TxtInfo.Text.Length - 1
            TxtInfo.ScrollToCaret()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmDEBUG_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Unticking the box fires the category handler, which rebuilds the text without movement
        ' entries.
        ChkMachineToolMovement.Checked = False
        ' Once the flag is cleared, IsActive is False and AddMessage stops accepting messages.
        GlobalVariables.IsDebugFormOpen = False
    End Sub

    Private Sub frmDEBUG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    Public ReadOnly Property IsActive As Boolean
        Get
            Return GlobalVariables.IsDebugFormOpen
        End Get
    End Property

    ''' <summary>
    ''' The text is rebuilt in history order, filtered by the current boxes. Only movement entries
    ''' get their parameter lines back; all other types show just the message.
    ''' </summary>
    Private Sub ChkCommands_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkCommands.CheckedChanged, ChkEvents.CheckedChanged, _
                  ChkMachineToolMovement.CheckedChanged, ChkOther.CheckedChanged, ChkPath.CheckedChanged
        TxtInfo.Text = ""
        IsDisplaying = True
        For Each _Debug As DebugObject In DicDebug
            Select Case _Debug.oDebugType
                Case EnumDebugType.IsCommand
                    If ChkCommands.Checked Then TxtInfo.Text &= _Debug.oMessage & vbNewLine
                Case EnumDebugType.IsCommandEx
                    If ChkCommands.Checked Then TxtInfo.Text &= _Debug.oMessage & vbNewLine
                Case EnumDebugType.IsEvent
                    If ChkEvents.Checked Then TxtInfo.Text &= _Debug.oMessage & vbNewLine
                Case EnumDebugType.IsPath
                    If ChkPath.Checked Then TxtInfo.Text &= _Debug.oMessage & vbNewLine
                Case EnumDebugType.IsMachineToolMovement
                    If ChkMachineToolMovement.Checked Then
                        TxtInfo.Text &= _Debug.oMessage & vbNewLine
                        ' Rebuilding checks oParamDic first, as it holds whatever AddMessage
                        ' was given, including Nothing.
                        If Not _Debug.oParamDic Is Nothing Then
                            For Each Key As String In _Debug.oParamDic.Keys
                                TxtInfo.Text &= "    " & Key & " -> " & _Debug.oParamDic(Key) & vbNewLine
                            Next
                        End If
                    End If
                Case EnumDebugType.IsOther
                    If ChkOther.Checked Then TxtInfo.Text &= _Debug.oMessage & vbNewLine
            End Select
        Next
        IsDisplaying = False
        ' IsDisplaying is now False, so this single call scrolls to the end once after the full
        ' rebuild.
        TxtInfo_TextChanged(sender, e)
    End Sub

    Private Sub ButCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCopy.Click
        ' In VB, comparing a string to Nothing also matches an empty string, so having no
        ' selection copies the whole text.
        If TxtInfo.SelectedText = Nothing Then TxtInfo.SelectAll()
        TxtInfo.Copy()

    End Sub
End Class
