''' <summary>
''' Shared state for the open project, one set of values for the whole process. Every value starts
''' as "", so any header or label built from it shows empty text until it is set. Setters store
''' values as given, without checks.
''' </summary>
Public Class PowerMILLProject

    ''' <summary>
    ''' Name and Path live in separate shared fields, so setting one leaves the other unchanged; a
    ''' caller that switches projects sets both to keep them matched.
    ''' </summary>
    Private Shared oName As String = ""
    Private Shared oPath As String = ""

    ''' <summary>
    ''' The machine tool's name and path form a pair kept the same way, each setter touching only
    ''' its own field.
    ''' </summary>
    Private Shared oActiveMachineToolName As String = ""
    Private Shared oActiveMachineToolPath As String = ""

    ''' <summary>
    ''' The active toolpath, NC program, tool and workplane names below are each tracked on their
    ''' own, so changing one never clears the others.
    ''' </summary>
    Private Shared oActiveToolpathName As String = ""

    Private Shared oActiveNCProgramName As String = ""

    Private Shared oActiveToolName As String = ""

    Private Shared oActiveWorkplaneName As String = ""

    Public Shared Property Name As String
        Get
            Return oName
        End Get
        Set(value As String)
            ' A value of Nothing is stored as given too, so after such an assignment the getter
            ' returns Nothing rather than the starting "".
            oName = value
        End Set
    End Property

    Public Shared Property Path As String
        Get
            Return oPath
        End Get
        Set(value As String)
            oPath = value
        End Set
    End Property


    Public Shared Property ActiveMachineToolName As String
        Get
            Return oActiveMachineToolName
        End Get
        Set(value As String)
            ' Updates only the name, leaving ActiveMachineToolPath as it was.
            oActiveMachineToolName = value
        End Set
    End Property

    Public Shared Property ActiveMachineToolPath As String
        Get
            Return oActiveMachineToolPath
        End Get
        Set(value As String)
            oActiveMachineToolPath = value
        End Set
    End Property

    Public Shared Property ActiveToolpathName As String
        Get
            Return oActiveToolpathName
        End Get
        Set(value As String)
            oActiveToolpathName = value
        End Set
    End Property

    Public Shared Property ActiveNCProgramName As String
        Get
            Return oActiveNCProgramName
        End Get
        Set(value As String)
            oActiveNCProgramName = value
        End Set
    End Property

    Public Shared Property ActiveToolName As String
        Get
            Return oActiveToolName
        End Get
        Set(value As String)
            oActiveToolName = value
        End Set
    End Property

    Public Shared Property ActiveWorkplaneName As String
        Get
            Return oActiveWorkplaneName
        End Get
        Set(value As String)
            oActiveWorkplaneName = value
        End Set
    End Property

End Class
