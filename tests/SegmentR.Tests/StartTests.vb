Public Class StartTests

    <Fact>
    Public Sub SettingsRoundTripThroughTheAppDataFile()
        Run(Sub()
                Dim form = Start()
                overlapSeg = "true" : showfullPathInTitle = 1 : videoCodec = 1 : watchFolder = "/watch"
                saveAppData("AppData")
                loadDefault() : showfullPathInTitle = 0 : videoCodec = 0 : watchFolder = ""
                loadAppData("AppData")
                Assert.Equal("true", overlapSeg)
                Assert.Equal(1, showfullPathInTitle)
                Assert.Equal(1, videoCodec)
                Assert.Equal("/watch", watchFolder)
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub OpeningAVideoShowsItsTotalDurationAndOtherFormatsAreRefused()
        Run(Sub()
                Dim form = Start()
                Drop(form, MakeFile("clip.mpg", Video(2)))
                Assert.True(WaitFor(Function() form.tmTotal.Text = "00:00:02;00"), form.tmTotal.Text)

                Answer(DialogResult.OK)
                Drop(form, MakeFile("clip.avi", Video(1)))
                Assert.Contains("This file format is not supported", Shown.Last())
                Assert.EndsWith("clip.mpg", form.AxVRDEditOCX1.FileGetOpenFilePath())
                Quit(form)
            End Sub)
    End Sub
End Class
