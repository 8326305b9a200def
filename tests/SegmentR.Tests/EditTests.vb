''' <summary>The editing jobs of the main window, driven by its keys, buttons and menus.</summary>
Public Class EditTests
    ''' <summary>
    ''' Ten million position units make one second, so 4 * Second is 40,000,000; Cuts divides by
    ''' this constant to turn positions back into seconds.
    ''' </summary>
    Const Second As ULong = 10000000UL

    Private Shared Sub Key(form As FormMain, key As Keys, Optional ctrl As Boolean = False, Optional alt As Boolean = False, Optional shift As Boolean = False)
        ' Sends the key and its modifier flags straight to the form's hot-key handler, with -1 as
        ' the first argument, so no keyboard focus is involved.
        form.MayProcessHotKeyDown(-1, key, ctrl, alt, shift)
    End Sub

    ''' <summary>Marks an in and an out point at the given seconds and adds the segment with Enter.</summary>
    Private Shared Sub AddSegment(form As FormMain, fromSecond As Integer, toSecond As Integer)
        ' Converting to ULong before multiplying keeps the product out of Integer arithmetic.
        form.AxVRDEditOCX1.NavigationSetPosition(CULng(fromSecond) * Second)
        Key(form, Keys.I)
        form.AxVRDEditOCX1.NavigationSetPosition(CULng(toSecond) * Second)
        Key(form, Keys.O)
        Key(form, Keys.Enter)
    End Sub

    Private Shared Function Cuts(form As FormMain) As String
        Dim ocx = form.AxVRDEditOCX1
        ' Lists each cut as whole seconds "start-end", space separated; for example, cuts from 1 s
        ' to 3 s and from 5 s to 9 s give "1-3 5-9", and an empty list gives "". Integer division
        ' drops fractions of a second.
        Return String.Join(" ", Enumerable.Range(0, ocx.CutListGetCount()).Select(Function(i) (ocx.CutListGetCutStart(CUShort(i)) \ Second) & "-" & (ocx.CutListGetCutEnd(CUShort(i)) \ Second)))
    End Function

    ''' <summary>
    ''' The pending segment makes the form dirty, so opening is set up with two answers: Yes to save
    ''' the change, and OK with the first file chosen in the file dialog. Reopening that file must
    ''' bring back the saved 2–4 cut and the in and out points.
    ''' </summary>
    <Fact>
    Public Sub OpenAsksToSaveChangesAndBringsBackSavedCuts()
        Run(Sub()
                Dim form = Opened()
                Dim first = form.AxVRDEditOCX1.FileGetOpenFilePath()
                AddSegment(form, 2, 4)
                Dim other = MakeFile("other.mp4", Video(2))
                Answer(DialogResult.Yes)
                Answer(DialogResult.OK, Sub(f) ChooseFile(f, first))
                Click(form.rolOpenFile)
                Assert.EndsWith("clip.mpg", form.AxVRDEditOCX1.FileGetOpenFilePath())
                Assert.Equal("2-4", Cuts(form))
                Assert.Equal(2 * Second, form.AxVRDEditOCX1.NavigationGetStartPos())
                Assert.Equal(4 * Second, form.AxVRDEditOCX1.NavigationGetEndPos())

                ' A read-only file is refused with a message answered OK, and clip.mpg stays open.
                IO.File.SetAttributes(other, FileAttributes.ReadOnly)
                Answer(DialogResult.OK)
                Drop(form, other)
                Assert.StartsWith("This is a Read-only file.", Shown.Last())
                Assert.EndsWith("clip.mpg", form.AxVRDEditOCX1.FileGetOpenFilePath())

                IO.File.SetAttributes(other, FileAttributes.Normal)
                ' This drop goes to the player control rather than to the form, and WaitFor allows
                ' for the file opening later; the two-second video then reports 00:00:02;00.
                CallMethod(form.AxVRDEditOCX1, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {other}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
                Assert.True(WaitFor(Function() form.AxVRDEditOCX1.FileGetOpenFilePath() = other))
                Assert.Equal("00:00:02;00", form.positionToTime(form.AxVRDEditOCX1.NavigationGetVideoLength()))
                Quit(form)
            End Sub)
    End Sub

    ''' <summary>
    ''' With a 300-second video, each key or button step moves the playhead from the previous
    ''' position: Ctrl+Alt+Shift+Right moves from 0 to 120 s, Ctrl+Shift+Right adds 30 s, Ctrl+Left
    ''' takes off 1 s, rolBack2 takes off 30 s, and 149 − 30 = 119.
    ''' </summary>
    <Fact>
    Public Sub KeysAndButtonsMoveThePlayhead()
        Run(Sub()
                Dim form = Opened(300)
                Dim ocx = form.AxVRDEditOCX1
                Key(form, Keys.Right, ctrl:=True, alt:=True, shift:=True)
                Assert.Equal(120 * Second, ocx.NavigationGetPosition())
                Key(form, Keys.Right, ctrl:=True, shift:=True)
                Assert.Equal(150 * Second, ocx.NavigationGetPosition())
                Key(form, Keys.Left, ctrl:=True)
                Assert.Equal(149 * Second, ocx.NavigationGetPosition())
                Click(form.rolBack2)
                Assert.Equal(119 * Second, ocx.NavigationGetPosition())
                Key(form, Keys.Right)
                Click(form.rolForward0)
                ' Right and rolForward0 together advance two frame lengths past 119 s.
                Assert.Equal(119 * Second + 2 * ocx.NavigationGetFrameLength(), ocx.NavigationGetPosition())
                Key(form, Keys.Next)
                ' Page Down goes from two frames to seven frames plus one unit, that is five
                ' frames and one unit further.
                Assert.Equal(119 * Second + 7 * ocx.NavigationGetFrameLength() + 1UL, ocx.NavigationGetPosition())
                Key(form, Keys.End)
                Assert.Equal(300 * Second, ocx.NavigationGetPosition())
                Key(form, Keys.Home)
                Assert.Equal(0UL, ocx.NavigationGetPosition())

                ' K starts playback, and the play button's Value follows with 1; Space stops it,
                ' and the Pump between them lets the position advance.
                Key(form, Keys.K)
                Assert.True(ocx.NavigationIsVideoPlaying())
                Assert.Equal(1, form.rolPlay.Value)
                Pump(300)
                Key(form, Keys.Space)
                Assert.False(ocx.NavigationIsVideoPlaying())
                Assert.Equal(0, form.rolPlay.Value)
                Assert.True(ocx.NavigationGetPosition() > 0UL)

                Dim before = ocx.NavigationGetPosition()
                ' Two presses of L play fast enough to cover more than four frames in 300 ms; K
                ' then stops that, and timerFast must be off.
                Key(form, Keys.L)
                Key(form, Keys.L)
                Pump(300)
                Assert.True(ocx.NavigationGetPosition() > before + 4 * ocx.NavigationGetFrameLength())
                Key(form, Keys.K)
                Assert.False(form.timerFast.Enabled)

                AddSegment(form, 5, 8)
                Key(form, Keys.Home)
                ' With a segment from 5 s to 8 s, Q jumps to its in point and Down jumps to its
                ' out point, and the menu item returns to the in point.
                Key(form, Keys.Q)
                Assert.Equal(5 * Second, ocx.NavigationGetPosition())
                Key(form, Keys.Down)
                Assert.Equal(8 * Second, ocx.NavigationGetPosition())
                form.JumpToInPointToolStripMenuItem.PerformClick()
                Assert.Equal(5 * Second, ocx.NavigationGetPosition())
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub SegmentsAreAddedUpdatedSelectedAndDeleted()
        Run(Sub()
                Dim form = Opened()
                AddSegment(form, 1, 3)
                AddSegment(form, 5, 9)
                Assert.Equal("1-3 5-9", Cuts(form))
                ' The segment rows are read from a private array; row 1 is the 5–9 segment, so its
                ' duration is 9 − 5 = 4 s and the total shown is 2 + 4 = 6 s.
                Dim rows = DirectCast(Field(form, "rolSeg"), Jaltelin.RolloverControl())
                Assert.True(rows(1).Visible)
                Assert.Contains("IN       00:00:05;00", rows(1).Title)
                Assert.Contains("DUR   00:00:04;00", rows(1).Title)
                Assert.DoesNotContain(vbNullChar, rows(1).Title)
                Assert.Equal("00:00:06;00", form.meterSegDur.Text)

                ' Clicking row 0 seeks to its in point at 1 s and selects it; a new out point at 4
                ' s, saved with rolSaveSeg, replaces 1–3 with 1–4.
                Click(rows(0))
                Assert.Equal(1 * Second, form.AxVRDEditOCX1.NavigationGetPosition())
                Assert.Equal(1, rows(0).Value)
                form.AxVRDEditOCX1.NavigationSetPosition(4 * Second)
                Key(form, Keys.O)
                Click(form.rolSaveSeg)
                Assert.Equal("1-4 5-9", Cuts(form))

                ' Shift+Period and Shift+Comma jump to the next segment's in point at 5 s and back
                ' to the previous one at 1 s.
                Key(form, Keys.OemPeriod, shift:=True)
                Assert.Equal(5 * Second, form.AxVRDEditOCX1.NavigationGetPosition())
                Key(form, Keys.Oemcomma, shift:=True)
                Assert.Equal(1 * Second, form.AxVRDEditOCX1.NavigationGetPosition())

                ' A right click deselects row 0, so Delete with no selection leaves both cuts.
                Click(rows(0), MouseButtons.Right)
                Assert.Equal(0, rows(0).Value)
                Key(form, Keys.Delete)
                Assert.Equal("1-4 5-9", Cuts(form))

                ' Deleting the selected second segment hides its row and drops the total to 4 − 1
                ' = 3 s.
                Click(rows(1))
                form.DeleteToolStripMenuItem.PerformClick()
                Assert.Equal("1-4", Cuts(form))
                Assert.False(rows(1).Visible)
                Assert.Equal("00:00:03;00", form.meterSegDur.Text)

                ' Ctrl+U, rolRedo and the Undo menu item alternate the cut list between the two
                ' states.
                Key(form, Keys.U, ctrl:=True)
                Assert.Equal("1-4 5-9", Cuts(form))
                Click(form.rolRedo)
                Assert.Equal("1-4", Cuts(form))
                form.UndoToolStripMenuItem.PerformClick()
                Assert.Equal("1-4 5-9", Cuts(form))
                Quit(form)
            End Sub)
    End Sub

    ''' <summary>
    ''' 4 s lies inside the 2–6 segment, so marking in there is refused with the Warning message and
    ''' the in point stays 0; 6 s, that segment's end, is accepted.
    ''' </summary>
    <Fact>
    Public Sub MarkingInsideAnotherSegmentWarnsAndMovesNothing()
        Run(Sub()
                Dim form = Opened()
                AddSegment(form, 2, 6)
                form.AxVRDEditOCX1.NavigationSetStartPos(0)
                form.AxVRDEditOCX1.NavigationSetPosition(4 * Second)
                Answer(DialogResult.OK)
                Click(form.rolCueIn)
                Assert.Equal("Warning", Shown.Last())
                Assert.Equal(0UL, form.AxVRDEditOCX1.NavigationGetStartPos())

                form.AxVRDEditOCX1.NavigationSetPosition(6 * Second)
                Key(form, Keys.I)
                Assert.Equal(6 * Second, form.AxVRDEditOCX1.NavigationGetStartPos())
                Quit(form)
            End Sub)
    End Sub

    ''' <summary>
    ''' An in point at 3 s, past the out point at 2 s, moves the out point to the video's 10-second
    ''' end, giving 10 − 3 = 7 s. An out point at 1 s, before the in point, moves the in point to 0,
    ''' giving 1 s. Pump lets the fields update before they are read.
    ''' </summary>
    <Fact>
    Public Sub MarkingInPastTheOutPointKeepsASpanThatDoesNotRunBackwards()
        Run(Sub()
                Dim form = Opened()
                form.AxVRDEditOCX1.NavigationSetPosition(2 * Second)
                Key(form, Keys.O)
                form.AxVRDEditOCX1.NavigationSetPosition(3 * Second)
                Key(form, Keys.I)
                Pump(500)
                Assert.Equal("00:00:03;00", form.tmIn.Text)
                Assert.Equal("00:00:10;00", form.tmOut.Text)
                Assert.Equal("00:00:07;00", form.tmDuration.Text)
                form.AxVRDEditOCX1.NavigationSetPosition(1 * Second)
                Key(form, Keys.O)
                Pump(500)
                Assert.Equal("00:00:00;00", form.tmIn.Text)
                Assert.Equal("00:00:01;00", form.tmDuration.Text)
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub EmbedSavesTheCutsAndTheFileReopensWithThem()
        Run(Sub()
                Dim form = Opened()
                Dim file = form.AxVRDEditOCX1.FileGetOpenFilePath()
                AddSegment(form, 1, 2)
                ' Adding a segment sets the private dirty flag to 1; only a save that succeeds
                ' clears it.
                Assert.Equal(1, CInt(Field(form, "bDirty")))
                ' A folder in the metadata file's place cannot be written, so the changes stay unsaved.
                Directory.CreateDirectory(file & ".cuts.xml")
                form.SaveVideoWMetadataToolStripMenuItem.PerformClick()
                Assert.Equal(1, CInt(Field(form, "bDirty")))
                Directory.Delete(file & ".cuts.xml")
                ' After the save, closing and dropping the file again must bring back the 1–2 cut
                ' that the saved metadata holds.
                Click(form.rolSaveFile)
                Assert.Equal(0, CInt(Field(form, "bDirty")))
                form.CloseVideoToolStripMenuItem.PerformClick()
                Assert.False(form.AxVRDEditOCX1.NavigationIsVideoLoaded())
                Drop(form, file)
                Assert.Equal("1-2", Cuts(form))

                ' Clearing the metadata, confirmed with OK, empties the cut list, and it stays
                ' empty after the file is reopened.
                Answer(DialogResult.OK)
                form.ToolStripMenuItemClearMetadata.PerformClick()
                Assert.Equal("", Cuts(form))
                form.CloseVideoToolStripMenuItem.PerformClick()
                Drop(form, file)
                Assert.Equal("", Cuts(form))
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheSegmentListIsExportedAsText()
        ' An empty list is refused with a message. With one segment, the question that begins
        ' "Change to segments" is answered No and nothing is written. With Yes and a chosen file,
        ' each segment becomes a line of in and out timecodes separated by a tab, and blank lines
        ' are ignored.
        Run(Sub()
                Dim form = Opened()
                Answer(DialogResult.OK)
                Click(form.rolExportList)
                Assert.Equal("No segments found!", Shown.Last())

                AddSegment(form, 1, 2)
                Answer(DialogResult.No)
                Click(form.rolExportList)
                Assert.StartsWith("Change to segments", Shown.Last())

                AddSegment(form, 3, 5)
                Dim text = Path.Combine(Path.GetDirectoryName(form.AxVRDEditOCX1.FileGetOpenFilePath()), "list.txt")
                Answer(DialogResult.Yes)
                Answer(DialogResult.OK, Sub(f) ChooseFile(f, text))
                Click(form.rolExportList)
                Assert.Equal({"00:00:01;00" & vbTab & "00:00:02;00", "00:00:03;00" & vbTab & "00:00:05;00"}, IO.File.ReadAllLines(text).Where(Function(l) l <> "").ToArray())
                Quit(form)
            End Sub)
    End Sub

    ''' <summary>
    ''' Cancel on the save question keeps both the window and the video. Yes closes the window after
    ''' writing the AppData file in the data folder and the cuts metadata beside the video.
    ''' </summary>
    <Fact>
    Public Sub QuitAsksToSaveAndCancelKeepsTheWindow()
        Run(Sub()
                Dim form = Opened()
                AddSegment(form, 1, 2)
                Answer(DialogResult.Cancel)
                form.CloseToolStripMenuItem.PerformClick()
                Assert.False(form.IsDisposed)
                Assert.True(form.AxVRDEditOCX1.NavigationIsVideoLoaded())

                Dim file = form.AxVRDEditOCX1.FileGetOpenFilePath()
                Answer(DialogResult.Yes)
                form.CloseToolStripMenuItem.PerformClick()
                Assert.True(form.IsDisposed)
                Assert.True(IO.File.Exists(appFolder & "AppData"))
                Assert.True(IO.File.Exists(file & ".cuts.xml"))
            End Sub)
    End Sub

    ''' <summary>
    ''' A typed in point of 10 s lands 100,000 units past the second; an in point of 10 s plus a
    ''' typed duration of 5 s sets the out point 200,000 units past 15 s; a typed current time adds
    ''' 15 frame lengths to 60 s.
    ''' </summary>
    <Fact>
    Public Sub TimecodeFieldsAndGoToTimecodeMoveThePoints()
        Run(Sub()
                Dim form = Opened(120)
                Dim ocx = form.AxVRDEditOCX1
                form.tmIn.Text = "00:00:10:00"
                CallMethod(form.tmIn, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                Assert.Equal(10 * Second + 100000UL, ocx.NavigationGetStartPos())
                form.tmDuration.Text = "00:00:05:00"
                CallMethod(form.tmDuration, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                Assert.Equal(15 * Second + 200000UL, ocx.NavigationGetEndPos())
                form.tmCurrent.Text = "00:01:00:15"
                CallMethod(form.tmCurrent, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                Assert.Equal(60 * Second + 15 * ocx.NavigationGetFrameLength() + 100000UL, ocx.NavigationGetPosition())
                ' A digit typed over a separator gives one digit too many; the oldest one is dropped.
                form.tmIn.Text = "00:00:10500"
                Assert.Equal("00:01:05;00", form.tmIn.Text)
                ' A letter in a timecode field is swallowed through SuppressKeyPress.
                Dim letter As New KeyEventArgs(Keys.A)
                CallMethod(form.tmOut, "OnKeyDown", letter)
                Assert.True(letter.SuppressKeyPress)

                ' Ctrl+T with 00:00:30 goes to 30 s plus one unit. The minus key with 10 s moves
                ' back by that amount, to 20 s plus one. Cancel with unreadable text neither
                ' stores that text nor moves the playhead.
                Answer(DialogResult.OK, Sub(f)
                                            DirectCast(f, DialogGotoTimeCode).txtTimeCode.Text = "00:00:30"
                                            Click(DirectCast(f, DialogGotoTimeCode).OK_Button)
                                        End Sub)
                Key(form, Keys.T, ctrl:=True)
                Assert.Equal(30 * Second + 1UL, ocx.NavigationGetPosition())
                Answer(DialogResult.OK, Sub(f)
                                            DirectCast(f, DialogGotoTimeCode).txtTimeCode.Text = "00:00:10:00"
                                            Click(DirectCast(f, DialogGotoTimeCode).OK_Button)
                                        End Sub)
                Key(form, Keys.OemMinus)
                Assert.Equal(20 * Second + 1UL, ocx.NavigationGetPosition())
                Answer(DialogResult.Cancel, Sub(f)
                                                DirectCast(f, DialogGotoTimeCode).txtTimeCode.Text = "ab:cd:ef"
                                                Click(DirectCast(f, DialogGotoTimeCode).OK_Button)
                                            End Sub)
                Key(form, Keys.T, ctrl:=True)
                Assert.NotEqual("ab:cd:ef", form.timeCode)
                Assert.Equal(20 * Second + 1UL, ocx.NavigationGetPosition())
                Quit(form)
            End Sub)
    End Sub

    ''' <summary>
    ''' Each digit comes 300 ms apart, so the typed value must survive the meter updates in between;
    ''' Enter then sets the in point and gives the focus to the player.
    ''' </summary>
    <Fact>
    Public Sub ATimecodeTypedKeyByKeyOutlastsTheMeterTicksAndEnterHandsTheFocusToThePlayer()
        Run(Sub()
                Dim form = Opened(120)
                Assert.True(form.AxVRDEditOCX1.Visible)
                Pointer(form.tmIn, 10, 5, "click 1 sleep 0.3 type --delay 300 00001000")
                Pointer(form.tmIn, 10, 5, "key Return")
                Assert.Equal(10 * Second + 100000UL, form.AxVRDEditOCX1.NavigationGetStartPos())
                Assert.True(form.AxVRDEditOCX1.Focused)
                Quit(form)
            End Sub)
    End Sub

    ''' <summary>
    ''' Moving the volume slider to 50 both stores 50 as the level and clears mute.
    ''' </summary>
    <Fact>
    Public Sub MuteSilencesAndTheVolumeSliderSetsTheLevelAndUnmutes()
        Run(Sub()
                Dim form = Opened()
                Click(form.rolMute)
                Assert.Equal(1, form.rolMute.Value)
                form.SliderVum.RwScrollValue = 50
                Assert.Equal(0, form.rolMute.Value)
                Assert.Equal(50, CInt(Field(form, "currentVum")))
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub ViewMenusFollowTheControlAndMetersMoveWhilePlaying()
        Run(Sub()
                Dim form = Start()
                Dim noisy = Video(5)
                ' Every third byte set to 250 gives the clip content that must move the meters
                ' above −80 while it plays; after it stops, the left average must fall back to −80
                ' within 3000 ms.
                For i = 0 To noisy.Length - 1 Step 3
                    noisy(i) = 250
                Next
                Drop(form, MakeFile("clip.mpg", noisy))
                form.ShowThumbnailsToolStripMenuItem.PerformClick()
                Assert.True(form.ShowThumbnailsToolStripMenuItem.Checked)
                Dim captions = form.DisplayClosedCaptionsToolStripMenuItem.Checked
                form.DisplayClosedCaptionsToolStripMenuItem.PerformClick()
                Assert.NotEqual(captions, form.DisplayClosedCaptionsToolStripMenuItem.Checked)
                Answer(DialogResult.OK)
                form.ShowVideoProgramInfoToolStripMenuItem.PerformClick()
                Assert.Contains("<ProgramInfo>", Shown.Last())

                Click(form.rolPlay)
                Assert.True(WaitFor(Function() form.VumControlL.RwAverage > -80 AndAlso form.VumControlR.RwPeak > -80))
                Click(form.rolPlay)
                Assert.True(WaitFor(Function() form.VumControlL.RwAverage = -80, 3000))
                Quit(form)
            End Sub)
    End Sub
End Class
