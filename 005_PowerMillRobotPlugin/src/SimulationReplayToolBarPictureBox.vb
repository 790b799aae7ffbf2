' A picture box that marks a span on a simulation replay track bar and shows a warning or info
' tooltip on hover. Start and end values are turned into pixel positions through the parent
' toolbar's GetRangePos. Left and Width are recomputed whenever either value changes, the control
' resizes or DoResize is called. Hovering shows nothing until ToolTipMessage has been assigned.
Imports System.Windows.Forms
Friend Class SimulationReplayToolBarPictureBox
    Inherits PictureBox
    ''' <summary>
    ''' A value of -1 means unset, and positioning is skipped until both points are set.
    ''' </summary>
    Private iStartPoint As Double = -1
    Private iEndPoint As Double = -1
    Private oParentTrackBar As TrackBar
    ''' <summary>
    ''' Held as Object, so GetRangePos is resolved late-bound at run time.
    ''' </summary>
    Private oParentSimulationToolbar As Object

    Private oToolTip As New ToolTip
    Private bMessageSet As Boolean = False
    Private oToolTipMessage As String = ""

    Public WriteOnly Property ToolTipMessage(Type As enumType, Optional Title As String = "") As String
        Set(Value As String)
            oToolTipMessage = Value

            oToolTip.ToolTipIcon = ToolTipIcon.Warning
            Select Case Type
                Case enumType.AxisLimitReached
                    oToolTip.ToolTipTitle = Translations.Translate("Axis limit reached")
                    ' The message becomes the translated word plus the value, e.g. a value of "3"
                    ' gives "Axis 3".
                    oToolTipMessage = Translations.Translate("Axis") & " " & Value
                Case enumType.AlignmentSingularity
                    oToolTip.ToolTipTitle = Translations.Translate("Alignment singularity")
                Case enumType.ElbowSingularity
                    oToolTip.ToolTipTitle = Translations.Translate("Elbow singularity")
                Case enumType.WristSingularity
                    oToolTip.ToolTipTitle = Translations.Translate("Wrist singularity")
                Case enumType.Collision
                    oToolTip.ToolTipTitle = Translations.Translate("Collision")
                Case enumType.UserDefined
                    ' Only this case uses the caller's Title and switches to the Info icon.
                    oToolTip.ToolTipTitle = Title
                    oToolTip.ToolTipIcon = ToolTipIcon.Info
                Case Else
                    oToolTip.ToolTipTitle = "Undefined title!"
            End Select
            oToolTip.IsBalloon = False
            oToolTip.InitialDelay = 5
            oToolTip.UseFading = True
            oToolTip.UseAnimation = True

            bMessageSet = True
        End Set
    End Property

    Private Sub Me_MouseHover(sender As Object, e As EventArgs) Handles Me.MouseHover
        If bMessageSet Then
            ' An empty or whitespace message is replaced by the translated "Warning" and stored,
            ' so later hovers reuse it.
            If oToolTipMessage.Trim = "" Then
                oToolTipMessage = Translations.Translate("Warning")
                oToolTip.ToolTipIcon = ToolTipIcon.Warning
            End If
            oToolTip.Show(oToolTipMessage, Me)
        End If
    End Sub

    Public Property StartPoint As Double
        Get
            Return iStartPoint
        End Get
        Set(ByVal Value As Double)
            iStartPoint = Value
            ' Repositions at once so the box follows the new value.
            usrPictureBox_Resize(Nothing, Nothing)
        End Set

    End Property

    Public Property EndPoint As Double
        Get
            Return iEndPoint
        End Get
        Set(ByVal Value As Double)
            iEndPoint = Value
            usrPictureBox_Resize(Nothing, Nothing)
        End Set
    End Property

    Public Sub DoResize()
        usrPictureBox_Resize(Nothing, Nothing)
    End Sub

    Public Sub New(ByVal aParentSimulationToolbar As Object, ByVal aParentTrackBar As TrackBar)
        oParentSimulationToolbar = aParentSimulationToolbar
        oParentTrackBar = aParentTrackBar
    End Sub

    Private Sub usrPictureBox_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Dim m_left As Double, m_right As Double
        Dim m_width As Integer

        If iStartPoint <> -1 AndAlso iEndPoint <> -1 Then
            m_left = oParentSimulationToolbar.GetRangePos(oParentTrackBar, iStartPoint)
            m_right = oParentSimulationToolbar.GetRangePos(oParentTrackBar, iEndPoint)

            ' The box starts 2 pixels left of the start position.
            Me.Left = CInt(m_left - 2)
            m_width = CInt(m_right - m_left)
            ' A minimum of 5 keeps short or reversed spans visible, e.g. positions 100 and 102
            ' give width 2, so Width becomes 5 and Left becomes 98.
            If m_width < 5 Then
                Me.Width = 5
            Else
                Me.Width = m_width
            End If
        End If
    End Sub

    Enum enumType
        AxisLimitReached
        WristSingularity
        ElbowSingularity
        AlignmentSingularity
        UserDefined
        Collision
    End Enum
End Class
