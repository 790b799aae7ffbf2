''' <summary>
''' Every member repeats the same test: Licensing64 in a 64-bit process unless UseOnly32BitLicensing
''' is set, otherwise Licensing32. Set the flag before Initialise and leave it alone, or later calls
''' reach a backend this class never initialised.
''' </summary>
Friend Class Licensing

    ''' <summary>
    ''' True forces the 32-bit backend even in a 64-bit process. A 32-bit process always uses
    ''' Licensing32, whatever this holds.
    ''' </summary>
    Friend Shared UseOnly32BitLicensing As Boolean = False

    Public Shared Sub Initialise()
        If Environment.Is64BitProcess AndAlso Not UseOnly32BitLicensing Then
            Licensing64.Initialise()
        Else
            Licensing32.Initialise()
        End If
    End Sub

    Public Shared Sub PACallback(ByVal errorNo As Integer)
        If Environment.Is64BitProcess AndAlso Not UseOnly32BitLicensing Then
            Licensing64.PACallback(errorNo)
        Else
            Licensing32.PACallback(errorNo)
        End If
    End Sub

    Public Shared Function CheckOut(ByVal productName As String) As CheckOutResult
        If Environment.Is64BitProcess AndAlso Not UseOnly32BitLicensing Then
            Return Licensing64.CheckOut(productName)
        Else
            Return Licensing32.CheckOut(productName)
        End If
    End Function

    Public Shared Sub CheckIn(ByVal productName As String)
        If Environment.Is64BitProcess AndAlso Not UseOnly32BitLicensing Then
            Licensing64.CheckIn(productName)
        Else
            Licensing32.CheckIn(productName)
        End If
    End Sub

    Public Shared Function IsAvailable(ByVal productName As String) As Boolean
        If Environment.Is64BitProcess AndAlso Not UseOnly32BitLicensing Then
            Return Licensing64.IsAvailable(productName)
        Else
            Return Licensing32.IsAvailable(productName)
        End If
    End Function


    Public Shared Sub LicenseCheck()
        ' Any exception from either backend is discarded, so a caller cannot tell from this call
        ' whether the check failed.
        Try
            If Environment.Is64BitProcess AndAlso Not UseOnly32BitLicensing Then
                Licensing64.LicenseCheck()
            Else
                Licensing32.LicenseCheck()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Result of a license check out.
    ''' </summary>
    Public Structure CheckOutResult
        ''' <summary>
        ''' Values are stored as given. A default CheckOutResult has Status Valid, because Valid is
        ''' the first enum member (0), with DaysRemaining 0 and Message Nothing.
        ''' </summary>
        Public Sub New(ByVal status As LicenseStatus, ByVal daysRemaining As Integer, ByVal message As String)
            _status = status
            _daysRemaining = daysRemaining
            _message = message
        End Sub

        ''' <summary>
        ''' The current status of the license.
        ''' </summary>
        Public ReadOnly Property Status() As LicenseStatus
            Get
                Return _status
            End Get
        End Property
        Private _status As LicenseStatus

        ''' <summary>
        ''' The number of days remaining until the license expires.
        ''' </summary>
        Public ReadOnly Property DaysRemaining() As Integer
            Get
                Return _daysRemaining
            End Get
        End Property
        Private _daysRemaining As Integer

        ''' <summary>
        ''' Any informative messages to accompany the license state.
        ''' </summary>
        Public ReadOnly Property Message() As String
            Get
                Return _message
            End Get
        End Property
        Private _message As String

    End Structure

    ''' <summary>
    ''' Possible states of the license.
    ''' </summary>
    Public Enum LicenseStatus
        ''' <summary>
        ''' The license is valid (for now).
        ''' </summary>
        Valid

        ''' <summary>
        ''' The license is valid, but will end soon.
        ''' </summary>
        Ending

        ''' <summary>
        ''' The license is invalid.
        ''' </summary>
        Invalid
    End Enum


End Class
