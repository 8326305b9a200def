''' <summary>
''' Options dialog that loads editor settings from the ActiveX control on the owning form into check
''' boxes, a combo box and a text box, and writes them back when OK is clicked. Control options
''' travel as "true"/"false" strings, while the title-path and closed-caption flags live in
''' variables outside this class as 1/0 integers. formMain must be assigned before the dialog loads,
''' because both loading and saving go through its control.
''' </summary>
Public Class DialogOption
    Public formMain As FormMain

    Private Sub DialogOption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        getCtrls()
    End Sub
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Settings are pushed before DialogResult is set, because setting it closes the modal
        ' dialog. Cancel skips this, so neither the control nor the shared flags change.
        saveOptionsSetting()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Sub saveOptionsSetting()
        ' IIf yields an Object that is converted to the string here; each check box maps to "true"
        ' or "false".
        Dim deinterlaceDisplay As String = IIf(chkDeinterlace.Checked = True, "true", "false")
        Dim enableYUVAcceleration As String = IIf(chkVideoCardAcceleration.Checked, "true", "false")
        Dim cutIncludesFinalFrame As String = IIf(chkCutIncludeFinalFrame.Checked, "true", "false")
        Dim logFileDate As String = IIf(chkStorebyDate.Checked, "true", "false")
        Dim logFolder As String = txtBoxLogFileFolder.Text
        Dim playbackDevice As String = cmbVideoDriver.Text

        ' These variables are not declared in this class, so other code sees the new values as
        ' soon as OK is pressed.
        showfullPathInTitle = IIf(chkShowFullPath.Checked, 1, 0)
        overlapSeg = IIf(chkOverlapSeg.Checked, "true", "false")

        formMain.AxVRDEditOCX1.SetOption("DeinterlaceDisplay", deinterlaceDisplay)
        formMain.AxVRDEditOCX1.SetOption("YUVAcceleration", enableYUVAcceleration)
        formMain.AxVRDEditOCX1.SetOption("CutIncludesFinalFrame", cutIncludesFinalFrame)
        formMain.AxVRDEditOCX1.SetOption("LogFileDated", logFileDate)
        formMain.AxVRDEditOCX1.SetOption("LogFileFolder", logFolder)
        formMain.AxVRDEditOCX1.SetOption("playbackDevice", playbackDevice)

        formMain.AxVRDEditOCX1.SetOption("AllowOverlappingCuts", overlapSeg)
       
        If overlapSeg.ToLower = "true" Then
            formMain.AxVRDEditOCX1.SetOption("AllowOverlappingCuts", "True")
        Else
            formMain.AxVRDEditOCX1.SetOption("AllowOverlappingCuts", "False")
        End If

        alwaysShowCC = IIf(chkShowCC.Checked, 1, 0)
    End Sub
  
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub getCtrls()
        ' Every option comes back as a string, so each flag below is ticked only if it equals
        ' "true" in any letter case. An empty or other value leaves the box unchecked.
        Dim deinterlaceDisplay As String = formMain.AxVRDEditOCX1.GetOption("DeinterlaceDisplay")
        Dim enableYUVAcceleration As String = formMain.AxVRDEditOCX1.GetOption("YUVAcceleration")
        Dim cutIncludesFinalFrame As String = formMain.AxVRDEditOCX1.GetOption("CutIncludesFinalFrame")
        Dim logFileDate As String = formMain.AxVRDEditOCX1.GetOption("LogFileDated")
        Dim logFolder As String = formMain.AxVRDEditOCX1.GetOption("LogFileFolder")
        Dim playbackDevice As String = formMain.AxVRDEditOCX1.GetOption("PlaybackDevice")

        overlapSeg = formMain.AxVRDEditOCX1.GetOption("AllowOverlappingCuts")

        chkCutIncludeFinalFrame.Checked = (cutIncludesFinalFrame.ToLower = "true")

        chkShowFullPath.Checked = (showfullPathInTitle = 1)
        chkDeinterlace.Checked = (deinterlaceDisplay.ToLower = "true")
        chkVideoCardAcceleration.Checked = (enableYUVAcceleration.ToLower = "true")
        cmbVideoDriver.Text = playbackDevice

        txtBoxLogFileFolder.Text = logFolder
        chkStorebyDate.Checked = (logFileDate.ToLower = "true")
        chkOverlapSeg.Checked = (overlapSeg.ToLower = "true")
        ' Only the value 1 ticks the box; any other value unticks it.
        chkShowCC.Checked = IIf(alwaysShowCC = 1, True, False)
    End Sub

    Private Sub btnLogFileFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogFileFolder.Click
        ' The browser opens at the folder stored in the control, not the text box, so an unsaved
        ' edit there is not the starting point. Cancelling the browser leaves the text box
        ' unchanged.
        logFolderBrowserDialog.SelectedPath = formMain.AxVRDEditOCX1.GetOption("LogFileFolder")

        If logFolderBrowserDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtBoxLogFileFolder.Text = logFolderBrowserDialog.SelectedPath
        End If
    End Sub
End Class
