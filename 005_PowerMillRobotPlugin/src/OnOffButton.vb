''' <summary>
''' Switch drawn as a small ON/OFF button: a click toggles Checked and raises CheckedChanged.
''' FontSize is the size of its ON/OFF text.
''' </summary>
Friend Class OnOffButton
    Inherits UserControl

    ''' <summary>
    ''' Raised only when the value actually changes, and only when the change is made with
    ''' RaiseChangedEvent True.
    ''' </summary>
    Public Event CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)

    Private oChecked As Boolean = False
    Private oFontSize As Single = 8

    Public Sub New()
        ' With UserPaint and double buffering the control draws itself entirely in OnPaint, and
        ' ResizeRedraw repaints on every resize so the two halves stay proportional.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        Me.Size = New Size(40, 20)
        Me.Cursor = Cursors.Hand
    End Sub

    ''' <summary>
    ''' Setting it with RaiseChangedEvent False (ChkOnOffRTCP(False) = value) changes the switch
    ''' without raising CheckedChanged.
    ''' </summary>
    Default Public Property CheckedState(ByVal RaiseChangedEvent As Boolean) As Boolean
        Get
            Return oChecked
        End Get
        Set(ByVal value As Boolean)
            ' Setting the current value returns early, so it neither repaints nor raises
            ' CheckedChanged.
            If oChecked = value Then Exit Property
            oChecked = value
            Me.Invalidate()
            If RaiseChangedEvent Then RaiseEvent CheckedChanged(Me, EventArgs.Empty)
        End Set
    End Property

    Public Property Checked() As Boolean
        Get
            Return oChecked
        End Get
        Set(ByVal value As Boolean)
            ' This setter always asks for the event, which still fires only on a real change.
            Me.CheckedState(True) = value
        End Set
    End Property

    Public Property FontSize() As Single
        Get
            Return oFontSize
        End Get
        Set(ByVal value As Single)
            oFontSize = value
            Me.Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        MyBase.OnClick(e)
        ' A disabled switch ignores clicks for toggling, but the base OnClick still runs first, so
        ' Click is raised anyway.
        If Me.Enabled Then Me.CheckedState(True) = Not oChecked
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' When disabled the switch is Gainsboro whatever its state; otherwise it is ForestGreen
        ' when on and DarkGray when off.
        Dim Back As Color = If(Not Me.Enabled, Color.Gainsboro, If(oChecked, Color.ForestGreen, Color.DarkGray))
        Dim Rect As New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        ' The size is clamped to at least 1, so a zero or negative FontSize still gives a usable
        ' font.
        Using oBrush As New SolidBrush(Back), oPen As New Pen(Color.Gray), oFont As New Font(Me.Font.FontFamily, Math.Max(1.0F, oFontSize), FontStyle.Bold)
            e.Graphics.FillRectangle(oBrush, Rect)
            e.Graphics.DrawRectangle(oPen, Rect)
            ' The knob covers one half, for example with width 40 it starts at x 20 with width 19
            ' when on and at x 1 when off.
            Dim Knob As New Rectangle(If(oChecked, Me.Width \ 2, 1), 1, Me.Width \ 2 - 1, Me.Height - 2)
            e.Graphics.FillRectangle(Brushes.White, Knob)
            ' The text sits on the half opposite the knob, so ON is on the left and OFF on the
            ' right.
            Dim TextRect As New Rectangle(If(oChecked, 0, Me.Width \ 2), 0, Me.Width \ 2, Me.Height)
            TextRenderer.DrawText(e.Graphics, If(oChecked, "ON", "OFF"), oFont, TextRect, Color.White, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End Using
    End Sub

End Class
