Imports PowerMILL

''' <summary>
''' This plug-in's link to the host: every command and query goes through the PluginServices and
''' the token that Initialise handed in.
''' </summary>
Public Class PowerMILLAutomation

    ''' <summary>
    ''' Member names are sent as entity type strings in the queries built from them.
    ''' </summary>
    Public Enum enumEntityType As Integer
        MachineTool
        NcProgram
        Toolpath
        Tool
        Boundary
        Pattern
        FeatureSet
        Workplane
        Level
        Model
        StockModel
    End Enum

    Private ReadOnly oPServices As PluginServices
    Private ReadOnly oToken As String

    Public Sub New(ByVal PluginServices As PluginServices, ByVal Token As String)
        oPServices = PluginServices
        oToken = Token
    End Sub

    Public Sub Execute(ByVal Command As String)
        oPServices.DoCommand(oToken, Command)
    End Sub

    ''' <summary>Runs the command and returns what the host printed.</summary>
    Public Function ExecuteEx(ByVal Command As String) As String
        Dim ReturnString As Object = ""
        oPServices.DoCommandEx(oToken, Command, ReturnString)
        Return CStr(ReturnString)
    End Function

    Public Function API_GetParameterValueTerse(ByVal Parameter As String) As String
        Return oPServices.GetParameterValueTerse(oToken, Parameter)
    End Function

    ''' <summary>The name of the active entity of this type; "" when none is active.</summary>
    Public Function GetActiveEntityOf(ByVal pmEntity As enumEntityType) As String
        If API_GetParameterValueTerse("entity_exists(entity('" & pmEntity.ToString & "',''))") = "1" Then
            Return API_GetParameterValueTerse("entity('" & pmEntity.ToString & "','').Name")
        End If
        Return ""
    End Function

    ''' <summary>
    ''' The host version as a number: the product name, dots and commas are removed, so "16.0.17"
    ''' gives 16017. -1 when it can't be read.
    ''' </summary>
    Public Function Version() As Double
        Try
            Return Convert.ToDouble(API_GetParameterValueTerse("version").ToUpper.Replace("POWERMILL", "").Replace(".", "").Replace(",", "").Trim, _nfi)
        Catch
            Return -1
        End Try
    End Function

    Public Function Codebase() As Integer
        Try
            Return CInt(API_GetParameterValueTerse("codebase"))
        Catch
            Return -1
        End Try
    End Function

End Class
