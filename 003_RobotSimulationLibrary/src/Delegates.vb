' Delegate types of NcProgram's shared loading and post-processing events (NcProgram.vb); the
' handlers in Events.vb take the same (sender, arguments) pair.
Public Delegate Sub PostProcessingStartedEventHandler(o As Object, e As PostprocessingStarted)
Public Delegate Sub PostProcessingInProgressEventHandler(o As Object, e As PostprocessingProgress)
Public Delegate Sub PostProcessingFinishedEventHandler(o As Object, e As PostprocessingFinished)
Public Delegate Sub LoadingStartedEventHandler(o As Object, e As LoadingStarted)
Public Delegate Sub LoadingProgressEventHandler(o As Object, e As LoadingProgress)
Public Delegate Sub LoadingFinishedEventHandler(o As Object, e As LoadingFinished)
