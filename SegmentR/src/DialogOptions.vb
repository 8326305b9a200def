''' <summary>
''' Lets the user view and edit the program's processing settings: audio normalization and
''' compression, audio and video encoding choices, archive-file deletion timing, process priority
''' and the watch, output, archive, log and error folders. On load, updateCtl copies the settings
''' variables into the controls. OK runs saveSettings to copy the controls back before closing,
''' while Cancel closes without writing, so edits made in the controls are dropped. Combo-box
''' settings are stored as their SelectedIndex, so the item order in each list defines what a stored
''' number means. The transcode checkbox governs which video controls can be edited.
''' </summary>
Public Class DialogOptions

  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
                                                                                            OK_Button.Click
    ' Settings are written before DialogResult is set, so the caller sees the new values as soon
    ' as the modal dialog returns OK.
    saveSettings()
    Me.DialogResult = DialogResult.OK
    Me.Close()

  End Sub
  Private Sub Cancel_Button_Click( _
      ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    ' Nothing is written back here, so the settings variables keep what they held when the form
    ' loaded, except after a restore.
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub btnSimple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
  End Sub

  Private Sub btnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                                                                            Handles _
                                                                                            btnRestore.Click
    'This functions perfors a default restore of parameters.

    bNormalizeAudio = 1
    ' The defaults go straight into the settings variables, not only into the controls, so they
    ' stay in effect even if the user then presses Cancel. The folders and videoCodec are left as
    ' they were.
    bCompressAudio = 1
    audioBitrate = 1
    audioNormLevel = 2
    audioSampleRate = 1
    bVideoTranscode = 0
    videoBitrate = 1
    videoFileStruture = 0
    videoFormat = 0
    videoGOP = 0
    timeUnitToDeleteArcFile = 1
    timeToDeleteArcFile = 3
    processPriority = 1

    ' updateCtl refreshes every control from the variables, so unsaved edits to the folder text
    ' boxes or the codec list are also replaced by their stored values.
    updateCtl()

  End Sub


  Private Sub saveSettings()
    ' Checkboxes are stored as 1 or 0 rather than as Boolean, and updateCtl treats only 1 as
    ' checked.
    bNormalizeAudio = IIf(chkNormalizeAud.Checked, 1, 0)
    bCompressAudio = IIf(chkCompressAud.Checked, 1, 0)

    audioBitrate = cmbAudBit.SelectedIndex
    audioNormLevel = cmbNormLevel.SelectedIndex
    audioSampleRate = cmbAudSampleRate.SelectedIndex
    bVideoTranscode = IIf(chkTransCode.Checked, 1, 0)
    videoBitrate = cmbVidBit.SelectedIndex
    videoFileStruture = cmbFileStru.SelectedIndex
    videoFormat = cmbAspectRatio.SelectedIndex
    videoGOP = cmbGOP.SelectedIndex
    timeUnitToDeleteArcFile = cmbTimeToDelete.SelectedIndex
    timeToDeleteArcFile = numUpDownTimeToDelete.Value
    processPriority = cmbProcessPriority.SelectedIndex
    watchFolder = txtboxWatch.Text
    OutputFolder = txtboxOutput.Text
    archiveFolder = txtboxArchive.Text
    logFolder = txtboxLogfolder.Text
    errorFolder = txtboxErrorFolder.Text
    videoCodec = chkCodec.SelectedIndex
  End Sub

  Private Sub DialogOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    MyBase.Load
    updateCtl()
  End Sub

  Private Sub updateCtl()
    chkNormalizeAud.Checked = IIf(bNormalizeAudio = 1, True, False)
    chkCompressAud.Checked = IIf(bCompressAudio = 1, True, False)
    ' A stored index outside a list's range makes the SelectedIndex assignment throw, so each
    ' value must fit the item count of its combo box. A value of -1 clears the selection.
    cmbAudBit.SelectedIndex = audioBitrate
    cmbNormLevel.SelectedIndex = audioNormLevel
    cmbAudSampleRate.SelectedIndex = audioSampleRate
    chkTransCode.Checked = IIf(bVideoTranscode = 1, True, False)
    cmbVidBit.SelectedIndex = videoBitrate
    cmbFileStru.SelectedIndex = videoFileStruture
    cmbAspectRatio.SelectedIndex = videoFormat
    cmbGOP.SelectedIndex = videoGOP
    cmbTimeToDelete.SelectedIndex = timeUnitToDeleteArcFile
    ' The value must lie between the control's Minimum and Maximum, or the assignment throws.
    numUpDownTimeToDelete.Value = timeToDeleteArcFile
    cmbProcessPriority.SelectedIndex = processPriority
    txtboxWatch.Text = watchFolder
    txtboxOutput.Text = OutputFolder
    txtboxArchive.Text = archiveFolder
    txtboxErrorFolder.Text = errorFolder
    txtboxLogfolder.Text = logFolder
    chkCodec.SelectedIndex = videoCodec
    ' Setting chkTransCode.Checked raises CheckedChanged only when the value actually changes, so
    ' this explicit call keeps the video controls' enabled state right when it does not change.
    updateTranscodeCtl()
  End Sub


  Private Sub btnWatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
                                                                                            btnWatch.Click
    ' The browser opens at the current path only when it names an existing folder. Otherwise it
    ' keeps whatever path the shared dialog last held.
    If System.IO.Directory.Exists(txtboxWatch.Text) Then
      FolderBrowserDialog1.SelectedPath = txtboxWatch.Text
    End If
    ' Cancelling the browser leaves the text box untouched. The other folder buttons below follow
    ' the same pattern with their own text box.
    If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

      txtboxWatch.Text = FolderBrowserDialog1.SelectedPath
    End If
  End Sub


  Private Sub btnOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
                                                                                           btnOutput.Click
    If System.IO.Directory.Exists(txtboxOutput.Text) Then
      FolderBrowserDialog1.SelectedPath = txtboxOutput.Text
    End If
    If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

      txtboxOutput.Text = FolderBrowserDialog1.SelectedPath
    End If
  End Sub


  Private Sub btnArchive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
  btnArchive.Click
    If System.IO.Directory.Exists(txtboxArchive.Text) Then
      FolderBrowserDialog1.SelectedPath = txtboxArchive.Text
    End If
    If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

      txtboxArchive.Text = FolderBrowserDialog1.SelectedPath
    End If
  End Sub

  Private Sub btnError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
      btnError.Click
    If System.IO.Directory.Exists(txtboxErrorFolder.Text) Then
      FolderBrowserDialog1.SelectedPath = txtboxErrorFolder.Text
    End If
    If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

      txtboxErrorFolder.Text = FolderBrowserDialog1.SelectedPath
    End If
  End Sub

  Private Sub btnLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
  btnLog.Click
    If System.IO.Directory.Exists(txtboxLogfolder.Text) Then
      FolderBrowserDialog1.SelectedPath = txtboxLogfolder.Text
    End If
    If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

      txtboxLogfolder.Text = FolderBrowserDialog1.SelectedPath
    End If
  End Sub

  Private Sub chkTransCode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles chkTransCode.CheckedChanged
    updateTranscodeCtl()
  End Sub
  ''' <summary>
  ''' Video bitrate, file structure, aspect ratio and GOP can be edited only while transcoding is
  ''' checked. Their values are still saved by OK while the controls are disabled.
  ''' </summary>
  Public Sub updateTranscodeCtl()
    Dim bEnable As Boolean = chkTransCode.Checked
    cmbVidBit.Enabled = bEnable
    cmbFileStru.Enabled = bEnable
    cmbAspectRatio.Enabled = bEnable
    cmbGOP.Enabled = bEnable
  End Sub
End Class
