Imports System
Imports System.Windows
Imports System.Windows.Forms
Imports System.Math

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmRobotConfiguration
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Friend WithEvents ChkSimulateToolChangeAtHomeNoExternal As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Declared WithEvents, so methods in this partial form can handle its events with Handles
    ''' clauses; its type is the plugin's TextBoxEx, not the standard TextBox.
    ''' </summary>
    Friend WithEvents TxtPostprocessorInfo As PowerMillRobotPlugin.TextBoxEx

    ' Privat declarations

End Class
