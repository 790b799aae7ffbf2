' Declares the controls and state for a Windows Forms dialog. On the input side it holds text
' boxes for the X, Y and Z coordinates of three points plus an offset. On the output side it holds
' labels for the X, Y and Z axes and the I, J and K vector components. Degree and radian radio
' buttons and source and target group boxes complete the layout. Each control is declared
' WithEvents, so Handles clauses in the class can attach to it by field name. A 3x3 matrix field
' and a loading flag hold state shared across the form.
Imports RobotSimulationLibrary.MathObjects

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTransformationConverter
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TxtZjOut As TextBoxEx
    Friend WithEvents LabVectorKOut As System.Windows.Forms.Label
    Friend WithEvents LabVectorJOut As System.Windows.Forms.Label
    Friend WithEvents LabVectorIOut As System.Windows.Forms.Label
    Friend WithEvents LabYAxisOut As System.Windows.Forms.Label
    Friend WithEvents LabXAxisOut As System.Windows.Forms.Label
    Friend WithEvents LabZAxisOut As System.Windows.Forms.Label
    ''' <summary>
    ''' The pair is named as the degree and radian choices beside the two axis-angle groups declared
    ''' below.
    ''' </summary>
    Friend WithEvents RadAxisAngleRad As System.Windows.Forms.RadioButton
    Friend WithEvents RadAxisAngleDeg As System.Windows.Forms.RadioButton
    Friend WithEvents GrpAxisAngle3In As System.Windows.Forms.GroupBox
    Friend WithEvents GrpAxisAngle3Out As System.Windows.Forms.GroupBox
    Friend WithEvents LabFrom As System.Windows.Forms.Label
    Friend WithEvents LabTo As System.Windows.Forms.Label
    Friend WithEvents LabVectorIncludesRotationIn As System.Windows.Forms.Label
    Friend WithEvents LabVectorIncludesRotationOut As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GrpFrom As System.Windows.Forms.GroupBox
    Friend WithEvents GrpTo As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Grp3Points As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The nine boxes are named by point (O, X or Y) and then by coordinate (x, y or z), matching
    ''' the origin, X-axis and Y-axis labels further down.
    ''' </summary>
    Friend WithEvents Txt3PtsOy As TextBoxEx
    Friend WithEvents Txt3PtsYy As TextBoxEx
    Friend WithEvents Txt3PtsXy As TextBoxEx
    Friend WithEvents Txt3PtsOx As TextBoxEx
    Friend WithEvents Txt3PtsYx As TextBoxEx
    Friend WithEvents Txt3PtsXx As TextBoxEx
    Friend WithEvents Txt3PtsOz As TextBoxEx
    Friend WithEvents Txt3PtsYz As TextBoxEx
    Friend WithEvents Txt3PtsXz As TextBoxEx
    Friend WithEvents Lab3PointsYaxis As System.Windows.Forms.Label
    Friend WithEvents Lab3PointsXaxis As System.Windows.Forms.Label
    Friend WithEvents Lab3PointsOrigin As System.Windows.Forms.Label
    Friend WithEvents Txt3PtsOffset As TextBoxEx
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Lab3PointsOffset As System.Windows.Forms.Label

    ''' <summary>
    ''' No initial value is given, so the field keeps its type's default until code in the class
    ''' assigns it.
    ''' </summary>
    Private oTransitionMatrix As Matrix3x3
    ''' <summary>
    ''' True from creation until Load ends, so the text the designer sets in the input boxes
    ''' computes nothing before the convention lists are filled.
    ''' </summary>
    Private IsFormLoading As Boolean = True

End Class
