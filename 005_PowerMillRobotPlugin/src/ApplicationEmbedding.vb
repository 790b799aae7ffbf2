' Embeds another process's main window inside a Panel. The constructor stores placement offsets
' and hooks the form's closing event and the panel's resize event. It then obtains the process
' through ProcessAquisition, strips the window's frame styles and sizes it once. Each panel resize
' moves the window to the offsets and resizes it to the panel's size plus the offsets. When the
' form closes with the release flag set, the window goes back to the desktop and gets its frame
' styles back.
Imports System.Runtime.InteropServices

''' <summary>
''' Class used to insert an external application in a WindowsContainer (TabPage or Panel)
''' </summary>
Friend Class ApplicationEmbedding

    ''' <summary>
    ''' GWL_STYLE selects the window style value for GetWindowLong and SetWindowLong, and the WS_
    ''' flags below are the frame bits that are removed and restored together.
    ''' </summary>
    Private Const GWL_STYLE As Integer = -16
    Private Const SWP_NOACTIVATE As Integer = &H10
    Private Const WS_BORDER As Integer = &H800000
    Private Const WS_CAPTION As Integer = &HC00000
    Private Const WS_SYSMENU As Integer = &H80000
    Private Const WS_MINIMIZEBOX As Integer = &H20000
    Private Const WS_MAXIMIZEBOX As Integer = &H10000

    Private bReleaseProcessToDesktop As Boolean
    ''' <summary>
    ''' The window is placed at (iXLeft, iYTop) and sized to panel width + iXRight by panel height +
    ''' iYBottom; with the defaults and an 800x600 panel that is (-12,-4) at 814x635, so it extends
    ''' past every edge of the panel.
    ''' </summary>
    Private iXLeft As Integer
    Private iXRight As Integer
    Private iYBottom As Integer
    Private iYTop As Integer
    Private oPanelContainer As Panel
    Private oParentForm As Form
    ''' <summary>
    ''' Holds the embedded process, or Nothing when acquisition failed or after release, and both
    ''' handlers check it before use.
    ''' </summary>
    Private oProcAq As ProcessAquisition
    Private oProcAquisition As ProcessAquisition
    Private sProcessName As String = ""

    <DllImport("user32", CharSet:=CharSet.Ansi, ExactSpelling:=True, _
         SetLastError:=True, EntryPoint:="GetWindowLongA")> _
    Private Shared Function GetWindowLong(ByVal hwnd As Integer, _
         ByVal nIndex As Integer) As Integer
    End Function

    <DllImport("user32", CharSet:=CharSet.Ansi, ExactSpelling:=True, _
         SetLastError:=True, EntryPoint:="SetWindowLongA")> _
    Private Shared Function SetWindowLong(ByVal hwnd As Integer, _
         ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
        ' The return value specifies the previous value of the given offset on success; otherwise zero is returned.
    End Function

    <DllImport("user32", CharSet:=CharSet.Ansi, ExactSpelling:=True, _
         SetLastError:=True, EntryPoint:="SetWindowPos")> _
    Private Shared Function SetWindowPos(ByVal hwnd As Integer, _
         ByVal hwndInsertAfter As Integer, ByVal X As Integer, _
         ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, _
         ByVal wFlags As Integer) As Integer
    End Function

    ''' <summary>
    ''' Set to True if application will be unembedded at form closing
    ''' </summary>
    Public Property ReleaseProcessToDesktop() As Boolean
        Get
            Return bReleaseProcessToDesktop
        End Get
        Set(ByVal value As Boolean)
            bReleaseProcessToDesktop = value
        End Set
    End Property

    Public Sub New(ByVal ParentForm As Form, ByVal ProcessName As String, ByVal PanelContainer As Panel, ByVal ReleaseProcessToDesktop As Boolean, _
                    Optional ByVal XLeft As Integer = -12, Optional ByVal YTop As Integer = -4, Optional ByVal XRight As Integer = 14, Optional ByVal YBottom As Integer = 35)
        oParentForm = ParentForm
        sProcessName = ProcessName
        oPanelContainer = PanelContainer
        bReleaseProcessToDesktop = ReleaseProcessToDesktop
        iXLeft = XLeft
        iYTop = YTop
        iXRight = XRight
        iYBottom = YBottom

        AddHandler ParentForm.FormClosing, AddressOf ReleaseProcess
        AddHandler oPanelContainer.Resize, AddressOf ResizeProcess
        ' The explicit resize call after acquisition fits the window to the panel at once instead
        ' of waiting for the first Resize event.
        CatchProcess()
        ResizeProcess(oPanelContainer, Nothing)
    End Sub

    ''' <summary>
    ''' An exception from acquisition or frame hiding is swallowed. If the acquisition object
    ''' already exists, it is released and cleared, so later resize and close calls do nothing.
    ''' </summary>
    Private Sub CatchProcess()
        Try
            oProcAq = New ProcessAquisition(sProcessName, oPanelContainer)
            HideApplicationFrame(oProcAq.ApplicationProcess)
        Catch ex As Exception
            If oProcAq IsNot Nothing Then
                oProcAq.ReleaseProcessToDesktop()
                oProcAq = Nothing
            End If
        End Try
    End Sub

    Private Sub HideApplicationFrame(ByVal ProdProcess As Process)
        If (ProdProcess IsNot Nothing) Then
            ModifyStyle(ProdProcess.MainWindowHandle.ToInt32(), WS_BORDER Or WS_CAPTION Or WS_SYSMENU Or WS_MINIMIZEBOX Or WS_MAXIMIZEBOX, 0)
        End If
    End Sub
  
    Private Sub ModifyStyle(ByVal HWND As Integer, ByVal Remove As Integer, ByVal Add As Integer)
        ' Read-modify-write of the style: the Remove bits are cleared first and the Add bits are
        ' then set, so a bit in both ends up set.
        Dim dwStyle As Long = (CLng(GetWindowLong(HWND, GWL_STYLE)) And Not Remove) Or Add
        SetWindowLong(HWND, GWL_STYLE, CInt(dwStyle))
    End Sub

    ''' <summary>
    ''' Without the release flag the window is not handed back and stays inside the panel when the
    ''' form closes.
    ''' </summary>
    Private Sub ReleaseProcess(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        If oProcAq IsNot Nothing Then
            If bReleaseProcessToDesktop Then
                oProcAq.ReleaseProcessToDesktop()
                ShowApplicationFrame(oProcAq.ApplicationProcess)
                oProcAq = Nothing
            End If
            oProcAquisition = Nothing
        End If
    End Sub

    Private Sub ResizeProcess(ByVal sender As Object, ByVal e As EventArgs)
        If oProcAquisition IsNot Nothing Then
            oProcAquisition.SetApplicationSizeToParent()
        End If
        If oProcAq IsNot Nothing Then
            Try
                ' SWP_NOACTIVATE keeps focus where it is. An exception here, such as one from
                ' reading the process's window handle, is ignored, so a failed move does not
                ' interrupt the resize event.
                SetWindowPos(oProcAq.ApplicationProcess.MainWindowHandle.ToInt32(), 0, _
                            iXLeft, _
                            iYTop, _
                            oPanelContainer.Width + iXRight, _
                            oPanelContainer.Height + iYBottom, _
                            SWP_NOACTIVATE)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reverses HideApplicationFrame by adding back the same five frame bits that were removed.
    ''' </summary>
    Private Sub ShowApplicationFrame(ByVal ProdProcess As Process)
        If (ProdProcess IsNot Nothing) Then
            ModifyStyle(ProdProcess.MainWindowHandle.ToInt32(), 0, WS_BORDER Or WS_CAPTION Or WS_SYSMENU Or WS_MINIMIZEBOX Or WS_MAXIMIZEBOX)
        End If
    End Sub

End Class
