''' <summary>
''' Wraps a raw window handle so it can be passed wherever an IWin32Window owner is expected, such
''' as a dialog's parent.
''' </summary>
Friend Class WindowWrapper
  Implements System.Windows.Forms.IWin32Window

  Public Sub New(ByVal handle As IntPtr)
    _hwnd = handle
  End Sub

  Public ReadOnly Property Handle() As IntPtr _
    Implements System.Windows.Forms.IWin32Window.Handle
    Get
      Return _hwnd
    End Get
  End Property

  Private _hwnd As IntPtr
End Class
