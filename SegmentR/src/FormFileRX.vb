' Runs the FileRX watch-folder mode and lets the window hide in the system tray. A start/stop
' button arms timerWatchFolder, whose tick scans watchFolder and sets mediaFiles, totalFiles and
' currentIndex. Per-file move timers carry currentFile to the archive or error folder and advance
' currentIndex. After the last file they re-arm the watch timer if watching is still on. Progress
' arrives through OutputStatusUpdate into the shared percentProgress, which timerProgress polls
' into the bar.
Imports System.IO

Public Class FormFileRX
    ''' <summary>
    ''' 1 while watching is on and 0 otherwise. The move timers read it to decide whether to re-arm
    ''' the folder watch after a batch.
    ''' </summary>
    Public iWatching As Integer = 0
    Private mediaFiles() As String
    Private currentFile As String = ""
    Private tarfile As String = ""
    ''' <summary>
    ''' Index into mediaFiles of the file being handled. Reaching totalFiles ends a batch.
    ''' </summary>
    Private currentIndex As Integer = 0
    Private totalFiles As Integer = 0
    Private errorFile As Integer = 0

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        iWatching = IIf(iWatching = 1, 0, 1)
        If iWatching = 1 Then
            Button1.Text = "Stop Watch"
            timerWatchFolder.Enabled = True
        Else
            Button1.Text = "Start Watch"
            timerWatchFolder.Enabled = False
        End If
    End Sub

    Private Sub FormFileRX_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ProgressBar1.Value = 0
        ' Registers this form in the shared globals. fileRXmode 1 marks FileRX as the active mode
        ' until the back button sets it to 0.
        fileRXmode = 1
        frmFileRX = Me
        Dim mainFrm As FormMain = frmMain

        ' Raised when the application is launched again while already running. The handler
        ' restores this window from the tray.
        AddHandler My.Application.StartupNextInstance, _
            AddressOf MyApplication_StartupNextInstance
    End Sub

    Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, _
           ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs)

        If NotifyIcon1.Visible = True Then
            Me.Show()
            NotifyIcon1.Visible = False
        End If

        ' Asks the application framework to bring the running instance forward.
        e.BringToForeground = True

    End Sub

    Private Sub timerProgress_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerProgress.Tick
        ProgressBar1.Value = CInt(Fix(percentProgress))
    End Sub

    Public Sub OutputStatusUpdate(ByVal sender As Object, ByVal e As AxVRDEditOCXLib._DVRDEditOCXEvents_OutputStatusUpdateEvent)
        ' Only stores the value. The UI shows it on the next timerProgress tick.
        percentProgress = e.iPercent
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        DialogOptions.ShowDialog()
    End Sub

    Private Sub timerWatchFolder_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerWatchFolder.Tick
        ' The timer stops itself so no scan overlaps a batch. After the first tick, polls are a
        ' minute apart.
        timerWatchFolder.Enabled = False
        timerWatchFolder.Interval = 60000
        checkWatchFolder()
    End Sub
    Public Sub checkWatchFolder()
        If Directory.Exists(watchFolder) And Directory.Exists(OutputFolder) And Directory.Exists(archiveFolder) Then
            mediaFiles = Directory.GetFiles(watchFolder)
            totalFiles = mediaFiles.Count
            currentIndex = 0
            If totalFiles > 0 Then
                logMessage("Process Start!")
                logMessage("Folder: " & watchFolder & " have " & totalFiles & " new files for process.")
            Else
                logMessage("Folder: " & watchFolder & " is empty.")
                ' Only an empty folder re-arms the watch here. When there are files, the move
                ' timers re-arm it after the last one.
                timerWatchFolder.Enabled = True
            End If
        End If
    End Sub


    Private Sub timerMoveFile_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerMoveFile.Tick
        Try
            ' Overwrite is True, so an existing archive file of the same name is replaced where
            ' the file system permits.
            My.Computer.FileSystem.MoveFile(currentFile, archiveFolder & "\" & Path.GetFileName(currentFile), True)
            logMessage("Move original file: " & currentFile & " to folder: " & archiveFolder)
            timerMoveFile.Enabled = False
            currentIndex += 1
            If currentIndex >= totalFiles Then
                timerWatchFolder.Enabled = IIf(iWatching = 1, True, False)
            End If
        Catch ex As Exception
            ' A name clash counts as handled, so the timer stops and the index advances. Any other
            ' error leaves the timer on, so the next tick retries the same file.
            If ex.Message.StartsWith("Cannot create a file when that file already exists.") Then
                logMessage("Cannot move file: " & currentFile & " to folder " & archiveFolder & ". Same name file already exists. Delete file.")
                timerMoveFile.Enabled = False
                currentIndex += 1
                If currentIndex >= totalFiles Then
                    timerWatchFolder.Enabled = IIf(iWatching = 1, True, False)
                End If
            End If
        End Try

    End Sub


    Private Sub btnBacktoSgmR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBacktoSgmR.Click
        ' Started as "filerx", no main window exists yet.
        If frmMain Is Nothing Then frmMain = New FormMain
        frmMain.Visible = True
        fileRXmode = 0
        Me.Visible = False
    End Sub

    Private Sub timerMoveErrorFile_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerMoveErrorFile.Tick
        Try
            My.Computer.FileSystem.MoveFile(currentFile, errorFolder & "\" & Path.GetFileName(currentFile), True)
            logMessage("Move error file: " & currentFile & " to folder: " & errorFolder)
            timerMoveErrorFile.Enabled = False
            currentIndex += 1
            If currentIndex >= totalFiles Then
                timerWatchFolder.Enabled = IIf(iWatching = 1, True, False)
            End If
        Catch ex As Exception
            If ex.Message.StartsWith("Cannot create a file when that file already exists.") Then
                logMessage("Cannot move move file: " & currentFile & " to folder " & errorFolder & ". Delete file.")
                ' On a name clash the source file is deleted instead. The timer stays enabled.
                My.Computer.FileSystem.DeleteFile(currentFile)
            End If
        End Try
    End Sub

    Private Sub FormFileRX_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A close by the user is turned into minimizing, which the Resize handler turns into hiding
        ' to the tray. An exit or a shutdown closes the window.
        If e.CloseReason = CloseReason.UserClosing Then
            Me.WindowState = FormWindowState.Minimized
            ' Cancel is Boolean, so 1 converts to True.
            e.Cancel = 1
        End If
    End Sub
    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick

        Me.Show()
        ' Show alone would leave the window minimized. Setting Normal also makes Resize remove the
        ' tray icon.
        Me.WindowState = FormWindowState.Normal

    End Sub

    Private Sub FormFileRX_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        NotifyIcon1.BalloonTipTitle = "Minimize to Tray App"
        NotifyIcon1.BalloonTipText = "You have successfully minimized FileRX."

        ' Minimizing hides the form and shows the tray icon with a 500 ms balloon. Returning to
        ' Normal removes the icon, and maximizing changes neither.
        If (Me.WindowState = FormWindowState.Minimized) Then
            NotifyIcon1.Visible = True
            NotifyIcon1.ShowBalloonTip(500)
            Me.Hide()

        ElseIf Me.WindowState = FormWindowState.Normal Then
            NotifyIcon1.Visible = False
        End If
    End Sub

    Private Sub NotifyIcon1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseClick
        If e.Button = MouseButtons.Right Then

        End If
    End Sub


End Class
