''' <summary>
''' Checks how the main window starts and how its menus behave: settings kept in the application
''' data file, the initial demo state, preferences, the about, activation and buy dialogs, the user
''' guide opener, the kept window size and the refusal of unsupported formats. Each test runs on the
''' shared UI thread through Run, opens the window with Start and ends with Quit. Modal windows are
''' answered in the order they appear, using Answer calls queued before the click that opens them,
''' and their text is read back from Shown. The settings are module-level values shared by all
''' tests, so the preferences test sets its changes back.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub SettingsRoundTripThroughTheAppDataFile()
        Run(Sub()
                Dim form = Start()
                overlapSeg = "true" : showfullPathInTitle = 1 : videoCodec = 1 : watchFolder = "/watch"
                saveAppData("AppData")
                ' Loading the defaults and then setting other values means the asserted values can
                ' only come from the saved file.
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
    Public Sub TheWindowOpensWithTheDemoStateAndDashesThenFollowsTheVideo()
        Run(Sub()
                Dim form = Start()
                ' Before any video is opened, the title carries DEMO and both time labels show
                ' dashes.
                Assert.Contains("DEMO", form.Text)
                Assert.Equal("––:––:––;––", form.tmCurrent.Text)
                Assert.Equal("––:––:––;––", form.tmTotal.Text)
                Drop(form, MakeFile("clip.mpg", Video(3)))
                ' End moves to the last position. The label updates later, so WaitFor pumps
                ' messages until it reads 00:00:03;00.
                form.MayProcessHotKeyDown(-1, Keys.End, False, False, False)
                Assert.True(WaitFor(Function() form.tmCurrent.Text = "00:00:03;00"), form.tmCurrent.Text)
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub PreferencesOkWritesTheSettingsBackAndCancelWritesNothing()
        Run(Sub()
                Dim form = Start()
                Dim file = MakeFile("clip.mpg", Video(1))
                Drop(form, file)
                ' The step ticks three boxes in the preferences dialog and presses its OK button.
                Answer(DialogResult.OK, Sub(f)
                                            Dim options = DirectCast(f, DialogOption)
                                            options.chkOverlapSeg.Checked = True
                                            options.chkShowFullPath.Checked = True
                                            options.chkShowCC.Checked = True
                                            Click(options.btnOk)
                                        End Sub)
                form.PreferencesToolStripMenuItem.PerformClick()
                Assert.Equal("true", overlapSeg)
                Assert.Equal(1, alwaysShowCC)
                ' The overlap setting reaches the control as the option AllowOverlappingCuts,
                ' written as "True".
                Assert.Equal("True", form.AxVRDEditOCX1.GetOption("AllowOverlappingCuts"))
                ' With the full path option on, the title is the product name followed by the open
                ' file's full path.
                Assert.Equal("JALTELIN SEGMENTR PRO - " & file, form.Text)

                ' The box is unticked and then the dialog is cancelled, so showfullPathInTitle
                ' must stay 1.
                Answer(DialogResult.Cancel, Sub(f) DirectCast(f, DialogOption).chkShowFullPath.Checked = False)
                form.PreferencesToolStripMenuItem.PerformClick()
                Assert.Equal(1, showfullPathInTitle)
                ' Putting the shared settings back keeps later tests from starting with them
                ' switched on.
                showfullPathInTitle = 0 : alwaysShowCC = 0 : overlapSeg = "false"
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub HelpShowsTheAboutBoxAndTheLicenceStaysRefused()
        Run(Sub()
                Dim form = Start()
                Dim about As String = Nothing
                ' The step reads both labels while the about box is still open, before OK closes
                ' it.
                Answer(DialogResult.OK, Sub(f) about = DirectCast(f, AboutBoxSegmentR).LabelProductName.Text & " " & DirectCast(f, AboutBoxSegmentR).LabelVersion.Text)
                form.AboutSegmentRToolStripMenuItem.PerformClick()
                Assert.Equal("SegmentR PRO Version " & GetType(FormMain).Assembly.GetName().Version.ToString(), about)
                Answer(DialogResult.OK)
                ' Activation is refused: its message is recorded and licenseMode stays 0.
                form.ActivationToolStripMenuItem.PerformClick()
                Assert.StartsWith("Activation failed", Shown.Last())
                Assert.Equal(0, form.licenseMode)
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub BuyRefusesEmptyFieldsAndAMalformedEmail()
        Run(Sub()
                Dim form = Start()
                Dim buy As frmBuy = Nothing
                ' The step presses OK twice: first with only a name filled in, then with all three
                ' fields but the email ann@acme. Each press raises a message box.
                Answer(DialogResult.Cancel, Sub(f)
                                                buy = DirectCast(f, frmBuy)
                                                buy.txtName.Text = "Ann"
                                                Click(buy.btnOK)
                                                buy.txtCompany.Text = "Acme"
                                                buy.txtEmail.Text = "ann@acme"
                                                Click(buy.btnOK)
                                            End Sub)
                ' These two OK answers go to the message boxes raised by the step's two OK
                ' presses, in that order.
                Answer(DialogResult.OK)
                Answer(DialogResult.OK)
                form.BuySegmentRNowToolStripMenuItem.PerformClick()
                Assert.Contains(Shown, Function(text) text.StartsWith("Please enter a User Name, Company, and Email Address."))
                Assert.Contains(Shown, Function(text) text.StartsWith("Please enter a valid Email Addresses"))
                ' After Cancel, iResult is 2 and sEmail still holds the typed email.
                Assert.Equal(2, buy.iResult)
                Assert.Equal("ann@acme", buy.sEmail)
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub UserGuideGoesToTheDesktopOpener()
        Run(Sub()
                Dim form = Start()
                Dim guide = appFolder & "Resource\SegmentR PRO with FileRx User Guide.pdf"
                IO.File.WriteAllText(guide.Replace("\", "/"), "%PDF-1.4")
                ' A shell script named xdg-open writes its first argument to a file next to
                ' itself, with .arg added to its name.
                Dim opener = MakeFile("xdg-open", System.Text.Encoding.ASCII.GetBytes("#!/bin/sh" & vbLf & "echo ""$1"" > ""$0.arg""" & vbLf))
                Process.Start("chmod", "+x " & opener).WaitForExit()
                Dim path = Environment.GetEnvironmentVariable("PATH")
                ' Putting the script's folder first on PATH makes it the opener that the menu item
                ' runs.
                Environment.SetEnvironmentVariable("PATH", IO.Path.GetDirectoryName(opener) & ":" & path)
                Try
                    form.ShowUserGuideToolStripMenuItem.PerformClick()
                    Assert.True(WaitFor(Function() IO.File.Exists(opener & ".arg")))
                    ' The file can appear before echo has finished writing it, so the pump gives
                    ' the write time to complete.
                    Pump(200)
                    Assert.Equal(guide.Replace("\", "/"), IO.File.ReadAllText(opener & ".arg").Trim())
                Finally
                    ' PATH is restored even when an assertion fails, because the process
                    ' environment is shared with later tests.
                    Environment.SetEnvironmentVariable("PATH", path)
                End Try
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub BuyCancelEndsTheDialogWithResultTwo()
        Run(Sub()
                Dim form = Start()
                Dim ended As DialogResult = DialogResult.None
                Answer(DialogResult.Cancel, Sub(f)
                                                Click(DirectCast(f, frmBuy).btnCancel)
                                                ended = f.DialogResult
                                            End Sub)
                ' DoHelpBuy returns 2 when the buy dialog is cancelled, and the main window is
                ' enabled again afterwards.
                Assert.Equal(2, form.DoHelpBuy())
                Assert.Equal(DialogResult.Cancel, ended)
                Assert.True(form.Enabled)
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheWindowSizeIsKeptFromQuitToTheNextStart()
        Run(Sub()
                Dim form = Start()
                Dim folder = appFolder.TrimEnd("\"c)
                form.Size = New Size(1000, 700)
                ' Closing through the menu stores the size. Start(folder) then reads it back from
                ' the same application folder.
                form.CloseToolStripMenuItem.PerformClick()
                form.Dispose()
                form = Start(folder)
                Assert.Equal(New Size(1000, 700), form.Size)
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub OpeningAVideoShowsItsTotalDurationAndOtherFormatsAreRefused()
        Run(Sub()
                Dim form = Opened(2)
                ' The total duration label is filled in later, so WaitFor polls until it shows 2
                ' s.
                Assert.True(WaitFor(Function() form.tmTotal.Text = "00:00:02;00"), form.tmTotal.Text)

                Answer(DialogResult.OK)
                ' The .avi file is refused with a message, and the .mpg opened before stays
                ' loaded.
                Drop(form, MakeFile("clip.avi", Video(1)))
                Assert.Contains("This file format is not supported", Shown.Last())
                Assert.EndsWith("clip.mpg", form.AxVRDEditOCX1.FileGetOpenFilePath())
                Quit(form)
            End Sub)
    End Sub
End Class
