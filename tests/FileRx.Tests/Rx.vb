''' <summary>
''' Starts FormFileRX as My.Application does, with its data folder and its five folders in a new
''' temporary folder.
''' </summary>
Module Rx
    Public root As String

    Public Function Start(Optional prepare As Action = Nothing) As FormFileRX
        root = Path.Combine(Path.GetTempPath(), "rx" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(root, "data"))
        appFolder = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\JALTELIN\SegmentR\"
        Directory.CreateDirectory(appFolder)
        For Each name In {"Watch", "Output", "Archive", "Error", "Log"}
            Directory.CreateDirectory(Path.Combine(root, name))
        Next
        loadDefault()
        videoCodec = 0 : bVideoTranscode = 0 : timeToDeleteArcFile = 0 : timeUnitToDeleteArcFile = 0
        watchFolder = Path.Combine(root, "Watch")
        OutputFolder = Path.Combine(root, "Output")
        archiveFolder = Path.Combine(root, "Archive")
        errorFolder = Path.Combine(root, "Error")
        logFolder = Path.Combine(root, "Log")
        If prepare IsNot Nothing Then prepare()
        saveAppData("AppDataRX")
        Dim form As New FormFileRX
        form.Show()
        Pump(200)
        Return form
    End Function

    ''' <summary>
    ''' Starts as a new user does: the first-time setup (DialogNewUser) makes the folders in root,
    ''' then the options dialog it opens is cancelled after its optional step.
    ''' </summary>
    Public Function StartNew(Optional prepare As Action = Nothing, Optional onOptions As Action(Of Form) = Nothing) As FormFileRX
        Return Start(Sub()
                         watchFolder = ""
                         Answer(DialogResult.OK, Sub(f)
                                                     Dim dialog = DirectCast(f, DialogNewUser)
                                                     dialog.FolderBrowserSelection.SelectedPath = root
                                                     Click(dialog.btnSelectFolder)
                                                 End Sub)
                         Answer(DialogResult.OK)
                         Answer(DialogResult.OK)
                         Answer(DialogResult.Cancel, onOptions)
                         If prepare IsNot Nothing Then prepare()
                     End Sub)
    End Function

    Public Function Folder(name As String) As String
        Return Path.Combine(root, name)
    End Function

    ''' <summary>Closes the form; its stored state goes too, so each test starts as a new install.</summary>
    Public Sub Quit(form As FormFileRX)
        form.timerWatchFolder.Enabled = False
        If form.folderWatcher IsNot Nothing Then form.folderWatcher.EnableRaisingEvents = False
        form.Dispose()
        If GetSetting("FileRX", "Settings", "dpfs") <> "" Then DeleteSetting("FileRX")
    End Sub
End Module
