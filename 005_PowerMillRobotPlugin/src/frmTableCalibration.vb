' Lets the user define, store and inspect rotary table calibrations. Four probed points typed into
' text boxes become a table centre and an orthogonal X/Y/Z frame, shown as vectors, as Euler
' angles, as quaternion or axis-angle values, and as a table_attach_point XML snippet. Every edit
' to a point box, the automatic-Z box or the reverse-Z box runs CalculateTableCalibrationValues;
' IsFormLoading mutes it until Load ends, and IsDataLoading mutes it during file import.
' Calibrations are stored as RotaryTableCalibration elements, keyed by their Name attribute, under
' /Config/RotaryTableCalibrations in the robot configuration XmlDOM. Add and Edit unlock the
' inputs and block closing until Save or Cancel runs.
Imports RobotSimulationLibrary.RobotConfiguration
Imports System.Xml
Imports System.IO
Imports RobotSimulationLibrary.Enumerators
Imports System.Math
Imports RobotSimulationLibrary.MathTools
Imports RobotSimulationLibrary.MathObjects
Imports RobotSimulationLibrary

Friend Class frmTableCalibration

    ''' <summary>
    ''' The four measured points as last read from the input boxes. Points 1 to 3 define the table
    ''' circle and plane, and point 4 fixes the X direction.
    ''' </summary>
    Private oP1 As RobotSimulationLibrary.MathObjects.Point
    Private oP2 As RobotSimulationLibrary.MathObjects.Point
    Private oP3 As RobotSimulationLibrary.MathObjects.Point
    Private oP4 As RobotSimulationLibrary.MathObjects.Point
    ''' <summary>
    ''' Table centre and frame axes from the last successful calculation. oZ is the plane normal, oY
    ''' is Z × (centre→P4) and oX is Y × Z.
    ''' </summary>
    Private oPCentre As RobotSimulationLibrary.MathObjects.Point
    Private oX As RobotSimulationLibrary.MathObjects.Vector
    Private oY As RobotSimulationLibrary.MathObjects.Vector
    Private oZ As RobotSimulationLibrary.MathObjects.Vector

    ''' <summary>
    ''' Stays True until frmTableCalibration_Load has finished, so text changes made while the
    ''' designer controls are set up do not start a calculation.
    ''' </summary>
    Private IsFormLoading As Boolean = True
    ''' <summary>
    ''' Set while an import fills the twelve point boxes one by one, so the calculation runs once on
    ''' the complete set and not on each partial change.
    ''' </summary>
    Private IsDataLoading As Boolean = False

    Private oToolTip As New ToolTip

    ''' <summary>
    ''' Robot configuration document that all calibrations are read from and saved to. Several
    ''' methods assign it lazily from GlobalVariables.Robot.Configuration.XmlDOM when it is still
    ''' Nothing.
    ''' </summary>
    Private oRotaryTableCalibXml As XmlDOM
    Private oRotaryTableCalibrationObj As RobotConfiguration.RotaryTableCalibrationObj

    ''' <summary>
    ''' Rounding used for the displayed centre coordinates, axis vector components and Euler angles
    ''' alike, e.g. 12.34567 is shown as 12.346.
    ''' </summary>
    Private Const DecimalPlacesAngles As Integer = 3

    ''' <summary>
    ''' True after Edit and False after Add. ButSave_Click uses it to decide whether the node named
    ''' sInitialName must be removed before the new one is written.
    ''' </summary>
    Private EditMode As Boolean = False
    ''' <summary>
    ''' Name of the calibration as it was when Edit was pressed, so the old node can still be found
    ''' after the user renames it.
    ''' </summary>
    Private sInitialName As String = ""

    ''' <summary>
    ''' Recomputes every output field from the twelve point inputs and the Z-direction options. Any
    ''' exception, including the NaN check below, is caught so that all outputs are blanked and
    ''' Check is disabled instead of showing stale values.
    ''' </summary>
    Private Sub CalculateTableCalibrationValues()
        ' Both guards matter: text boxes and checkboxes raise change events during form setup and
        ' during bulk filling.
        If IsFormLoading Then Exit Sub
        If IsDataLoading Then Exit Sub
        Try
            Me.oP1 = New RobotSimulationLibrary.MathObjects.Point
            Me.oP1.X = TxtPt1X.Value
            Me.oP1.Y = TxtPt1Y.Value
            Me.oP1.Z = TxtPt1Z.Value

            Me.oP2 = New RobotSimulationLibrary.MathObjects.Point
            Me.oP2.X = TxtPt2X.Value
            Me.oP2.Y = TxtPt2Y.Value
            Me.oP2.Z = TxtPt2Z.Value

            Me.oP3 = New RobotSimulationLibrary.MathObjects.Point
            Me.oP3.X = TxtPt3X.Value
            Me.oP3.Y = TxtPt3Y.Value
            Me.oP3.Z = TxtPt3Z.Value

            Me.oP4 = New RobotSimulationLibrary.MathObjects.Point
            Me.oP4.X = TxtPt4X.Value
            Me.oP4.Y = TxtPt4Y.Value
            Me.oP4.Z = TxtPt4Z.Value

            ' Computing the centre also computes the normal internally, and both calls apply the
            ' same automatic/reverse logic, so ChkReverseZaxis ends in the same state either way.
            Me.oPCentre = GetCircleCenterPointFrom3Points(Me.oP1, Me.oP2, Me.oP3)
            Me.oZ = GetNormalVectorOfPlaneBy3Points(Me.oP1, Me.oP2, Me.oP3)

            ' Direction from the centre to point 4 sets the table X axis. Example: centre (0,0,0),
            ' Z=(0,0,1), P4=(50,0,0) gives v12=(1,0,0), Y=(0,1,0) and X=(1,0,0).
            Dim v12 As Vector = RobotSimulationLibrary.MathTools.NormalizeVector(New Vector(Me.oPCentre, Me.oP4))
            ' Y and X come from cross products and are not normalized here. They are unit length
            ' only when P4 lies in the table plane; otherwise they are scaled by the sine of the
            ' angle between Z and centre→P4.
            Me.oY = RobotSimulationLibrary.MathTools.VectorProduct(Me.oZ, v12)
            Me.oX = RobotSimulationLibrary.MathTools.VectorProduct(Me.oY, Me.oZ)

            ' The centre uses the same three-decimal rounding as the angles, e.g. 250.00049 is
            ' shown as "250".
            TxtTableX.Text = Round(oPCentre.X, DecimalPlacesAngles).ToString
            TxtTableY.Text = Round(oPCentre.Y, DecimalPlacesAngles).ToString
            TxtTableZ.Text = Round(oPCentre.Z, DecimalPlacesAngles).ToString
            TxtTableXi.Text = Round(oX.X, DecimalPlacesAngles).ToString
            TxtTableXj.Text = Round(oX.Y, DecimalPlacesAngles).ToString
            TxtTableXk.Text = Round(oX.Z, DecimalPlacesAngles).ToString
            TxtTableYi.Text = Round(oY.X, DecimalPlacesAngles).ToString
            TxtTableYj.Text = Round(oY.Y, DecimalPlacesAngles).ToString
            TxtTableYk.Text = Round(oY.Z, DecimalPlacesAngles).ToString
            TxtTableZi.Text = Round(oZ.X, DecimalPlacesAngles).ToString
            TxtTableZj.Text = Round(oZ.Y, DecimalPlacesAngles).ToString
            TxtTableZk.Text = Round(oZ.Z, DecimalPlacesAngles).ToString

            Dim eulerAngles As EulerAngle = New EulerAngle
            Dim oqQuaternion As Quaternion = New Quaternion
            Dim oAxisAngle4 As AxisAngle4 = New AxisAngle4

            Dim oMatrix As New Matrix3x3(Me.oX, Me.oY, Me.oZ)

            ' The quaternion and axis-angle objects passed in here are read afterwards to fill the
            ' Q fields, so they must be the same instances used below.
            eulerAngles = GlobalVariables.Robot.GetBaseWorkplaneAngles(oMatrix, oqQuaternion, oAxisAngle4)

            TxtToolR1.Text = Round(eulerAngles.R1, DecimalPlacesAngles).ToString
            TxtToolR2.Text = Round(eulerAngles.R2, DecimalPlacesAngles).ToString
            TxtToolR3.Text = Round(eulerAngles.R3, DecimalPlacesAngles).ToString

            ' What the Q1–Q4 fields show follows the robot's base data convention, matching the
            ' labels set in TranslateMe.
            If GlobalVariables.Robot.BaseDataConventionType = RotaryConventionType.Quaternion Then
                TxtTableQ1.Text = Round(oqQuaternion.Q1, 8).ToString("0.########")
                TxtTableQ2.Text = Round(oqQuaternion.Q2, 8).ToString("0.########")
                TxtTableQ3.Text = Round(oqQuaternion.Q3, 8).ToString("0.########")
                TxtTableQ4.Text = Round(oqQuaternion.Q4, 8).ToString("0.########")
            ElseIf GlobalVariables.Robot.BaseDataConventionType = RotaryConventionType.AxisAngle Then
                ' Axis-angle is shown as a rotation vector: each unit-axis component times the
                ' angle in radians. Example: axis (0,0,1) with 90° gives Ax=0, Ay=0, Az=1.5707963
                ' and Q4 blank.
                TxtTableQ1.Text = Round(oAxisAngle4.Vector.X * oAxisAngle4.AngleInRadians, 8).ToString("0.########")
                TxtTableQ2.Text = Round(oAxisAngle4.Vector.Y * oAxisAngle4.AngleInRadians, 8).ToString("0.########")
                TxtTableQ3.Text = Round(oAxisAngle4.Vector.Z * oAxisAngle4.AngleInRadians, 8).ToString("0.########")
                TxtTableQ4.Text = ""
            Else
                TxtTableQ1.Text = ""
                TxtTableQ2.Text = ""
                TxtTableQ3.Text = ""
                TxtTableQ4.Text = ""
            End If

            ' Reads the displayed results back and throws if any is not a number, so the Catch
            ' below clears the outputs and leaves Check disabled.
            If Double.IsNaN(TxtTableX.Value) OrElse Double.IsNaN(TxtTableY.Value) OrElse Double.IsNaN(TxtTableZ.Value) Or
                Double.IsNaN(TxtTableXi.Value) OrElse Double.IsNaN(TxtTableXj.Value) OrElse Double.IsNaN(TxtTableXk.Value) Or
                Double.IsNaN(TxtTableYi.Value) OrElse Double.IsNaN(TxtTableYj.Value) OrElse Double.IsNaN(TxtTableYk.Value) Or
                Double.IsNaN(TxtTableZi.Value) OrElse Double.IsNaN(TxtTableZj.Value) OrElse Double.IsNaN(TxtTableZk.Value) Then
                Throw New System.Exception("Not a numertical result!")
            End If

            ' Check is enabled only after a complete numeric result, because it builds the
            ' workplane from the values in the output boxes.
            ButCheck.Enabled = True

            ' The attach point receives the table Z axis as I,J,K and the table X axis as U,V,W.
            DisplayTableAttachedPoint(TxtTableX.Value, TxtTableY.Value, TxtTableZ.Value, TxtTableZi.Value, TxtTableZj.Value, TxtTableZk.Value,
                                      TxtTableXi.Value, TxtTableXj.Value, TxtTableXk.Value)

        Catch ex As Exception
            ' On failure every output is emptied, so the user never sees values from an earlier
            ' point set.
            TxtTableX.Text = ""
            TxtTableY.Text = ""
            TxtTableZ.Text = ""
            TxtToolR1.Text = ""
            TxtToolR2.Text = ""
            TxtToolR3.Text = ""
            TxtTableQ1.Text = ""
            TxtTableQ2.Text = ""
            TxtTableQ3.Text = ""
            TxtTableQ4.Text = ""
            TxtTableXi.Text = ""
            TxtTableXj.Text = ""
            TxtTableXk.Text = ""
            TxtTableYi.Text = ""
            TxtTableYj.Text = ""
            TxtTableYk.Text = ""
            TxtTableZi.Text = ""
            TxtTableZj.Text = ""
            TxtTableZk.Text = ""
            ButCheck.Enabled = False
            ' Replaces the attach-point text with the placeholder "...".
            DisplayTableAttachedPoint()
        End Try
    End Sub
    ''' <summary>
    ''' Placeholder shown when no valid calibration result exists.
    ''' </summary>
    Private Sub DisplayTableAttachedPoint()
        TxtTableAttachPoint.Text = "..."
    End Sub

    ''' <summary>
    ''' Builds a table_attach_point element as text from a position (X,Y,Z), a Z direction (I,J,K)
    ''' and an X direction (U,V,W). Positions are rounded to 3 decimals and directions to 6; "0.###"
    ''' drops trailing zeros, e.g. 12.500 becomes "12.5".
    ''' </summary>
    Private Sub DisplayTableAttachedPoint(ByVal X As Double, ByVal Y As Double, ByVal Z As Double, ByVal I As Double, ByVal J As Double, ByVal K As Double, ByVal U As Double, ByVal V As Double, ByVal W As Double)

        Try
            ' The !X!…!W! tokens are replaced one by one with the formatted numbers.
            Dim sModel As String = "<table_attach_point PART=""table"" X=""!X!"" Y=""!Y!"" Z=""!Z!"" I=""!I!"" J=""!J!"" K=""!K!"" U=""!U!"" V=""!V!"" W=""!W!"" />"
            Dim sResult As String = ""

            ' With the part on the robot head, position and orientation are re-expressed through
            ' the flange (6th axis) workplane and the world workplane before they are written;
            ' otherwise they are written as given.
            If GlobalVariables.Robot.Configuration.PartPosition = Enumerators.PartPosition.Head Then
                Dim e6InFlange As EulerAngle

                ' With automatic orientation the flange angles come from the robot model;
                ' otherwise the configured angles are used. Both are read as RzRyRz Euler angles.
                If GlobalVariables.Robot.Configuration.WorkplaneAxis6.OrientationAuto Then
                    e6InFlange = GlobalVariables.Robot.Workplane6AxisOrientation
                Else
                    e6InFlange = GlobalVariables.Robot.Configuration.WorkplaneAxis6.Orientation
                End If

                ' The matrix from the Euler angles is inverted before it is paired with the flange
                ' position.
                Dim flangeMatrix As Matrix3x3 = RobotSimulationLibrary.MathTools.Matrix.GetMatrix3x3FromEulerAngles(e6InFlange, EulerAngles.enumEulerConvention.RzRyRz)
                flangeMatrix = RobotSimulationLibrary.MathTools.Matrix.GetInvertMatrix(flangeMatrix)
                Dim flangePosition As RobotSimulationLibrary.MathObjects.Point = GlobalVariables.Robot.Configuration.WorkplaneAxis6.Position
                Dim oWkpInFlange As New WorkplaneMatrix(flangePosition, flangeMatrix)

                ' With automatic world orientation the world frame is taken as unrotated, i.e.
                ' zero Euler angles.
                Dim eWorldInBase As EulerAngle = New EulerAngle(0, 0, 0)
                If GlobalVariables.Robot.Configuration.WorkplaneWorld.OrientationAuto = False Then eWorldInBase = GlobalVariables.Robot.Configuration.WorkplaneWorld.Orientation

                Dim worldMatrix As Matrix3x3 = RobotSimulationLibrary.MathTools.Matrix.GetMatrix3x3FromEulerAngles(eWorldInBase, EulerAngles.enumEulerConvention.RzRyRz)
                worldMatrix = RobotSimulationLibrary.MathTools.Matrix.GetInvertMatrix(worldMatrix)
                Dim worldPosition As RobotSimulationLibrary.MathObjects.Point = GlobalVariables.Robot.Configuration.WorkplaneWorld.Position
                Dim oWorldInBase As New WorkplaneMatrix(worldPosition, worldMatrix)

                ' The table frame is given by its X and Z directions only; Y is passed as Nothing
                ' and the matrix is normalized before it is converted.
                Dim oToolTMatrix As New Matrix3x3(New Vector(U, V, W), Nothing, New Vector(I, J, K))
                oToolTMatrix.Normalize()
                Dim oNewToolTMatrix As Matrix3x3 = GetMatrixInNewCoordinateSystem(oToolTMatrix, oWkpInFlange, oWorldInBase)

                ' The centre goes through the same flange/world pair as the orientation, so
                ' position and directions end up in the same frame.
                Dim oNewTableCenter As RobotSimulationLibrary.MathObjects.Point =
                    GetPointInNewCoordinateSystem(New RobotSimulationLibrary.MathObjects.Point(X, Y, Z), oWkpInFlange, oWorldInBase)

                sResult = sModel
                ' The head case writes the converted Z axis as I,J,K and the converted X axis as
                ' U,V,W, in the same order as the direct case below.
                sResult = sResult.Replace("!X!", Math.Round(oNewTableCenter.X, 3).ToString("0.###"))
                sResult = sResult.Replace("!Y!", Math.Round(oNewTableCenter.Y, 3).ToString("0.###"))
                sResult = sResult.Replace("!Z!", Math.Round(oNewTableCenter.Z, 3).ToString("0.###"))
                sResult = sResult.Replace("!I!", Math.Round(oNewToolTMatrix.VectorZ.X, 6).ToString("0.######"))
                sResult = sResult.Replace("!J!", Math.Round(oNewToolTMatrix.VectorZ.Y, 6).ToString("0.######"))
                sResult = sResult.Replace("!K!", Math.Round(oNewToolTMatrix.VectorZ.Z, 6).ToString("0.######"))
                sResult = sResult.Replace("!U!", Math.Round(oNewToolTMatrix.VectorX.X, 6).ToString("0.######"))
                sResult = sResult.Replace("!V!", Math.Round(oNewToolTMatrix.VectorX.Y, 6).ToString("0.######"))
                sResult = sResult.Replace("!W!", Math.Round(oNewToolTMatrix.VectorX.Z, 6).ToString("0.######"))
            Else
                sResult = sModel
                sResult = sResult.Replace("!X!", Math.Round(X, 3).ToString("0.###"))
                sResult = sResult.Replace("!Y!", Math.Round(Y, 3).ToString("0.###"))
                sResult = sResult.Replace("!Z!", Math.Round(Z, 3).ToString("0.###"))
                sResult = sResult.Replace("!I!", Math.Round(I, 6).ToString("0.######"))
                sResult = sResult.Replace("!J!", Math.Round(J, 6).ToString("0.######"))
                sResult = sResult.Replace("!K!", Math.Round(K, 6).ToString("0.######"))
                sResult = sResult.Replace("!U!", Math.Round(U, 6).ToString("0.######"))
                sResult = sResult.Replace("!V!", Math.Round(V, 6).ToString("0.######"))
                sResult = sResult.Replace("!W!", Math.Round(W, 6).ToString("0.######"))
            End If

            ' Commas are turned into dots so the snippet uses a decimal point even when the
            ' current culture formats 12.5 as "12,5".
            TxtTableAttachPoint.Text = sResult.Replace(",", ".")

        Catch ex As Exception
            ' Missing or invalid flange or world workplane data ends up here, and the user is
            ' shown a hint instead of a snippet.
            TxtTableAttachPoint.Text = Translations.Translate("Ensure robot 6th axis workplane (flange) is correctly defined in robot configuration form")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the Default attribute of the calibrations container, or "" when the container or the
    ''' attribute is missing, because the resulting null access is caught.
    ''' </summary>
    Private Function GetDefaultRotaryTableCalibrationName() As String
        If oRotaryTableCalibXml Is Nothing Then oRotaryTableCalibXml = GlobalVariables.Robot.Configuration.XmlDOM
        Try
            ' SelectSingleNode returns Nothing for a missing container, and Attributes("Default")
            ' is Nothing for a missing attribute; either way the exception leads to "".
            Return oRotaryTableCalibXml.Xml.DocumentElement.SelectSingleNode("/Config/RotaryTableCalibrations").Attributes("Default").InnerText
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Expects the calibrations container to exist and oRotaryTableCalibXml to be assigned already.
    ''' Saves the document immediately.
    ''' </summary>
    Private Sub SetDefaultRotaryTableCalibrationName(ByVal sName As String)
        Dim xmlNodeMain As XmlNode = oRotaryTableCalibXml.Xml.DocumentElement.SelectSingleNode("/Config/RotaryTableCalibrations")
        Dim oAtt As XmlAttribute = oRotaryTableCalibXml.Xml.CreateAttribute("Default")
        oAtt.Value = sName
        ' Appending an attribute whose name already exists replaces the old one, so the container
        ' keeps a single Default.
        xmlNodeMain.Attributes.Append(oAtt)
        oRotaryTableCalibXml.Save()
    End Sub

    ''' <summary>
    ''' Fills the children of an existing calibration node (Point1–Point4, ZDirection, Note) from
    ''' the object and saves. The node itself must already exist with the object's Name, because it
    ''' is looked up by name and not created here.
    ''' </summary>
    Private Sub AddRotaryTableCalibrationToRobConfig(ByVal oRotaryTableCalib As RobotConfiguration.RotaryTableCalibrationObj, ByVal UseByDefault As Boolean)

        ' The default name is written and saved before the calibration data.
        If UseByDefault Then SetDefaultRotaryTableCalibrationName(oRotaryTableCalib.Name)

        ' Nothing is returned when no element carries this name, so callers create the element
        ' first, as ButSave_Click does.
        Dim mainNode As XmlNode = GetMainNode(oRotaryTableCalib.Name)

        Dim oPointNode_1 As XmlNode = mainNode.SelectSingleNode("Point1")
        If oPointNode_1 Is Nothing Then oPointNode_1 = oRotaryTableCalibXml.Xml.CreateElement("Point1")
        ' An existing child is reused, and appending a node that is already in the tree moves it
        ' to the end, so the children always end in the order Point1, Point2, Point3, Point4,
        ' ZDirection, Note.
        mainNode.AppendChild(oPointNode_1)
        oRotaryTableCalibXml.WriteNodeAttribute(oPointNode_1, "X", oRotaryTableCalib.Point1.X)
        oRotaryTableCalibXml.WriteNodeAttribute(oPointNode_1, "Y", oRotaryTableCalib.Point1.Y)
        oRotaryTableCalibXml.WriteNodeAttribute(oPointNode_1, "Z", oRotaryTableCalib.Point1.Z)

        Dim oPointNode_2 As XmlNode = mainNode.SelectSingleNode("Point2")
        If oPointNode_2 Is Nothing Then oPointNode_2 = oRotaryTableCalibXml.Xml.CreateElement("Point2")
        mainNode.AppendChild(oPointNode_2)
        oRotaryTableCalibXml.WriteNodeAttribute(oPointNode_2, "X", oRotaryTableCalib.Point2.X)
        oRotaryTableCalibXml.WriteNodeAttribute(oPointNode_2, "Y", oRotaryTableCalib.Point2.Y)
        oRotaryTableCalibXml.WriteNodeAttribute(oPointNode_2, "Z", oRotaryTableCalib.Point2.Z)

        Dim oPointNode_3 As XmlNode = mainNode.SelectSingleNode("Point3")
        If oPointNode_3 Is Nothing Then oPointNode_3 = oRotaryTableCalibXml.Xml.CreateElement("Point3")
        mainNode.AppendChild(oPointNode_3)
        oRotaryTableCalibXml.WriteNodeAttribute(oPointNode_3, "X", oRotaryTableCalib.Point3.X)
        oRotaryTableCalibXml.WriteNodeAttribute(oPointNode_3, "Y", oRotaryTableCalib.Point3.Y)
        oRotaryTableCalibXml.WriteNodeAttribute(oPointNode_3, "Z", oRotaryTableCalib.Point3.Z)

        Dim oPointNode_4 As XmlNode = mainNode.SelectSingleNode("Point4")
        If oPointNode_4 Is Nothing Then oPointNode_4 = oRotaryTableCalibXml.Xml.CreateElement("Point4")
        mainNode.AppendChild(oPointNode_4)
        oRotaryTableCalibXml.WriteNodeAttribute(oPointNode_4, "X", oRotaryTableCalib.Point4.X)
        oRotaryTableCalibXml.WriteNodeAttribute(oPointNode_4, "Y", oRotaryTableCalib.Point4.Y)
        oRotaryTableCalibXml.WriteNodeAttribute(oPointNode_4, "Z", oRotaryTableCalib.Point4.Z)

        ' Both Z-direction flags are stored as "True"/"False" strings.
        Dim oZDir As XmlNode = mainNode.SelectSingleNode("ZDirection")
        If oZDir Is Nothing Then oZDir = oRotaryTableCalibXml.Xml.CreateElement("ZDirection")
        mainNode.AppendChild(oZDir)
        oRotaryTableCalibXml.WriteNodeAttribute(oZDir, "Auto", oRotaryTableCalib.AutomaticZAxisDirection.ToString)
        oRotaryTableCalibXml.WriteNodeAttribute(oZDir, "Reversed", oRotaryTableCalib.ReverseZAxis.ToString)

        ' The note is stored as CDATA, so any characters in it survive without escaping.
        Dim oNoteNode As XmlNode = mainNode.SelectSingleNode("Note")
        If oNoteNode Is Nothing Then oNoteNode = oRotaryTableCalibXml.Xml.CreateElement("Note")
        mainNode.AppendChild(oNoteNode)
        ' Clearing InnerText removes earlier text or CDATA children before the new CDATA section
        ' is added.
        oNoteNode.InnerText = "" 'Remove any existing text
        Dim oNewNoteNode As XmlCDataSection = oRotaryTableCalibXml.Xml.CreateCDataSection(oRotaryTableCalib.Note)
        oNoteNode.AppendChild(oNewNoteNode)

        ' One save covers all attribute writes made above.
        oRotaryTableCalibXml.Save()

    End Sub

    ''' <summary>
    ''' Finds the RotaryTableCalibration element whose Name attribute equals Name, comparing
    ''' case-sensitively.
    ''' </summary>
    Private Function GetMainNode(ByVal Name As String) As XmlNode
        If oRotaryTableCalibXml Is Nothing Then oRotaryTableCalibXml = GlobalVariables.Robot.Configuration.XmlDOM

        Dim xmlNodeMain As XmlNode = oRotaryTableCalibXml.Xml.DocumentElement.SelectSingleNode("/Config/RotaryTableCalibrations")

        ' A missing container is treated as an error, unlike a missing calibration, which returns
        ' Nothing.
        If xmlNodeMain Is Nothing Then Throw New System.Exception("RotaryTableCalibration not found: " & Name)

        If xmlNodeMain.HasChildNodes Then
            For Each oNode As XmlNode In xmlNodeMain.ChildNodes
                ' The first match wins if several elements share the same name.
                If oNode.Attributes("Name").InnerText = Name Then Return oNode
            Next
        End If

        ' Nothing here means the container exists but holds no calibration with this name.
        Return Nothing
    End Function

    Private Sub ButClose_Click(sender As Object, e As EventArgs) Handles ButClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the unit normal of the plane through P1, P2 and P3 following the right-hand rule on
    ''' P1→P2 and P1→P3, then applies the form's Z-direction options. In automatic mode it also sets
    ''' ChkReverseZaxis to show whether the normal was flipped.
    ''' </summary>
    Private Function GetNormalVectorOfPlaneBy3Points(ByVal P1 As Point, ByVal P2 As Point, ByVal P3 As Point) As Vector
        ' Example: P1=(100,0,0), P2=(0,100,0), P3=(0,-100,0) give v12=(-0.707,0.707,0),
        ' v13=(-0.707,-0.707,0) and a normal of (0,0,1).
        Dim v12 As Vector = NormalizeVector(New Vector(P1, P2))
        Dim v13 As Vector = NormalizeVector(New Vector(P1, P3))
        Dim vAxis As Vector = NormalizeVector(MathTools.VectorProduct(v12, v13))
        ' Automatic mode points the normal into the half-space of world +Z. Setting
        ' ChkReverseZaxis here does not cause a recalculation, because its handler recalculates
        ' only when automatic mode is off.
        If Me.ChkAutomaticZDir.Checked Then
            Dim vAligned As Vector = OrientateVectorWithZAxis(vAxis)
            ' Only an exact component match counts as not flipped; OrientateVectorWithZAxis
            ' returns either the same vector or its exact negation.
            If (vAligned.X = vAxis.X AndAlso vAligned.Y = vAxis.Y AndAlso vAligned.Z = vAxis.Z) Then
                Me.ChkReverseZaxis.Checked = False
            Else
                Me.ChkReverseZaxis.Checked = True
            End If
            Return vAligned
        ElseIf Me.ChkReverseZaxis.Checked Then
            Return New Vector(-vAxis.X, -vAxis.Y, -vAxis.Z)
        Else
            Return vAxis
        End If
    End Function

    ''' <summary>
    ''' Intersects the in-plane perpendicular bisectors of P1P2 and P1P3. Beta is solved in 3D so
    ''' that the centre is equidistant from P1 and P3 along v13. The
    ''' three points must not be collinear, or there is no plane normal. Example: P1=(100,0,0),
    ''' P2=(0,100,0), P3=(0,-100,0) give P12=(50,50,0), nVector1≈(0.707,0.707,0),
    ''' Beta≈-70.71 and centre (0,0,0).
    ''' </summary>
    Private Function GetCircleCenterPointFrom3Points(ByVal P1 As Point, ByVal P2 As Point, ByVal P3 As Point) As Point
        ' Flipping the plane normal flips nVector1 and Beta together, so the centre does not
        ' depend on the Z-direction options.
        Dim v12 As Vector = NormalizeVector(New Vector(P1, P2))
        Dim v13 As Vector = NormalizeVector(New Vector(P1, P3))
        ' The normal is needed only to turn v12 within the plane.
        Dim Px As Vector = GetNormalVectorOfPlaneBy3Points(P1, P2, P3)

        ' Midpoints of the chords P1P2 and P1P3; the centre lies on both perpendicular bisectors.
        Dim P12 As Point = GetMiddleOfTwoPoints(P1, P2)
        Dim P13 As Point = GetMiddleOfTwoPoints(P1, P3)

        ' In-plane direction perpendicular to chord P1P2, i.e. the direction of its bisector.
        Dim nVector1 As Vector = NormalizeVector(VectorProduct(v12, Px))

        ' Num is the projection of the bisector direction on v13, and Num1 is the projection of
        ' P12−P13 on v13.
        Dim Num As Double = nVector1.X * v13.X + nVector1.Y * v13.Y + nVector1.Z * v13.Z
        Dim Num1 As Double = (P12.X - P13.X) * v13.X + (P12.Y - P13.Y) * v13.Y + (P12.Z - P13.Z) * v13.Z

        ' Solves (P12 + Beta·nVector1 − P13)·v13 = 0, which puts the centre on the perpendicular
        ' bisector of P1P3.
        Dim Beta As Double = -Num1 / Num

        ' The centre is the midpoint of P1P2 moved Beta along the bisector direction.
        Return New Point With {.X = P12.X + Beta * nVector1.X,
                               .Y = P12.Y + Beta * nVector1.Y,
                               .Z = P12.Z + Beta * nVector1.Z}

    End Function

    ''' <summary>
    ''' Returns oZ or its negation, whichever makes an angle of at most 90° with world +Z. At
    ''' exactly 90° the vector is kept.
    ''' </summary>
    Private Function OrientateVectorWithZAxis(ByVal oZ As Vector) As Vector
        Dim oZAxis As New Vector(0, 0, 1)
        ' Example: (0,0.6,-0.8) makes about 143° with +Z, so (0,-0.6,0.8) is returned.
        If GetAngleBetweenTwoVectors(oZ, oZAxis) > 90 Then
            Return New Vector(-(oZ.X), -(oZ.Y), -(oZ.Z))
        Else
            Return oZ
        End If
    End Function

    ''' <summary>
    ''' Every one of the twelve point boxes recalculates on each text change, so partially typed
    ''' values can briefly give blank outputs.
    ''' </summary>
    Private Sub Txt_TextChanged(sender As Object, e As EventArgs) Handles TxtPt1X.TextChanged, TxtPt1Y.TextChanged, TxtPt1Z.TextChanged,
        TxtPt2X.TextChanged, TxtPt2Y.TextChanged, TxtPt2Z.TextChanged, TxtPt3X.TextChanged, TxtPt3Y.TextChanged, TxtPt3Z.TextChanged,
        TxtPt4X.TextChanged, TxtPt4Y.TextChanged, TxtPt4Z.TextChanged

        If IsFormLoading Then Exit Sub
        CalculateTableCalibrationValues()
    End Sub

    ''' <summary>
    ''' While Add or Edit is active Close is disabled, and the same flag blocks closing the window,
    ''' forcing Save or Cancel first.
    ''' </summary>
    Private Sub frmTableCalibration_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Re-enables the launcher button that Load disabled, so the form can be opened again from
        ' the cell.
        If ButClose.Enabled Then
            GlobalVariables.oRobotCell.ButRotaryTableCalibration.Enabled = True
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Keyboard handling is shared with the other forms through TabKeyManagement.
    ''' </summary>
    Private Sub frmTableCalibration_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        TabKeyManagement.SendTabKey(e)
    End Sub

    Private Sub frmTableCalibration_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        TabKeyManagement.RemoveBeep(e)
    End Sub

    ''' <summary>
    ''' Order matters: the document must be assigned and IsFormLoading cleared before the list is
    ''' loaded, or loading the first calibration would not compute its outputs.
    ''' </summary>
    Private Sub frmTableCalibration_Load(sender As Object, e As EventArgs) Handles Me.Load
        If oRotaryTableCalibXml Is Nothing Then oRotaryTableCalibXml = GlobalVariables.Robot.Configuration.XmlDOM

        ' Disables the launcher button so the form cannot be opened twice from the robot cell
        ' while it is shown.
        GlobalVariables.oRobotCell.ButRotaryTableCalibration.Enabled = False
        TranslateMe()

        EnableInputTextBox(False)
        ' From here on, text and checkbox changes trigger calculations.
        Me.IsFormLoading = False

        'Fill list of rotary table calibrations
        GlobalVariables.oRotaryTableCalibration.LoadListOfRotaryTableCalibrations(False)

    End Sub

    ''' <summary>
    ''' Sets translated captions and tooltips, then adapts the rotation labels and the Q1–Q4 fields
    ''' to the robot's base data convention.
    ''' </summary>
    Private Sub TranslateMe()
        Me.Text = Translations.Translate("Rotary table calibration")
        LabRotaryTableCalibration.Text = Translations.Translate("Rotary table calibration")
        Me.oToolTip.SetToolTip(ButAdd, Translations.Translate("Add a new rotary table calibration"))
        Me.oToolTip.SetToolTip(ButEdit, Translations.Translate("Edit current rotary table calibration"))
        Me.oToolTip.SetToolTip(ButDelete, Translations.Translate("Delete current rotary table calibration"))
        Me.oToolTip.SetToolTip(ButImportToolCalibration, Translations.Translate("Import a rotary table calibration"))
        Me.oToolTip.SetToolTip(ButExportToolCalibration, Translations.Translate("Export rotary table calibration to file"))
        LabName.Text = Translations.Translate("Rotary table calibration name")
        ButSave.Text = Translations.Translate("Save")
        ButCancel.Text = Translations.Translate("Cancel")
        ButCheck.Text = Translations.Translate("Check")
        BoxRotaryTable.Text = Translations.Translate("Rotary table")
        LabPt1.Text = Translations.Translate("Point 1")
        LabPt2.Text = Translations.Translate("Point 2")
        LabPt3.Text = Translations.Translate("Point 3")
        BoxDirection.Text = Translations.Translate("Axis directions")
        LabXAxisDir.Text = Translations.Translate("X axis direction")
        LabZAxisDir.Text = Translations.Translate("Z axis direction")
        LabPt4.Text = Translations.Translate("Point 4")
        BoxTableMatrix.Text = Translations.Translate("Table workplane matrix")
        LabMatrixX.Text = Translations.Translate("X axis vector direction")
        LabMatrixY.Text = Translations.Translate("Y axis vector direction")
        LabMatrixZ.Text = Translations.Translate("Z axis vector direction")
        ChkAutomaticZDir.Text = Translations.Translate("Automatic Z axis direction")
        ChkReverseZaxis.Text = Translations.Translate("Reverse Z axis")
        BoxTableInfo.Text = Translations.Translate("Rotary table information")
        LabTableCenter.Text = Translations.Translate("Table centre coordinates")
        LabTableOrientation.Text = Translations.Translate("Table workplane orientation")

        TxtTableQ1.Text = ""
        TxtTableQ1.Enabled = False
        TxtTableQ2.Text = ""
        TxtTableQ2.Enabled = False
        TxtTableQ3.Text = ""
        TxtTableQ3.Enabled = False
        TxtTableQ4.Text = ""
        TxtTableQ4.Enabled = False

        ' Quaternion: all four Q fields are used; the R labels are fixed as Rz, Ry, Rx.
        If GlobalVariables.Robot.BaseDataConventionType = RotaryConventionType.Quaternion Then
            LabTableR1.Text = "Rz"
            LabTableR2.Text = "Ry"
            LabTableR3.Text = "Rx"

            LabTableQ1.Text = "Q1"
            LabTableQ2.Text = "Q2"
            LabTableQ3.Text = "Q3"
            LabTableQ4.Text = "Q4"

            TxtTableQ1.Enabled = True
            TxtTableQ2.Enabled = True
            TxtTableQ3.Enabled = True
            TxtTableQ4.Enabled = True

        ElseIf GlobalVariables.Robot.BaseDataConventionType = RotaryConventionType.AxisAngle Then
            LabTableR1.Text = "Rz"
            LabTableR2.Text = "Ry"
            LabTableR3.Text = "Rx"

            LabTableQ1.Text = "Ax"
            LabTableQ2.Text = "Ay"
            LabTableQ3.Text = "Az"
            LabTableQ4.Text = ""

            TxtTableQ1.Enabled = True
            TxtTableQ2.Enabled = True
            TxtTableQ3.Enabled = True
            TxtTableQ4.Enabled = False

        Else
            ' Other conventions: the R labels come from the robot's own rotation naming, and no Q
            ' fields are used.
            LabTableR1.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(Rotations.R1)
            LabTableR2.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(Rotations.R2)
            LabTableR3.Text = GlobalVariables.Robot.RotaryConventionNameInRobotConvention(Rotations.R3)

            TxtTableQ1.Text = ""
            TxtTableQ2.Text = ""
            TxtTableQ3.Text = ""
            TxtTableQ4.Text = ""

            TxtTableQ1.Enabled = False
            TxtTableQ2.Enabled = False
            TxtTableQ3.Enabled = False
            TxtTableQ4.Enabled = False

        End If

        LabTableAttachPointDefinition.Text = Translations.Translate("Table attach point definition")
        ButClose.Text = Translations.Translate("Close")

    End Sub

    ''' <summary>
    ''' Exports the calibration shown on screen to a .RobRTC file. The Note is not exported.
    ''' </summary>
    Private Sub ButSaveToolCalibration_Click(sender As Object, e As EventArgs) Handles ButExportToolCalibration.Click
        Dim oSFD As New SaveFileDialog
        oSFD.Filter = "RotaryTableCalibration *.RobRTC|*.RobRTC"
        oSFD.InitialDirectory = GlobalVariables.oAppConfig.LibraryOfCalibrations

        If oSFD.ShowDialog = DialogResult.OK Then
            ' An existing file at the chosen path is deleted before the XmlDOM is created on that
            ' path.
            If File.Exists(oSFD.FileName) Then File.Delete(oSFD.FileName)

            ' Auto-save is off, so the document is written once by the Save call at the end.
            Dim oXML As New XmlDOM(oSFD.FileName, "RotaryTableCalibration") With {.AutoSaveXml = False}

            ' The raw text of each box is written, not its parsed value, so the file holds exactly
            ' what the user sees.
            oXML.WriteAttribute("Point1", "X", TxtPt1X.Text)
            oXML.WriteAttribute("Point1", "Y", TxtPt1Y.Text)
            oXML.WriteAttribute("Point1", "Z", TxtPt1Z.Text)

            oXML.WriteAttribute("Point2", "X", TxtPt2X.Text)
            oXML.WriteAttribute("Point2", "Y", TxtPt2Y.Text)
            oXML.WriteAttribute("Point2", "Z", TxtPt2Z.Text)

            oXML.WriteAttribute("Point3", "X", TxtPt3X.Text)
            oXML.WriteAttribute("Point3", "Y", TxtPt3Y.Text)
            oXML.WriteAttribute("Point3", "Z", TxtPt3Z.Text)

            oXML.WriteAttribute("Point4", "X", TxtPt4X.Text)
            oXML.WriteAttribute("Point4", "Y", TxtPt4Y.Text)
            oXML.WriteAttribute("Point4", "Z", TxtPt4Z.Text)

            ' Both flags are written; on import, Reversed is read only when Auto is False.
            oXML.WriteAttribute("ZDirection", "Auto", Me.ChkAutomaticZDir.Checked.ToString)
            oXML.WriteAttribute("ZDirection", "Reversed", Me.ChkReverseZaxis.Checked.ToString)

            oXML.Save()

        End If
    End Sub

    ''' <summary>
    ''' Loads a .RobRTC file into the input boxes and recalculates once. The file is only shown on
    ''' screen and is not stored in the robot configuration until Save.
    ''' </summary>
    Private Sub ButOpenToolCalibration_Click(sender As Object, e As EventArgs) Handles ButImportToolCalibration.Click
        ' Set before the dialog so that none of the twelve box assignments below starts a
        ' calculation.
        IsDataLoading = True

        Dim oOFD As New OpenFileDialog
        oOFD.Filter = "RotaryTableCalibration *.RobRTC|*.RobRTC"
        oOFD.InitialDirectory = GlobalVariables.oAppConfig.LibraryOfCalibrations
        If oOFD.ShowDialog = DialogResult.OK Then

            Try
                ' A file that cannot be read as a RotaryTableCalibration document ends in the
                ' "Wrong file format!" message.
                Dim oXML As New XmlDOM(oOFD.FileName, "RotaryTableCalibration")

                TxtPt1X.Text = oXML.ReadAttribute("Point1", "X")
                TxtPt1Y.Text = oXML.ReadAttribute("Point1", "Y")
                TxtPt1Z.Text = oXML.ReadAttribute("Point1", "Z")

                TxtPt2X.Text = oXML.ReadAttribute("Point2", "X")
                TxtPt2Y.Text = oXML.ReadAttribute("Point2", "Y")
                TxtPt2Z.Text = oXML.ReadAttribute("Point2", "Z")

                TxtPt3X.Text = oXML.ReadAttribute("Point3", "X")
                TxtPt3Y.Text = oXML.ReadAttribute("Point3", "Y")
                TxtPt3Z.Text = oXML.ReadAttribute("Point3", "Z")

                TxtPt4X.Text = oXML.ReadAttribute("Point4", "X")
                TxtPt4Y.Text = oXML.ReadAttribute("Point4", "Y")
                TxtPt4Z.Text = oXML.ReadAttribute("Point4", "Z")

                ' Files without valid ZDirection flags fall back to automatic Z direction.
                Try
                    Me.ChkAutomaticZDir.Checked = CBool(oXML.ReadAttribute("ZDirection", "Auto"))
                    ' In automatic mode the reverse flag is derived from geometry, so a stored
                    ' value is applied only in manual mode.
                    If Me.ChkAutomaticZDir.Checked = False Then
                        Me.ChkReverseZaxis.Checked = CBool(oXML.ReadAttribute("ZDirection", "Reversed"))
                    End If
                Catch ex As Exception
                    Me.ChkAutomaticZDir.Checked = True
                End Try

                ' The flag is cleared before the single calculation, otherwise the calculation
                ' would exit at once.
                IsDataLoading = False
                CalculateTableCalibrationValues()

            Catch ex As Exception
                MessageBox.Show("Wrong file format!", "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try

        End If

        ' Also reached when the dialog is cancelled or the file fails, so later edits recalculate
        ' again.
        IsDataLoading = False

    End Sub
    ''' <summary>
    ''' Recalculates whenever the automatic Z option changes; the guards inside the calculation stop
    ''' it during loading.
    ''' </summary>
    Private Sub ChkAutomaticZDir_CheckedChanged(sender As Object, e As EventArgs) Handles ChkAutomaticZDir.CheckedChanged
        ' While the inputs are editable, the reverse option may be set by hand only when automatic
        ' mode is off.
        If ChkAutomaticZDir.Enabled Then
            ChkReverseZaxis.Enabled = Not ChkAutomaticZDir.Checked
        Else
            ChkAutomaticZDir.Enabled = False
        End If
        CalculateTableCalibrationValues()
    End Sub
    ''' <summary>
    ''' Recalculates only in manual mode. In automatic mode this box is set by
    ''' GetNormalVectorOfPlaneBy3Points during a calculation, and recalculating then would start it
    ''' again.
    ''' </summary>
    Private Sub ChkReverseZaxis_CheckedChanged(sender As Object, e As EventArgs) Handles ChkReverseZaxis.CheckedChanged
        ' With automatic mode on, the reverse box only reports whether the normal was flipped.
        If ChkAutomaticZDir.Checked = False Then
            CalculateTableCalibrationValues()
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, deletes the selected calibration from the configuration and clears the
    ''' Default name if it pointed to it.
    ''' </summary>
    Private Sub ButDelete_Click(sender As Object, e As EventArgs) Handles ButDelete.Click

        If MessageBox.Show(Translations.Translate("This action will delete the rotary table calibration") & _
                                " '" & CboRotaryTableCalibration.Text & "'" & _
                                ControlChars.NewLine & ControlChars.NewLine & Translations.Translate("Would you like to continue?"), "PowerMill Robot",
                            MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then

            'Remove table calibration
            Dim oXMLNode As XmlNode = GetMainNode(CboRotaryTableCalibration.Text)

            ' Nothing is removed or saved when no element carries the selected name; the list is
            ' still reloaded.
            If Not oXMLNode Is Nothing Then
                oXMLNode.ParentNode.RemoveChild(oXMLNode)
                oRotaryTableCalibXml.Save()

                'if this item was set as 'Default', then set default to ''
                If GetDefaultRotaryTableCalibrationName() = CboRotaryTableCalibration.Text Then
                    ' An empty Default means no calibration is marked as default.
                    SetDefaultRotaryTableCalibrationName("")
                End If
            End If

            ' Reloading selects the first remaining calibration, or resets the inputs when none
            ' remain.
            GlobalVariables.oRotaryTableCalibration.LoadListOfRotaryTableCalibrations(False)

            'Display buttons
            ButSave.Enabled = False
            ButCancel.Enabled = False
            ButClose.Enabled = True

            'Disable input text
            EnableInputTextBox(False)

        End If

    End Sub

    ''' <summary>
    ''' Writes the calibration shown on screen to the configuration under a unique name, then
    ''' returns the form to view mode with that calibration selected.
    ''' </summary>
    Private Sub ButSave_Click(sender As Object, e As EventArgs) Handles ButSave.Click
        Dim sName As String
        Dim ErrorMessage As String = ""

        ' Names made of spaces only are rejected as well.
        If TxtName.Text.Trim = "" Then
            MessageBox.Show(Translations.Translate("Invalid name"), "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' In edit mode the old entry is removed first, so that keeping the same name does not
        ' collide with itself in the uniqueness check.
        If Me.EditMode Then
            'Remove the calibration being edited
            Dim oldNode As XmlNode = GetMainNode(sInitialName)
            If Not oldNode Is Nothing Then
                oldNode.ParentNode.RemoveChild(oldNode)
                oRotaryTableCalibXml.Save()
            End If
        End If

        'rename if something already exists with same name
        sName = TxtName.Text

        ' Names currently in the configuration; GetValidName checks the typed name against this
        ' list.
        Dim oRobConfigList As List(Of RotaryTableCalibrationObj) = GlobalVariables.Robot.Configuration.RotaryTableCalibrations(False)
        Dim oNoduplicatedNameList As New List(Of String)
        For Each oRCObj As RotaryTableCalibrationObj In oRobConfigList
            oNoduplicatedNameList.Add(oRCObj.Name)
        Next
        ' sName may now differ from TxtName.Text, which is why the object's Name is overwritten
        ' below.
        sName = Functions.GetValidName(sName, oNoduplicatedNameList)

        Functions.ValidateAllEvaluatedFields(Me)

        'create rotary table calibration in rob config
        Dim oXmlNodeMain As XmlNode = oRotaryTableCalibXml.Xml.DocumentElement.SelectSingleNode("/Config/RotaryTableCalibrations")
        ' The container is created under /Config on first use, so the first calibration can be
        ' saved into a configuration that has none.
        If oXmlNodeMain Is Nothing Then
            Dim oChild As XmlNode = oRotaryTableCalibXml.Xml.CreateElement("RotaryTableCalibrations")
            oXmlNodeMain = oRotaryTableCalibXml.Xml.DocumentElement.SelectSingleNode("/Config").AppendChild(oChild)
        End If

        ' The named element must exist before AddRotaryTableCalibrationToRobConfig runs, because
        ' that method finds the node through GetMainNode by name.
        Dim oXMLNewNode As XmlNode = oRotaryTableCalibXml.Xml.CreateElement("RotaryTableCalibration")
        oXMLNewNode = oXmlNodeMain.AppendChild(oXMLNewNode)
        Dim oAtt As XmlAttribute = oRotaryTableCalibXml.Xml.CreateAttribute("Name")
        oAtt.Value = sName
        oXMLNewNode.Attributes.Append(oAtt)

        ' Saved here so the new name is already in the file when the configuration's calibration
        ' list is read again.
        oRotaryTableCalibXml.Save()

        ' The object is built from the input boxes; its Name comes from TxtName.Text and is
        ' replaced by the checked name on the next line.
        Dim oCalibData As RotaryTableCalibrationObj = GetRotaryTableCalibrationObjFromGUI()
        oCalibData.Name = sName

        ' False leaves the Default calibration unchanged.
        AddRotaryTableCalibrationToRobConfig(oCalibData, False)

        Me.LoadListOfRotaryTableCalibrations(True)

        ' Setting the combo text to the saved name shows it in the list that was just reloaded.
        Me.CboRotaryTableCalibration.Text = oCalibData.Name

        'Display buttons
        Me.CboRotaryTableCalibration.Enabled = True
        Me.ButEdit.Enabled = True
        Me.ButAdd.Enabled = True
        Me.ButDelete.Enabled = True

        Me.ButSave.Enabled = False
        Me.ButCancel.Enabled = False
        Me.ButClose.Enabled = True

        'Disable input text
        Me.TxtName.Enabled = False
        EnableInputTextBox(False)

    End Sub
    ''' <summary>
    ''' Builds a calibration object from the input boxes and checkboxes; the Note is always empty.
    ''' </summary>
    Private Function GetRotaryTableCalibrationObjFromGUI() As RotaryTableCalibrationObj
        Dim oCalibObj As New RotaryTableCalibrationObj(TxtName.Text)
        With oCalibObj
            .Point1.X = TxtPt1X.Value
            .Point1.Y = TxtPt1Y.Value
            .Point1.Z = TxtPt1Z.Value
            .Point2.X = TxtPt2X.Value
            .Point2.Y = TxtPt2Y.Value
            .Point2.Z = TxtPt2Z.Value
            .Point3.X = TxtPt3X.Value
            .Point3.Y = TxtPt3Y.Value
            .Point3.Z = TxtPt3Z.Value
            .Point4.X = TxtPt4X.Value
            .Point4.Y = TxtPt4Y.Value
            .Point4.Z = TxtPt4Z.Value
            .AutomaticZAxisDirection = ChkAutomaticZDir.Checked
            .ReverseZAxis = ChkReverseZaxis.Checked
            .Note = ""
        End With
        Return oCalibObj
    End Function
    ''' <summary>
    ''' Refills the combo from the configuration and shows the first calibration, or resets the
    ''' inputs when there is none. ReLoadCurrentIfExists does not change what is selected.
    ''' </summary>
    Public Sub LoadListOfRotaryTableCalibrations(ByVal ReLoadCurrentIfExists As Boolean)
        CboRotaryTableCalibration.Items.Clear()
        CboRotaryTableCalibration.Enabled = False

        ' The order of this list is the order shown in the combo, and index 0 is loaded first.
        Dim oRotTCalibList As List(Of RotaryTableCalibrationObj) = GlobalVariables.Robot.Configuration.RotaryTableCalibrations(True)
        For Each oRotTCalibObj As RotaryTableCalibrationObj In oRotTCalibList
            CboRotaryTableCalibration.Items.Add(oRotTCalibObj.Name)
        Next

        Me.ButAdd.Enabled = True
        ' Edit and Delete are enabled only when there is something to act on.
        If CboRotaryTableCalibration.Items.Count > 0 Then
            CboRotaryTableCalibration.SelectedIndex = 0
            CboRotaryTableCalibration.Enabled = True
            ButEdit.Enabled = True
            ButDelete.Enabled = True
            LoadCalibrationData(CboRotaryTableCalibration.Text)
        Else
            CboRotaryTableCalibration.Enabled = False
            ButEdit.Enabled = False
            ButDelete.Enabled = False
            InitializeForm()
        End If
    End Sub
    ''' <summary>
    ''' Resets the name and all twelve point boxes to "0" and turns automatic Z direction on.
    ''' </summary>
    Private Sub InitializeForm()
        'Initialize data
        TxtName.Text = ""
        TxtPt1X.Text = "0"
        TxtPt1Y.Text = "0"
        TxtPt1Z.Text = "0"
        TxtPt2X.Text = "0"
        TxtPt2Y.Text = "0"
        TxtPt2Z.Text = "0"
        TxtPt3X.Text = "0"
        TxtPt3Y.Text = "0"
        TxtPt3Z.Text = "0"
        TxtPt4X.Text = "0"
        TxtPt4Y.Text = "0"
        TxtPt4Z.Text = "0"
        ChkAutomaticZDir.Checked = True
    End Sub
    ''' <summary>
    ''' Starts a new calibration: clears the inputs and the combo and locks navigation until Save or
    ''' Cancel.
    ''' </summary>
    Private Sub ButAdd_Click(sender As Object, e As EventArgs) Handles ButAdd.Click
        ' Save must not remove any existing node for a new calibration.
        Me.EditMode = False

        InitializeForm()

        Me.CboRotaryTableCalibration.Items.Clear()

        'Display buttons
        Me.ButSave.Enabled = True
        Me.ButCancel.Enabled = True
        ' Disabling Close also blocks closing the window through FormClosing.
        Me.ButClose.Enabled = False
        Me.TxtName.Enabled = True
        Me.CboRotaryTableCalibration.Enabled = False
        Me.ButAdd.Enabled = False
        Me.ButEdit.Enabled = False
        Me.ButDelete.Enabled = False

        EnableInputTextBox(True)
    End Sub
    ''' <summary>
    ''' Unlocks the current calibration for editing; Save replaces the old node with the edited
    ''' data.
    ''' </summary>
    Private Sub ButEdit_Click(sender As Object, e As EventArgs) Handles ButEdit.Click
        Me.EditMode = True

        'Display buttons
        Me.ButSave.Enabled = True
        Me.ButCancel.Enabled = True
        Me.ButClose.Enabled = False
        Me.TxtName.Enabled = True
        Me.CboRotaryTableCalibration.Enabled = False
        Me.ButAdd.Enabled = False
        Me.ButEdit.Enabled = False
        Me.ButDelete.Enabled = False

        ' Captured before the user can rename, so Save can find the old node.
        sInitialName = TxtName.Text

        EnableInputTextBox(True)
    End Sub
    ''' <summary>
    ''' Enables or disables the twelve point boxes and the automatic Z option together. The reverse
    ''' option is editable only when the inputs are editable and automatic mode is off.
    ''' </summary>
    Private Sub EnableInputTextBox(ByVal EnableIt As Boolean)
        TxtPt1X.Enabled = EnableIt
        TxtPt1Y.Enabled = EnableIt
        TxtPt1Z.Enabled = EnableIt
        TxtPt2X.Enabled = EnableIt
        TxtPt2Y.Enabled = EnableIt
        TxtPt2Z.Enabled = EnableIt
        TxtPt3X.Enabled = EnableIt
        TxtPt3Y.Enabled = EnableIt
        TxtPt3Z.Enabled = EnableIt
        TxtPt4X.Enabled = EnableIt
        TxtPt4Y.Enabled = EnableIt
        TxtPt4Z.Enabled = EnableIt
        ChkAutomaticZDir.Enabled = EnableIt
        If ChkAutomaticZDir.Enabled And ChkAutomaticZDir.Checked = False Then
            ChkReverseZaxis.Enabled = True
        Else
            ChkReverseZaxis.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Blank text occurs right after Items.Clear or in Add mode, and no lookup is done then.
    ''' </summary>
    Private Sub CboRotaryTableCalibration_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboRotaryTableCalibration.SelectedIndexChanged
        If CboRotaryTableCalibration.Text.Trim <> "" Then
            LoadCalibrationData(CboRotaryTableCalibration.Text)
        End If
    End Sub
    ''' <summary>
    ''' Shows the named calibration from the configuration in the input boxes and recalculates its
    ''' outputs.
    ''' </summary>
    Public Sub LoadCalibrationData(ByVal sName As String)
        ' The True argument is passed through to the object's constructor, which supplies the
        ' stored point values and flags.
        Me.oRotaryTableCalibrationObj = New RotaryTableCalibrationObj(sName, True)

        TxtName.Text = Me.oRotaryTableCalibrationObj.Name
        TxtPt1X.Text = Me.oRotaryTableCalibrationObj.Point1.X.ToString
        TxtPt1Y.Text = Me.oRotaryTableCalibrationObj.Point1.Y.ToString
        TxtPt1Z.Text = Me.oRotaryTableCalibrationObj.Point1.Z.ToString
        TxtPt2X.Text = Me.oRotaryTableCalibrationObj.Point2.X.ToString
        TxtPt2Y.Text = Me.oRotaryTableCalibrationObj.Point2.Y.ToString
        TxtPt2Z.Text = Me.oRotaryTableCalibrationObj.Point2.Z.ToString
        TxtPt3X.Text = Me.oRotaryTableCalibrationObj.Point3.X.ToString
        TxtPt3Y.Text = Me.oRotaryTableCalibrationObj.Point3.Y.ToString
        TxtPt3Z.Text = Me.oRotaryTableCalibrationObj.Point3.Z.ToString
        TxtPt4X.Text = Me.oRotaryTableCalibrationObj.Point4.X.ToString
        TxtPt4Y.Text = Me.oRotaryTableCalibrationObj.Point4.Y.ToString
        TxtPt4Z.Text = Me.oRotaryTableCalibrationObj.Point4.Z.ToString
        ' Automatic is set before Reverse; if automatic mode is on, the calculation derives the
        ' reverse box again from the geometry.
        ChkAutomaticZDir.Checked = Me.oRotaryTableCalibrationObj.AutomaticZAxisDirection
        ChkReverseZaxis.Checked = Me.oRotaryTableCalibrationObj.ReverseZAxis

        ' Each box assignment above already started a calculation with partly updated data; this
        ' final call makes sure the outputs match the complete set.
        CalculateTableCalibrationValues()
    End Sub
    Private Sub ButCancel_Click(sender As Object, e As EventArgs) Handles ButCancel.Click
        CancelCurrentProcess()
    End Sub
    ''' <summary>
    ''' Leaves Add or Edit without saving: locks the inputs, re-enables navigation and shows the
    ''' stored data again.
    ''' </summary>
    Public Sub CancelCurrentProcess()

        ButCancel.Enabled = False
        ButSave.Enabled = False
        ButClose.Enabled = True
        ButAdd.Enabled = True

        TxtName.Enabled = False
        EnableInputTextBox(False)

        ' Reloading discards any unsaved input by loading the first calibration in the list again.
        LoadListOfRotaryTableCalibrations(False)
        If CboRotaryTableCalibration.Text.Trim <> "" Then
            LoadCalibrationData(CboRotaryTableCalibration.Text)
            CboRotaryTableCalibration.Enabled = True
            ButEdit.Enabled = True
            ButDelete.Enabled = True
        Else
            InitializeForm()
            CboRotaryTableCalibration.Enabled = False
            ButEdit.Enabled = False
            ButDelete.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Creates a workplane in the host from the calculated table frame, relative to the robot world
    ''' workplane when the part is on the table and to the flange workplane otherwise.
    ''' </summary>
    Private Sub ButCheck_Click(sender As Object, e As EventArgs) Handles ButCheck.Click
        ' Refresh repaints the button right away, so it shows as disabled during the blocking
        ' workplane creation.
        ButCheck.Enabled = False
        ButCheck.Refresh()

        If GlobalVariables.Robot.Configuration.PartPosition = Enumerators.PartPosition.Table Then
            CreateTheWkpFromWorkplaneWorld()
        Else
            CreateTheWkpFromWorkplaneFlange()
        End If

        ButCheck.Enabled = True
    End Sub

    ''' <summary>
    ''' Uses the first workplane of type RobotAxis6 as parent. The robot is first sent to its
    ''' calibration position, then a "Spindle calibration" workplane is created at the table centre.
    ''' </summary>
    Private Sub CreateTheWkpFromWorkplaneFlange()
        Dim foundWp As Boolean = False
        Dim flangeWp As Workplane = Nothing
        ' Only the first workplane of this type is used.
        For Each wp As Workplane In GlobalVariables.Robot.Configuration.Workplanes
            If wp.Type = Workplane.enumtype.RobotAxis6 Then
                flangeWp = wp
                foundWp = True
                Exit For
            End If
        Next

        If foundWp Then
            PowerMILLFun.GotoCalibrationPosition()

            Dim position As New RobotSimulationLibrary.MathObjects.Point(TxtTableX.Value, TxtTableY.Value, TxtTableZ.Value)
            Dim Z As New RobotSimulationLibrary.MathObjects.Vector(TxtTableZi.Value, TxtTableZj.Value, TxtTableZk.Value)
            Dim X As New RobotSimulationLibrary.MathObjects.Vector(TxtTableXi.Value, TxtTableXj.Value, TxtTableXk.Value)

            'get matrix from machine tool to the new coordinate system
            Dim oToolMatrix3x3 = New Matrix3x3(X, New RobotSimulationLibrary.MathObjects.Vector, Z)
            ' The matrix is given X and Z with an empty Y and is normalized before it is inverted.
            oToolMatrix3x3.Normalize()
            Dim invertMatrix As Matrix3x3 = RobotSimulationLibrary.MathTools.Matrix.GetInvertMatrix(oToolMatrix3x3)

            ' The Z and X vectors of the inverted matrix are passed as the new workplane's axes,
            ' with the table centre as origin.
            Functions.CreateRobotWorkplane(Translations.Translate("Spindle calibration"), position, invertMatrix.VectorZ, invertMatrix.VectorX, flangeWp)
        Else
            MessageBox.Show(Translations.Translate("Robot 6th axis workplane (flange) not found") & Environment.NewLine &
                            Translations.Translate("Ensure robot workplane information is correctly set in robot configuration form"),
                            "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Same as the flange variant but with the first RobotWorld workplane as parent and the name
    ''' "Table calibration"; flangeWp here holds the world workplane.
    ''' </summary>
    Private Sub CreateTheWkpFromWorkplaneWorld()
        Dim foundWp As Boolean = False
        Dim flangeWp As Workplane = Nothing
        For Each wp As Workplane In GlobalVariables.Robot.Configuration.Workplanes
            If wp.Type = Workplane.enumtype.RobotWorld Then
                flangeWp = wp
                foundWp = True
                Exit For
            End If
        Next

        If foundWp Then
            ' The robot is moved to its calibration position before the workplane is created.
            PowerMILLFun.GotoCalibrationPosition()

            Dim position As New RobotSimulationLibrary.MathObjects.Point(TxtTableX.Value, TxtTableY.Value, TxtTableZ.Value)
            Dim Z As New RobotSimulationLibrary.MathObjects.Vector(TxtTableZi.Value, TxtTableZj.Value, TxtTableZk.Value)
            Dim X As New RobotSimulationLibrary.MathObjects.Vector(TxtTableXi.Value, TxtTableXj.Value, TxtTableXk.Value)

            'get matrix from machine tool to the new coordinate system
            Dim oToolMatrix3x3 = New Matrix3x3(X, New RobotSimulationLibrary.MathObjects.Vector, Z)
            ' Normalizing first makes the inverse a pure rotation built from the X and Z vectors
            ' in the output boxes.
            oToolMatrix3x3.Normalize()
            Dim invertMatrix As Matrix3x3 = RobotSimulationLibrary.MathTools.Matrix.GetInvertMatrix(oToolMatrix3x3)

            ' Axes are passed as Z then X, matching the flange variant.
            Functions.CreateRobotWorkplane(Translations.Translate("Table calibration"), position, invertMatrix.VectorZ, invertMatrix.VectorX, flangeWp)

        Else
            MessageBox.Show(Translations.Translate("Robot world workplane not found") & Environment.NewLine &
                            Translations.Translate("Ensure robot workplane information is correctly set in robot configuration form"),
                            "PowerMill Robot", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub TxtTableQ2_TextChanged(sender As Object, e As EventArgs) Handles TxtTableQ2.TextChanged

    End Sub
End Class
