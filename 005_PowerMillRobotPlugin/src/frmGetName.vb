''' <summary>
''' Asks the user for a name, prefilled with a current value, and exposes the typed text through
''' FileName. OK stays disabled while the text is blank or fails IsValidFileName. Pressing Enter or
''' clicking OK runs the same ValidateName check, which sets DialogResult to Cancel for a blank
''' name, OK for a valid one, and leaves the form open otherwise.
''' </summary>
Friend Class frmGetName
    Dim oCurrentName As String = ""

    Sub New(ByVal CurrentName As String, Optional ByVal FormName As String = "")

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        oCurrentName = CurrentName
        ' In Visual Basic an empty string also equals Nothing here, so both cases clear the box.
        If CurrentName = Nothing Then
            Me.TxtName.Text = ""
        Else
            Me.TxtName.Text = CurrentName
        End If

        ' Change form text
        If FormName.Trim = "" Then
            Me.Text = Translations.Translate("Rename")
        Else
            Me.Text = FormName
        End If

    End Sub
    Private Sub frmGetName_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        SendTabKey(e)
    End Sub
    Private Sub frmGetName_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles MyBase.KeyPress
        RemoveBeep(e)
    End Sub
    Private Sub frmGetFileName_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.ButOK.Text = Translations.Translate("OK")
        Me.ButCancel.Text = Translations.Translate("Cancel")

        Me.TxtName.Focus()
    End Sub
    ReadOnly Property FileName() As String
        Get
            ' Path.Combine with a single argument returns the text unchanged.
            Return IO.Path.Combine(Me.TxtName.Text)
        End Get
    End Property

    Private Sub TxtName_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtName.KeyDown
        If e.KeyCode = Keys.Enter Then ValidateName()
    End Sub
    ''' <summary>
    ''' An invalid name returns without setting DialogResult, so a modal form stays open for
    ''' correction.
    ''' </summary>
    Private Sub ValidateName()
        If Me.TxtName.Text.Trim = "" Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Return
        ElseIf IsValidFileName(Me.TxtName.Text) = False Then
            Return
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub


    Private Sub ButOK_Click(sender As Object, e As EventArgs) Handles ButOK.Click
        ValidateName()
    End Sub

    Private Sub ButCancel_Click(sender As Object, e As EventArgs) Handles ButCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub TxtName_TextChanged(sender As Object, e As EventArgs) Handles TxtName.TextChanged

        If Me.TxtName.Text.Trim = "" Then
            Me.ButOK.Enabled = False
            Return
        End If

        If IsValidFileName(Me.TxtName.Text) = False Then
            Me.ButOK.Enabled = False
            Return
        Else
            Me.ButOK.Enabled = True
        End If
    End Sub


End Class
