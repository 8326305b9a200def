''' <summary>
''' Drives FormFileRX end to end through Start and StartNew. Each test places files or DVD folders
''' in Watch, either in the prepare step before the form starts or by copying them in while it runs.
''' WaitFor then polls until the item reaches Archive or Error, and the test checks Output sizes and
''' log text. The expected sizes are the Video argument times 1,000,000 bytes, so Video(0.5) is
''' 500000 bytes. Each test ends with Quit, so the next one starts from a fresh install.
''' </summary>
Public Class WatchTests

    <Fact>
    Public Sub AWatchedFileEndsInOutputWithTheOriginalInArchive()
        Run(Sub()
                ' The file is written in the prepare step, so it is already in Watch when the form
                ' first shows.
                Dim form = Start(Sub() IO.File.WriteAllBytes(Path.Combine(Folder("Watch"), "show.mpg"), Video(0.5)))
                ' dpfs is read before processing; the test expects exactly one decrement for the
                ' one file handled.
                Dim before = dpfs
                ' The original landing in Archive is the last step, so it is the completion
                ' signal. If it never arrives within 15000 ms, the failure message shows the
                ' on-screen log.
                Assert.True(WaitFor(Function() IO.File.Exists(Path.Combine(Folder("Archive"), "show.mpg")), 15000), form.txtboxLogs.Text)
                ' Output keeps the full input size: Video(0.5) gives 500000 bytes in and out.
                Assert.Equal(500000L, New FileInfo(Path.Combine(Folder("Output"), "show.mpg")).Length)
                Assert.Empty(Directory.GetFiles(Folder("Watch")))
                Assert.Equal(before - 1, dpfs)
                Assert.Contains("Finished process file", form.txtboxLogs.Text)
                ' The same line must also reach the daily file in Log, named log_ plus today's
                ' date as yyyy-MM-dd, plus .txt.
                Assert.Contains("Finished process file", IO.File.ReadAllText(Path.Combine(Folder("Log"), "log_" & Date.Today.ToString("yyyy-MM-dd") & ".txt")))
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub FilesCopiedIntoWatchWhileRunningAreProcessedAndEachLeavesItsLogLines()
        Run(Sub()
                Dim form = StartNew()
                ' Gives the running form a second before files arrive, so these three are picked
                ' up as arrivals while it runs rather than at startup.
                Pump(1000)
                Dim names = {"a.mpg", "b.mpg", "c.mpg"}
                For Each name In names
                    ' Each file is built outside Watch by MakeFile and then copied in.
                    IO.File.Copy(MakeFile(name, Video(0.2)), Path.Combine(Folder("Watch"), name))
                Next
                Assert.True(WaitFor(Function() names.All(Function(name) IO.File.Exists(Path.Combine(Folder("Archive"), name))), 30000), form.txtboxLogs.Text)
                Dim log = IO.File.ReadAllText(Path.Combine(Folder("Log"), "log_" & Date.Today.ToString("yyyy-MM-dd") & ".txt"))
                For Each name In names
                    Assert.Equal(200000L, New FileInfo(Path.Combine(Folder("Output"), name)).Length)
                    For Each line In {"File: {0} add to the processing queue.", "Processing file: {0}", "Finished process file: {0}", "Move original file: {0}"}
                        ' Each of the four log lines must name the file by the full path of the
                        ' watch folder joined with its name, for every file.
                        Assert.Contains(String.Format(line, Path.Combine(Path.GetFullPath(watchFolder), name)), log)
                    Next
                Next
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub AFileTheControlCannotOpenEndsInError()
        Run(Sub()
                ' A zero-byte file cannot be opened, so it should be moved to Error and leave
                ' Output empty.
                Dim form = Start(Sub() IO.File.WriteAllBytes(Path.Combine(Folder("Watch"), "broken.mpg"), New Byte() {}))
                Assert.True(WaitFor(Function() IO.File.Exists(Path.Combine(Folder("Error"), "broken.mpg")), 15000))
                Assert.Empty(Directory.GetFiles(Folder("Output")))
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub ADvdFolderGivesOneOutputATitleSet()
        Run(Sub()
                Dim form = StartNew(Sub()
                                        ' VTS_01_0 is not joined: the expected output is VTS_01_1
                                        ' followed by VTS_01_2, that is 200000 + 300000 = 500000
                                        ' bytes. The different Video seeds let the byte comparison
                                        ' check their order.
                                        Dim ts = Path.Combine(Folder("Watch"), "Movie", "VIDEO_TS")
                                        Directory.CreateDirectory(ts)
                                        IO.File.WriteAllBytes(Path.Combine(ts, "VTS_01_0.VOB"), Video(0.1))
                                        IO.File.WriteAllBytes(Path.Combine(ts, "VTS_01_1.VOB"), Video(0.2, 1))
                                        IO.File.WriteAllBytes(Path.Combine(ts, "VTS_01_2.VOB"), Video(0.3, 2))
                                        IO.File.WriteAllBytes(Path.Combine(ts, "VTS_02_1.VOB"), Video(0.4))
                                    End Sub)
                ' Archiving the whole Movie folder marks the end of its processing.
                Assert.True(WaitFor(Function() Directory.Exists(Path.Combine(Folder("Archive"), "Movie")), 30000))
                Dim joined = IO.File.ReadAllBytes(Path.Combine(Folder("Output"), "Movie_01.mpg"))
                Assert.Equal(500000, joined.Length)
                Assert.Equal(Video(0.2, 1).Concat(Video(0.3, 2)), joined)
                ' Title set 02 becomes a second output, named after the folder plus _02, with its
                ' 400000 bytes unchanged.
                Assert.Equal(400000L, New FileInfo(Path.Combine(Folder("Output"), "Movie_02.mpg")).Length)
                Assert.Equal(2, Directory.GetFiles(Folder("Output")).Length)
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub ADvdFolderWhoseTitleSetCannotBeSavedEndsInErrorAndTheOthersGoOn()
        Run(Sub()
                ' An empty VOB opens nothing, so its title set has nothing to save.
                Dim form = StartNew(Sub()
                                        ' First has only an empty VOB, so it has no output. Second
                                        ' has a good title set 01 and an empty set 02. Good has
                                        ' one good set.
                                        For Each dvd In {"First", "Second", "Good"}
                                            Dim ts = Path.Combine(Folder("Watch"), dvd, "VIDEO_TS")
                                            Directory.CreateDirectory(ts)
                                            IO.File.WriteAllBytes(Path.Combine(ts, "VTS_01_1.VOB"), If(dvd = "First", New Byte() {}, Video(0.2)))
                                        Next
                                        IO.File.WriteAllBytes(Path.Combine(Folder("Watch"), "Second", "VIDEO_TS", "VTS_02_1.VOB"), New Byte() {})
                                    End Sub)
                Assert.True(WaitFor(Function() Directory.Exists(Path.Combine(Folder("Archive"), "Good")), 30000), form.txtboxLogs.Text)
                ' Second's move to Error is awaited on its own after Good is archived.
                Assert.True(WaitFor(Function() Directory.Exists(Path.Combine(Folder("Error"), "Second")), 10000), form.txtboxLogs.Text)
                Assert.True(Directory.Exists(Path.Combine(Folder("Error"), "First")))
                ' Second's good title set is still written even though the folder ends in Error,
                ' so Output holds exactly these two names.
                Assert.Equal({"Good_01.mpg", "Second_01.mpg"}, Directory.GetFiles(Folder("Output")).Select(AddressOf Path.GetFileName).OrderBy(Function(name) name))
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub AProcessedFileThatCannotBeArchivedStaysAndTheNextOneGoesOn()
        Run(Sub()
                ' A folder of the same name in the archive takes the file's place for good.
                Dim form = Start(Sub()
                                     ' A directory named a.mpg in Archive blocks the move of the
                                     ' processed a.mpg.
                                     Directory.CreateDirectory(Path.Combine(Folder("Archive"), "a.mpg"))
                                     IO.File.WriteAllBytes(Path.Combine(Folder("Watch"), "a.mpg"), Video(0.1))
                                     IO.File.WriteAllBytes(Path.Combine(Folder("Watch"), "b.mpg"), Video(0.1))
                                 End Sub)
                Dim refused = "Cannot move file: " & Path.Combine(Path.GetFullPath(watchFolder), "a.mpg")
                ' Both conditions must hold: b.mpg is archived and the refusal for a.mpg, with its
                ' full path, is logged. So one failed move does not stop the queue.
                Assert.True(WaitFor(Function() IO.File.Exists(Path.Combine(Folder("Archive"), "b.mpg")) AndAlso form.txtboxLogs.Text.Contains(refused), 40000), form.txtboxLogs.Text)
                Assert.True(IO.File.Exists(Path.Combine(Folder("Watch"), "a.mpg")))
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub ThePurgeDeletesOldArchivedItemsAndKeepsYoungOnes()
        Run(Sub()
                Dim form = Start(Sub()
                                     ' Two units of unit 0 behave as two days here: the 3-day-old
                                     ' file and the 3-day-old folder go, and the 1-day-old file
                                     ' stays.
                                     timeToDeleteArcFile = 2 : timeUnitToDeleteArcFile = 0
                                     IO.File.WriteAllBytes(Path.Combine(Folder("Archive"), "old.mpg"), Video(0.1))
                                     IO.File.SetLastWriteTime(Path.Combine(Folder("Archive"), "old.mpg"), Date.Now.AddDays(-3))
                                     Directory.CreateDirectory(Path.Combine(Folder("Archive"), "OldDvd"))
                                     Directory.SetLastWriteTime(Path.Combine(Folder("Archive"), "OldDvd"), Date.Now.AddDays(-3))
                                     IO.File.WriteAllBytes(Path.Combine(Folder("Archive"), "young.mpg"), Video(0.1))
                                     IO.File.SetLastWriteTime(Path.Combine(Folder("Archive"), "young.mpg"), Date.Now.AddDays(-1))
                                     IO.File.WriteAllBytes(Path.Combine(Folder("Watch"), "new.mpg"), Video(0.1))
                                 End Sub)
                ' This log line marks the end of the archive purge, so the asserts below run only
                ' after it.
                Assert.True(WaitFor(Function() form.txtboxLogs.Text.Contains("Finish checking on Arch folder."), 15000))
                Assert.False(IO.File.Exists(Path.Combine(Folder("Archive"), "old.mpg")))
                Assert.False(Directory.Exists(Path.Combine(Folder("Archive"), "OldDvd")))
                Assert.True(IO.File.Exists(Path.Combine(Folder("Archive"), "young.mpg")))
                ' new.mpg is archived with a fresh time, so the purge keeps it.
                Assert.True(IO.File.Exists(Path.Combine(Folder("Archive"), "new.mpg")))

                ' With unit 2, an age of 30 days is still within 2 units, so the direct
                ' clearArchFolder call leaves young.mpg in place.
                timeUnitToDeleteArcFile = 2
                IO.File.SetLastWriteTime(Path.Combine(Folder("Archive"), "young.mpg"), Date.Now.AddDays(-30))
                form.clearArchFolder()
                Assert.True(IO.File.Exists(Path.Combine(Folder("Archive"), "young.mpg")))
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheDemoStopsProcessingAtZero()
        Run(Sub()
                Dim form = Start(Sub() IO.File.WriteAllBytes(Path.Combine(Folder("Watch"), "show.mpg"), Video(0.1)))
                ' dpfs is set to zero after startup, and within 3 s the file must neither leave
                ' Watch nor produce output.
                dpfs = 0
                Pump(3000)
                Assert.True(IO.File.Exists(Path.Combine(Folder("Watch"), "show.mpg")))
                Assert.Empty(Directory.GetFiles(Folder("Output")))
                Quit(form)
            End Sub)
    End Sub
End Class
