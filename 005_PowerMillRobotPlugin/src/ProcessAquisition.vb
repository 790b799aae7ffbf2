' Finds the one running process with the given name and embeds its main window inside a host
' control by reparenting it with Win32 calls, then sizes it to fill that control. The constructor
' records the host handle and the control, and SetApplicationSizeToParent later reads that
' control's Width and Height, so resizing relies on a successful construction.
' ReleaseProcessToDesktop reverses the embedding by reparenting the window back to the desktop.
Option Explicit On 


Class ProcessAquisition

    Private Declare Function LockWindowUpdate Lib "user32" (ByVal hwndLock As Integer) As Integer
    Private Declare Function GetDesktopWindow Lib "user32" () As Integer
    Private Declare Function SetParent Lib "user32" (ByVal hWndChild As Integer, ByVal hWndNewParent As Integer) As Integer
    Private Declare Function SetWindowPos Lib "user32" (ByVal hwnd As Integer, ByVal hwndInsertAfter As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer

    ' Declarations
    Private iParentHwnd As Integer
    Private oParent As Control
    Private oProdProcess As Process

    ' Properties
    Friend ReadOnly Property ApplicationProcess() As Process
        Get
            Return oProdProcess
        End Get
    End Property

    Public Sub New(ByVal ProcessName As String, ByRef ParentWindow As Control)
        ' Check that the process name matches a running process
        Dim aoProcs() As Process = Process.GetProcessesByName(ProcessName)
        If aoProcs Is Nothing Then Throw New Exception("ProcessAquisition -> The process is not running.")
        If aoProcs.Length = 0 Then Throw New Exception("ProcessAquisition -> The process is not running.")
        ' Zero matches and several matches both abort, so the window to embed is never ambiguous.
        If aoProcs.Length <> 1 Then Throw New Exception("ProcessAquisition -> More than one process is running.")

        ' Set the process variable
        oProdProcess = aoProcs(0)

        ' Record the parent window handle
        Try
            ' Any failure reading the handle, such as a null control or a handle value outside the
            ' Integer range that makes CInt overflow, is rethrown as one generic exception.
            iParentHwnd = CInt(ParentWindow.Handle.ToInt64())
        Catch ex As Exception
            Throw New Exception("ProcessAquisition -> This object cannot be used to aquire this process.")
        End Try

        ' Now move the application into the form refreshing as necessary
        LockWindowUpdate(GetDesktopWindow)
        ' Desktop redraws are locked around the reparenting so the move is not painted in steps,
        ' and the lock is released right after.
        SetParent(oProdProcess.MainWindowHandle.ToInt32, iParentHwnd)
        LockWindowUpdate(0)

        ' Hang a reference on the parent so we can query it
        oParent = ParentWindow
        ' oParent must be assigned before this call, because the resize reads its Width and
        ' Height.
        SetApplicationSizeToParent()
    End Sub

    Public Sub ReleaseProcessToDesktop()
        If Not (oProdProcess Is Nothing) Then
            LockWindowUpdate(GetDesktopWindow)
            ' An exited process has no window to move, but the redraw lock is still released
            ' below.
            If oProdProcess.HasExited = False Then
                SetParent(oProdProcess.MainWindowHandle.ToInt32, GetDesktopWindow)
            End If
            LockWindowUpdate(0)
        End If
    End Sub

    Public Sub SetApplicationSizeToParent()
        If Not (oProdProcess Is Nothing) Then
            If oProdProcess.HasExited = False Then
                ' Places the window at the host's top-left corner with the host's current size;
                ' the size is not tracked, so it only follows the host when this is called again.
                SetWindowPos(oProdProcess.MainWindowHandle.ToInt32, 0, 0, 0, oParent.Width, oParent.Height, 16)
            End If
        End If
    End Sub
End Class
