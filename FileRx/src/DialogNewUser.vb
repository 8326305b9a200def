''' <summary>
''' Once a folder is picked, the dialog creates Watch, Output, Archive, Error and Log subfolders
''' under it, then stores their paths in watchFolder, OutputFolder, archiveFolder, errorFolder and
''' logFolder. All five paths are assigned only after every directory call succeeds. If any call
''' throws, a message asks for another location and the dialog stays open. On success, DialogOptions
''' is shown modally first, and this dialog then closes with DialogResult OK. Cancelling the folder
''' browser does nothing.
''' </summary>
Public Class DialogNewUser

    Private Sub closeDialog()
        DialogResult = DialogResult.OK
        Close()
    End Sub
    Private Sub btnSelectFolder_Click(sender As System.Object, e As System.EventArgs) Handles btnSelectFolder.Click
        If FolderBrowserSelection.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim rootPath As String = FolderBrowserSelection.SelectedPath
            Try

                System.IO.Directory.CreateDirectory(rootPath + "\Watch")
                System.IO.Directory.CreateDirectory(rootPath + "\Output")
                System.IO.Directory.CreateDirectory(rootPath + "\Archive")
                System.IO.Directory.CreateDirectory(rootPath + "\Error")
                System.IO.Directory.CreateDirectory(rootPath + "\Log")
                watchFolder = rootPath + "\Watch"
                OutputFolder = rootPath + "\Output"
                archiveFolder = rootPath + "\Archive"
                errorFolder = rootPath + "\Error"
                logFolder = rootPath + "\Log"
            Catch ex As Exception
                MessageBox.Show("Please choose another folder Location.")
                Return

            End Try
            MessageBox.Show("Folder setup success! Please setup the video process parameters!")
            DialogOptions.ShowDialog()
            closeDialog()

        End If
    End Sub
End Class
