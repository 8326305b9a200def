' Menu, toolbar, timer and keyboard handlers for the main form, built around an embedded video
' editing control whose cut list holds the segments. Segment export is a relay: the cut list is
' copied into the form's start and end arrays and emptied, then TimerSaveSeg and the control's
' OutputComplete event take turns, so each tick loads one cut, saves it to a numbered file, and
' waits for that save to finish. The final tick restores every cut. Saving the whole video uses
' the same tick with proNum set to -1, and TimerOpenFile then reopens the new file and writes the
' cuts into it as metadata. The form fields proNum, numOfSeg, intSegStart, intSegEnd, strXml,
' quickFix and aboutBox carry this state between the handlers; other handlers convert timecode
' text to positions, lay out the form on resize and debounce hot keys.
Imports System.IO
Imports AxVRDEditOCXLib

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region "Export Segment"
    Private Sub exportSeg()
        ' Clears any pending quick-fix flag; otherwise the first save tick would take the
        ' quick-fix branch in TimerSaveSeg_Tick and end the export before any segment is written.
        quickFix = 0

        ' Turns off the control's own completion and status dialogs so the chained per-segment
        ' saves run without popups. The quick-fix handlers turn them back on.
        Dim bLogo As Boolean = AxVRDEditOCX1.SetOption("ShowOutputCompleteDlg", "false")
        Dim bStatus As Boolean = AxVRDEditOCX1.SetOption("ShowOutputStatusDlg", "false")

        ' Export needs a loaded video and at least one cut; otherwise the method does nothing.
        If AxVRDEditOCX1.NavigationIsVideoLoaded() AndAlso AxVRDEditOCX1.CutListGetCount() > 0 Then
            Dim strPath As String = AxVRDEditOCX1.FileGetOpenFilePath()
            Dim strSegPath As String = ""
            numOfSeg = AxVRDEditOCX1.CutListGetCount
            ' VB array bounds are inclusive, so these arrays hold numOfSeg + 1 slots and only
            ' indices 0 to numOfSeg - 1 are filled below.
            Dim intSegStart(numOfSeg) As UInt64
            Dim intSegEnd(numOfSeg) As UInt64
            Try
                Dim intNumOfSeg As Integer = AxVRDEditOCX1.CutListGetCount()
                Dim strMPEGXML(), strExtension(), strProfileName(), strFilterExt, strExt As String
                Dim nMpegProfile As Integer
                Dim strName As String
                nMpegProfile = AxVRDEditOCX1.ProfilesGetCount()

                ReDim strMPEGXML(nMpegProfile)
                ReDim strProfileName(nMpegProfile)
                ReDim strExtension(nMpegProfile)


                strFilterExt = ""
                strExt = ""

                Dim i As Integer = 0

                ' Builds the save dialog filter from enabled profiles with one of the two accepted
                ' names. Index i counts only the accepted profiles, so filter entry k (FilterIndex
                ' k + 1) matches strMPEGXML(k). For example, a profile with extension mp4 adds
                ' "H.264-MP4 (*.mp4)|*.mp4|".
                For ii As Integer = 0 To nMpegProfile - 1
                    If AxVRDEditOCX1.ProfilesIsProfileEnabled(ii) And (AxVRDEditOCX1.ProfilesGetProfileName(ii) = "MPEG-2 Program Stream" Or AxVRDEditOCX1.ProfilesGetProfileName(ii) = "H.264-MP4") Then

                        strMPEGXML(i) = AxVRDEditOCX1.ProfilesGetProfileXML(ii)
                        strProfileName(i) = AxVRDEditOCX1.ProfilesGetProfileName(ii)
                        strExtension(i) = AxVRDEditOCX1.ProfilesGetProfileExtension(ii)
                        strName = String.Format("{0} (*.{1})|*.{2}|", strProfileName(i), strExtension(i), strExtension(i))
                        strExt = strExt + strName

                        i += 1
                    End If
                Next


                SaveFileDialogMediaFile.FileName = Path.GetFileNameWithoutExtension(strPath)
                ' Drops the trailing "|" left by the last appended entry, because a filter string
                ' must not end with a separator.
                SaveFileDialogMediaFile.Filter = strExt.Substring(0, strExt.Length - 1)
                ' The chosen name is never written as-is. It serves as a template that
                ' TimerSaveSeg_Tick turns into name_01, name_02 and so on, so an overwrite prompt
                ' for it would be misleading.
                SaveFileDialogMediaFile.OverwritePrompt = False
                If SaveFileDialogMediaFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    strSegPath = SaveFileDialogMediaFile.FileName
                Else
                    Return
                End If

                ' The cut bounds have to be copied before the list is emptied below, because they
                ' are read by index.
                For nSeg As Integer = 0 To numOfSeg - 1
                    intSegStart(nSeg) = AxVRDEditOCX1.CutListGetCutStart(nSeg)
                    intSegEnd(nSeg) = AxVRDEditOCX1.CutListGetCutEnd(nSeg)
                Next


                ' Always removes index 0. After numOfSeg removals the list is empty, so the first
                ' save tick starts from a clean cut list.
                For cutIndex = 0 To numOfSeg - 1
                    AxVRDEditOCX1.CutListRemoveCut(0)
                Next

                ' Starts the chain: saveSegments stores the arrays and enables the timer, and the
                ' first tick begins the first save.
                saveSegments(intSegStart, intSegEnd, strMPEGXML)

                aboutBox = New DialogSaving("Saving file...")
                ' Modal while the saves run. TimerSaveSeg_Tick closes it by setting its
                ' DialogResult once the last segment is done.
                aboutBox.ShowDialog()
            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            Finally
            End Try
        End If
    End Sub


    Private Sub rolExportSeg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rolExportSeg.Click
        exportSeg()
    End Sub

#End Region


#Region "Save Segments"

    ''' <summary>
    ''' Copies the segment bounds and profile XML into form fields so the timer ticks can reach
    ''' them. It resets proNum to 0, the index of the first segment to save.
    ''' </summary>
    Private Sub saveSegments(ByRef segStart() As UInt64, ByRef segend() As UInt64, ByRef xml() As String)
        intSegEnd = segend
        intSegStart = segStart
        strXml = xml
        proNum = 0
        Me.TimerSaveSeg.Enabled = True
    End Sub

    Private Sub TimerSaveSeg_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerSaveSeg.Tick
        ' Each tick does one step and disables the timer. The next step starts only when
        ' OutputComplete re-enables it.
        TimerSaveSeg.Enabled = False

        ' When a quick fix has finished, this branch only switches the control's dialogs back off
        ' and ends the chain.
        If quickFix = 1 Then
            quickFix = 0
            Dim bLogo As Boolean = AxVRDEditOCX1.SetOption("ShowOutputCompleteDlg", "false")
            Dim bStatus As Boolean = AxVRDEditOCX1.SetOption("ShowOutputStatusDlg", "false")
            Return
        End If

        ' Removes the single cut added for the previous save. On the first export tick (proNum 0)
        ' the list is already empty. With proNum -1 this removes the whole-video cut added by the
        ' Save As handler.
        If proNum <> 0 Then
            AxVRDEditOCX1.CutListRemoveCut(0)
        End If

        ' End of the relay: either every segment has been saved (proNum reached numOfSeg) or the
        ' whole-video save has finished. In both cases the original cuts are put back.
        If (numOfSeg = proNum) Or (proNum = -1) Then

            For cutIndex = 0 To numOfSeg - 1
                AxVRDEditOCX1.CutListAddCut(intSegStart(cutIndex), intSegEnd(cutIndex), 0, 0, True)
            Next

            If proNum <> -1 Then
                ' Setting DialogResult on the modal saving dialog closes it, which returns control
                ' to exportSeg.
                aboutBox.DialogResult = Windows.Forms.DialogResult.OK
                bDirty = 0
            Else
                ' In the whole-video case, writes the restored cuts as metadata for the open file,
                ' then TimerOpenFile reopens the newly saved file.
                AxVRDEditOCX1.RWWriteMetadata()
            End If

            If proNum = -1 Then
                TimerOpenFile.Enabled = True
            End If
            Return

        Else

            ' Loads only segment proNum into the cut list, so the save below writes just that
            ' range.
            AxVRDEditOCX1.CutListAddCut(intSegStart(proNum), intSegEnd(proNum), 0, 0, True)
            Dim strPath As String
            strPath = SaveFileDialogMediaFile.FileName
            ' Inserts a two-digit 1-based number before the extension. For example,
            ' "D:\v\show.mpg" with proNum 0 becomes "D:\v\show_01.mpg", and with proNum 11 it
            ' becomes "D:\v\show_12.mpg".
            strPath = strPath.Substring(0, strPath.LastIndexOf(".")) & "_" & (proNum + 1).ToString("00") + strPath.Substring(strPath.LastIndexOf("."))
            ' FilterIndex is 1-based, so subtracting 1 selects the XML of the profile chosen in
            ' the dialog.
            AxVRDEditOCX1.FileSaveAs(strPath, strXml(SaveFileDialogMediaFile.FilterIndex - 1))
            Dim strFName As String = strPath.Substring(strPath.LastIndexOf("\") + 1)
            modLoadSave.currentSavingFile = strFName
            ' Advances to the next segment; the save runs until OutputComplete fires.
            proNum += 1
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Raised by the control when a save finishes. Re-enabling the timer drives the next step of
    ''' the chain, including the quick-fix cleanup.
    ''' </summary>
    Private Sub SegSaveCompeleted(ByVal sender As System.Object, ByVal e As AxVRDEditOCXLib._DVRDEditOCXEvents_OutputCompleteEvent) Handles AxVRDEditOCX1.OutputComplete
        TimerSaveSeg.Enabled = True
    End Sub

#Region "Save video with metatdata as .."
    ''' <summary>
    ''' Saves the whole video with the chosen profile, then carries the current cuts into the new
    ''' file as metadata through TimerSaveSeg_Tick (proNum -1) and TimerOpenFile_Tick.
    ''' </summary>
    Private Sub SaveVideoWMetadataAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveVideoWMetadataAsToolStripMenuItem.Click
        Dim strPath As String = AxVRDEditOCX1.FileGetOpenFilePath()
        Dim strSegPath As String = ""
        numOfSeg = AxVRDEditOCX1.CutListGetCount
        Dim intSegStart(numOfSeg) As UInt64
        Dim intSegEnd(numOfSeg) As UInt64
        Try
            Dim intNumOfSeg As Integer = AxVRDEditOCX1.CutListGetCount()
            Dim strMPEGXML(), strExtension(), strProfileName(), strFilterExt, strExt As String
            Dim nMpegProfile As Integer
            Dim strName As String
            nMpegProfile = AxVRDEditOCX1.ProfilesGetCount()

            ReDim strMPEGXML(nMpegProfile)
            ReDim strProfileName(nMpegProfile)
            ReDim strExtension(nMpegProfile)

            strFilterExt = ""
            strExt = ""

            Dim i As Integer = 0
            For ii As Integer = 0 To nMpegProfile - 1
                Dim proName As String = AxVRDEditOCX1.ProfilesGetProfileName(ii)
                If AxVRDEditOCX1.ProfilesIsProfileEnabled(ii) And (proName = "MPEG-2 Program Stream" Or proName = "H.264-MP4") Then
                    strMPEGXML(i) = AxVRDEditOCX1.ProfilesGetProfileXML(ii)
                    strProfileName(i) = AxVRDEditOCX1.ProfilesGetProfileName(ii)
                    strExtension(i) = AxVRDEditOCX1.ProfilesGetProfileExtension(ii)
                    strName = String.Format("{0} (*.{1})|*.{2}|", strProfileName(i), strExtension(i), strExtension(i))
                    strExt = strExt + strName

                    i += 1

                End If
            Next

            SaveFileDialogMediaFile.Filter = strExt.Substring(0, strExt.Length - 1)
            ' The export turns the prompt off; this save writes the chosen name itself.
            SaveFileDialogMediaFile.OverwritePrompt = True
            If SaveFileDialogMediaFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
                strSegPath = SaveFileDialogMediaFile.FileName
            Else
                Return
            End If

            For nSeg As Integer = 0 To numOfSeg - 1
                intSegStart(nSeg) = AxVRDEditOCX1.CutListGetCutStart(nSeg)
                intSegEnd(nSeg) = AxVRDEditOCX1.CutListGetCutEnd(nSeg)
            Next

            For cutIndex = 0 To numOfSeg - 1
                AxVRDEditOCX1.CutListRemoveCut(0)
            Next

            ' A single cut from 0 to the full video length makes the save below cover the entire
            ' video.
            AxVRDEditOCX1.CutListAddCut(0, AxVRDEditOCX1.NavigationGetVideoLength(), 0, 0, True)
            ' -1 marks the whole-video save, so the next TimerSaveSeg tick restores the cuts and
            ' writes metadata instead of saving segments.
            proNum = -1
            ' Me. is needed because the local arrays of the same names hide the form fields. The
            ' fields are what the timer handlers read.
            Me.intSegEnd = intSegEnd
            Me.intSegStart = intSegStart

            ' FilterIndex is 1-based and matches the order in which strMPEGXML was filled.
            Dim xmlData As String = strMPEGXML(SaveFileDialogMediaFile.FilterIndex - 1)
            AxVRDEditOCX1.FileSaveAs(strSegPath, xmlData)
            currentSavingFile = strSegPath

            aboutBox = New DialogSaving("Saving file...")
            aboutBox.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
        End Try
    End Sub
#End Region

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub AddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem.Click
        addSeg()
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        removeCurrentCut()
    End Sub

    Private Sub JumpToInPointToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JumpToInPointToolStripMenuItem.Click
        gotoSegBegin()
    End Sub

    Private Sub JumpToOutPointToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JumpToOutPointToolStripMenuItem.Click
        gotoSegEnd()
    End Sub

    Private Sub QuickFixToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuickFixToolStripMenuItem.Click
        ' Sets quickFix so that the TimerSaveSeg tick started by OutputComplete only turns the
        ' dialogs back off. Here the control's own dialogs are shown during the fix.
        quickFix = 1
        Dim bLogo As Boolean = AxVRDEditOCX1.SetOption("ShowOutputCompleteDlg", "true")
        Dim bStatus As Boolean = AxVRDEditOCX1.SetOption("ShowOutputStatusDlg", "true")
        AxVRDEditOCX1.UIShowQSFDialog()

    End Sub

    Public Sub DoQuickFix()
        quickFix = 1
        Dim bLogo As Boolean = AxVRDEditOCX1.SetOption("ShowOutputCompleteDlg", "true")
        Dim bStatus As Boolean = AxVRDEditOCX1.SetOption("ShowOutputStatusDlg", "true")
        AxVRDEditOCX1.UIShowQSFDialog()
    End Sub

    Private Sub UndoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoToolStripMenuItem.Click
        If (AxVRDEditOCX1.IsUndoAvailable()) Then
            AxVRDEditOCX1.Undo()
        End If
        updateCtl()
    End Sub

    Private Sub RedoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RedoToolStripMenuItem.Click
        If (AxVRDEditOCX1.IsRedoAvailable()) Then
            AxVRDEditOCX1.Redo()
        End If
        updateCtl()
    End Sub

    Private Sub ShowVideoProgramInfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowVideoProgramInfoToolStripMenuItem.Click
        AxVRDEditOCX1.UIShowProgramInfoDialog()
    End Sub

    Private Sub ShowThumbnailsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowThumbnailsToolStripMenuItem.Click
        AxVRDEditOCX1.UIToggleThumbnails()
        updateCtl()
    End Sub

    Private Sub DisplayClosedCaptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayClosedCaptionsToolStripMenuItem.Click
        If (AxVRDEditOCX1.NavigationIsVideoLoaded()) Then
            AxVRDEditOCX1.UIToggleClosedCaptions()
            ' Mirrors the control's toggle in the menu check mark. It only changes when a video is
            ' loaded, so the two stay in step.
            DisplayClosedCaptionsToolStripMenuItem.CheckState = IIf(DisplayClosedCaptionsToolStripMenuItem.CheckState = CheckState.Unchecked, CheckState.Checked, CheckState.Unchecked)
            updateCtl()
        End If
    End Sub

    Private Sub PreferencesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreferencesToolStripMenuItem.Click
        Dim options As DialogOption = New DialogOption()
        options.formMain = Me
        options.ShowDialog()
        ' Refreshes the title and controls after the preferences dialog closes, so settings such
        ' as the title path style take effect.
        setupCtrl()
    End Sub

    Private Sub ShowUserGuideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowUserGuideToolStripMenuItem.Click
        Dim guidePath As String = appFolder & "Resource\SegmentR PRO with FileRx User Guide.pdf"
        ' Opens the guide only if it exists under appFolder; a missing file is ignored silently.
        If File.Exists(guidePath) Then
            OpenDocument(guidePath)
        End If
    End Sub

    Private Sub AboutSegmentRToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutSegmentRToolStripMenuItem.Click
        AboutBoxSegmentR.ShowDialog()
    End Sub

#Region "GoTo Timecode"
    Private Sub GoToTimecodeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoToTimecodeToolStripMenuItem.Click
        GotoTimeCode()
    End Sub

    Private Sub GotoTimeCode()
        ' The dialog gets this form and, on OK, the entered text is read from timeCode.
        DialogGotoTimeCode.mForm = Me
        Dim posi As System.Windows.Forms.DialogResult
        posi = DialogGotoTimeCode.ShowDialog()
        If (posi = Windows.Forms.DialogResult.OK) Then
            ' Jumps to the absolute position of the entered timecode plus one unit.
            AxVRDEditOCX1.NavigationSetPosition(Convert.ToUInt64(timeToPosition(timeCode) + 1))
        End If
    End Sub

    Private Sub backTimeCode()
        DialogGotoTimeCode.mForm = Me
        Dim posi As System.Windows.Forms.DialogResult
        posi = DialogGotoTimeCode.ShowDialog()
        If (posi = Windows.Forms.DialogResult.OK) Then
            Dim currentDSPos As Long = AxVRDEditOCX1.NavigationGetPosition()
            ' Steps back by the entered duration, clamped at 0. For example, a current position of
            ' 500 and an offset of 800 gives 0 instead of a negative value.
            Dim toPos As ULong = IIf(currentDSPos - timeToPosition(timeCode) > 0, currentDSPos - timeToPosition(timeCode), 0)
            AxVRDEditOCX1.NavigationSetPosition(toPos)
        End If
    End Sub

    Private Sub forwardTimeCode()
        DialogGotoTimeCode.mForm = Me
        Dim posi As System.Windows.Forms.DialogResult
        posi = DialogGotoTimeCode.ShowDialog()
        If (posi = Windows.Forms.DialogResult.OK) Then
            Dim currentDSPos As Long = AxVRDEditOCX1.NavigationGetPosition()
            ' Steps forward by the entered duration plus one unit. There is no upper clamp here.
            Dim toPos As ULong = currentDSPos + timeToPosition(timeCode) + 1
            AxVRDEditOCX1.NavigationSetPosition(toPos)
        End If
    End Sub

    ''' <summary>
    ''' Accepts "HH:MM:SS" (8 characters, frames taken as 0) or "HH:MM:SS?FF" (11 characters),
    ''' reading fixed two-digit fields at offsets 0, 3, 6 and 9. For example, "01:02:03" gives 1 h,
    ''' 2 min, 3 s, 0 frames. Any other length returns 0, and non-digit fields throw from Convert.
    ''' </summary>
    Private Function timeToPosition(ByVal strT As String) As UInt64
        Dim offsetPos As UInt64 = 0

        If (strT.Length = 8) Then
            offsetPos = AxVRDEditOCX1.HelperGetDSFromTimecode(Convert.ToInt32(strT.Substring(0, 2)), Convert.ToInt64(strT.Substring(3, 2)), Convert.ToInt64(strT.Substring(6, 2)), 0)
        Else
            If (strT.Length = 11) Then
                offsetPos = AxVRDEditOCX1.HelperGetDSFromTimecode(Convert.ToInt32(strT.Substring(0, 2)), Convert.ToInt64(strT.Substring(3, 2)), Convert.ToInt64(strT.Substring(6, 2)), Convert.ToInt64(strT.Substring(9, 2)))
            End If
        End If
        Return offsetPos
    End Function

    ''' <summary>
    ''' Like timeToPosition but only the 11-character form with frames is parsed; every other length
    ''' yields 0.
    ''' </summary>
    Private Function timeFrameToPosition(ByVal strT As String) As UInt64
        Dim offsetPos As UInt64 = 0
        If (strT.Length = 11) Then
            offsetPos = AxVRDEditOCX1.HelperGetDSFromTimecode(Convert.ToInt32(strT.Substring(0, 2)), Convert.ToInt64(strT.Substring(3, 2)), Convert.ToInt64(strT.Substring(6, 2)), Convert.ToInt64(strT.Substring(9, 2)))
        End If
        Return offsetPos
    End Function

#End Region

#Region "Resize"
    Private Sub FormMain_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        changeSize()
    End Sub

    ''' <summary>
    ''' Keeps the layout designed for an 1163-pixel-wide form by anchoring controls to the right
    ''' edge. For example, the segment group box sits formWidth - 236 from the left, so at width
    ''' 1163 it is at 927 and it moves one pixel for each extra pixel of width.
    ''' </summary>
    Private Sub changeSize()
        Dim formWidth As Integer = MyBase.Width
        Dim formHeight As Integer = MyBase.Height
        Dim deltaTime As Integer = 70
        Dim deltaTDUR As Integer = 130

        Dim originWidth As Integer = 1163

        Me.GroupBoxSeg.Left = formWidth - (originWidth - 927)
        Me.GroupBoxSeg.Height = formHeight - 68

        panelSegs.Height = formHeight - 250

        Me.pnlSegDuration.Top = Me.GroupBoxSeg.Height - 105
        Me.rolSaveSeg.Top = GroupBoxSeg.Height - 55
        Me.rolDeleteSeg.Top = GroupBoxSeg.Height - 55

        Me.SliderVum.Left = formWidth - (originWidth - 835)
        Me.rolMute.Left = formWidth - (originWidth - 835)
        Me.pnlAudioMeter.Left = formWidth - (originWidth - 856)
        Me.picLogo.Left = formWidth - (originWidth - 845)
        Me.picSegPro.Left = formWidth - (originWidth - 745)
        Me.picSegPro.Top = formHeight - 103

        Me.rolAutoSegment.Left = formWidth - (originWidth - 851)

        Me.AxVRDEditOCX1.Height = formHeight - 180
        ' The player absorbs the width change: it is 750 pixels wide at the design width and grows
        ' with the form.
        Me.AxVRDEditOCX1.Width = formWidth - (originWidth - 750)


        Me.pnlControl.Top = Me.AxVRDEditOCX1.Bottom - 8
        ' Centres the control panel under the player, shifted 5 pixels right.
        Me.pnlControl.Left = Me.AxVRDEditOCX1.Left + (Me.AxVRDEditOCX1.Width - Me.pnlControl.Width) / 2 + 5

        Me.pnlCurrent.Top = Me.AxVRDEditOCX1.Bottom - deltaTime
        Me.pnlTDUR.Top = Me.AxVRDEditOCX1.Bottom - deltaTime
        Me.pnlTDUR.Left = Me.AxVRDEditOCX1.Right - deltaTDUR - 130

        Me.PanelBlack.Width = Me.AxVRDEditOCX1.Width
        Me.PanelBlack.Height = Me.AxVRDEditOCX1.Height - 90
    End Sub
#End Region

    Private Sub SaveSegmentsAsFilesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveSegmentsAsFilesToolStripMenuItem.Click
        exportSeg()
    End Sub

    ''' <summary>
    ''' Last step of Save As: reopens the saved file, re-adds the remembered cuts, writes them into
    ''' that file as metadata, then closes the saving dialog and clears the modified flag.
    ''' </summary>
    Private Sub TimerOpenFile_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerOpenFile.Tick
        TimerOpenFile.Enabled = False
        openFileAgain(SaveFileDialogMediaFile.FileName)
        For cutIndex = 0 To numOfSeg - 1
            AxVRDEditOCX1.CutListAddCut(intSegStart(cutIndex), intSegEnd(cutIndex), 0, 0, True)
        Next
        AxVRDEditOCX1.RWWriteMetadata()
        updateCtl()

        aboutBox.DialogResult = Windows.Forms.DialogResult.OK
        bDirty = 0

    End Sub

    Private Sub FormMain_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Dim MyFiles() As String
        Dim fileName As String
        ' Only the first dropped file is opened; any others are ignored.
        MyFiles = e.Data.GetData(DataFormats.FileDrop)
        If MyFiles.Count > 0 Then
            fileName = MyFiles(0)
            openFile(fileName)
            setupCtrl()
        End If
    End Sub

    Private Sub FormMain_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Shows the copy cursor only for file drops, so other data cannot be dropped on the
            ' form.
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub AxVRDEditOCX1_DragAndDropFiles(ByVal sender As System.Object, ByVal e As AxVRDEditOCXLib._DVRDEditOCXEvents_DragAndDropFilesEvent) Handles AxVRDEditOCX1.DragAndDropFiles
        ' The event delivers a string. Count here is its character count, so the check only skips
        ' an empty string, and the whole string is passed to RWFileOpen.
        Dim szFileList As String = e.szFileList
        If szFileList.Count > 0 Then
            Try
                If (AxVRDEditOCX1.NavigationIsVideoLoaded()) Then
                    ' With unsaved cut changes, Yes writes the metadata first, No discards them,
                    ' and Cancel keeps the current file open.
                    If bDirty Then
                        Dim openbtnselected As DialogResult = MessageBox.Show("Warning! Your video has been modified, do you want to save the changes?", "Warnning!", MessageBoxButtons.YesNoCancel)
                        If openbtnselected = Windows.Forms.DialogResult.Yes Then
                            AxVRDEditOCX1.RWWriteMetadata()
                        Else
                            If openbtnselected = Windows.Forms.DialogResult.Cancel Then
                                Return
                            End If
                        End If
                    End If

                    AxVRDEditOCX1.FileClose()
                End If

                Dim str As String = szFileList
                Dim openResult As Integer = AxVRDEditOCX1.RWFileOpen(str)
                bDirty = 0
            Catch exc As System.Exception
                MsgBox(exc.ToString)
            End Try
            ' Runs even after a failed open, so the title and controls reflect whatever is loaded.
            setupCtrl()
        End If

    End Sub

#Region "Undo, redo , export list"
    Private Sub rolRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rolRedo.Click
        If (AxVRDEditOCX1.IsRedoAvailable()) Then
            AxVRDEditOCX1.Redo()
        End If
        updateCtl()
    End Sub

    Private Sub rolUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rolUndo.Click
        If (AxVRDEditOCX1.IsUndoAvailable()) Then
            AxVRDEditOCX1.Undo()
        End If
        updateCtl()
    End Sub

    Private Sub rolExportList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rolExportList.Click
        If (AxVRDEditOCX1.CutListGetCount() > 0) Then
            ' Unsaved segment changes are saved first so the exported list matches the stored
            ' metadata; No cancels the export.
            If (bDirty = 1) Then
                If (MessageBox.Show("Change to segments have been made. Save changes and continue?", "Warnning", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No) Then
                    Return
                Else
                    saveFileMetadata()
                End If
            End If
            Dim strPath As String = AxVRDEditOCX1.FileGetOpenFilePath()
            ' Suggests the video's folder and base name without extension; the dialog supplies the
            ' text file's extension.
            Dim strTxtPath As String = Path.GetDirectoryName(strPath) + "\" + Path.GetFileNameWithoutExtension(strPath)
            SaveFileDialogTxtFile.FileName = strTxtPath
            Dim resultDialogTxt As Windows.Forms.DialogResult
            resultDialogTxt = SaveFileDialogTxtFile.ShowDialog()
            If (resultDialogTxt = Windows.Forms.DialogResult.OK) Then
                strTxtPath = SaveFileDialogTxtFile.FileName
                ' Exports the control's metadata string, which holds the current cuts.
                If writeFile(strTxtPath, AxVRDEditOCX1.RWGetMetadataString()) = False Then
                    MsgBox("Export List Error!")
                End If
            End If
        Else
            MsgBox("No segments found!")
        End If
    End Sub

#End Region

    ''' <summary>
    ''' FileMode.Create replaces any existing file. The text is written followed by a line break.
    ''' Returns False on any exception instead of raising it.
    ''' </summary>
    Private Function writeFile(ByVal filename As String, ByVal fileText As String) As Boolean
        Try
            Dim fileExists As Boolean
            Dim strFile As String = filename
            fileExists = System.IO.File.Exists(strFile)

            Using writer As New StreamWriter(File.Open(strFile, FileMode.Create))
                writer.WriteLine(fileText)
                writer.Close()
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub setupCtrl()
        ' A value of 1 shows the full path in the title; any other value shows just the file name.
        If (showfullPathInTitle = 1) Then
            Me.Text = "JALTELIN SEGMENTR PRO - " + AxVRDEditOCX1.FileGetOpenFilePath()
        Else
            Me.Text = "JALTELIN SEGMENTR PRO - " + System.IO.Path.GetFileName(AxVRDEditOCX1.FileGetOpenFilePath())
        End If
        updateCtl()
    End Sub

    Private Sub ToolStripMenuItemClearMetadata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemClearMetadata.Click
        If AxVRDEditOCX1.NavigationIsVideoLoaded Then
            If MsgBox("Do you really want to remove ALL the segments from the video file?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                ' The upper bound is evaluated once before the loop, and index 0 is removed each
                ' time, so the loop empties the whole list.
                For cutIndex = 0 To AxVRDEditOCX1.CutListGetCount() - 1
                    AxVRDEditOCX1.CutListRemoveCut(0)
                Next
                Dim clearResult As Integer = AxVRDEditOCX1.RWClearMetatadata()
                Dim strPath As String = AxVRDEditOCX1.FileGetOpenFilePath()
                AxVRDEditOCX1.RWWriteMetadata()
                AxVRDEditOCX1.RWClearMetatadata()
                ' Clears the selection before reopening, because the old segment index no longer
                ' exists.
                selectedSegIndex = -1
                openFileAgain(strPath)
            End If
        End If
    End Sub

#Region "Fast forward"
    Private Sub timerFast_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerFast.Tick
        ' A speed of 0 stops fast play; the tick then only disables the timer.
        If (fastSpeed = 0) Then
            timerFast.Enabled = False
            Return
        End If
        Dim curentDSPos As Long
        Dim frameRate As Long
        curentDSPos = AxVRDEditOCX1.NavigationGetPosition()
        ' The position length of one frame. Multiplied by fastSpeed, it gives the step per tick,
        ' so a speed of 3 moves three frames each tick and a negative speed rewinds.
        frameRate = AxVRDEditOCX1.HelperGetDSFromFrameNumber(1)
        Dim toDSPos As Long = curentDSPos + frameRate * fastSpeed
        ' Rewinding past the start clamps to 0 and stops fast play.
        If toDSPos < 0 Then
            toDSPos = 0
            timerFast.Enabled = False
            fastSpeed = 0

        End If
        AxVRDEditOCX1.NavigationSetPosition(toDSPos)


    End Sub
#End Region

#Region "Hot Key HOOK"

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim isProcess As Boolean = False
        Dim altKey, controlKey, shiftKey As Boolean
        ' Reads the modifiers from the keyboard state and removes their bits from keyData below,
        ' so MayProcessHotKeyDown gets the bare key plus separate flags.
        altKey = (Control.ModifierKeys And Keys.Alt) > 0
        controlKey = (Control.ModifierKeys And Keys.Control) > 0
        shiftKey = (Control.ModifierKeys And Keys.Shift) > 0

        Dim nAlt As Integer = IIf(altKey, Keys.Alt, 0)
        Dim nCtrl As Integer = IIf(controlKey, Keys.Control, 0)
        Dim nShift As Integer = IIf(shiftKey, Keys.Shift, 0)
        keyData = keyData - nAlt - nCtrl - nShift

        ' Debounce: the same key repeated within 50 ms is not passed on again, while a different
        ' key is always passed on.
        If ((lastKeyData <> keyData) Or (Date.Now - lastTime > System.TimeSpan.FromMilliseconds(50))) Then
            MayProcessHotKeyDown(-1, keyData, controlKey, altKey, shiftKey)
        End If
        lastKeyData = keyData
        lastTime = Date.Now
        ' isProcess is never set, so this always returns False and the key still reaches the
        ' focused control's normal handling.
        Return isProcess
    End Function


    Private Sub tmCurrent_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tmCurrent.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Only an 11-character "HH:MM:SS?FF" text gives a non-zero position; the fixed 100000
            ' is added before seeking.
            Dim setCurrent As ULong = timeFrameToPosition(Me.tmCurrent.Text)
            Dim currentPos As ULong = Me.AxVRDEditOCX1.NavigationSetPosition(setCurrent + 100000)
            Me.AxVRDEditOCX1.Focus()
        ElseIf (e.KeyCode = Keys.Back) Then
        ElseIf (e.KeyCode = Keys.Escape) Then
            Me.AxVRDEditOCX1.Focus()
        Else
            ' Lets through only top-row digits (48–57) and keypad digits (96–105); Back, Enter and
            ' Escape are handled above. Every other key, including arrows, is suppressed.
            If (e.KeyValue < 48 Or (e.KeyValue > 57 And e.KeyValue < 96) Or e.KeyValue > 105) Then
                e.SuppressKeyPress = True
            End If
        End If
    End Sub

    Private Sub tmTotal_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmTotal.GotFocus
        ' The total-time box is display-only; focus is handed straight back to the player.
        Me.AxVRDEditOCX1.Focus()
    End Sub

    Private Sub tmDuration_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tmDuration.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim toDs As ULong = timeFrameToPosition(Me.tmDuration.Text)
            ' The entered duration is measured from the current start position, so the end becomes
            ' start + duration + 100000.
            Dim setDuration As ULong = Me.AxVRDEditOCX1.NavigationGetStartPos() + toDs + 100000
            Me.AxVRDEditOCX1.NavigationSetEndPos(setDuration)
            ' If the new end falls before the selected segment's start, the selection no longer
            ' fits and is cleared.
            If ((selectedSegIndex <> -1) AndAlso (setDuration < Me.AxVRDEditOCX1.CutListGetCutStart(selectedSegIndex))) Then
                selectedSegIndex = -1
                updateSegList()
            End If
            Me.AxVRDEditOCX1.Focus()
        ElseIf (e.KeyCode = Keys.Back) Then
        ElseIf (e.KeyCode = Keys.Escape) Then
            Me.AxVRDEditOCX1.Focus()
        Else
            If (e.KeyValue < 48 Or (e.KeyValue > 57 And e.KeyValue < 96) Or e.KeyValue > 105) Then
                e.SuppressKeyPress = True
            End If
        End If
    End Sub

    Private Sub tmIn_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tmIn.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim setIn As ULong = timeFrameToPosition(Me.tmIn.Text)
            Dim currentPos As ULong = Me.AxVRDEditOCX1.NavigationSetStartPos(setIn + 100000)
            Me.AxVRDEditOCX1.Focus()
            If selectedSegIndex <> -1 Then
                ' Uses the position the control returns. If the new start is past the selected
                ' segment's end, the selection is cleared and the list is refreshed.
                If currentPos > Me.AxVRDEditOCX1.CutListGetCutEnd(selectedSegIndex) Then
                    selectedSegIndex = -1
                    updateSegList()
                End If
            End If
        ElseIf (e.KeyCode = Keys.Back) Then
        ElseIf (e.KeyCode = Keys.Escape) Then
            Me.AxVRDEditOCX1.Focus()
        Else
            If (e.KeyValue < 48 Or (e.KeyValue > 57 And e.KeyValue < 96) Or e.KeyValue > 105) Then
                e.SuppressKeyPress = True
            End If
        End If
    End Sub

#End Region
End Class
