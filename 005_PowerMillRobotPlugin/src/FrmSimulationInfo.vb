' Shows the tool tip position of the current robot position, expressed in a workplane picked from
' a combo box. Loading the form disables the robot cell button that opens it, translates the
' captions, shows the current position and refills the workplane combo boxes. Closing it
' re-enables that button and clears the shared form reference. Picking a workplane activates it in
' PowerMILL, fetches its matrix and shows the last point again in the new coordinates. The oPoint
' and oMatrix fields carry that point and matrix between these calls.
Imports RobotSimulationLibrary
Imports RobotSimulationLibrary.MathObjects
Imports System.Globalization

Friend Class frmSimulationInfo

    ''' <summary>
    ''' Last point shown, already built with oMatrix; a workplane change passes it back in so its
    ''' TextLine is rebuilt with the new matrix.
    ''' </summary>
    Dim oPoint As PowerMILLSimuPoint = Nothing
    ''' <summary>
    ''' Stays Nothing until a workplane is selected, and is passed to the point constructor as it
    ''' is.
    ''' </summary>
    Dim oMatrix As WorkplaneMatrix = Nothing

#Region "Form constructor/destructor"

#End Region

#Region "Form events"
    '=================================================================================
    ' Name:           frmSimulationInfo_FormClosed.
    ' Date:           30/04/2019
    '=================================================================================
    Private Sub frmSimulationInfo_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Pairs with the disabling on load, so the button works again only once this form is gone.
        oRobotCell.ButDisplaySimulationInformation.Enabled = True

        ' Release the form
        Dispose()
        ' Clears the shared form reference after disposing, so this disposed instance is not
        ' reused.
        oSimulationInfo = Nothing
    End Sub

    '=================================================================================
    ' Name:           frmSimulationInfo_Load.
    ' Date:           30/04/2019
    '=================================================================================
    Private Sub frmSimulationInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Kept disabled while the form is open, so the button cannot open a second copy.
        oRobotCell.ButDisplaySimulationInformation.Enabled = False

        ' Translate fields text
        LabWorkplane.Text = Translations.Translate("Workplane")
        GrpToolTipCoord.Text = Translations.Translate("Tool tip position")

        Me.Text = Translations.Translate("Simulation information")
        ButClose.Text = Translations.Translate("Close")

        ' With no robot loaded this is skipped and the tool tip fields stay empty.
        If Robot IsNot Nothing Then DisplayInformation(PowerMILLProject.CurrentRobotPosition)
        ' The selection handler checks IsComboBoxRefreshing, so changes made while the combo boxes
        ' are refilled do not activate a workplane.
        PowerMILLProject.UpdateAllWorkplaneCombobox()
    End Sub
#End Region

#Region "Buttons and labels events"
    '=================================================================================
    ' Name:           ButClose_Click.
    ' Date:           30/04/2019
    '=================================================================================
    Private Sub ButClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButClose.Click
        Me.Close()
    End Sub
#End Region

#Region "Picture boxes events"

#End Region

#Region "Public methods"
    '=================================================================================
    ' Name:           DisplayInformation.
    ' Date:           30/04/2019
    '=================================================================================
    Public Sub DisplayInformation(ByVal oPMPoint As PowerMILLSimuPoint)
        ' A selection made before any point was shown passes Nothing here, and the fields are left
        ' as they are.
        If oPMPoint Is Nothing Then
            Exit Sub
        End If

        ' Get TCP position in the current workplane coordinates and display it
        oPoint = New PowerMILLSimuPoint(oPMPoint.TextLine, oMatrix)

        ' N3 gives three decimals with the current culture's separators, so 1234.5 shows as
        ' 1,234.500 in en-US.
        TxtToolTipX.Text = oPoint.X.ToString("N3", CultureInfo.CurrentCulture)
        TxtToolTipY.Text = oPoint.Y.ToString("N3", CultureInfo.CurrentCulture)
        TxtToolTipZ.Text = oPoint.Z.ToString("N3", CultureInfo.CurrentCulture)

        ' Forces an immediate repaint, so the new values appear even if the message loop does not
        ' get to run first.
        TxtToolTipX.Refresh()
        TxtToolTipY.Refresh()
        TxtToolTipZ.Refresh()

    End Sub

#End Region

#Region "Combobox events"
    '=================================================================================
    ' Name:           CboWorldWkp_MouseDown.
    ' Date:           05/01/2016
    '=================================================================================
    Private Sub CboWorldWkp_MouseDown(sender As Object, e As MouseEventArgs) Handles CboWorldWkp.MouseDown
    End Sub

    '=================================================================================
    ' Name:           CboWorldWkp_SelectedIndexChanged.
    ' Date:           01/02/2016
    '=================================================================================
    Private Sub CboWorldWkp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboWorldWkp.SelectedIndexChanged
        ' Activate new workplane in PowerMILL and display new tool tip coordinates
        If Not PowerMILLProject.IsComboBoxRefreshing Then
            ' An empty or whitespace-only entry means no workplane, so PowerMILL goes back to
            ' world coordinates.
            If CboWorldWkp.Text.Trim = "" Then
                Pmill.Execute("DEACTIVATE WORKPLANE")
            Else
                ' The name is wrapped in single quotes so that a name with spaces is sent as one
                ' argument.
                Pmill.Execute("Activate workplane '" & CboWorldWkp.Text & "'")
            End If

            ' Get new World to workplane matrix
            oMatrix = PowerMILLFun.GetPowerMILLWorkplaneMatrix(CboWorldWkp.Text)

            ' Display information
            DisplayInformation(oPoint)
        End If
    End Sub

#End Region

End Class
