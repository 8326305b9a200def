' Watches a configured folder and converts each new media file, or each DVD folder with a VIDEO_TS
' subfolder, into an output file through the AxVRDEditOCX1 control, then moves the source to the
' archive or error folder. Files wait in queueList and folders in folderList. startNextFile takes
' the head of queueList first, then folderList, and iWorking records which kind is in progress (1
' file, 2 folder, 0 idle). The control's OutputComplete event drives the next step: a file is
' archived, while a DVD folder goes on to its next title set until none is left. Every move
' routine ends in startNextFile, so the queue advances through control events, watcher events and
' the folder-check timer, gated by the licence and demo state.
Imports AxVRDEditOCXLib
Imports System.IO
Imports System.Threading


Public Class FormFileRX
    Public iWatching As Integer = 0
    ''' <summary>
    ''' 0 makes closing the form minimise it to the tray instead; code sets it to 1 just before a
    ''' real exit.
    ''' </summary>
    Private iClose As Integer = 0
    Public iExistFolders As Integer = 0
    ''' <summary>
    ''' Pending file paths; the head entry is the one being converted and is removed only after it
    ''' finishes or fails.
    ''' </summary>
    Public queueList As New List(Of String)()
    ''' <summary>
    ''' Pending folder paths, handled like queueList but only when queueList is empty.
    ''' </summary>
    Public folderList As New List(Of String)()
    Public folderWatcher As FileSystemWatcher
    ''' <summary>
    ''' 0 idle, 1 converting the head of queueList, 2 converting the head of folderList; the
    ''' completion and error handlers branch on it.
    ''' </summary>
    Public iWorking As Integer = 0
    ''' <summary>
    ''' Status returned by the control: 1 is treated as activated, 0 and 3 as demo modes that
    ''' consume the dpfs count, and any other value closes the form.
    ''' </summary>
    Public licenseMode As Integer = 0
    Public adminMode As Integer = 0
    ''' <summary>
    ''' Number of the VTS title set being converted, written with two digits into the output name;
    ''' for example set 3 and target "Out\Movie" give "Out\Movie_03.mp4".
    ''' </summary>
    Public DVDFileIndex As Integer = 0
    Public folderFound As Integer = 0
    Public DVDFileName As String = ""
    Dim mediaFiles As String()
    ''' <summary>
    ''' Path of the item in progress; the cleanup and move routines act on it, so it must be set
    ''' before any of them run.
    ''' </summary>
    Dim currentFile As String = ""
    Dim currentFolder As String = ""
    Dim tarfile As String = ""
    Private currentIndex As Integer = 0
    Private totalFiles As Integer = 0
    Private errorFile As Integer = 0

    Public Sub New()
        InitializeComponent()
        ' Load is wired here rather than with Handles, so the handler runs once the form is built.
        AddHandler Load, AddressOf FormFileRX_Load
    End Sub

    ''' <summary>
    ''' Reads the settings from the folder SegmentR shares, the stored demo state and the licence,
    ''' asks for the folders on first use, and starts the watch and demo timers.
    ''' </summary>
    Private Sub FormFileRX_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Settings are read from a per-user folder under local application data; loadDefault runs
        ' before loadAppData.
        appFolder = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData) + "\JALTELIN\SegmentR\"
        loadDefault()
        loadAppData()
        ResourcePath = appFolder & "Resource"
        GetTSSettings()
        ' The demo period in minutes becomes FilterTS on every start; RwTitleTS compares the
        ' stored counters against it.
        FilterTS = TimeSpan.FromMinutes(DEMO_PERIOD_MINUTES)
        ' Gives module code a reference to this form.
        modFunction.frmFileRX = Me
        AddHandler My.Application.StartupNextInstance, AddressOf MyApplication_StartupNextInstance

        ' The licence status comes from the control and is read once per start; the watcher
        ' handler and timerSlow test it later.
        licenseMode = AxVRDEditOCX1.HelperGetLicenseModuleStatus("")
        If Not haveLegalSettingFolders() Then
            DialogNewUser.ShowDialog()
        End If

        ' Folder watching is not started here: the first timerWatchFolder tick calls
        ' enableFolderWatching once the folders are valid.
        timerWatchFolder.Enabled = True
        timerSlow.Enabled = True
        ' Lays the form out after its font scaling, which moves the controls once the size is set.
        updateSize()
    End Sub

    Private Sub btnClearLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearLog.Click
        Me.txtboxLogs.Text = ""
    End Sub

    Private Sub enableFolderWatching()
        ' A new watcher replaces any earlier one each time this runs.
        Me.folderWatcher = New FileSystemWatcher()
        ' The watcher needs the path in this file system's own form; its events come on the form's thread.
        Me.folderWatcher.Path = Path.GetFullPath(modLoadSave.watchFolder)
        Me.folderWatcher.SynchronizingObject = Me
        Dim strArray As String()
        strArray = Directory.GetFiles(modLoadSave.watchFolder, "*", SearchOption.TopDirectoryOnly)
        Dim dirArray As String()
        dirArray = Directory.GetDirectories(modLoadSave.watchFolder, "*", SearchOption.TopDirectoryOnly)
        ' The lists are rebuilt from a snapshot of the watch folder's top level, replacing
        ' anything already queued.
        queueList = New List(Of String)(strArray)
        folderList = New List(Of String)(dirArray)
        ' Only Created events are handled, so renamed or modified entries are not queued.
        AddHandler Me.folderWatcher.Created, AddressOf WatchFolder_OnChanged

        AxVRDEditOCX1.SetOption("LogFilename", "log.log")
        AxVRDEditOCX1.SetOption("LogFileFolder", modLoadSave.logFolder)
        AxVRDEditOCX1.SetOption("LogFileDated", "true")
        Me.timerFolderCheck.Enabled = True
        ' Events are switched on last, after both lists are built, so the Created handler appends
        ' to the new lists.
        Me.folderWatcher.EnableRaisingEvents = True


        ''Log any existing files
        Dim mediaFile As String
        Dim folderName As String
        If (queueList.Count + folderList.Count() > 0) Then
            For Each mediaFile In queueList
                modFunction.logMessage("File: " & mediaFile & " add to the processing queue.")
            Next
            For Each folderName In folderList
                modFunction.logMessage("File: " & folderName & " add to the processing queue.")
            Next
            ' Starts the chain only when something was found; otherwise the watcher or
            ' timerFolderCheck starts it later.
            startNextFile()
        End If
    End Sub


    ''' <summary>
    ''' Files always go before folders. The target is the output folder plus the source name without
    ''' extension, e.g. "D:\Watch\clip.ts" gives "Out\clip"; for a folder "D:\Watch\My.Movie" the
    ''' text after the last dot is dropped too, giving "Out\My".
    ''' </summary>
    Private Sub startNextFile()
        If queueList.Count > 0 Then
            iWorking = 1
            Dim watchfile As String = queueList.First
            processFiles(watchfile, modLoadSave.OutputFolder & "\" & System.IO.Path.GetFileNameWithoutExtension(watchfile))
        ElseIf folderList.Count > 0 Then
            iWorking = 2
            Dim watchfolder As String = folderList.First
            processFolder(watchfolder, modLoadSave.OutputFolder & "\" & System.IO.Path.GetFileNameWithoutExtension(watchfolder))

        Else
            ' An empty queue is the moment for archive cleanup, after which the form counts as
            ' idle.
            modFunction.logMessage("File list to process is empty, wait for new file to process.")
            clearArchFolder()
            iWorking = 0
        End If
    End Sub

    ''' <summary>
    ''' Runs on the form's thread, so it shares the lists and iWorking with the timers and control
    ''' events without locking.
    ''' </summary>
    Private Sub WatchFolder_OnChanged(ByVal source As Object, ByVal e As FileSystemEventArgs)
        Dim FullFileName As String = e.FullPath
        If e.ChangeType = WatcherChangeTypes.Created Then
            ' And evaluates both operands; a path that is neither an existing folder nor an
            ' existing file is ignored.
            If System.IO.Directory.Exists(FullFileName) And modFunction.isAFolder(FullFileName) = True Then
                folderList.Add(e.FullPath)
                modFunction.logMessage("Folder: " & e.FullPath & " add to the processing queue.")
            Else
                If System.IO.File.Exists(FullFileName) And modFunction.isAFolder(FullFileName) = False Then
                    queueList.Add(e.FullPath)
                    modFunction.logMessage("File: " & e.FullPath & " add to the processing queue.")
                End If
            End If
        End If

        ' Outside admin mode, each new entry rechecks the licence; a status other than 0, 1 or 3
        ' sets iClose so FormClosing really exits.
        If Me.adminMode <> 1 Then
            If Me.licenseMode = 0 Or Me.licenseMode = 3 Then

            ElseIf Me.licenseMode = 1 Then

            Else
                iClose = 1
                modFunction.logMessage("License expired, exit!")
                Me.Close()
            End If
        End If

        ' While busy, the new entry waits until the running chain reaches startNextFile.
        If iWorking = 0 Then
            startNextFile()
        End If

    End Sub

    ''' <summary>
    ''' Deletes archive files and folders whose last write time is older than the chosen retention
    ''' period; a value of zero or less turns deletion off.
    ''' </summary>
    Public Sub clearArchFolder()
        modFunction.logMessage("Start checking on Arch folder.")
        If timeToDeleteArcFile <= 0 Then
            modFunction.logMessage("Tried to check Arch folder, User choose not to delete Arch files")
            Exit Sub
        End If
        Dim timeSpanToDelete As TimeSpan

        ' Unit 0 counts days and 1 weeks; for example 2 with unit 1 gives 14 days, while unit 2
        ' turns deletion off.
        If timeUnitToDeleteArcFile = 0 Then
            timeSpanToDelete = TimeSpan.FromDays(timeToDeleteArcFile)
        ElseIf timeUnitToDeleteArcFile = 1 Then
            timeSpanToDelete = TimeSpan.FromDays(timeToDeleteArcFile * 7)
        ElseIf timeUnitToDeleteArcFile = 2 Then
            modFunction.logMessage("Tried to check Arch folder, User choose not to delete Arch files")
            Exit Sub
        End If

        Dim files As String()
        files = Directory.GetFiles(archiveFolder)

        For Each Filename As String In files
            ' The moves stamp the last write time with the moment of archiving, so age is counted
            ' from when an item entered the archive.
            Dim lastModified As System.DateTime = System.IO.File.GetLastWriteTime(Filename)
            Dim timeSpan As TimeSpan = DateTime.Now - lastModified
            If timeSpan > timeSpanToDelete Then
                ' A failed delete is logged and the loop goes on with the next entry.
                Try
                    modFunction.logMessage("Delete file: " & Filename)
                    File.Delete(Filename)
                Catch exp As Exception
                    modFunction.logMessage("Can not delete Arch file: " & Filename)
                End Try
            End If
        Next

        'remove processed folder
        Dim dirs As String()
        dirs = Directory.GetDirectories(archiveFolder, "*")

        For Each dirName As String In dirs
            Dim lastModified As System.DateTime = System.IO.Directory.GetLastWriteTime(dirName)
            Dim timeSpan As TimeSpan = DateTime.Now - lastModified
            If timeSpan > timeSpanToDelete Then
                Try
                    modFunction.logMessage("Delete Arch folder: " & dirName)
                    ' The true flag removes each folder with all its contents.
                    Directory.Delete(dirName, True)
                Catch exp As Exception
                    modFunction.logMessage("Can not delete Arch file: " & dirName)
                End Try
            End If
        Next
        modFunction.logMessage("Finish checking on Arch folder.")
    End Sub

    ''' <summary>
    ''' A second launch restores this window from the tray and brings it forward.
    ''' </summary>
    Private Sub MyApplication_StartupNextInstance(ByVal sender As System.Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs)
        If NotifyIcon1.Visible Then
            Me.Show()
            NotifyIcon1.Visible = False
        End If
        e.BringToForeground = True
    End Sub

    ''' <summary>
    ''' percentProgress is set by OutputStatusUpdate; while idle the bar shows zero.
    ''' </summary>
    Private Sub timerProgress_Tick(sender As System.Object, e As System.EventArgs) Handles timerProgress.Tick
        If iWorking = 0 Then
            Me.progBar.Value = 0
        Else
            Me.progBar.Value = percentProgress
        End If

    End Sub

    Sub OutputStatusUpdate(ByVal sender As Object, ByVal e As _DVRDEditOCXEvents_OutputStatusUpdateEvent) Handles AxVRDEditOCX1.OutputStatusUpdate
        percentProgress = e.iPercent
    End Sub

    Private Sub btnOptions_Click(sender As System.Object, e As System.EventArgs) Handles btnOptions.Click
        DialogOptions.ShowDialog()
    End Sub

    Private Sub timerWatchFolder_Tick(sender As System.Object, e As System.EventArgs) Handles timerWatchFolder.Tick
        ' After the first tick the timer retries every minute while the folders are invalid and
        ' stays off once they are valid, so watching is enabled once.
        timerWatchFolder.Enabled = False
        timerWatchFolder.Interval = 60000
        timerWatchFolder.Enabled = Not haveLegalSettingFolders()

        If haveLegalSettingFolders() Then
            enableFolderWatching()
        Else
            modFunction.logMessage("Errors in Folders settings, Please update folder selections in Options.")
        End If
    End Sub

    ''' <summary>
    ''' True only if all five folders are non-empty paths that exist; iExistFolders is updated as a
    ''' side effect.
    ''' </summary>
    Public Function haveLegalSettingFolders() As Boolean
        Dim folderIsSet As Boolean

        folderIsSet = Directory.Exists(modLoadSave.OutputFolder) And Directory.Exists(modLoadSave.archiveFolder) And Directory.Exists(modLoadSave.errorFolder) And Directory.Exists(modLoadSave.logFolder) And Directory.Exists(modLoadSave.watchFolder)
        folderIsSet = folderIsSet And (modLoadSave.OutputFolder <> "") And (modLoadSave.archiveFolder <> "") And (modLoadSave.errorFolder <> "") And (modLoadSave.logFolder <> "") And (modLoadSave.watchFolder <> "")
        Me.iExistFolders = IIf(folderIsSet = True, 1, 0)
        Return folderIsSet
    End Function


    ''' <summary>
    ''' Drops the head of the queue matching iWorking and moves currentFile to the error folder;
    ''' that move calls startNextFile, so callers must exit right after.
    ''' </summary>
    Public Sub processErrorFile()
        If iWorking = 1 Then
            AxVRDEditOCX1.FileClose()
            Me.queueList.RemoveAt(0)
            moveOrDeleteErrorFiles()
        ElseIf iWorking = 2 Then
            AxVRDEditOCX1.FileClose()
            Me.folderList.RemoveAt(0)
            moveOrDeleteErrorFolder()
        End If
    End Sub


    ''' <summary>
    ''' Converts a DVD folder one title set at a time, starting with set 01; later sets are started
    ''' by ContinueFolderProcess after each OutputComplete.
    ''' </summary>
    Public Sub processFolder(oriFolderName As String, tarFileName As String)
        AxVRDEditOCX1.FileClose()
        If Not (Me.adminMode = 1) Then
            ' Without admin mode, work starts only if activated or demo files remain; returning
            ' here leaves the folder at the head of its queue.
            If Not ((licenseMode = 1) Or (modLoadSave.dpfs > 0)) Then
                Exit Sub
            End If
        End If
        Dim bReturn As Boolean = False
        Dim dirArray As String()

        ' A folder counts as a DVD only if it has subfolders and one of them is VIDEO_TS; any
        ' other folder is taken off the queue without being moved.
        dirArray = Directory.GetDirectories(oriFolderName)
        folderFound = 0

        If dirArray.Count > 0 Then
            If Directory.Exists(oriFolderName & "\VIDEO_TS") Then
                folderFound = 1
            End If
        Else
            folderFound = 0
        End If

        If folderFound = 1 Then
            currentFile = oriFolderName 'this is for post processing movedirectory

            ' process DVD video file
            Me.DVDFileIndex = 1
            Me.DVDFileName = tarFileName
            ' Polls once a second until VIDEO_TS is no longer locked; the wait runs on the calling
            ' thread.
            While modFunction.IsFolderLocked(oriFolderName & "\VIDEO_TS")
                modFunction.logMessage("File: " & oriFolderName & " is still copying or is used by another thread, Waiting...")
                Threading.Thread.Sleep(1000)
            End While
            ' Empties the joiner list so no project from an earlier conversion is joined into this
            ' output.
            While Me.AxVRDEditOCX1.JoinerListGetCount > 0
                Me.AxVRDEditOCX1.JoinerListRemoveProject(0)
            End While
            Threading.Thread.Sleep(2000)
            Dim iReturn As Integer = 0

            'If folder is detected correctly, Look for DVD main video files
            dirArray = Directory.GetFiles(oriFolderName & "\VIDEO_TS", "VTS_01_*")
            ' Sorting puts the parts in name order, so VTS_01_1 is joined before VTS_01_2.
            Array.Sort(dirArray)

            If dirArray.Count > 0 Then
                Dim mediaCount As Integer = 0
                For i = 0 To dirArray.Count - 1
                    ' Only .vob parts join, skipping names ending in _0.vob or _ts.vob; from
                    ' VTS_01_0.VOB, VTS_01_1.VOB, VTS_01_2.VOB and VTS_01_0.IFO, only _1 and _2
                    ' are added.
                    If dirArray(i).ToLower.EndsWith(".vob") = True And dirArray(i).ToLower.EndsWith("_0.vob") = False And dirArray(i).ToLower.EndsWith("_ts.vob") = False Then
                        bReturn = AxVRDEditOCX1.FileOpen(dirArray(i))
                        ' firstFileOpen is shared: the first open of the session is closed and
                        ' opened again once, then the flag stays 1.
                        If firstFileOpen = 0 Then
                            AxVRDEditOCX1.FileClose()
                            AxVRDEditOCX1.FileOpen(dirArray(i))
                            firstFileOpen = 1
                        End If

                        mediaCount = mediaCount + 1
                        modFunction.logMessage("Add DVD Processing file: " & dirArray(i))
                        Dim endPos As ULong
                        endPos = AxVRDEditOCX1.NavigationGetEndPos()

                        ' Adds a cut from position 0 to the end position the control reports, then
                        ' adds the open file to the joiner list as one project.
                        AxVRDEditOCX1.CutListAddCut(0, endPos, 0, 0, True)
                        AxVRDEditOCX1.JoinerListAddCurrentProject()
                        AxVRDEditOCX1.FileClose()
                    End If
                Next

                If mediaCount > 0 Then
                    Dim tmpXML As String
                    Dim tmpFileName As String
                    tmpXML = modFunction.getProfileXML()
                    tmpFileName = ""
                    If videoCodec = 0 Then
                        tmpFileName = tarFileName & "_" & Me.DVDFileIndex.ToString("00") & ".mpg"
                    Else
                        tmpFileName = tarFileName & "_" & Me.DVDFileIndex.ToString("00") & ".mp4"
                    End If
                    ' The save starts an asynchronous conversion; success is reported through
                    ' OutputComplete, which calls ContinueFolderProcess.
                    bReturn = AxVRDEditOCX1.JoinerListSaveAs(tmpFileName, tmpXML)
                    If bReturn = True Then
                        iReturn = iReturn + 1
                        modFunction.logMessage("Start Processing DVD file: " & tmpFileName)
                    Else
                        modFunction.logMessage("Error in process folder: " & oriFolderName)
                        ' processErrorFile has already taken the folder off the queue and moved on.
                        processErrorFile()
                        Exit Sub
                    End If
                End If
            End If
            ' No matching .vob part in title set 01 means nothing was started, so the folder is
            ' dropped and the queue moves on.
            If iReturn <= 0 Then
                modFunction.logMessage("Did not find DVD Video files in folder: " & tarFileName)
                removeFolderFromQueue()
            End If
        Else
            removeFolderFromQueue()
        End If

    End Sub

    ''' <summary>
    ''' Converts one file to tarFileName plus .mpg or .mp4 according to videoCodec; completion
    ''' arrives through OutputComplete.
    ''' </summary>
    Public Sub processFiles(oriFileName As String, tarFileName As String)
        AxVRDEditOCX1.FileClose()
        If Not (Me.adminMode = 1) Then
            If Not ((licenseMode = 1) Or (dpfs > 0)) Then
                Exit Sub
            End If
        End If
        ' Polls once a second until the file is no longer locked, for example while it is still
        ' being copied in.
        While modFunction.IsFileLocked(oriFileName)
            modFunction.logMessage("File: " & oriFileName & " is used by another thread, Waiting...")
            Threading.Thread.Sleep(1000)
        End While

        Dim bReturn As Boolean
        bReturn = AxVRDEditOCX1.FileOpen(oriFileName)
        If firstFileOpen = 0 Then
            AxVRDEditOCX1.FileClose()
            AxVRDEditOCX1.FileOpen(oriFileName)
            firstFileOpen = 1
        End If

        currentFile = oriFileName 'this is for post processing move

        If bReturn Then
            modFunction.logMessage("Processing file: " & oriFileName)
            Dim endPos As ULong
            endPos = AxVRDEditOCX1.NavigationGetEndPos()

            AxVRDEditOCX1.CutListAddCut(0, endPos, 0, 0, True)

            Dim strXML As String

            ' The detected source format is stored before getProfileXML builds the output profile.
            currentFileFormat = getCurrentFileFormat()
            strXML = modFunction.getProfileXML
            If videoCodec = 0 Then
                tarFileName = tarFileName & ".mpg"
            Else
                tarFileName = tarFileName & ".mp4"
            End If
            ' A true result only means the conversion started; on failure the file goes to the
            ' error folder through processErrorFile.
            bReturn = AxVRDEditOCX1.FileSaveAs(tarFileName, strXML)
            If Not bReturn Then
                modFunction.logMessage("Error in process file: " & oriFileName)
                processErrorFile()
            End If
        Else
            errorFile = 1
            modFunction.logMessage("Error in opening file: " & oriFileName)
            processErrorFile()
        End If
    End Sub

    ''' <summary>
    ''' Classifies the open file by the encoding text in the control's program info XML: 1 for
    ''' MPEG2, 2 for H.264, 3 for anything else.
    ''' </summary>
    Function getCurrentFileFormat() As Integer
        Dim xmlInfo As String
        xmlInfo = AxVRDEditOCX1.FileGetProgramInfoXML

        If xmlInfo.Contains("MPEG2</Encoding>") Then
            Return 1
        ElseIf xmlInfo.Contains("H.264</Encoding>") Then
            Return 2
        Else
            Return 3
        End If
    End Function

    ''' <summary>
    ''' Chooses the queue from whether currentFile is a folder, removes its head and archives the
    ''' source, which then starts the next item.
    ''' </summary>
    Public Sub cleanupProcessedFiles()
        AxVRDEditOCX1.FileClose()
        If modFunction.isAFolder(currentFile) Then
            Me.folderList.RemoveAt(0)
            progBar.Value = 0
            moveProcessedFolder()
        Else
            Me.queueList.RemoveAt(0)
            progBar.Value = 0
            moveProcessedFile()
        End If
    End Sub

    Public Sub removeFolderFromQueue()
        ' Takes the head folder off the queue without moving it and starts the next item.
        Me.folderList.RemoveAt(0)
        startNextFile()
    End Sub

    ''' <summary>
    ''' Raised by the control when a conversion ends; iWorking tells whether a single file or a DVD
    ''' title set has finished.
    ''' </summary>
    Private Sub oneFileProcessCompeleted(sender As Object, e As _DVRDEditOCXEvents_OutputCompleteEvent) Handles AxVRDEditOCX1.OutputComplete
        If iWorking = 1 Then
            modFunction.logMessage("Finished process file: " & currentFile)

            'Deduct demo count if not activated
            If licenseMode = 0 Or licenseMode = 3 Then
                dpfs = dpfs - 1
            End If

            cleanupProcessedFiles()
        ElseIf iWorking = 2 Then
            modFunction.logMessage("Finished process DVD file: " & DVDFileName & "_" & DVDFileIndex)
            Me.ContinueFolderProcess()
        End If
    End Sub

    ''' <summary>
    ''' Moves to the next title set after one finishes: with DVDFileIndex 1 done, it looks for
    ''' "VTS_02_*" in the same VIDEO_TS folder.
    ''' </summary>
    Public Sub ContinueFolderProcess()
        Dim iReturn As Integer = -1
        Dim dirArray As String()
        Dim iTotal As Integer = 0
        Dim dvdFolder As String = Me.currentFile
        Me.DVDFileIndex = Me.DVDFileIndex + 1

        Dim tarDVDFileNameOnly As String = Me.DVDFileName
        ' The search stops at the first title set with no files, so a gap in the numbering ends
        ' the folder even if later sets exist.
        dirArray = Directory.GetFiles(dvdFolder & "\VIDEO_TS", "VTS_" & Me.DVDFileIndex.ToString("00") & "_*")
        Array.Sort(dirArray)

        While AxVRDEditOCX1.JoinerListGetCount > 0
            Me.AxVRDEditOCX1.JoinerListRemoveProject(0)
        End While
        'If folder is detected correctly, Look for DVD main video files

        If dirArray.Count > 0 Then
            Dim mediaCount As Integer = 0
            For i = 0 To dirArray.Count - 1
                If dirArray(i).ToLower.EndsWith(".vob") = True And dirArray(i).ToLower.EndsWith("_0.vob") = False And dirArray(i).ToLower.EndsWith("_ts.vob") = False Then
                    ' The Boolean result is stored in an Integer, so True becomes nonzero and
                    ' False 0, which is what the test below relies on.
                    iReturn = AxVRDEditOCX1.FileOpen(dirArray(i))
                    If firstFileOpen = 0 Then
                        AxVRDEditOCX1.FileClose()
                        AxVRDEditOCX1.FileOpen(dirArray(i))
                        firstFileOpen = 1
                    End If

                    mediaCount = mediaCount + 1
                    modFunction.logMessage("Add DVD Processing file: " & dirArray(i))
                    Dim endPos As ULong
                    endPos = AxVRDEditOCX1.NavigationGetEndPos()

                    AxVRDEditOCX1.CutListAddCut(0, endPos, 0, 0, True)
                    AxVRDEditOCX1.JoinerListAddCurrentProject()
                    AxVRDEditOCX1.FileClose()
                End If
            Next

            If mediaCount > 0 Then
                Dim tmpXML As String
                Dim tmpFileName As String
                tmpXML = modFunction.getProfileXML()
                tmpFileName = ""
                If videoCodec = 0 Then
                    tmpFileName = tarDVDFileNameOnly & "_" & Me.DVDFileIndex.ToString("00") & ".mpg"
                Else
                    tmpFileName = tarDVDFileNameOnly & "_" & Me.DVDFileIndex.ToString("00") & ".mp4"
                End If
                iReturn = AxVRDEditOCX1.JoinerListSaveAs(tmpFileName, tmpXML)
                If iReturn <> 0 Then
                    iTotal = iTotal + 1
                    modFunction.logMessage("Start Processing DVD file: " & tmpFileName)
                Else
                    modFunction.logMessage("Error in process folder: " & dvdFolder)
                    ' The folder is already in the error folder and the queue has moved on.
                    Me.processErrorFile()
                    Exit Sub
                End If
            End If
        End If
        ' Reached when the next title set has no .vob parts; the folder is then finished and
        ' archived.
        If iTotal <= 0 Then
            modFunction.logMessage("Did not find more DVD Video files in folder: " & tarDVDFileNameOnly)
            cleanupProcessedFiles()
        End If
    End Sub

    ''' <summary>
    ''' Moves the finished source into the archive, overwriting a file of the same name, then starts
    ''' the next item.
    ''' </summary>
    Public Sub moveProcessedFile(Optional ByVal iTry As Integer = 1)
        Try
            My.Computer.FileSystem.MoveFile(currentFile, archiveFolder & "\" & System.IO.Path.GetFileName(currentFile), True)
            modFunction.logMessage("Move original file: " & currentFile & " to folder: " & archiveFolder)
            ' Stamping the write time makes clearArchFolder measure age from the time of
            ' archiving.
            File.SetLastWriteTime(archiveFolder & "\" & System.IO.Path.GetFileName(currentFile), DateTime.Now)
            startNextFile()
        Catch ex As Exception
            ' These checks match English exception text. Any other failure retries after one
            ' second, up to ten attempts in all; then the file stays where it is.
            If ex.ToString.Contains("Cannot create a file when that file already exists.") Then
                modFunction.logMessage("Cannot move file: " & currentFile & " to folder " & archiveFolder & ". Same name file already exists. Delete file.")
                startNextFile()
                Exit Sub
            ElseIf ex.ToString.Contains("Could not find file") Then
                startNextFile()
                Exit Sub
            End If
            GoTo TryCATCH
        End Try
        Exit Sub
' iTry counts attempts across the recursive calls; the queue entry was already removed, so the
' chain goes on even if the move never succeeds.
TryCATCH:
        If iTry >= 10 Then
            modFunction.logMessage("Cannot move file: " & currentFile & " to folder " & archiveFolder & ".")
            startNextFile()
            Exit Sub
        End If
        Thread.Sleep(1000)
        moveProcessedFile(iTry + 1)
    End Sub

    ''' <summary>
    ''' Same scheme as moveProcessedFile for DVD folders, matching "Could not find directory"
    ''' instead of "Could not find file".
    ''' </summary>
    Public Sub moveProcessedFolder(Optional ByVal iTry As Integer = 1)
        Try
            My.Computer.FileSystem.MoveDirectory(currentFile, archiveFolder & "\" & System.IO.Path.GetFileName(currentFile), True)
            modFunction.logMessage("Move original folder: " & currentFile & " to folder: " & archiveFolder)

            Dim archFolder As String = archiveFolder & "\" & System.IO.Path.GetFileName(currentFile)
            Directory.SetLastWriteTime(archFolder, DateTime.Now)
            startNextFile()
        Catch ex As Exception
            If ex.ToString.Contains("Cannot create a file when that file already exists.") Then
                modFunction.logMessage("Cannot move file: " & currentFile & " to folder " & archiveFolder & ". Same name file already exists. Delete file.")
                startNextFile()
                Exit Sub
            ElseIf ex.ToString.Contains("Could not find directory") Then
                startNextFile()
                Exit Sub
            End If
            GoTo TryCATCH
        End Try
        Exit Sub
TryCATCH:
        If iTry >= 10 Then
            modFunction.logMessage("Cannot move folder: " & currentFile & " to folder " & archiveFolder & ".")
            startNextFile()
            Exit Sub
        End If
        Thread.Sleep(1000)
        moveProcessedFolder(iTry + 1)
    End Sub

    Private Sub btnOpenSgmR_Click(sender As System.Object, e As System.EventArgs) Handles btnOpenSgmR.Click
        ' Launches the companion executable from this application's startup folder, or reports
        ' where it was looked for.
        segRLocation = Application.StartupPath
        If File.Exists(segRLocation & "\SegmentR PRO.exe") Then
            System.Diagnostics.Process.Start(Path.Combine(segRLocation, "SegmentR PRO.exe"))
        Else
            MessageBox.Show("Can not find SegmentR PRO.exe file in location: " & segRLocation)
        End If
    End Sub

    ''' <summary>
    ''' Moves a failed file to the error folder; if the file is already gone, the queue simply moves
    ''' on.
    ''' </summary>
    Private Sub moveOrDeleteErrorFiles(Optional ByVal iTry As Integer = 1)
        Try
            If File.Exists(currentFile) Then
            Else
                startNextFile()
                Exit Sub
            End If
            My.Computer.FileSystem.MoveFile(currentFile, errorFolder & "\" & System.IO.Path.GetFileName(currentFile), True)
            modFunction.logMessage("Move error file: " & currentFile & " to folder: " & errorFolder)
            startNextFile()
        Catch ex As Exception
            ' When a file of that name already exists in the error folder, the source is deleted
            ' instead of moved.
            If ex.ToString.Contains("Cannot create a file when that file already exists.") Then
                modFunction.logMessage("Cannot move move file: " & currentFile & " to folder " & errorFolder & ". Delete file.")
                My.Computer.FileSystem.DeleteFile(currentFile)
                startNextFile()
                Exit Sub
            ElseIf ex.ToString.Contains("Could not find file") Then
                startNextFile()
                Exit Sub
            End If
            GoTo TryCATCH
        End Try
        Exit Sub
TryCATCH:
        If iTry >= 10 Then
            modFunction.logMessage("Cannot move error file: " & currentFile & " to folder " & errorFolder & ".")
            startNextFile()
            Exit Sub
        End If
        Thread.Sleep(1000)
        moveOrDeleteErrorFiles(iTry + 1)

    End Sub

    ''' <summary>
    ''' Folder version of moveOrDeleteErrorFiles; it matches shorter message fragments and waits two
    ''' seconds between attempts.
    ''' </summary>
    Private Sub moveOrDeleteErrorFolder(Optional ByVal iTry As Integer = 1)
        Try
            If Directory.Exists(currentFile) Then
            Else
                startNextFile()
                Exit Sub
            End If
            My.Computer.FileSystem.MoveDirectory(currentFile, errorFolder & "\" & System.IO.Path.GetFileName(currentFile), True)
            modFunction.logMessage("Move error Folder: " & currentFile & " to folder: " & errorFolder)
            startNextFile()
        Catch ex As Exception
            If ex.ToString.Contains("Cannot create a") Then
                modFunction.logMessage("Cannot move move folder: " & currentFile & " to folder " & errorFolder & ". Delete folder.")
                ' On a name clash the whole source folder is deleted with all its contents.
                My.Computer.FileSystem.DeleteDirectory(currentFile, FileIO.DeleteDirectoryOption.DeleteAllContents)
                startNextFile()
                Exit Sub
            ElseIf ex.ToString.Contains("Could not find") Then
                startNextFile()
                Exit Sub
            End If
            GoTo TryCATCH
        End Try
        Exit Sub
TryCATCH:
        If iTry >= 10 Then
            modFunction.logMessage("Cannot move error folder: " & currentFile & " to folder " & errorFolder & ".")
            startNextFile()
            Exit Sub
        End If
        Thread.Sleep(2000)
        moveOrDeleteErrorFolder(iTry + 1)

    End Sub

    Private Sub FormFileRX_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' Closing with iClose 0 only minimises, which the Resize handler turns into hiding in the
        ' tray.
        If iClose = 0 Then
            Me.WindowState = FormWindowState.Minimized
            e.Cancel = True
        Else
            ' The confirmation appears only while work is running in demo mode with files
            ' remaining; activated or idle states exit at once.
            If Not (Me.iWorking = 0 Or Me.licenseMode = 1 Or dpfs <= 0) Then
                If MessageBox.Show("Are you sure you want to exit?" & ControlChars.Lf & "Exiting will stop automatic processing of files added to your WATCH folder", "Warning!!!", MessageBoxButtons.OKCancel) <> Windows.Forms.DialogResult.OK Then
                    e.Cancel = True
                End If
            End If

            ' Settings are saved whenever iClose is 1, whether or not the user cancelled the exit.
            modLoadSave.saveAppData("AppDataRX")
            modLoadSave.SaveTSSettings()
        End If
    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        Me.Show()

        Me.WindowState = FormWindowState.Normal
    End Sub

    Private Sub FormFileRX_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        NotifyIcon1.BalloonTipTitle = "Minimize to Tray App"
        NotifyIcon1.BalloonTipText = "You have successfully minimized FileRX."

        ' Minimising hides the window and shows the tray icon; restoring to Normal hides the icon
        ' again.
        If Me.WindowState = FormWindowState.Minimized Then

            NotifyIcon1.Visible = True
            NotifyIcon1.ShowBalloonTip(500)
            Me.Hide()
        ElseIf Me.WindowState = FormWindowState.Normal Then
            NotifyIcon1.Visible = False
        End If
    End Sub

    Private Sub NotifyIcon1_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' A right-click on the tray icon opens the context menu at the pointer.
            Me.ContextMenuStripNotify.Show(Cursor.Position)
        End If
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Sets iClose first so FormClosing exits instead of minimising.
        iClose = 1
        Me.Close()
    End Sub


    Private Sub FormFileRX_SizeChanged(sender As Object, e As System.EventArgs) Handles MyBase.SizeChanged

        updateSize()

    End Sub

    Sub updateSize()

        ' Sizes the controls from the form size; a form 800 wide gives a log box 760 wide and a
        ' progress bar 671 wide.
        Me.txtboxLogs.Width = Me.Width - 40
        Me.txtboxLogs.Height = Me.Height - 144

        Me.progBar.Width = Me.Width - 129
        Me.progBar.Top = Me.txtboxLogs.Bottom + 10

        Me.btnClearLog.Top = Me.progBar.Top + 44
        Me.btnOpenSgmR.Top = Me.btnClearLog.Top
        Me.btnOptions.Top = Me.btnClearLog.Top

        ' Centres this button using integer division: an 800 form and a 100 button give a left
        ' edge of 350.
        Me.btnOpenSgmR.Left = (Me.Width - Me.btnOpenSgmR.Width) \ 2
        Me.btnOptions.Left = Me.txtboxLogs.Right - Me.btnOptions.Width

    End Sub

    'Timing

    Sub RwTitleTS()
        ' Form Title & TimerSlow Update
        Dim iTF As Integer
        Dim iTN As Integer
        Dim iCat As Integer
        ' One second is subtracted from the period before it is compared with the stored counter.
        Dim ts As TimeSpan = TimeSpan.FromSeconds(1)

        ' FilterTF and FilterTN hold the same count with different offsets; the two values
        ' recovered here must agree for the state to count as valid.
        iTN = FilterTF - 1912
        iTF = FilterTN + 9489
        iCat = CInt(FilterTS.TotalSeconds) - CInt(ts.TotalSeconds)

        ' When the count no longer matches the period less one second, both fields are reset to
        ' the value of zero and FilterXT is set to 1.
        If (iCat <> iTN) Then
            FilterTF = 1912
            FilterTN = -9489
            FilterXT = 1
            ' Only a previously valid positive count is replaced by the new one, stored with the
            ' same two offsets; FilterXT returns to 0 only while FilterXA is 0 and the period
            ' exceeds one second.
            If iTN = iTF And iTN > 0 Then
                If iCat > 0 Then
                    FilterTF = iCat + 1912
                    FilterTN = iCat - 9489
                    If (ts < FilterTS) And (FilterXA = 0) Then
                        FilterXT = 0
                    End If
                End If
            End If
            ' Saves whenever FilterXT is 1, or when the count is a multiple of 10.
            If (FilterXT = 1 Or iCat Mod 10 = 0) Then
                SaveTSSettings()
            End If
        End If
    End Sub

    Sub UpdateTiming()
        ' With no demo files left, FilterTF drops by 10 on each tick, so the pair stops agreeing
        ' and the title shows the expired text.
        If dpfs <= 0 Then
            FilterTF = FilterTF - 10
        End If

        Dim iTF As Integer = FilterTF - 1912
        Dim iTN As Integer = FilterTN + 9489
        Dim sTT As String
        ' Formats the valid count as time; for 3725, mm is 62, ss is 5, hh is 1 and mm becomes 2,
        ' giving "01:02:05".
        If iTF = iTN And iTF > 0 Then
            Dim hh As Integer
            Dim mm As Integer = (iTF \ 60)
            Dim ss As Integer = (iTN Mod 60)
            hh = (mm \ 60)
            mm = mm Mod 60
            If hh > 0 Then
                sTT = Format(hh, "00") + ":" + Format(mm, "00") + ":" + Format(ss, "00")
            Else
                sTT = Format(mm, "00") + ":" + Format(ss, "00")
            End If
            ' The title shows the remaining demo file count; the formatted time goes into
            ' FilterDT.
            Me.Text = "** DEMO MODE: " & dpfs & " files remaining **"
            FilterDT = sTT
        Else
            Me.Text = "FileRX™ **DEMO PERIOD EXPIRED **"
        End If
    End Sub

    Private Sub timerSlow_Tick(sender As System.Object, e As System.EventArgs) Handles timerSlow.Tick

        ' Admin mode skips all demo timing and closing.
        If Me.adminMode = 1 Then
            'admanmode
        Else
            If Me.licenseMode = 0 Or Me.licenseMode = 3 Then
                Call RwTitleTS()
                Call UpdateTiming()
                ' In mode 3, FilterXT set with FilterXA 0 closes the form after a message; with
                ' both flags at 1 it closes without one.
                If licenseMode = 3 And filterXT > 0 And filterXA = 0 Then
                    timerSlow.Enabled = False
                    MsgBox("SegmentR™ DEMO will close now." & vbCrLf & vbCrLf + "To purchase an Activation" & vbCrLf & "email JALTELIN at support@jaltelin.tv")
                    iClose = 1
                    Me.Close()
                ElseIf licenseMode = 3 And filterXT = 1 And filterXA = 1 Then

                    iClose = 1
                    Me.Close()

                End If
            ElseIf Me.licenseMode = 1 Then
                'activation code is good.
                timerSlow.Enabled = False
            Else
                ' Any status other than 0, 1 or 3 stops the timer, shows a message and exits.
                timerSlow.Enabled = False
                MsgBox("SegmentR™ DEMO will close now." & vbCrLf & vbCrLf + "To purchase an Activation" & vbCrLf & "email JALTELIN at support@jaltelin.tv")
                iClose = 1
                Me.Close()
            End If
        End If
    End Sub

    Private Sub timerFolderCheck_Tick(sender As System.Object, e As System.EventArgs) Handles timerFolderCheck.Tick
        ' When idle and no folder is queued, rescans the watch folder's top level for folders
        ' only; files are picked up by the watcher alone.
        If iWorking = 0 And folderList.Count = 0 Then
            'Check watch folder, if empty, check subfolder
            Dim dirArray As String()
            dirArray = Directory.GetDirectories(watchFolder, "*", SearchOption.TopDirectoryOnly)
            ' The rescan replaces folderList, which is safe here because it is empty.
            folderList = New List(Of String)(dirArray)

            'Log any existing folders
            Dim folderName As String

            If (folderList.Count > 0) Then
                For Each folderName In folderList
                    modFunction.logMessage("Folder: " & folderName & " add to the processing queue.")
                Next
                startNextFile()
            End If
        End If
    End Sub
End Class
