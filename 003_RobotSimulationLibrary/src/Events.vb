''' <summary>
''' Broadcasts progress notifications for three stages (post-processing, its initialisation, and
''' simulation loading), each with started, in-progress and finished events. Every event is paired
''' with a public shared method that raises it, passing the given sender and event data through
''' unchanged. Because everything is Shared, one subscription receives notifications from every
''' caller in the process. No order among the calls is enforced, so callers must fire started,
''' progress and finished themselves.
''' </summary>
Public Class Events
#Region "Events"

#Region "PostProcessingStarted"
    ''' <summary>
    ''' A Shared event keeps its subscribers until they call RemoveHandler, so a subscriber stays
    ''' referenced for the life of the process.
    ''' </summary>
    Public Shared Event PostProcessingStarted(o As Object, e As PostprocessingStarted)
    ''' <summary>
    ''' VB allows RaiseEvent only inside the declaring class, so outside code fires the event
    ''' through this method; with no subscribers, nothing happens.
    ''' </summary>
    Public Shared Sub PostProcessingStartedHandler(o As Object, e As PostprocessingStarted)
        RaiseEvent PostProcessingStarted(o, e)
    End Sub
#End Region
#Region "PostProcessingInProgress"
    Public Shared Event PostProcessingInProgress(o As Object, e As PostprocessingProgress)
    ''' <summary>
    ''' Subscribers run synchronously on the calling thread, so a slow handler holds up the caller's
    ''' progress loop.
    ''' </summary>
    Public Shared Sub PostProcessingInProgressHandler(o As Object, e As PostprocessingProgress)
        RaiseEvent PostProcessingInProgress(o, e)
    End Sub
#End Region
#Region "PostProcessingFinished"
    Public Shared Event PostProcessingFinished(o As Object, e As PostprocessingFinished)
    Public Shared Sub PostProcessingFinishedHandler(o As Object, e As PostprocessingFinished)
        RaiseEvent PostProcessingFinished(o, e)
    End Sub
#End Region
#Region "PostProcessingInitialisationStarted"
    Public Shared Event PostProcessingInitialisationStarted(o As Object, e As PostprocessingInitialisationStarted)
    Public Shared Sub PostProcessingInitialisationStartedHandler(o As Object, e As PostprocessingInitialisationStarted)
        RaiseEvent PostProcessingInitialisationStarted(o, e)
    End Sub
#End Region
#Region "PostProcessingInitialisationInProgress"
    Public Shared Event PostProcessingInitialisationInProgress(o As Object, e As PostprocessingInitialisationProgress)
    Public Shared Sub PostProcessingInitialisationInProgressHandler(o As Object, e As PostprocessingInitialisationProgress)
        RaiseEvent PostProcessingInitialisationInProgress(o, e)
    End Sub
#End Region
#Region "PostProcessingInitialisationFinished"
    Public Shared Event PostProcessingInitialisationFinished(o As Object, e As PostprocessingInitialisationFinished)
    Public Shared Sub PostProcessingInitialisationFinishedHandler(o As Object, e As PostprocessingInitialisationFinished)
        RaiseEvent PostProcessingInitialisationFinished(o, e)
    End Sub
#End Region

#Region "Loading Simulation"
#Region "LoadingSimulationStarted"
    ''' <summary>
    ''' Loading follows the same pattern, with its own set of argument types.
    ''' </summary>
    Public Shared Event LoadingSimulationStarted(o As Object, e As LoadingStarted)
    Public Shared Sub LoadingSimulationStartedHandler(o As Object, e As LoadingStarted)
        RaiseEvent LoadingSimulationStarted(o, e)
    End Sub
#End Region
#Region "LoadingSimulationInProgress"
    Public Shared Event LoadingSimulationInProgress(o As Object, e As LoadingProgress)
    Public Shared Sub LoadingSimulationInProgressHandler(o As Object, e As LoadingProgress)
        RaiseEvent LoadingSimulationInProgress(o, e)
    End Sub
#End Region
#Region "LoadingSimulationFinished"
    Public Shared Event LoadingSimulationFinished(o As Object, e As LoadingFinished)
    Public Shared Sub LoadingSimulationFinishedHandler(o As Object, e As LoadingFinished)
        RaiseEvent LoadingSimulationFinished(o, e)
    End Sub
#End Region
#End Region
#End Region

End Class
