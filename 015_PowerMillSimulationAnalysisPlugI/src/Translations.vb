''' <summary>
''' Returns the host's translation of Key when the host reports translation support, with "%%"
''' collapsed to "%". Otherwise, or on any exception, it returns Key unchanged.
''' </summary>
Public Class Translations

    Public Shared Function Translate(ByVal Key As String) As String
        Try
            If Not String.IsNullOrEmpty(PowerMILLPlugIn.opServices.RequestInformation("SupportsTranslation")) Then
                Return PowerMILLPlugIn.opServices.Translate(Key).Replace("%%", "%")
            End If
        Catch ex As Exception

        End Try

        Return Key
    End Function

End Class
