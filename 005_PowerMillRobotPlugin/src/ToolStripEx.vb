''' <summary>
''' Tool strip that, with ClickThrough, acts on the first click even while its window is not
''' active, instead of spending that click on activating the window.
''' </summary>
Friend Class ToolStripEx
    Inherits ToolStrip

    Private Const WM_MOUSEACTIVATE As Integer = &H21
    Private Const MA_ACTIVATE As Integer = 1
    Private Const MA_ACTIVATEANDEAT As Integer = 2

    Private oClickThrough As Boolean = False

    Public Sub New()
        MyBase.New()
    End Sub

    Public Property ClickThrough() As Boolean
        Get
            Return oClickThrough
        End Get
        Set(ByVal value As Boolean)
            oClickThrough = value
        End Set
    End Property

    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)
        If oClickThrough AndAlso m.Msg = WM_MOUSEACTIVATE AndAlso m.Result = New IntPtr(MA_ACTIVATEANDEAT) Then
            m.Result = New IntPtr(MA_ACTIVATE)
        End If
    End Sub

End Class
