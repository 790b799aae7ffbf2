''' <summary>
''' Shows a dialog that reports a found issue and lets the user continue or cancel. The constructor
''' translates the button captions, then sets the caller's title and message. A caller may set
''' ShowCancelButton before the form loads, because Load reads it once to enable or disable Cancel.
''' OK and Cancel set DialogResult before closing, so a caller using ShowDialog can tell the choice.
''' Show issues opens the collision list and leaves this dialog open.
''' </summary>
Friend Class frmIssueFound
    Public Sub New(ByVal Message As String, ByVal Title As String)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        TranslateMe()
        Me.Text = Title
        LabCollisionMessage.Text = Message
    End Sub

    ' Permet l'affichage du bouton cancel
    Private _ShowCancelButton As Boolean = True
    ''' <summary>
    ''' The default is True, and the value is only read in Load, so changes after the form has
    ''' loaded have no effect.
    ''' </summary>
    Public Property ShowCancelButton() As Boolean
        Get
            Return _ShowCancelButton
        End Get
        Set(ByVal value As Boolean)
            _ShowCancelButton = value
        End Set
    End Property

    Private Sub TranslateMe()
        ' Translate this form
        Me.ButOK.Text = Translate("Continue")
        Me.ButCancel.Text = Translate("Cancel")
        Me.ButDisplayList.Text = Translate("Show issues")
    End Sub

    Private Sub ButOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButOK.Click
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ButCancel_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles ButCancel.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ButDisplayList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButDisplayList.Click
        ' This does not close the dialog or set DialogResult, so the user still has to choose
        ' Continue or Cancel.
        PowerMILLFun.Collisions.DisplayCollisionForm()
    End Sub

    Private Sub frmIssueFound_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Send tab key 
        TabKeyManagement.SendTabKey(e)
    End Sub

    Private Sub frmIssueFound_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Ensure a single beep is used
        TabKeyManagement.RemoveBeep(e)
    End Sub

    Private Sub frmIssueFound_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When the property is False, the Cancel button stays visible but disabled.
        ButCancel.Enabled = ShowCancelButton
    End Sub
End Class
