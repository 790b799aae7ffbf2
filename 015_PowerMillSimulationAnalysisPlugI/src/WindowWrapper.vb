''' <summary>
''' Wraps a raw host window handle as an IWin32Window so forms like the options dialog can be shown
''' owned by it.
''' </summary>
Public Class WindowWrapper
    Implements System.Windows.Forms.IWin32Window

    Private _hwnd As System.IntPtr

    Public Sub New(ByVal handle As System.IntPtr)
        _hwnd = handle
    End Sub

    Public ReadOnly Property Handle() As System.IntPtr _
        Implements System.Windows.Forms.IWin32Window.Handle

        Get
            Return _hwnd
        End Get

    End Property

End Class
