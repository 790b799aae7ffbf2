Partial Friend Class frmRobotConfiguration
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private oToolTip As System.Windows.Forms.ToolTip = New ToolTip
    Private selCol As Integer = 0
    Private selItem As System.Windows.Forms.ListViewItem = Nothing
    Private IsFormLoading As Boolean = False
End Class
