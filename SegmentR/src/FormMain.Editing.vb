' Drives a video cut-list editor through the AxVRDEditOCX1 control: it opens and reopens files,
' moves the in and out marks, adds and removes cuts, and keeps a column of segment buttons plus
' the timecode readouts in step with the control's cut list. The control holds the cut list and
' play state. This form adds shared fields: selectedSegIndex, where -1 means no segment is
' selected, bDirty for unsaved edits, and fastSpeed for shuttle speed. Most edit paths end in
' UpdateCtl, which rebuilds the segment list. TimerMeterUpdate_Tick runs on a timer to refresh
' readouts and button states from the control's positions.
Option Explicit On

Imports System.IO

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads fileName into the control and resets the editing state around it. If the file already
    ''' has cuts, the marks are placed on the first one. The closed-caption and overlap options are
    ''' then applied, and the first audio stream is metered. The selection and the dirty flag are
    ''' cleared last, so the gotoSegNum(0) call leaves no segment selected. setupCtrl and the focus
    ''' call sit outside the Try, so they run even when opening fails and the error has been shown.
    ''' </summary>
    Private Sub openFileAgain(Optional ByVal fileName As String = "")
        Try
            Dim lRet As Integer

            'Update the AxVRDEditOCX1

            Dim NumTracks As Integer

            lRet = AxVRDEditOCX1.RWFileOpen(fileName)


            Dim ncuts As Integer

            ncuts = AxVRDEditOCX1.CutListGetCount

            If ncuts > 0 Then
                gotoSegNum(0)
            End If

            ' The control only offers a toggle, so it is toggled just when captions are off. This
            ' keeps them on, instead of flipping a state that is already on.
            If alwaysShowCC = 1 Then
                If AxVRDEditOCX1.UIIsClosedCaptionsActive Then
                Else
                    AxVRDEditOCX1.UIToggleClosedCaptions()
                End If
                DisplayClosedCaptionsToolStripMenuItem.CheckState = CheckState.Checked
            Else
                DisplayClosedCaptionsToolStripMenuItem.CheckState = CheckState.Unchecked
            End If


            ' The overlapSeg setting string is passed to the control unchanged.
            If overlapSeg = "true" Then
                AxVRDEditOCX1.SetOption("AllowOverlappingCuts", overlapSeg)
            Else
                AxVRDEditOCX1.SetOption("AllowOverlappingCuts", overlapSeg)
            End If


            NumTracks = AxVRDEditOCX1.AudioGetStreamCount

            ' Audio selection and metering are skipped for files with no audio streams.
            If NumTracks > 0 Then
                AxVRDEditOCX1.AudioSelectStream(0)
                AxVRDEditOCX1.AudioEnableMetering(1)
            End If

            Call cleanupPara()
            bDirty = 0
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        Call setupCtrl()
        AxVRDEditOCX1.Focus()

    End Sub


    Private Sub rolSaveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rolSaveFile.Click

        Call saveFileMetadata()

    End Sub

    Private Sub cleanupPara()
        selectedSegIndex = -1
    End Sub

    ''' <summary>
    ''' Writes the metadata only when a video is loaded. A return of 1 counts as success, and any
    ''' other value is shown as an error number. On success the same path is reopened through
    ''' openFileAgain, which reloads the cut list from the file and clears bDirty and the selection.
    ''' </summary>
    Private Sub saveFileMetadata()
        If AxVRDEditOCX1.NavigationIsVideoLoaded Then
            Dim iRet As Integer
            iRet = AxVRDEditOCX1.RWWriteMetadata
            If iRet <> 1 Then
                MessageBox.Show("Error number " & iRet.ToString())
            Else
                Dim videopath As String
                videopath = AxVRDEditOCX1.FileGetOpenFilePath
                Call openFileAgain(videopath)
            End If
        End If
    End Sub

    Private Sub rolPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rolPlay.Click
        Call playOrPause()
    End Sub

    ''' <summary>
    ''' An active shuttle (fastSpeed nonzero) is cancelled first: the timer stops, the video pauses,
    ''' and the play button shows paused. In that case the same press does not also start normal
    ''' playback.
    ''' </summary>
    Private Sub playOrPause()
        If fastSpeed <> 0 Then
            fastSpeed = 0
            timerFast.Enabled = False
            AxVRDEditOCX1.NavigationPauseVideo()
            rolPlay.Value = 0
            Exit Sub
        End If

        If AxVRDEditOCX1.NavigationIsVideoPlaying Then
            AxVRDEditOCX1.NavigationPauseVideo()
            rolPlay.Value = 0
        Else
            AxVRDEditOCX1.NavigationPlayVideo()
            rolPlay.Value = 1
        End If
    End Sub

    Private Sub playVideo()
        AxVRDEditOCX1.NavigationPlayVideo()
        rolPlay.Value = 1
    End Sub

    Private Sub rolCueIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rolCueIn.Click
        markIn()
    End Sub

    ''' <summary>
    ''' Sets the in mark, but first refuses when the current position lies strictly inside any cut
    ''' other than the selected one. In that case it shows FormWarnOverSeg and changes nothing. A
    ''' position exactly on a cut's start or end does not count as inside. Re-marking within the
    ''' selected segment is allowed.
    ''' </summary>
    Private Sub markIn()
        Dim position As ULong
        Dim tartPos As ULong
        position = 0
        tartPos = Convert.ToUInt64(0)
        tartPos = Not tartPos
        position = AxVRDEditOCX1.NavigationGetPosition

        If AxVRDEditOCX1.CutListGetCount > 0 Then
            For i = 0 To AxVRDEditOCX1.CutListGetCount - 1

                If (position < AxVRDEditOCX1.CutListGetCutEnd(i)) And (position > AxVRDEditOCX1.CutListGetCutStart(i)) And (i <> selectedSegIndex) Then
                    FormWarnOverSeg.ShowDialog()
                    Exit Sub
                End If
            Next
        End If

        ' The mark is set to the all-bits-set value built above. The position read earlier is used
        ' only for the overlap test and the deselect check.
        AxVRDEditOCX1.NavigationSetStartPos(tartPos)

        ' When a new in point falls past the selected cut's end, the selection is dropped, so the
        ' next add makes a new cut.
        If selectedSegIndex <> -1 Then
            If position > (AxVRDEditOCX1.CutListGetCutEnd(selectedSegIndex)) Then
                selectedSegIndex = -1
                UpdateSegList()
            End If
        End If

    End Sub


    Private Sub warningOverlappingSeg()

    End Sub

    Private Sub rolCueOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rolCueOut.Click
        markOut()
    End Sub

    ''' <summary>
    ''' Mirrors markIn for the out mark, with the same strict-inside overlap test and the same
    ''' all-bits-set value. Here the selection is dropped when the position falls before the
    ''' selected cut's start.
    ''' </summary>
    Private Sub markOut()
        Dim position As ULong
        Dim tartPos As ULong
        position = 0
        tartPos = Convert.ToUInt64(0)
        tartPos = Not tartPos
        position = AxVRDEditOCX1.NavigationGetPosition

        If AxVRDEditOCX1.CutListGetCount > 0 Then
            For i = 0 To AxVRDEditOCX1.CutListGetCount - 1

                If (position < AxVRDEditOCX1.CutListGetCutEnd(i)) And (position > AxVRDEditOCX1.CutListGetCutStart(i)) And (i <> selectedSegIndex) Then

                    FormWarnOverSeg.ShowDialog()
                    Exit Sub
                End If
            Next
        End If

        AxVRDEditOCX1.NavigationSetEndPos(tartPos)

        If selectedSegIndex <> -1 Then
            If position < (AxVRDEditOCX1.CutListGetCutStart(selectedSegIndex)) Then
                selectedSegIndex = -1
                UpdateSegList()
            End If
        End If

    End Sub

    Private Sub rolSegBegin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rolSegBegin.Click
        gotoSegBegin()
    End Sub

    Private Sub gotoSegBegin()
        Dim position As ULong
        position = 0
        position = AxVRDEditOCX1.NavigationGetStartPos
        AxVRDEditOCX1.NavigationSetPosition(position)
    End Sub

    Private Sub rolSegEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rolSegEnd.Click
        gotoSegEnd()
    End Sub

    Private Sub gotoSegEnd()
        Dim position As ULong
        position = 0
        position = AxVRDEditOCX1.NavigationGetEndPos
        AxVRDEditOCX1.NavigationSetPosition(position)
    End Sub

    Private Sub rolBack1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rolBack1.Click
        Call naviBackorFor(-1)
    End Sub

    ''' <summary>
    ''' The sign of time picks the direction, and its magnitude is passed on. For example, -30
    ''' becomes NavigationJumpBackward(30). A zero goes to the backward branch as a zero jump. The
    ''' buttons and hotkeys use 1, 30 and 120 each way.
    ''' </summary>
    Private Sub naviBackorFor(ByVal time As Long)

        If time > 0 Then
            AxVRDEditOCX1.NavigationJumpForward(time)
        Else
            AxVRDEditOCX1.NavigationJumpBackward(-time)
        End If


    End Sub


    Private Sub rolBack2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rolBack2.Click
        Call naviBackorFor(-30)
    End Sub

    Private Sub rolBack3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rolBack3.Click
        Call naviBackorFor(-120)
    End Sub

    Private Sub rolForward1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rolForward1.Click
        Call naviBackorFor(1)
    End Sub

    Private Sub rolForward2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rolForward2.Click
        Call naviBackorFor(30)
    End Sub

    Private Sub rolForward3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rolForward3.Click
        Call naviBackorFor(120)
    End Sub

    Private Sub rolBack0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rolBack0.Click
        AxVRDEditOCX1.NavigationStepBackward(1, False)
    End Sub

    Private Sub rolForward0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rolForward0.Click
        AxVRDEditOCX1.NavigationStepForward(1, False)
    End Sub

    Private Sub rolNewSeg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rolSaveSeg.Click
        Call addSeg()

    End Sub

    ''' <summary>
    ''' Adds a cut spanning the control's current in and out marks. bDirty is set only when
    ''' CutListAddCut reports success. UpdateCtl runs either way, so the list reflects whatever the
    ''' control now holds.
    ''' </summary>
    Private Sub addSeg()
        Dim segStart As ULong
        Dim segEnd As ULong
        segStart = 0
        segEnd = 0
        Dim NumCuts As Integer
        NumCuts = 0

        segStart = AxVRDEditOCX1.NavigationGetStartPos
        segEnd = AxVRDEditOCX1.NavigationGetEndPos

        NumCuts = AxVRDEditOCX1.CutListGetCount()

        If AxVRDEditOCX1.CutListAddCut(segStart, segEnd, 0, 0, True) Then
            NumCuts = AxVRDEditOCX1.CutListGetCount
            bDirty = 1
        End If

        Call UpdateCtl()
    End Sub

    Private Sub rolDeleteSeg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rolDeleteSeg.Click
        removeCurrentCut()
    End Sub

    ''' <summary>
    ''' Does nothing to the cut list unless a segment is selected. After removal the selection is
    ''' reset, because the removed index may now point at a different cut.
    ''' </summary>
    Private Sub removeCurrentCut()
        If selectedSegIndex >= 0 Then
            AxVRDEditOCX1.CutListRemoveCut(selectedSegIndex)
            selectedSegIndex = -1
            bDirty = 1
        End If


        Call UpdateCtl()
    End Sub

    ''' <summary>
    ''' Refreshes everything drawn from the control's state: the segment list, the play button, the
    ''' black cover panel and the clear-metadata item shown only while a video is loaded, the save
    ''' button and the thumbnails check. Calls to UpdateCtl reach this method because Visual Basic
    ''' names are not case sensitive.
    ''' </summary>
    Private Sub updateCtl()
        updateSegList()

        If AxVRDEditOCX1.NavigationIsVideoPlaying Then

            rolPlay.Value = 1
        Else
            rolPlay.Value = 0
        End If

        If AxVRDEditOCX1.NavigationIsVideoLoaded Then
            PanelBlack.Visible = False
            ToolStripMenuItemClearMetadata.Enabled = True
        Else
            ToolStripMenuItemClearMetadata.Enabled = False
            PanelBlack.Visible = True
        End If

        ' This follows the same dirty-to-disabled mapping as the end of TimerMeterUpdate_Tick.
        rolSaveFile.Disabled = bDirty
        ShowThumbnailsToolStripMenuItem.Checked = AxVRDEditOCX1.UIIsThumbNailsActive()
        AxVRDEditOCX1.Focus()
    End Sub

    ''' <summary>
    ''' Lays out one rolSeg button per cut, in index order, with in, out and duration timecodes, and
    ''' marks the selected one. The durations are summed into meterSegDur. Buttons in slots from the
    ''' cut count up to 29 are hidden, so slots that already exist are reused after cuts are
    ''' removed.
    ''' </summary>
    Private Sub updateSegList()
        Dim cutCount As Integer
        cutCount = AxVRDEditOCX1.CutListGetCount

        Dim totalTime As Long
        totalTime = 0

        For i = 0 To cutCount - 1
            ' The button must be created and positioned before its properties are set. Each one is
            ' laid out below the previous one, which this ascending loop has already placed.
            addSeg(i)
            rolSeg(i).Visible = True
            Dim cutEnd As ULong
            Dim cutStart As ULong
            cutStart = AxVRDEditOCX1.CutListGetCutStart(i)
            cutEnd = AxVRDEditOCX1.CutListGetCutEnd(i)

            rolSeg(i).RwFontTitleLarge = New Font("Droid Sans Mono", 9, FontStyle.Regular)
            rolSeg(i).RwTextAlignment = StringAlignment.Far
            rolSeg(i).Title = ("Seg " & (i + 1).ToString("00") & "                    " & vbCrLf & "IN       " & positionToTime(cutStart) & "          " & vbCrLf & "OUT   " & positionToTime(cutEnd) & "          " & vbCrLf & "DUR   " & positionToTime(cutEnd - cutStart) & "          ")

            If selectedSegIndex = i Then
                rolSeg(i).Value = 1
            Else
                rolSeg(i).Value = 0
            End If

            ' The duration is computed as end minus start for each cut. Overlapping cuts are
            ' counted in full, so this total can exceed the real covered time.
            totalTime = totalTime + (cutEnd - cutStart)

        Next i

        For i = cutCount To 29
            If rolSeg(i) Is Nothing Then
            Else
                rolSeg(i).Visible = False
            End If
        Next

        meterSegDur.Text = positionToTime(totalTime)

        If selectedSegIndex <> -1 Then
            ' Keeps the selected button visible after the panel has been rebuilt.
            panelSegs.ScrollControlIntoView(rolSeg(selectedSegIndex))
        End If


    End Sub

    Private Sub positionChanged(ByVal sender As Object, ByVal e As AxVRDEditOCXLib._DVRDEditOCXEvents_VideoPositionChangedEvent)
    End Sub

    ''' <summary>
    ''' Returns the index of the cut that contains position, or -1. The early return assumes the
    ''' cuts are in ascending start order: once a cut starts beyond the position, later cuts are not
    ''' checked. A position up to one frame before a start still counts. For example, with a frame
    ''' length of 400000 and a start of 1000000, position 599999 gives 1000000, which is not past
    ''' the start, so the result is -1. Position 600000 gives 1000001, so the end test decides.
    ''' </summary>
    Private Function getSegNumOfCurrentPosition(ByVal position As ULong) As Integer
        For i = 0 To AxVRDEditOCX1.CutListGetCount - 1
            Dim SegStart As ULong = AxVRDEditOCX1.CutListGetCutStart(i)
            If (position + AxVRDEditOCX1.NavigationGetFrameLength()) + 1 <= SegStart Then
                Return -1
            Else
                Dim SegEnd As ULong = AxVRDEditOCX1.CutListGetCutEnd(i)
                If (position <= SegEnd) Then
                    Return i
                End If
            End If
        Next i


        Return -1
    End Function


    ''' <summary>
    ''' The sender's Tag carries the slot index that addSeg(index) stored. A left click selects the
    ''' segment and moves the marks to it. A right click clears the selection only when it is on the
    ''' button already selected.
    ''' </summary>
    Private Sub rolSeg_Click(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim clickedSeg As Jaltelin.RolloverControl
        clickedSeg = sender
        Dim index As Integer
        index = clickedSeg.Tag

        If e.Button = Windows.Forms.MouseButtons.Left Then
            selectedSegIndex = index
            gotoSegNum(index)
        Else
            If e.Button = Windows.Forms.MouseButtons.Right Then
                If selectedSegIndex = index Then
                    selectedSegIndex = -1
                    UpdateCtl()
                End If
            End If

        End If

        AxVRDEditOCX1.Focus()
    End Sub


    ''' <summary>
    ''' Copies cut index's start and end into the control's in and out marks, seeks to the in point,
    ''' and redraws. Callers must pass an existing index. openFileAgain checks the cut count first,
    ''' and the hotkeys stay inside the count before calling.
    ''' </summary>
    Private Sub gotoSegNum(ByVal index As Integer)


        Dim NewIn As Long
        Dim NewOut As Long

        NewIn = CLng(AxVRDEditOCX1.CutListGetCutStart(index))
        NewOut = CLng(AxVRDEditOCX1.CutListGetCutEnd(index))


        AxVRDEditOCX1.NavigationSetEndPos(NewOut)
        AxVRDEditOCX1.NavigationSetStartPos(NewIn)
        AxVRDEditOCX1.NavigationSetPosition(NewIn)

        UpdateCtl()
    End Sub


    ''' <summary>
    ''' Only stores the latest progress percentage. Whatever reads percentProgress does so
    ''' separately.
    ''' </summary>
    Public Sub OutputStatusUpdate(ByVal sender As Object, ByVal e As AxVRDEditOCXLib._DVRDEditOCXEvents_OutputStatusUpdateEvent) Handles AxVRDEditOCX1.OutputStatusUpdate
        percentProgress = e.iPercent
    End Sub


    ''' <summary>
    ''' Creates the button for slot index on first use. The click handler is attached only at
    ''' creation, so it is never attached twice. The button is then placed in a column with a
    ''' 68-pixel pitch. With a height of 65, this leaves 3 pixels between buttons. Slot 0's top is
    ''' offset by the panel's scroll value, so the column lines up with the panel's scroll position.
    ''' The button is left hidden; updateSegList shows it.
    ''' </summary>
    Private Sub addSeg(ByVal index As Integer)

        If rolSeg(index) Is Nothing Then
            rolSeg(index) = New Jaltelin.RolloverControl
            AddHandler rolSeg(index).MouseClick, AddressOf rolSeg_Click
            panelSegs.Controls.Add(rolSeg(index))
            rolSeg(index).RwPath = appFolder & "Resource\SegmentControls\SegmentInfo"
            rolSeg(index).Tag = index
            rolSeg(index).TabStop = False
        End If


        If index = 0 Then
            rolSeg(index).Top = 0 - panelSegs.VerticalScroll.Value
            rolSeg(index).Left = 5
        Else
            rolSeg(index).Top = rolSeg(index - 1).Top + 68

            rolSeg(index).Left = 5
        End If

        rolSeg(index).Size = New Size(177, 65)
        rolSeg(index).BringToFront()
        rolSeg(index).Visible = False

    End Sub

    ''' <summary>
    ''' Formats a control position as hh:mm:ss;ff, treating 10000000 position units as one second.
    ''' For example, position 37250000 with a frame length of 400000 gives 3 seconds, and a
    ''' remainder of 7250000 \ 400000 = 18 frames, so the result is "00:00:03;18". Hours are not
    ''' wrapped.
    ''' </summary>
    Function positionToTime(ByVal position As ULong) As String

        Dim frameLength As ULong
        Dim ut As String
        ut = "--:--:--;--"
        'Empty file do not display time
        If AxVRDEditOCX1.NavigationGetVideoLength = 0 Then
            Return ut
        End If

        Dim frames, seconds, minutes, hours As ULong


        frameLength = AxVRDEditOCX1.NavigationGetFrameLength()

        'Caculate the number of frames, seconds, minutes and hours
        seconds = position \ 10000000
        frames = (position Mod 10000000) \ frameLength
        hours = seconds \ 3600

        minutes = (seconds Mod 3600) \ 60
        seconds = seconds Mod 60
        'Build the time string object
        ut = hours.ToString("00") & ":" & minutes.ToString("00") & ":" & seconds.ToString("00") & ";" & frames.ToString("00")
        Return ut
    End Function


    Private Sub rolSaveSeg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Moving the slider always cancels mute. The level is remembered in currentVum even with no
    ''' video loaded, so unmuting can restore it later.
    ''' </summary>
    Private Sub SliderVum_Change(ByVal Sender As Object, ByVal e As System.EventArgs) Handles SliderVum.Change
        Dim vum As UInt16
        vum = SliderVum.RwScrollValue
        mute = 0
        rolMute.Value = 0
        If AxVRDEditOCX1.NavigationIsVideoLoaded Then
            AxVRDEditOCX1.UISetVolume(vum)
        End If

        currentVum = vum
    End Sub

    ''' <summary>
    ''' Muting sets the volume to 0 and leaves currentVum untouched, so unmuting restores the last
    ''' slider level.
    ''' </summary>
    Private Sub rolMute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rolMute.Click
        If mute = 0 Then
            mute = 1
            rolMute.Value = 1
            AxVRDEditOCX1.UISetVolume(0)
        Else
            mute = 0
            rolMute.Value = 0
            AxVRDEditOCX1.UISetVolume(currentVum)
        End If
    End Sub

    ''' <summary>
    ''' While the text panel has focus and a video is loaded, the tick does nothing and the readouts
    ''' keep their last values. With no video loaded, every readout shows dashes and the add-segment
    ''' button is reset.
    ''' </summary>
    Private Sub TimerMeterUpdate_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerMeterUpdate.Tick

        If PanelTextFocus And AxVRDEditOCX1.NavigationIsVideoLoaded Then Exit Sub
        If PanelTextFocus Or (Not AxVRDEditOCX1.NavigationIsVideoLoaded) Then
            tmCurrent.Text = TC_DASHES
            tmDuration.Text = TC_DASHES
            tmIn.Text = TC_DASHES
            tmOut.Text = TC_DASHES
            tmTotal.Text = TC_DASHES
            If Not AxVRDEditOCX1.NavigationIsVideoLoaded Then
                rolSaveSeg.RwPath = appFolder & "Resource\SegmentControls\AddSegment"
                rolSaveSeg.Disabled = 0
            End If
            Exit Sub
        End If

        Dim startPos As Long
        Dim endPos As Long
        Dim position As ULong
        startPos = AxVRDEditOCX1.NavigationGetStartPos
        endPos = AxVRDEditOCX1.NavigationGetEndPos
        position = AxVRDEditOCX1.NavigationGetPosition
        tmCurrent.Text = positionToTime(position)
        ' startPos and endPos are converted to Long, so a reversed pair gives a negative duration
        ' here instead of wrapping as an unsigned value would.
        tmDuration.Text = positionToTime(endPos - startPos)
        tmIn.Text = positionToTime(startPos)
        tmOut.Text = positionToTime(endPos)
        tmTotal.Text = positionToTime(AxVRDEditOCX1.NavigationGetVideoLength)

        ' The button image is switched only when the selection has changed since the last tick,
        ' and not on every tick. With no selection, or when overlaps are allowed, it shows the add
        ' image; otherwise it shows the update image.
        If oldSelectedSegIndex <> selectedSegIndex Then
            If selectedSegIndex = -1 Or (overlapSeg.ToLower = "true") Then
                rolSaveSeg.RwPath = appFolder & "Resource\SegmentControls\AddSegment"
            Else
                rolSaveSeg.RwPath = appFolder & "Resource\SegmentControls\UpdateSegment"
            End If
            rolSaveSeg.Validate()

        End If

        oldSelectedSegIndex = selectedSegIndex

        Dim CutsCount As Integer

        CutsCount = AxVRDEditOCX1.CutListGetCount()

        If CutsCount > 0 Then

            If selectedSegIndex <> -1 Then
                ' With a selection, the save-segment button gets Disabled = 0 only when both marks
                ' lie within 200000 units (0.02 seconds at 10000000 per second) of the selected
                ' cut's start and end.
                If (Math.Abs(startPos - AxVRDEditOCX1.CutListGetCutStart(selectedSegIndex)) < 200000 And Math.Abs(endPos - AxVRDEditOCX1.CutListGetCutEnd(selectedSegIndex)) < 200000) Then
                    rolSaveSeg.Disabled = 0
                Else

                    rolSaveSeg.Disabled = 1
                End If

                ' Playback pauses once the position comes within 1000000 units (0.1 seconds) of
                ' the out mark. Mixing ULong and Long makes Visual Basic do this subtraction in
                ' Decimal, so a position before the mark gives a negative value instead of
                ' wrapping.
                If (Math.Abs(position - endPos) < 1000000) Then
                    If AxVRDEditOCX1.NavigationIsVideoPlaying Then
                        AxVRDEditOCX1.NavigationPauseVideo()
                        rolPlay.Value = 0
                    End If
                End If

            Else


                ' With no selection, the button gets Disabled = 0 if the marks are within 1000000
                ' units of any existing cut's start and end.
                rolSaveSeg.Disabled = 1
                For i = 0 To CutsCount - 1
                    If (Math.Abs(startPos - AxVRDEditOCX1.CutListGetCutStart(i)) < 1000000 And Math.Abs(endPos - AxVRDEditOCX1.CutListGetCutEnd(i)) < 1000000) Then
                        rolSaveSeg.Disabled = 0
                    End If


                Next
            End If
        Else
            ' With no cuts at all, the marks must span the whole video exactly for the button to
            ' get Disabled = 0.
            If (startPos = 0 And endPos = AxVRDEditOCX1.NavigationGetVideoLength) Then
                rolSaveSeg.Disabled = 0
            Else
                rolSaveSeg.Disabled = 1
            End If
        End If

        If bDirty Then
            rolSaveFile.Disabled = 1
        Else
            rolSaveFile.Disabled = 0
        End If

    End Sub


    ''' <summary>
    ''' Only prompts when there are unsaved edits. Yes writes the metadata and closes the file.
    ''' Cancel stops the close and also skips saving app data. No leaves the cut list unwritten and
    ''' goes on to save app data. Without edits, the file is paused and closed directly.
    ''' </summary>
    Private Sub FormMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If bDirty Then
            Dim kq As Windows.Forms.DialogResult
            kq = MessageBox.Show("Your video has been modified, do you want to save the changes?", "Warning!", MessageBoxButtons.YesNoCancel)
            If kq = Windows.Forms.DialogResult.Yes Then
                AxVRDEditOCX1.NavigationPauseVideo()
                AxVRDEditOCX1.RWWriteMetadata()
                AxVRDEditOCX1.FileClose()
            ElseIf kq = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            End If
        Else
            AxVRDEditOCX1.NavigationPauseVideo()
            AxVRDEditOCX1.FileClose()
        End If

        saveAppData("AppData")
    End Sub

    ''' <summary>
    ''' Tests modifiers from the most to the fewest: Ctrl+Alt+Shift, Ctrl+Shift, Shift, Ctrl, then
    ''' none. Ctrl+Alt without Shift therefore falls to the Ctrl branch, and Alt alone falls to the
    ''' bare-key branch. Nothing is handled while the text panel has focus.
    ''' </summary>
    Public Sub MayProcessHotKeyDown(ByVal CtlNumber As Integer, ByRef KeyCode As Keys, ByVal ctrl As Boolean, ByVal alt As Boolean, ByVal shift As Boolean)
        If modControls.PanelTextFocus Then
            Exit Sub
        End If
        If (ctrl And alt) And shift Then
            Select Case KeyCode
                Case System.Windows.Forms.Keys.Left
                    naviBackorFor(-120)
                Case System.Windows.Forms.Keys.Right
                    naviBackorFor(120)
                Case System.Windows.Forms.Keys.Up
            End Select
        ElseIf ctrl And shift Then
            Select Case KeyCode
                Case System.Windows.Forms.Keys.Left
                    naviBackorFor(-30)
                Case System.Windows.Forms.Keys.Right
                    naviBackorFor(30)
                Case System.Windows.Forms.Keys.Up
            End Select
        ElseIf shift Then
            Select Case KeyCode
                Case System.Windows.Forms.Keys.OemPeriod
                    Dim num As Integer
                    num = AxVRDEditOCX1.CutListGetCount
                    ' Shift+period moves to the next segment. From no selection (-1) it goes to
                    ' segment 0, and it stops at the last one.
                    If Not num = 0 Then
                        If Not selectedSegIndex = num - 1 Then
                            selectedSegIndex = selectedSegIndex + 1
                            gotoSegNum(selectedSegIndex)
                        End If
                    End If
                Case System.Windows.Forms.Keys.Oemcomma
                    Dim num As Integer
                    num = AxVRDEditOCX1.CutListGetCount
                    ' Shift+comma needs a selection above 0, so it cannot start from no selection
                    ' or go below the first segment.
                    If Not num = 0 Then
                        If selectedSegIndex > 0 Then
                            selectedSegIndex = selectedSegIndex - 1
                            gotoSegNum(selectedSegIndex)
                        End If
                    End If
                Case System.Windows.Forms.Keys.OemMinus
            End Select
        Else
            If ctrl Then
                Select Case KeyCode
                    Case System.Windows.Forms.Keys.Left
                        naviBackorFor(-1)
                    Case System.Windows.Forms.Keys.Right
                        naviBackorFor(1)
                    Case System.Windows.Forms.Keys.I
                        gotoSegBegin()
                    Case System.Windows.Forms.Keys.O
                        gotoSegEnd()
                    Case System.Windows.Forms.Keys.U
                        If AxVRDEditOCX1.IsUndoAvailable() Then
                            AxVRDEditOCX1.Undo()
                        End If
                        UpdateCtl()
                    Case System.Windows.Forms.Keys.R
                        If AxVRDEditOCX1.IsRedoAvailable() Then
                            AxVRDEditOCX1.Redo()
                        End If
                        UpdateCtl()
                    Case System.Windows.Forms.Keys.T
                        GotoTimeCode()

                    Case Else
                        'do nothing

                End Select
            Else
                Select Case KeyCode
                    Case System.Windows.Forms.Keys.Q
                        gotoSegBegin()
                    Case System.Windows.Forms.Keys.I
                        markIn()
                    Case System.Windows.Forms.Keys.O
                        markOut()
                    Case System.Windows.Forms.Keys.W
                        gotoSegEnd()
                    Case System.Windows.Forms.Keys.J
                        fastBackward()
                    Case System.Windows.Forms.Keys.K
                        playOrPause()
                    Case System.Windows.Forms.Keys.Space
                        playOrPause()
                    Case System.Windows.Forms.Keys.L
                        fastForward()
                    Case System.Windows.Forms.Keys.Left
                        AxVRDEditOCX1.NavigationStepBackward(1, False)
                    Case System.Windows.Forms.Keys.Right
                        AxVRDEditOCX1.NavigationStepForward(1, False)
                    Case System.Windows.Forms.Keys.Up
                        gotoSegBegin()
                    Case System.Windows.Forms.Keys.Down
                        gotoSegEnd()
                    Case System.Windows.Forms.Keys.Enter
                        addSeg()
                    Case System.Windows.Forms.Keys.Next
                        FrameForward()
                    Case System.Windows.Forms.Keys.Prior
                        Framebackward()
                    Case System.Windows.Forms.Keys.Home
                        AxVRDEditOCX1.NavigationSetPosition(0)
                    Case System.Windows.Forms.Keys.End
                        Dim position As ULong
                        position = AxVRDEditOCX1.NavigationGetVideoLength
                        AxVRDEditOCX1.NavigationSetPosition(position)
                    Case System.Windows.Forms.Keys.OemMinus, System.Windows.Forms.Keys.Subtract
                        backTimeCode()
                    Case System.Windows.Forms.Keys.Oemplus, System.Windows.Forms.Keys.Add
                        forwardTimeCode()
                    Case System.Windows.Forms.Keys.M
                    Case System.Windows.Forms.Keys.Delete
                        removeCurrentCut()
                    Case Else
                        'do nothing
                End Select
                ' Only the bare-key branch returns focus to the form after handling the key.
                Me.Focus()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Seeks ahead by the duration the control reports for 5 frames, plus one unit.
    ''' </summary>
    Private Sub FrameForward()
        Dim stepPos As Long
        Dim newPos As Long
        stepPos = AxVRDEditOCX1.NavigationGetPosition
        newPos = stepPos + AxVRDEditOCX1.HelperGetDSFromFrameNumber(5) + 1
        AxVRDEditOCX1.NavigationSetPosition(newPos)
    End Sub


    ''' <summary>
    ''' Steps back by the same 5-frame duration. The +1 is added here too, so this jump is one unit
    ''' shorter than the forward one. The result is clamped at 0, so it never seeks before the
    ''' start.
    ''' </summary>
    Private Sub Framebackward()
        Dim stepPos As Long
        Dim newPos As Long
        stepPos = AxVRDEditOCX1.NavigationGetPosition()
        newPos = stepPos - AxVRDEditOCX1.HelperGetDSFromFrameNumber(5) + 1
        If newPos < 0 Then
            newPos = 0
        End If
        AxVRDEditOCX1.NavigationSetPosition(newPos)
    End Sub

    ''' <summary>
    ''' Moves fastSpeed one step along the shuttle ladder. Backward speeds are halved toward -1 and
    ''' then 0, for example -8, -4, -2, -1, 0. Forward speeds double from 1 up to a cap of 32, for
    ''' example 1, 2, 4 up to 32. timerFast is switched on for any nonzero result and is not
    ''' switched off here.
    ''' </summary>
    Private Sub fastForward()

        If fastSpeed < 0 Then
            If fastSpeed = -1 Then
                fastSpeed = 0
            Else
                fastSpeed = fastSpeed / 2
            End If
        ElseIf fastSpeed > 0 Then
            fastSpeed = IIf(fastSpeed * 2 > 32, 32, fastSpeed * 2)
        ElseIf fastSpeed = 0 Then
            fastSpeed = 1
        End If


        If fastSpeed <> 0 Then
            timerFast.Enabled = True
        End If

    End Sub


    ''' <summary>
    ''' The mirror of fastForward. Forward speeds are halved down to 1 and then 0, and backward
    ''' speeds double from -1 down to -32.
    ''' </summary>
    Private Sub fastBackward()
        If fastSpeed > 0 Then
            If fastSpeed = 1 Then
                fastSpeed = 0
            Else
                fastSpeed = fastSpeed / 2
            End If
        ElseIf fastSpeed < 0 Then
            fastSpeed = IIf(fastSpeed * 2 < -32, -32, fastSpeed * 2)
        ElseIf fastSpeed = 0 Then
            fastSpeed = -1
        End If

        If fastSpeed <> 0 Then
            timerFast.Enabled = True
        End If
    End Sub

    Private Sub ActivationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActivationToolStripMenuItem.Click
        AxVRDEditOCX1.UIShowRegisterDialog()
    End Sub

    Private Sub OpenVideoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenVideoToolStripMenuItem.Click
        openFile("")
    End Sub

    Private Sub SaveVideoWMetadataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveVideoWMetadataToolStripMenuItem.Click
        ' Only a return value of 1 counts as written, as in saveFileMetadata.
        If AxVRDEditOCX1.RWWriteMetadata() = 1 Then bDirty = 0
    End Sub

End Class
