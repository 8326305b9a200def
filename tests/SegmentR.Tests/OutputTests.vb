''' <summary>The output jobs, which finish when the control reports OutputComplete.</summary>
Public Class OutputTests
    ''' <summary>
    ''' Position units per second: the timecode tests read 3725 of these units as 01:02:05, so ten
    ''' million units make one second.
    ''' </summary>
    Const Second As ULong = 10000000UL

    ''' <summary>
    ''' Opens a video of the given length and adds one segment for each pair in spans, read as start
    ''' and end seconds. For example WithSegments(4, 0, 1, 2, 4) gives segments at 0–1 s and 2–4 s.
    ''' An odd count makes spans(i + 1) run past the end of the array.
    ''' </summary>
    Private Shared Function WithSegments(seconds As Integer, ParamArray spans() As Integer) As FormMain
        Dim form = Start()
        Drop(form, MakeFile("show.mpg", Video(seconds)))
        For i = 0 To spans.Length - 1 Step 2
            ' Converting to ULong before multiplying keeps seconds × 10,000,000 in unsigned 64-bit
            ' arithmetic.
            form.AxVRDEditOCX1.NavigationSetStartPos(CULng(spans(i)) * Second)
            form.AxVRDEditOCX1.NavigationSetEndPos(CULng(spans(i + 1)) * Second)
            form.AddToolStripMenuItem.PerformClick()
        Next
        Return form
    End Function

    <Fact>
    Public Sub ExportWritesOneFileASegmentAndTheSegmentsComeBack()
        Run(Sub()
                Dim form = WithSegments(4, 0, 1, 2, 4)
                Dim folder = Path.GetDirectoryName(form.AxVRDEditOCX1.FileGetOpenFilePath())
                ' The name the dialog proposes, in the video's folder, is taken as it is, with no extension typed.
                form.SaveFileDialogMediaFile.InitialDirectory = folder
                ' The step clicks the dialog's Save button directly, so the name the dialog
                ' proposes is used unchanged.
                Answer(DialogResult.OK, Sub(f) DirectCast(Field(Field(f, "owner"), "openSaveButton"), Button).PerformClick())
                Click(form.rolExportSeg)
                Assert.Equal("MPEG-2 Program Stream (*.mpg)|*.mpg|H.264-MP4 (*.mp4)|*.mp4", form.SaveFileDialogMediaFile.Filter)
                ' At 1,000,000 bytes a second, the 0–1 s segment writes 1,000,000 bytes and the
                ' 2–4 s segment writes 2,000,000. The files are numbered from _01 in list order.
                Assert.Equal(1000000L, New FileInfo(Path.Combine(folder, "show_01.mpg")).Length)
                Assert.Equal(2000000L, New FileInfo(Path.Combine(folder, "show_02.mpg")).Length)
                ' The exported segments come back as the cut list in the same order. A bDirty of 0
                ' means the form treats them as unchanged.
                Assert.Equal(2, form.AxVRDEditOCX1.CutListGetCount())
                Assert.Equal(2 * Second, form.AxVRDEditOCX1.CutListGetCutStart(1))
                Assert.Equal(0, CInt(Field(form, "bDirty")))

                ' Saving the whole video over one of them asks first, and Cancel keeps it.
                Dim existing = Path.Combine(folder, "show_01.mpg")
                ' The first answer goes to the save dialog, and its step picks the existing file.
                ' The overwrite prompt that this raises takes the second Cancel.
                Answer(DialogResult.Cancel, Sub(f) ChooseFile(f, existing))
                Answer(DialogResult.Cancel)
                form.SaveVideoWMetadataAsToolStripMenuItem.PerformClick()
                Assert.Contains("already exists", Shown.Last())
                Assert.Equal(1000000L, New FileInfo(existing).Length)
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub SaveAsReopensTheNewFileWithItsSegmentsAndALaterAutoSegmentLeavesThemAlone()
        Run(Sub()
                Dim form = WithSegments(3, 1, 2)
                Dim target = Path.Combine(Path.GetDirectoryName(form.AxVRDEditOCX1.FileGetOpenFilePath()), "copy.mpg")
                Answer(DialogResult.OK, Sub(f) ChooseFile(f, target))
                form.SaveVideoWMetadataAsToolStripMenuItem.PerformClick()
                Assert.Equal(target, form.AxVRDEditOCX1.FileGetOpenFilePath())
                ' The whole 3-second video is written as 3,000,000 bytes, not just the 1–2 s
                ' segment.
                Assert.Equal(3000000L, New FileInfo(target).Length)
                Assert.Equal(1, form.AxVRDEditOCX1.CutListGetCount())
                Assert.True(DirectCast(Field(form, "rolSeg"), Jaltelin.RolloverControl())(0).Visible)
                ' The one segment lasts 1 s, shown in hh:mm:ss;ff form.
                Assert.Equal("00:00:01;00", form.meterSegDur.Text)
                form.CloseVideoToolStripMenuItem.PerformClick()
                ' Reopening the saved copy brings back its 1–2 s segment from the metadata saved
                ' with it.
                Drop(form, target)
                Assert.Equal(1 * Second, form.AxVRDEditOCX1.CutListGetCutStart(0))
                Assert.Equal(2 * Second, form.AxVRDEditOCX1.CutListGetCutEnd(0))

                ' A later auto segment keeps the open video and the saved file's metadata.
                Dim saved = IO.File.ReadAllText(target & ".cuts.xml")
                Dim other = MakeFile("other.mpg", Video(2))
                Drop(form, other)
                ' The 2-second video has no zeroed stretch, so auto segment yields a single cut
                ' that ends at 2 s.
                Click(form.rolAutoSegment)
                Assert.Equal(other, form.AxVRDEditOCX1.FileGetOpenFilePath())
                Assert.Equal(1, form.AxVRDEditOCX1.CutListGetCount())
                Assert.Equal(2 * Second, form.AxVRDEditOCX1.CutListGetCutEnd(0))
                ' The saved copy's cuts file must be byte for byte what it was before the other
                ' video was opened.
                Assert.Equal(saved, IO.File.ReadAllText(target & ".cuts.xml"))
                Assert.False(IO.File.Exists(other & ".cuts.xml"))
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub AutoSegmentFillsTheListWithTheStretchesBetweenSilentGaps()
        Run(Sub()
                Dim data = Video(3)
                ' This zeroes bytes 1,000,000 to 1,099,999, which is a silent gap of 0.1 s
                ' starting at 1 s.
                For i = 1000000 To 1099999
                    data(i) = 0
                Next
                Dim form = Start()
                Drop(form, MakeFile("show.mpg", data))
                ' A working folder other than the program's, as a file dialog or a shortcut leaves it.
                Dim working = Environment.CurrentDirectory
                ' The change proves that auto segment does not depend on the working folder. The
                ' old folder is restored right after the click.
                Environment.CurrentDirectory = Path.GetTempPath()
                Click(form.rolAutoSegment)
                Environment.CurrentDirectory = working
                Assert.Equal(2, form.AxVRDEditOCX1.CutListGetCount())
                Assert.Equal(1 * Second, form.AxVRDEditOCX1.CutListGetCutEnd(0))
                ' The second stretch starts after the gap, at 1.1 s, which is 11,000,000 units.
                Assert.Equal(11000000UL, form.AxVRDEditOCX1.CutListGetCutStart(1))
                ' A bDirty of 1 marks the new list as not yet saved.
                Assert.Equal(1, CInt(Field(form, "bDirty")))
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub QuickFixWritesTheVideoAndHidesTheDialogsAgain()
        Run(Sub()
                Dim form = WithSegments(2, 0, 1)
                Dim target = Path.Combine(Path.GetDirectoryName(form.AxVRDEditOCX1.FileGetOpenFilePath()), "fixed.mpg")
                Answer(DialogResult.OK, Sub(f) ChooseFile(f, target))
                ' The second OK answers the box shown after the file dialog closes.
                Answer(DialogResult.OK)
                form.QuickFixToolStripMenuItem.PerformClick()
                ' The option changes after the output finishes, so this polls for up to 5000 ms.
                Assert.True(WaitFor(Function() form.AxVRDEditOCX1.GetOption("ShowOutputStatusDlg") = "false", 5000))
                ' The full 2-second video is written as 2,000,000 bytes, even though only 0–1 s
                ' was a segment.
                Assert.Equal(2000000L, New FileInfo(target).Length)
                Assert.Equal("false", form.AxVRDEditOCX1.GetOption("ShowOutputCompleteDlg"))
                Assert.Equal(1, form.AxVRDEditOCX1.CutListGetCount())
                Quit(form)
            End Sub)
    End Sub
End Class
