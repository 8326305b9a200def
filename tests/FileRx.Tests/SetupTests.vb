Imports System.Xml.Linq

''' <summary>
''' These tests rely on module globals such as videoCodec and watchFolder, which persist from one
''' test to the next, so each test sets what it checks.
''' </summary>
Public Class SetupTests

    <Fact>
    Public Sub FirstTimeSetupCreatesTheFiveFoldersThenOpensOptions()
        Run(Sub()
                Dim optionsShown As Boolean
                ' Start creates the five folders before running prepare, so deleting them here
                ' makes DialogNewUser recreate them under root. The queued answers run in order:
                ' the folder dialog, two OKs, then Cancel on the options dialog, where the
                ' callback records its type.
                Dim form = StartNew(Sub()
                                        For Each name In {"Watch", "Output", "Archive", "Error", "Log"}
                                            Directory.Delete(Folder(name))
                                        Next
                                    End Sub, Sub(f) optionsShown = TypeOf f Is DialogOptions)
                For Each name In {"Watch", "Output", "Archive", "Error", "Log"}
                    Assert.True(Directory.Exists(Folder(name)), name)
                Next
                ' The expected path is built with a backslash, not Path.Combine.
                Assert.Equal(root & "\Watch", watchFolder)
                ' One of the shown message texts must report the folder setup.
                Assert.Contains(Shown, Function(text) text.StartsWith("Folder setup success!"))
                Assert.True(optionsShown)
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub OptionsKeepOnOkDropOnCancelAndRestoreDefaults()
        Run(Sub()
                Dim form = Start()
                ' The options button must sit inside the client area; the failure message shows
                ' its bounds.
                Assert.True(form.ClientRectangle.Contains(form.btnOptions.Bounds), form.btnOptions.Bounds.ToString())
                ' Answer queues the reply before Click opens the modal dialog. Choosing index 1
                ' and pressing OK stores 1 in videoCodec, and the profile FileType becomes MP4.
                Answer(DialogResult.OK, Sub(f)
                                            DirectCast(f, DialogOptions).chkCodec.SelectedIndex = 1
                                            Click(DirectCast(f, DialogOptions).OK_Button)
                                        End Sub)
                Click(form.btnOptions)
                Assert.Equal(1, videoCodec)
                Assert.Equal("MP4", XElement.Parse(getProfileXML()).Element("FileType").Value)

                ' Cancel drops the change back to index 0, so videoCodec stays 1.
                Answer(DialogResult.Cancel, Sub(f) DirectCast(f, DialogOptions).chkCodec.SelectedIndex = 0)
                Click(form.btnOptions)
                Assert.Equal(1, videoCodec)

                ' Start set both archive values to 0. Restore then OK gives 3 and unit 1, so the
                ' defaults come from the dialog and not from loadDefault.
                Answer(DialogResult.OK, Sub(f)
                                            Click(DirectCast(f, DialogOptions).btnRestore)
                                            Click(DirectCast(f, DialogOptions).OK_Button)
                                        End Sub)
                Click(form.btnOptions)
                Assert.Equal(3, timeToDeleteArcFile)
                Assert.Equal(1, timeUnitToDeleteArcFile)
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub ClosingGoesToTheTrayAndExitSavesAndQuits()
        Run(Sub()
                Dim form = Start()
                ' Closing does not dispose the form; it only minimizes it.
                form.Close()
                Pump(200)
                Assert.False(form.IsDisposed)
                Assert.Equal(FormWindowState.Minimized, form.WindowState)

                ' A simulated left double-click on the tray icon makes the form visible again at
                ' Normal size.
                CallMethod(form.NotifyIcon1, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
                Pump(200)
                Assert.True(form.Visible)
                Assert.Equal(FormWindowState.Normal, form.WindowState)

                ' Start saved videoCodec as 0. Exit must save the in-memory 1 to AppDataRX before
                ' the form is disposed.
                videoCodec = 1
                form.ExitToolStripMenuItem.PerformClick()
                Pump(200)
                Assert.True(form.IsDisposed)
                Assert.Contains("<xmlvideoCodec>1</xmlvideoCodec>", IO.File.ReadAllText(appFolder & "AppDataRX"))
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheProfileFollowsModeCodecAndCompression()
        ' This test needs no form, because getProfileXML reads the globals directly. With
        ' compression on and audioNormLevel 0, the expected Mode is Auto with Gain -12.
        bVideoTranscode = 1 : videoCodec = 1 : videoFormat = 1 : bCompressAudio = 1 : audioNormLevel = 0
        Dim profile = XElement.Parse(getProfileXML())
        Assert.Equal("transcode", profile.Element("OutputMode").Value)
        Assert.Equal("MP4", profile.Element("FileType").Value)
        Assert.Equal("H264", profile.Element("VideoAttributes").Element("Encoder").Value)
        Assert.Equal("4:3", profile.Element("VideoAttributes").Element("AspectRatio").Value)
        Assert.Equal("bff", profile.Element("EncodingOptions").Element("H264").Element("field_order").Value)
        Assert.Equal("AAC", profile.Element("AudioAttributes").Element("Encoder").Value)
        Assert.Equal("Auto", profile.Element("AudioAttributes").Element("Compression").Element("Mode").Value)
        Assert.Equal("-12", profile.Element("AudioAttributes").Element("Compression").Element("Gain").Value)

        ' With compression off and audioNormLevel 3, the expected Mode is LKFS with Gain -30.
        ' Smart mode with currentFileFormat 2 gives MPG and MPEG2 with width 0.
        bVideoTranscode = 0 : videoCodec = 0 : currentFileFormat = 2 : bCompressAudio = 0 : audioNormLevel = 3
        profile = XElement.Parse(getProfileXML())
        Assert.Equal("smart", profile.Element("OutputMode").Value)
        Assert.Equal("MPG", profile.Element("FileType").Value)
        Assert.Equal("MPEG2", profile.Element("VideoAttributes").Element("Encoder").Value)
        Assert.Equal("0", profile.Element("VideoAttributes").Element("EncodeDimensions").Element("Width").Value)
        Assert.Equal("AAC", profile.Element("AudioAttributes").Element("Encoder").Value)
        Assert.Equal("LKFS", profile.Element("AudioAttributes").Element("Compression").Element("Mode").Value)
        Assert.Equal("-30", profile.Element("AudioAttributes").Element("Compression").Element("Gain").Value)
        ' These two globals are reset because later tests share them.
        videoFormat = 0 : currentFileFormat = 0
    End Sub

    <Fact>
    Public Sub FoldersAreLegalOnlyWhileAllFiveExist()
        Run(Sub()
                Dim form = Start()
                ' iExistFolders mirrors the result as 1 or 0, and deleting just one of the five
                ' folders is enough to flip both.
                Assert.True(form.haveLegalSettingFolders())
                Assert.Equal(1, form.iExistFolders)
                Directory.Delete(Folder("Error"))
                Assert.False(form.haveLegalSettingFolders())
                Assert.Equal(0, form.iExistFolders)
                Quit(form)
            End Sub)
    End Sub
End Class
