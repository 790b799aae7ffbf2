' Holds one plugin's identity, version, status and path. The constructor turns the status string
' into an enum and the version string into a four-part version.
Imports System.IO

#Region "PluginInfoItem"

Class PluginInfoItem

    ''' <summary>
    ''' Members are public fields, so they stay writable after construction.
    ''' </summary>
    Public Guid As String = ""

    Public Name As String = ""

    Public Version As VersionInfo

    Public Enum PluginStatus

        Disabled

        Enabled

        Incompatible

        Unlicensed

        Corrupt

        Unknown

    End Enum

    Public Status As PluginStatus = PluginStatus.Unknown

    Public Path As String = ""

    Public Sub New(oGuid As String, oName As String, oVersion As String, oStatus As String, oPath As String)

        Guid = oGuid

        Name = oName

        Version = New VersionInfo(oVersion)

        Status = GetPluginStatusFromString(oStatus)

        Path = oPath

    End Sub

    ''' <summary>
    ''' Matching ignores case, so "enabled" and "Enabled" both give Enabled, and any other text
    ''' gives Unknown. A Nothing argument throws because ToUpper is called on it.
    ''' </summary>
    Public Shared Function GetPluginStatusFromString(Status As String) As PluginStatus

        Select Case Status.ToUpper(GlobalVariables._InvariantCulture)
            Case Is = "ENABLED"
                Return PluginInfoItem.PluginStatus.Enabled
            Case Is = "DISABLED"
                Return PluginInfoItem.PluginStatus.Disabled
            Case Is = "UNLICENSED"
                Return PluginInfoItem.PluginStatus.Unlicensed
            Case Is = "INCOMPATIBLE"
                Return PluginInfoItem.PluginStatus.Incompatible
            Case Is = "CORRUPT"
                Return PluginInfoItem.PluginStatus.Corrupt
            Case Else
                Return PluginInfoItem.PluginStatus.Unknown
        End Select

    End Function

    Friend Class VersionInfo

        Public Major As Integer = 0

        Public Minor As Integer = 0

        Public Revision As Integer = 0

        Public Build As Integer = 0

        ''' <summary>
        ''' Splits on "." and fills Major, Minor, Revision and Build in that order, so "2.1.5" gives
        ''' 2, 1, 5, 0. Parts beyond the fourth are ignored, and a part that CInt cannot convert
        ''' throws.
        ''' </summary>
        Public Sub New(Version As String)

            Dim AllVersionItems() As String = Version.Split(CChar("."))

            If AllVersionItems.Length > 0 Then Major = CInt(AllVersionItems(0))

            If AllVersionItems.Length > 1 Then Minor = CInt(AllVersionItems(1))

            If AllVersionItems.Length > 2 Then Revision = CInt(AllVersionItems(2))

            If AllVersionItems.Length > 3 Then Build = CInt(AllVersionItems(3))

        End Sub

    End Class

End Class
#End Region
