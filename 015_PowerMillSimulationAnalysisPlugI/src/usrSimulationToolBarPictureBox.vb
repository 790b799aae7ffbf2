Option Explicit On
Option Strict On

''' <summary>
''' A picture box placed over part of the parent track bar, with a tooltip shown on hover.
''' </summary>
Public Class usrSimulationToolBarPictureBox
    Inherits PictureBox

    Enum enumType
        AxisLimitReached
    End Enum

    ''' <summary>
    ''' Starting point to be drawn
    ''' </summary>
    Private iStartPoint As Double = -1
    ''' <summary>
    ''' End point to be drawn
    ''' </summary>
    Private iEndPoint As Double = -1
    ''' <summary>
    ''' Parent track bar instance
    ''' </summary>
    Private oParentTrackBar As TrackBar
    ''' <summary>
    ''' Reference to the graph pane
    ''' </summary>
    Private oGraphPane As usrGraphPane
    ''' <summary>
    ''' Reference to the tool tip component
    ''' </summary>
    Private oToolTip As New ToolTip
    ''' <summary>
    ''' Reference to the tool tip message
    ''' </summary>
    Private oToolTipMessage As String = ""

    ''' <summary>
    ''' sets the tooltip title and message
    ''' </summary>
    Default Public WriteOnly Property ToolTipMessage(ByVal Type As enumType) As String
        Set(value As String)
            ' Default indexer, used as marker(enumType.AxisLimitReached) = axisName.
            Select Case Type
                Case enumType.AxisLimitReached
                    oToolTip.ToolTipTitle = Translations.Translate("Axis limit reached")
                    oToolTipMessage = Translations.Translate("Axis") & " " & value
                Case Else
                    ' This branch changes only the title, so the message keeps its previous
                    ' text.
                    oToolTip.ToolTipTitle = "Undefined title!"
            End Select
            oToolTip.IsBalloon = False
            oToolTip.ToolTipIcon = ToolTipIcon.Warning
            oToolTip.InitialDelay = 5
            oToolTip.UseFading = True
            oToolTip.UseAnimation = True
        End Set
    End Property

    ''' <summary>
    ''' Shows the tool tip message and the hand cursor
    ''' </summary>
    Private Sub Me_MouseHover(sender As Object, e As EventArgs) Handles Me.MouseHover
        ' Shows the text from the last indexer assignment, which is empty before any
        ' assignment.
        oToolTip.Show(oToolTipMessage, Me)
        Me.Cursor = Cursors.Hand
    End Sub

    ''' <summary>
    ''' Gets or sets the start point
    ''' </summary>
    Public Property StartPoint() As Double
        Get
            Return iStartPoint
        End Get
        Set(ByVal value As Double)
            iStartPoint = value
            ' The handler is called directly because assigning a point does not change the
            ' size, so Resize would not fire on its own. The handler ignores its arguments, so
            ' Nothing is passed.
            usrPictureBox_Resize(Nothing, Nothing)
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the end point
    ''' </summary>
    Public Property EndPoint() As Double
        Get
            Return iEndPoint
        End Get
        Set(ByVal value As Double)
            iEndPoint = value
            usrPictureBox_Resize(Nothing, Nothing)
        End Set
    End Property

    ''' <summary>
    ''' Tricks the control into drawing.
    ''' </summary>
    Public Sub DoResize()
        usrPictureBox_Resize(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' New instance of the picture box
    ''' </summary>
    Public Sub New(ByVal aParentSimulationToolbar As usrGraphPane, ByVal aParentTrackBar As TrackBar)
        oGraphPane = aParentSimulationToolbar
        oParentTrackBar = aParentTrackBar
    End Sub

    ''' <summary>
    ''' On resizing the object the start and end postion shall be calculated
    ''' </summary>
    Private Sub usrPictureBox_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' -1 means unset, so the marker is positioned only once both StartPoint and EndPoint
        ' have been assigned. Until then, setting one of them leaves Left and Width unchanged.
        If iStartPoint <> -1 AndAlso iEndPoint <> -1 Then
            Dim lStartPos As Double = oGraphPane.GetRangePos(oParentTrackBar, iStartPoint)
            Dim lEndPos As Double = oGraphPane.GetRangePos(oParentTrackBar, iEndPoint)
            ' Example: positions 100 and 140 give Left 95 and Width 42.
            Me.Left = CInt(lStartPos - 5)
            Me.Width = CInt(lEndPos - lStartPos + 2)
        End If
    End Sub

End Class
