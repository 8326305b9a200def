' Handles the player side of FormMain: the out-point time box, closing a video, the audio meters,
' launching FileRX, auto-segmenting and the demo and licence timer. The meter event and
' timerUpdateAudio share audioMeterUpdateCount. Events increment it, and each tick checks it and
' then zeroes it. timerSlow drives checkLicense. For modes 0 and 3 it runs RwTitleTS and then
' UpdateTiming, and both read the paired counters FilterTF and FilterTN. Auto-segmenting saves
' through the control, blocks on a modal dialog, and then reloads the XML project that was
' written.
Imports System.IO
Imports System.Threading

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Return parses the typed time into a position and sets it as the navigation end. Back and
    ''' Escape pass through, and every other non-digit key is swallowed.
    ''' </summary>
    Private Sub tmOut_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tmOut.KeyDown
        If e.KeyCode = Keys.Return Then
            'get the end time
            Dim iTimeVal As ULong = timeFrameToPosition(tmOut.Text)
            ' 100000 is added to the parsed position before it is set. The position the control
            ' returns is what gets compared with the selected cut.
            Dim fTime As ULong = AxVRDEditOCX1.NavigationSetEndPos(CType(iTimeVal + 100000, ULong))
            ' If the new end falls before the selected cut's start, the selection is cleared and
            ' the list redrawn.
            If selectedSegIndex <> -1 AndAlso fTime < AxVRDEditOCX1.CutListGetCutStart(CType(selectedSegIndex, UShort)) Then
                selectedSegIndex = -1
                updateSegList()
            End If

            'XR5011 Return focus to player window
            AxVRDEditOCX1.Focus()

        ElseIf e.KeyCode = Keys.Back Then
            'do nothing, let it happen

        ElseIf e.KeyCode = Keys.Escape Then
            'XR5011 Return focus to player window
            AxVRDEditOCX1.Focus()

        ElseIf e.KeyValue < 48 Or e.KeyValue > 57 And e.KeyValue < 96 Or e.KeyValue > 105 Then
            ' And binds tighter than Or, so keys below 48, from 58 to 95, or above 105 are
            ' suppressed. For example, "A" (65) is blocked, while "5" (53) and numpad 5 (101)
            ' pass.
            e.SuppressKeyPress = True

        End If
    End Sub
    Private Sub CloseVideoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseVideoToolStripMenuItem.Click

        If AxVRDEditOCX1.NavigationIsVideoLoaded Then
            'Close current video
            Dim answer As DialogResult

            ' The save prompt appears only when bDirty is set. Cancel returns with the video still
            ' open and nothing changed.
            If bDirty Then
                answer = MessageBox.Show("Warning! Your video has been modified, do you want to save the changes?", "Warning!", MessageBoxButtons.YesNoCancel)
                If answer = DialogResult.Yes Then
                    AxVRDEditOCX1.RWWriteMetadata()
                ElseIf answer = DialogResult.Cancel Then
                    Exit Sub
                End If
            End If

            ' After closing, the dirty flag is cleared and cleanupPara and setupCtrl reset the
            ' form for the no-video state.
            AxVRDEditOCX1.FileClose()
            bDirty = False
            cleanupPara()
            setupCtrl()
        End If
    End Sub
    Private Sub AxVRDEditOCX1_AudioMeterData(ByVal sender As System.Object, ByVal e As AxVRDEditOCXLib._DVRDEditOCXEvents_AudioMeterDataEvent) Handles AxVRDEditOCX1.AudioMeterData

        'Audio channels starting at zero
        If e.iStreamIndex = 0 Then
            ' Only stream 0 feeds the meters: channel 0 goes left and channel 1 goes right. Any
            ' other channel is not displayed but still counts as an update.
            If e.iChannelIndex = 0 Then
                Me.VumControlL.RwAverage = e.fLeveDB
                Me.VumControlL.RwPeak = e.fPeakDB
            ElseIf e.iChannelIndex = 1 Then
                Me.VumControlR.RwAverage = e.fLeveDB
                Me.VumControlR.RwPeak = e.fPeakDB
            End If

            audioMeterUpdateCount = audioMeterUpdateCount + 1
        End If

    End Sub
    ''' <summary>
    ''' One FormFileRX instance is reused across clicks, and this form is hidden while it shows.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        If frmFileRX Is Nothing Then
            frmFileRX = New FormFileRX
        End If
        frmFileRX.Show()
        Me.Visible = False

    End Sub
    Private Sub Button1_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        'XR5058 allow user to edit profile options
        AxVRDEditOCX1.UIShowEditProfilesDialog()
    End Sub
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim strX As String = getProfileXML()

    End Sub
    Private Sub rolFileRX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rolFileRX.Click
        exeLocation = Application.StartupPath

        ' FileRX.exe must sit in the startup folder. Otherwise only that folder is reported.
        If File.Exists(exeLocation & "\FileRX.exe") Then
            System.Diagnostics.Process.Start(Path.Combine(exeLocation, "FileRX.exe"))
        Else
            MessageBox.Show("Can not find FileRX.exe file in location: " & exeLocation)
        End If

    End Sub
    ''' <summary>
    ''' If a tick arrives with no meter events since the previous one, all four readings drop to -80
    ''' and metering is re-enabled. The count is then zeroed for the next interval.
    ''' </summary>
    Private Sub timerUpdateAudio_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerUpdateAudio.Tick

        'Check that the audio meters are still updating
        If audioMeterUpdateCount = 0 Then
            Me.VumControlR.RwAverage = -80
            Me.VumControlR.RwPeak = -80
            Me.VumControlL.RwAverage = -80
            Me.VumControlL.RwPeak = -80

            'Turn the audio meters back on
            AxVRDEditOCX1.AudioEnableMetering(1)

        End If
        audioMeterUpdateCount = 0

    End Sub
    Private Sub ShowKeyboardShortcutsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowKeyboardShortcutsToolStripMenuItem.Click
        ' appFolder is joined to the path without a separator, so it must already end with one. If
        ' the PDF is absent, nothing happens.
        Dim kSchortCut As String = appFolder & "Resource\SegmentR PRO Keyboard Shortcuts.pdf"
        If File.Exists(kSchortCut) Then
            OpenDocument(kSchortCut)
        End If

    End Sub
    ''' <summary>
    ''' Computes iX1 as FilterTS minus the seconds elapsed since dtAppStart. When iX1 differs from
    ''' the stored counter, both fields are first reset so that their offsets give 0 and FilterXT is
    ''' 1. If the stored pair agreed and was positive and iX1 is positive, both are rewritten to
    ''' encode iX1. For example, iX1 = 300 gives FilterTF 2212 and FilterTN -9189. FilterXT is
    ''' cleared only while elapsed time is under FilterTS and FilterXA is 0.
    ''' </summary>
    Sub RwTitleTS()
        Dim iX1 As Integer
        Dim nX1 As Integer = FilterTF - 1912
        Dim nX9 As Integer = FilterTN + 9489
        Dim spX0 As TimeSpan = DateTime.Now - dtAppStart
        iX1 = CInt(FilterTS.TotalSeconds) - CInt(spX0.TotalSeconds)
        If iX1 <> nX1 Then
            FilterTF = 1912
            FilterTN = -9489
            FilterXT = 1
            If nX1 = nX9 And nX1 > 0 AndAlso iX1 > 0 Then
                FilterTF = iX1 + 1912
                FilterTN = iX1 - 9489
                If spX0 < FilterTS AndAlso FilterXA = 0 Then
                    FilterXT = 0
                End If
            End If
            ' Saves whenever FilterXT is 1, otherwise on every tenth value of iX1, such as 290 but
            ' not 291.
            If FilterXT = 1 Or iX1 Mod 10 = 0 Then
                SaveTSSettings()
            End If

        End If

    End Sub
    ''' <summary>
    ''' Shows the remaining seconds in the title only while both counters decode to the same
    ''' positive value. For example, 3725 gives 62 minutes and 5 seconds, then 1 hour and 2 minutes,
    ''' so "01:02:05". A value of 125 gives "02:05".
    ''' </summary>
    Sub UpdateTiming()
        Dim sX1 As String

        Dim nX1 As Integer = FilterTF - 1912
        Dim nX9 As Integer = FilterTN + 9489
        If nX1 = nX9 And nX1 > 0 Then
            Dim nMin As Integer
            Dim nHr As Integer
            nMin = nX1 \ 60
            Dim nRem As Integer = nX9 Mod 60
            nHr = nMin \ 60
            nMin = nMin Mod 60
            If nHr > 0 Then
                sX1 = Format(nHr, "00") & ":" & Format(nMin, "00") & ":" & Format(nRem, "00")
            Else
                sX1 = Format(nMin, "00") & ":" & Format(nRem, "00")
            End If
            ' FilterDT caches the last string, so the title is rewritten only when the text
            ' changes.
            If Not FilterDT = sX1 Then
                Me.Text = "** DEMO MODE: " & sX1 & " remaining **"
                FilterDT = sX1
            End If

        Else
            Me.Text = "FileRX™ **DEMO PERIOD EXPIRED **"
        End If

    End Sub

    Private Sub timerSlow_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerSlow.Tick
        checkLicense()
    End Sub
    ''' <summary>
    ''' adminMode 1 bypasses the check. Paths that never assign the result return False, which is
    ''' the Boolean default.
    ''' </summary>
    Private Function checkLicense() As Boolean

        If adminMode = 1 Then
            checkLicense = True
            Exit Function
        End If

        'License mode, 0 = Normal mode with no license, 1 = Premium license, 2 = Invalid license
        licenseMode = AxVRDEditOCX1.HelperGetLicenseModuleStatus("")

        If licenseMode = 0 Or licenseMode = 3 Then
            'Normal mode, update the demo timing
            Call RwTitleTS()
            UpdateTiming()
            ' In mode 3, a nonzero FilterXT with FilterXA 0 stops the timer, shows the closing
            ' notice and opens the buy form. FilterXT 1 with FilterXA 1 opens the buy form without
            ' the notice.
            If licenseMode = 3 And FilterXT > 0 And FilterXA = 0 Then
                'License mode is 3, display a message then open up the DoHelpBuy function
                Me.timerSlow.Enabled = False
                MsgBox("SegmentR™ DEMO will close now." & vbCrLf & vbCrLf & "To purchase an Activation" & vbCrLf & "email JALTELIN at support@vendor.example", MsgBoxStyle.OkOnly)
                DoHelpBuy()
            ElseIf licenseMode = 3 And FilterXT = 1 And FilterXA = 1 Then
                Me.timerSlow.Enabled = False
                DoHelpBuy()

            Else
                checkLicense = True
            End If

        ElseIf licenseMode = 1 Then
            ' A valid licence stops further checks. Any mode other than 0, 1 or 3 also stops the
            ' timer and opens the buy form.
            Me.timerSlow.Enabled = False
            checkLicense = True
            'Valid license
        Else
            'Invalid license, open the license alert form
            Me.timerSlow.Enabled = False
            Call DoHelpBuy()
        End If

    End Function

    Private Sub BuySegmentRNowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuySegmentRNowToolStripMenuItem.Click
        ' licenseMode is set only in checkLicense, so this reflects the most recent check.
        If licenseMode = 1 Then
            MessageBox.Show("Your SegmentR License is active.")
        Else
            Call DoHelpBuy()
        End If

    End Sub

    ''' <summary>
    ''' Shows frmBuy modally over this form, returns its iResult and disposes the form afterwards.
    ''' </summary>
    Function DoHelpBuy() As Integer
        Dim newFile As frmBuy = New frmBuy()
        newFile.ShowDialog(Me)
        DoHelpBuy = newFile.iResult
        newFile.Dispose()
        If DoHelpBuy = 1 Then
        End If
    End Function

    Private Sub SliderVum_DoubleClick(sender As Object, e As EventArgs) Handles SliderVum.DoubleClick
        'XR5464 double-clicking a slider will reset it to 3/4, It was at 1 (100%) so not noticeable
        SliderVum.RwScrollValue = 75
    End Sub

    Private Sub rolAutoSegment_Click(sender As Object, e As EventArgs) Handles rolAutoSegment.Click

        Dim strAutoSegment As String
        Dim strLogPath As String
        'XR5011 exit if no file is loaded
        Dim strFile = AxVRDEditOCX1.FileGetOpenFilePath

        ' An empty open-file path means no video is loaded, so nothing is segmented.
        If strFile = "" Then
            Exit Sub
        End If

        'Remove current segments
        Dim iNumOfExistingSegment As Integer = AxVRDEditOCX1.CutListGetCount
        ' The count is captured first and index 0 is removed each pass, because every removal
        ' shifts the remaining cuts down.
        For i As Integer = 0 To iNumOfExistingSegment - 1
            AxVRDEditOCX1.CutListRemoveCut(0)
        Next

        ' A single cut spanning the whole video, from 0 to its length, so the save processes the
        ' entire file.
        AxVRDEditOCX1.CutListAddCut(0, AxVRDEditOCX1.NavigationGetVideoLength, 0, 0, True)
        ' Read from the program folder. A missing file throws.
        strAutoSegment = IO.File.ReadAllText(Application.StartupPath & "\AutoSegment.xml")
        Dim strFile1 As String

        'Save project
        strFile1 = Application.StartupPath & "\Savedfile"
        ' With nothing pending, the output's completion only closes the dialog (TimerSaveSeg_Tick).
        proNum = 0
        numOfSeg = 0
        ' AutoSegment.xml's text is passed with the save. The project is later read from this same
        ' path with ".xml" appended.
        AxVRDEditOCX1.FileSaveAs(strFile1, strAutoSegment)

        'Get Log Path
        strLogPath = AxVRDEditOCX1.HelperGetLogPath()

        'Show processing segment dialog
        aboutBox = New DialogSaving("Processing File...")
        ' ShowDialog blocks until the dialog is closed, so the saved XML is read only after
        ' processing ends.
        aboutBox.ShowDialog()
        aboutBox.Dispose()

        strLogPath = Path.GetDirectoryName(strLogPath)
        strAutoSegment = IO.File.ReadAllText(strFile1 & ".xml")

        'Load project segments

        AxVRDEditOCX1.FileLoadProjectXML(strAutoSegment)

        'Update project segments UI

        bDirty = 1
        ' bDirty is set so that closing the video afterwards prompts to save. updateCtl then
        ' refreshes the controls from the loaded segments.
        updateCtl()

    End Sub

    Private Sub rolSaveSeg_MouseClick(sender As Object, e As MouseEventArgs) Handles rolSaveSeg.MouseClick
    End Sub

End Class
