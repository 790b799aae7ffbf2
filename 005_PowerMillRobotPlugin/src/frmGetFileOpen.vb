''' <summary>
''' Lets the user pick one file from a directory by listing the files that have a given extension,
''' optionally narrowed to a set of base names, and hands back the full path through FileName. The
''' constructor normalises the extension and fills the list at once. Selecting exactly one entry
''' stores its text in sName and enables Open and Delete, and a double-click accepts it with
''' DialogResult OK. FileName rebuilds the path from sDirectory, sName and sExtension, so the delete
''' action and the caller both rely on a selection having set sName first.
''' </summary>
Friend Class frmGetFileOpen

    Dim sDirectory As String = GlobalVariables.oAppConfig.LibraryOfSimulations
    Dim sExtension As String = ".RobSim"
    Dim sName As String = ""


    Sub New(Directory As String, Extension As String, ByVal DisplayDeleteButton As Boolean, Optional oListOfFilesToDisplay As List(Of String) = Nothing)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        sDirectory = Directory
        ' Strips wildcards and ensures a leading dot, so "*.RobSim", ".RobSim" and "RobSim" all
        ' become ".RobSim".
        sExtension = Extension.Replace("*", "")
        If Not sExtension.StartsWith(".") Then
            sExtension = "." + sExtension
        End If
        Me.ButDelete.Visible = DisplayDeleteButton

        LoadNcProgramList(oListOfFilesToDisplay)

    End Sub

    ''' <summary>
    ''' Returns without touching the list when PowerMILLProjectExists(True) is False. Any directory
    ''' error is rethrown with the method name prefixed to its message.
    ''' </summary>
    Private Sub LoadNcProgramList(oListOfFilesToDisplay As List(Of String))

        ' Init directory
        If PowerMILLProjectExists(True) = False Then Exit Sub

        ' LOAD FILES
        Dim sFiles As String()
        Try
            sFiles = System.IO.Directory.GetFiles(sDirectory, "*" + sExtension)
        Catch ex As Exception
            Throw New Exception("LoadNcProgramList -> " + ex.Message)
        End Try

        ' CLEAN PANEL
        Me.ListFile.Items.Clear()

        ' ADD FILES (ICON + TEXTE)
        For Each sPath As String In sFiles
            ' With no filter every matching file is shown. Otherwise a file is kept only if its
            ' name without extension is in the list, compared by List.Contains.
            If oListOfFilesToDisplay Is Nothing Then
                Dim Item As New ListViewItem(IO.Path.GetFileNameWithoutExtension(sPath), 0)
                Me.ListFile.Items.Add(Item)
            Else
                If oListOfFilesToDisplay.Contains(IO.Path.GetFileNameWithoutExtension(sPath)) Then
                    Dim Item As New ListViewItem(IO.Path.GetFileNameWithoutExtension(sPath), 0)
                    Me.ListFile.Items.Add(Item)
                End If
            End If
        Next


    End Sub
    Private Sub frmGetFileOpen_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        SendTabKey(e)
    End Sub
    Private Sub frmGetFileOpen_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles MyBase.KeyPress
        RemoveBeep(e)
    End Sub

    Private Sub frmGetFileName_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = Translations.Translate("Open") + "..."
        Me.ButOpen.Text = Translations.Translate("Open")
        Me.ButCancel.Text = Translations.Translate("Cancel")
        Me.ButDelete.Text = Translations.Translate("Delete")
    End Sub

    ReadOnly Property FileName() As String
        Get
            ' For example, sDirectory "C:\Sims" with sName "Cell1" and sExtension ".RobSim" gives
            ' "C:\Sims\Cell1.RobSim".
            Return IO.Path.Combine(sDirectory, sName + sExtension)
        End Get
    End Property

    Private Sub ListFile_DoubleClick(sender As Object, e As EventArgs) Handles ListFile.DoubleClick
        If Me.ListFile.SelectedItems.Count = 1 Then
            sName = ListFile.SelectedItems.Item(0).Text
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub ListFile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListFile.SelectedIndexChanged

        ' Both buttons work only for exactly one selected item, because sName and FileName
        ' describe a single file.
        If Me.ListFile.SelectedItems.Count = 1 Then
            sName = ListFile.SelectedItems.Item(0).Text
            Me.ButOpen.Enabled = True
            Me.ButDelete.Enabled = True
        Else
            Me.ButOpen.Enabled = False
            Me.ButDelete.Enabled = False
        End If

    End Sub

    Private Sub ButDelete_Click(sender As Object, e As EventArgs) Handles ButDelete.Click

        ' The file is deleted only after the user answers Yes. The path comes from FileName, which
        ' uses the sName stored by the last selection.
        If MessageBox.Show(Translations.Translate("This action will delete the file") + " " + Me.ListFile.SelectedItems.Item(0).Text + vbCrLf + vbCrLf + Translations.Translate("Would you like to continue?"), "PowerMill Robot", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            Try
                ' The file goes to the Recycle Bin, and the system shows a dialog only if the
                ' delete fails.
                My.Computer.FileSystem.DeleteFile(FileName, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, _
                          Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)

                'Remove ListView Item
                Me.ListFile.SelectedItems.Item(0).Remove()
                ButOpen.Enabled = False
            Catch ex As Exception

                ' A failed delete leaves the list item in place and shows the exception message.
                System.Windows.Forms.MessageBox.Show(ex.Message)

            End Try



        End If


    End Sub
End Class
