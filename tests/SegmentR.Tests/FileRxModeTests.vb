''' <summary>
''' Exercises the file-receive window from both sides. Opened from the main window, it hides that
''' window, logs the new files in the watch folder both to its log box and to a dated log file,
''' toggles its watch button, and goes back to the main window. Opened alone, its back button must
''' create and show the main window, and closing it hides it unless the application is exiting.
''' </summary>
Public Class FileRxModeTests

    <Fact>
    Public Sub StartWatchLogsTheWatchFolderAndStopWatchStops()
        Run(Sub()
                Dim form = Start()
                ' Two 0.1-second clips in one folder produce the "2 new files" that the log must
                ' report; all four folder settings are assigned before the watch starts.
                Dim root = Path.GetDirectoryName(MakeFile("a.mpg", Video(0.1)))
                IO.File.WriteAllBytes(Path.Combine(root, "b.mpg"), Video(0.1))
                watchFolder = root : OutputFolder = Path.GetTempPath() : archiveFolder = Path.GetTempPath() : logFolder = root

                Click(form.Button1)
                Dim rx = frmFileRX
                Assert.False(form.Visible)
                Click(rx.Button1)
                Assert.Equal("Stop Watch", rx.Button1.Text)
                Assert.True(WaitFor(Function() rx.txtboxLogs.Text.Contains("have 2 new files")), rx.txtboxLogs.Text)
                ' The log file is named log_ plus today's date in yyyy-MM-dd form, inside the log
                ' folder, which here is the watch folder.
                Assert.Contains("have 2 new files", IO.File.ReadAllText(Path.Combine(root, "log_" & Date.Today.ToString("yyyy-MM-dd") & ".txt")))
                Click(rx.Button1)
                Assert.Equal("Start Watch", rx.Button1.Text)
                Assert.False(rx.timerWatchFolder.Enabled)

                Click(rx.btnBacktoSgmR)
                Assert.True(form.Visible)
                Assert.False(rx.Visible)
                rx.Dispose()
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub StartedAsFileRxChangeToSegmentRShowsTheMainWindow()
        Run(Sub()
                ' Clearing frmMain means the back button has to build the main window itself.
                frmMain = Nothing
                Dim rx As New FormFileRX
                rx.Show()
                Click(rx.btnBacktoSgmR)
                Pump(300)
                Assert.NotNull(frmMain)
                Assert.True(frmMain.Visible)
                Assert.False(rx.Visible)

                ' Closing the window only minimises it; an exit or a shutdown closes it.
                rx.Show()
                rx.Close()
                Assert.False(rx.IsDisposed)
                ' A close requested through an application exit must not be cancelled.
                Dim exiting As New FormClosingEventArgs(CloseReason.ApplicationExitCall, False)
                CallMethod(rx, "OnFormClosing", exiting)
                Assert.False(exiting.Cancel)
                rx.Dispose()
                Quit(frmMain)
            End Sub)
    End Sub
End Class
