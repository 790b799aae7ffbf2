''' <summary>
''' The robot languages (post-processor brands) and the days left on each one's licence, checked out
''' through Licensing. Keys are "BRAND|product"; a licence refused or not found gives 0.
''' </summary>
Public Class PRILicensingCheckResult

    ''' <summary>Product name of each robot language's licence.</summary>
    Private Shared Function GetProductName(ByVal Manufacturer As RobotSimulation.emunRobotManufacturer) As String
        Return "ROBOT--" & Manufacturer.ToString
    End Function

    Public Function GetLicenseCheckResult() As Dictionary(Of String, Integer)
        Dim oResult As New Dictionary(Of String, Integer)
        Dim bInitialised As Boolean = False
        Try
            Licensing.Initialise()
            bInitialised = True
        Catch ex As Exception
            ' No licence back end: every language is refused below.
        End Try
        For Each oManufacturer As RobotSimulation.emunRobotManufacturer In [Enum].GetValues(GetType(RobotSimulation.emunRobotManufacturer))
            Dim sProduct As String = GetProductName(oManufacturer)
            Dim iDays As Integer = 0
            If bInitialised Then
                Try
                    Dim oCheckOut As Licensing.CheckOutResult = Licensing.CheckOut(sProduct)
                    If oCheckOut.Status <> Licensing.LicenseStatus.Invalid Then
                        iDays = oCheckOut.DaysRemaining
                        Licensing.CheckIn(sProduct)
                    End If
                Catch ex As Exception
                    iDays = 0
                End Try
            End If
            oResult(oManufacturer.ToString & "|" & sProduct) = iDays
        Next
        Return oResult
    End Function

End Class
