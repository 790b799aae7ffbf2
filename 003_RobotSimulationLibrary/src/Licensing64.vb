' 64-bit twin of Licensing32 (010): the same calls on the 64-bit licence library of the maker.
Option Strict On
Option Explicit On


Friend Class Licensing64

        Public Delegate Sub PACallbackDelegate(ByVal errorNo As Integer)
        ''' <summary>
        ''' DoCheckOut returns the status, day count and maintenance value through its ByRef
        ''' arguments and writes a message into the ANSI buffer at stringAddress.
        ''' </summary>
        Private Declare Sub DoCheckOut Lib "VeltelioLicensing64.dll" (ByVal prodName As String, ByRef status As Integer, _
                                  ByRef ndays As Integer, ByRef maintenance As Integer, _
                                  ByVal stringAddress As IntPtr)
        Private Declare Sub DoCheckIn Lib "VeltelioLicensing64.dll" (ByVal prodName As String, _
                                                                   ByVal stringAddress As IntPtr)
        Private Declare Function DoIsAvailable Lib "VeltelioLicensing64.dll" (ByVal prodName As String) As Integer
        Private Declare Sub DoLicenseCheck Lib "VeltelioLicensing64.dll" ()
        Private Declare Sub DoInitialise Lib "VeltelioLicensing64.dll" (ByVal subRoutine As [Delegate])
        Private Declare Sub TestError Lib "VeltelioLicensing64.dll" (ByVal errorNo As Integer, ByVal stringAddress As IntPtr)
        Public Declare Function Release Lib "VeltelioLicensing64.dll" () As Integer


        Public Shared Sub Initialise()
            ' Gives the library PACallback, so that the library can report an error number and
            ' PACallback can show its text.
            DoInitialise(New PACallbackDelegate(AddressOf PACallback))
            
        End Sub

        Public Shared Sub PACallback(ByVal errorNo As Integer)
            ' The run of spaces only sets the buffer's size: StringToHGlobalAnsi copies it to
            ' unmanaged memory, and TestError writes the message for errorNo into that memory.
            Dim outString As String = "                                                                                                               "
            Dim meptr As IntPtr = System.Runtime.InteropServices.Marshal.StringToHGlobalAnsi(outString)
            TestError(errorNo, meptr)
            ' PtrToStringAnsi reads up to the first null character, and Trim then removes any
            ' spaces that are left over from the buffer.
            outString = System.Runtime.InteropServices.Marshal.PtrToStringAnsi(meptr)
            outString = outString.Trim()
            MsgBox(outString)
        End Sub

        Public Shared Function CheckOut(ByVal productName As String) As Licensing.CheckOutResult
            Dim status As Integer
            Dim nDays As Integer
            Dim maintenance As Integer

            Dim outString As String = "                                                                                                               "
            Dim meptr As IntPtr = System.Runtime.InteropServices.Marshal.StringToHGlobalAnsi(outString)

            DoCheckOut(productName, status, nDays, maintenance, meptr)
            outString = System.Runtime.InteropServices.Marshal.PtrToStringAnsi(meptr)
            outString = outString.Trim()
            Dim ls As Licensing.LicenseStatus
            ' "<NULL>" in the buffer means there is no message, and the day count then sets the
            ' status: for example, 7 days gives Ending and 8 gives Valid. Any other text gives
            ' Invalid, and that text is returned as the message.
            If outString = "<NULL>" Then
                outString = ""
                If nDays < 8 Then

                    ls = Licensing.LicenseStatus.Ending
                Else
                    ls = Licensing.LicenseStatus.Valid
                End If
            Else
                ls = Licensing.LicenseStatus.Invalid
            End If


            ' The message is empty when the checkout succeeds; the status value that DoCheckOut
            ' returns plays no part in the result.
            Return New Licensing.CheckOutResult(ls, nDays, outString)
        End Function

        Public Shared Sub CheckIn(ByVal productName As String)
            Dim outString As String = "                                                                                                               "
            Dim meptr As IntPtr = System.Runtime.InteropServices.Marshal.StringToHGlobalAnsi(outString)


            DoCheckIn(productName, meptr)

            outString = System.Runtime.InteropServices.Marshal.PtrToStringAnsi(meptr)
            outString = outString.Trim()
            ' Release is called after every check-in, once the buffer has been read.
            Release()
        End Sub

        Public Shared Function IsAvailable(ByVal productName As String) As Boolean

            ' Only a native return value of 1 counts as available; every other value gives False.
            Return DoIsAvailable(productName) = 1
        End Function

        Public Shared Sub LicenseCheck()
            Try
                ' Any exception that this call raises is caught and ignored, so it does not reach
                ' the caller of LicenseCheck.
                DoLicenseCheck()
            Catch ex As Exception

            End Try
        End Sub


End Class
