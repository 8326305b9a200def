Imports System.IO
Imports SegmentR.modLoadSave
Imports Jaltelin
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Editing control through which every file operation in this form is performed: opening,
    ''' closing, cut list, captions and audio.
    ''' </summary>
    Public WithEvents AxVRDEditOCX1 As AxVRDEditOCXLib.AxVRDEditOCX

    ''' <summary>
    ''' Setting BringToForeground makes a second launch of the application activate the window that
    ''' is already running.
    ''' </summary>
    Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs)
        e.BringToForeground = True
    End Sub

    ''' <summary>
    ''' Passes no file name, so openFile shows the open dialog.
    ''' </summary>
    Private Sub rolOpenFile_MouseClick(sender As Object, e As MouseEventArgs) Handles rolOpenFile.MouseClick
        openFile()
    End Sub

    ''' <summary>
    ''' FileInfo.IsReadOnly also reports true when the file cannot be found, so a missing path is
    ''' refused as read-only.
    ''' </summary>
    Public Function IsFileReadOnly(ByVal FileName As String) As Boolean
        Dim FileAttributes As New System.IO.FileInfo(FileName)
        Return FileAttributes.IsReadOnly
    End Function

    ''' <summary>
    ''' An empty fileName means the user is asked for one; a passed name skips the dialog and the
    ''' close of the current file.
    ''' </summary>
    Private Sub openFile(Optional ByVal fileName As String = "")
        Try
            If Not checkLicense() Then
                Exit Sub
            End If

            Dim prevAudioCh As Integer
            Dim prevSegCount As Integer
            If AxVRDEditOCX1.NavigationIsVideoLoaded() Then
                ' Yes writes metadata first, No discards the changes, and Cancel returns before
                ' anything is closed.
                If bDirty Then
                    Select Case MessageBox.Show("Warning! Your video has been modified, do you want to save the changes?", "Warning!", MessageBoxButtons.YesNoCancel)
                        Case DialogResult.Yes
                            AxVRDEditOCX1.RWWriteMetadata()
                        Case DialogResult.Cancel
                            Exit Sub
                    End Select
                End If
            End If
            If fileName = "" Then
                If OpenFileDialogMediaFile.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                    Exit Sub
                Else
                    ' The current file is closed only once a new one has been chosen, so
                    ' cancelling the dialog leaves it loaded.
                    AxVRDEditOCX1.FileClose()
                    fileName = OpenFileDialogMediaFile.FileName
                End If
            End If

            ' Lowercased so the extension check ignores case, e.g. "Clip.MP4" gives ".mp4".
            Dim fileExt As String = System.IO.Path.GetExtension(fileName).ToLower

            If IsFileReadOnly(fileName) Then
                MessageBox.Show("This is a Read-only file. Right-click the file, select Properties, and uncheck the Read-only box. Click Apply and OK, then open the file.")
                Exit Sub
            End If

            If fileExt <> ".mpeg" And fileExt <> ".mpg" And fileExt <> ".mp4" And fileExt <> ".mxf" Then
                MessageBox.Show("This file format is not supported. Select files with one of these extensions: MPG, MPEG, MP4 or MXF.")
                Exit Sub
            End If

            ' Any Exit Sub above leaves the method at once, skipping setupCtrl and Focus below.
            Dim openResult As Integer = AxVRDEditOCX1.RWFileOpen(fileName)

            prevSegCount = AxVRDEditOCX1.CutListGetCount

            ' Jumps to the first segment only when the loaded file already has one.
            If prevSegCount > 0 Then
                gotoSegNum(0)
            End If
            If modLoadSave.alwaysShowCC = 1 Then
                ' UIToggleClosedCaptions flips the state, so it is called only when captions are
                ' off.
                If AxVRDEditOCX1.UIIsClosedCaptionsActive() Then
                Else
                    AxVRDEditOCX1.UIToggleClosedCaptions()
                End If
                DisplayClosedCaptionsToolStripMenuItem.CheckState = CheckState.Checked
            Else
                DisplayClosedCaptionsToolStripMenuItem.CheckState = CheckState.Unchecked
            End If

            If modLoadSave.overlapSeg = "true" Then
                AxVRDEditOCX1.SetOption("AllowOverlappingCuts", modLoadSave.overlapSeg)
            Else
                AxVRDEditOCX1.SetOption("AllowOverlappingCuts", modLoadSave.overlapSeg)
            End If

            prevAudioCh = AxVRDEditOCX1.AudioGetStreamCount()
            ' The first audio stream is selected and metered only if the file has audio.
            If prevAudioCh > 0 Then
                AxVRDEditOCX1.AudioSelectStream(0)
                AxVRDEditOCX1.AudioEnableMetering(1)
            End If

            cleanupPara()
            bDirty = False
        Catch ex As Exception
            ' Errors are shown to the user, and execution continues to refresh the controls.
            MsgBox(ex.ToString)
        End Try

        setupCtrl()
        AxVRDEditOCX1.Focus()

    End Sub

End Class
