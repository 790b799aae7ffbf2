Partial Class frmSpindleCalibration
    Inherits System.Windows.Forms.Form

    'The initial name of the currently defined tool
    '(used to definitely prevent the name of a tool
    'from clashing with an existing tool. Also
    'used to update the existing tool).

    'If editing an existing tool (rather than
    'defining a new one)

    ''' <summary>
    ''' Setting this does more than store the flag. It also takes a new snapshot of the name and
    ''' updates the delete button, even when the value is unchanged.
    ''' </summary>
    Public Property EditMode As Boolean
        Get
            Return oEditMode
        End Get
        Set(value As Boolean)
            ' Stored first, because the delete button below reads the flag back through the
            ' getter.
            oEditMode = value

            ' Copies TxtName.Text as it is right now. Fill TxtName before setting EditMode, or the
            ' snapshot holds the earlier text. Later typing in TxtName does not change it.
            sInitialName = TxtName.Text

            'Do not allow tools to be deleted when
            'defining a new tool
            ButDelete.Enabled = Me.EditMode
        End Set
    End Property
End Class
