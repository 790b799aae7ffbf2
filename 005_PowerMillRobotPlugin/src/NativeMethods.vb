''' <summary>
''' Declares the Win32 SetParent function from user32.dll for reparenting a window.
''' </summary>
Class NativeMethods

    Friend Declare Auto Function SetParent Lib "user32.dll" (ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As IntPtr

End Class
