''' <summary>
''' A header control for one NC program entry, whose entity type chooses its icon and header
''' background, and for commands its translated title. On load the title label and delete picture
''' are placed onto the header picture. The label's mouse-down is sent to the shared oPRIPost form
''' when that exists. Resizing stretches the header, and clicking the delete picture disposes the
''' control.
''' </summary>
Friend Class ncEntityContainer

    Private Const MyHeightOpen As Integer = 95
    Private Const MyHeightClosed As Integer = 17
    Public Enum enumNcEntityType
        Toolpath
        Transition
        Home
        CustomAction
        LOADTool
    End Enum
    Private oNcEntityType As enumNcEntityType

    Private StopClose As Boolean = False
    Private StopOpen As Boolean = True

    Public Property Icon() As PictureBox
        Get
            Return PictIcon
        End Get
        Set(ByVal value As PictureBox)
            PictIcon = value
        End Set
    End Property


    Public Property NcEntityType() As enumNcEntityType
        Get
            Return oNcEntityType
        End Get
        Set(ByVal oValue As enumNcEntityType)
            oNcEntityType = oValue


            ' Only CustomAction changes the title text; the other types keep whatever title they
            ' already have.
            Select Case oNcEntityType
                Case enumNcEntityType.CustomAction
                    LabTitle.Text = (Translations.Translate("Command"))
                    PictIcon.Image = My.Resources.resIcon.UserAction24_1
                    PicHeader.Image = My.Resources.resIcon.BackgroundTitleOrange

                Case enumNcEntityType.Toolpath
                    PictIcon.Image = My.Resources.resIcon.Toolpath24_1
                    PicHeader.Image = My.Resources.resIcon.BackgroundTitleGreen

                Case enumNcEntityType.Transition
                    PictIcon.Image = My.Resources.resIcon.Transition24_1
                    PicHeader.Image = My.Resources.resIcon.BackgroundTitleBlue

                Case enumNcEntityType.Home
                    PictIcon.Image = My.Resources.resIcon.Home24_1
                    PicHeader.Image = My.Resources.resIcon.BackgroundTitleViolet

                ' Any value not listed above, such as LOADTool, gets the warning icon and keeps
                ' its previous header background.
                Case Else
                    PictIcon.Image = My.Resources.resIcon.Warning16
            End Select
            PicDelete.Refresh()
            LabTitle.Refresh()
            PictIcon.Refresh()
        End Set
    End Property

    Private Sub ncToolpath_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BackColor = Color.WhiteSmoke
        ' Making the header picture the parent lets the label and delete picture draw over its
        ' image, with coordinates relative to the header.
        LabTitle.Parent = PicHeader
        LabTitle.Top = 1
        LabTitle.Left = 1
        ' The width leaves room for the delete picture plus a small gap, so the title never runs
        ' under it.
        LabTitle.Width = PicHeader.Width - PicDelete.Width - 3
        PicDelete.Parent = PicHeader
        PicDelete.Top = 1
        PicDelete.Left = PicHeader.Width - PicDelete.Width - 2
        PicDelete.Anchor = AnchorStyles.Right
        PicDelete.BringToFront()
        PicHeader.Refresh()

        ' Without the shared form there is nothing to route the title's mouse-down to, so no
        ' handler is attached.
        If (GlobalVariables.oPRIPost IsNot Nothing) Then
            AddHandler LabTitle.MouseDown, AddressOf GlobalVariables.oPRIPost.NcEntity_MouseDown
        End If

        Open()
        Collapse()
        Application.DoEvents()
    End Sub

    Private Sub ncEntityContainer_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize
        ' Keeps the header reaching the control's right edge, and the right-anchored delete
        ' picture follows it.
        PicHeader.Width = Me.Width - PicHeader.Left
        Refresh()
    End Sub

    Private Sub LabTitle_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles LabTitle.MouseEnter
        Open()
    End Sub

    Private Sub Me_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave, LabTitle.MouseLeave
        Collapse()
    End Sub

    Private Sub LabTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabTitle.Click
    End Sub

    Private Sub Open()


    End Sub
    Private Sub Collapse()


    End Sub


    Private Sub PicDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicDelete.Click
        ' Disposing the control also removes it from its parent's control collection.
        Me.Dispose()
    End Sub
End Class
