''' <summary>
''' A dialog for editing two axis-limit tolerances held on the shared oAppConfig object. On load it
''' copies both values into text boxes and translates its captions. OK parses the boxes back into
''' oAppConfig, so closing it any other way leaves the settings unchanged.
''' </summary>
Public Class frmOptions

    Private Sub frmOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadParameters()
        TranslateMe()
    End Sub

    Private Sub TranslateMe()
        Me.Text = Translations.Translate("Options")
        BoxAnalysis.Text = Translations.Translate("Analysis")
        LabAxisLimitTolRotary.Text = Translations.Translate("Axis limits tolerance (rotary axis)")
        LabAxisLimitTolLinear.Text = Translations.Translate("Axis limits tolerance (linear axis)")
        LabDeg.Text = Translations.Translate("degrees")
        ButOK.Text = Translations.Translate("OK")
        ButCancel.Text = Translations.Translate("Cancel")
    End Sub

    Private Sub ButCancel_Click(sender As Object, e As EventArgs) Handles ButCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' OK saves before closing; Cancel closes without saving.
    ''' </summary>
    Private Sub ButClose_Click(sender As Object, e As EventArgs) Handles ButOK.Click
        SaveParameters()
        Me.Close()
    End Sub

    Private Sub LoadParameters()
        ' CStr formats with the current culture, so a comma-decimal locale can show "0,5", which
        ' SaveParameters' comma replacement still accepts.
        TxtAxisLimitTolRotary.Text = CStr(oAppConfig.AxesLimitsAngleTolerance)
        TxtAxisLimitTolLinear.Text = CStr(oAppConfig.AxesLimitsLinearTolerance)
    End Sub

    Private Sub SaveParameters()

        Try
            ' Replacing commas lets "0,5" and "0.5" both reach the parser as "0.5".
            oAppConfig.AxesLimitsAngleTolerance = Convert.ToDouble(TxtAxisLimitTolRotary.Text.Replace(",", "."), _nfi)
        Catch ex As Exception
            ' Unparsable input falls back to 5 degrees here and 50 mm below.
            oAppConfig.AxesLimitsAngleTolerance = 5
        End Try

        Try
            ' Each value is parsed in its own Try, so a bad linear entry keeps a valid rotary one.
            ' A grouped entry like "1,000.5" becomes "1.000.5", fails, and falls back to 50.
            oAppConfig.AxesLimitsLinearTolerance = Convert.ToDouble(TxtAxisLimitTolLinear.Text.Replace(",", "."), _nfi)
        Catch ex As Exception
            oAppConfig.AxesLimitsLinearTolerance = 50
        End Try

    End Sub


End Class
