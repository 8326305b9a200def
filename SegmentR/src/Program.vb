' Starts the application by filling the shared settings from defaults and then from the saved
' file. It picks the form to run from the first command-line argument, lower-cased, or "segmentr"
' when there is none. A named mutex per argument makes a second copy started with the same
' argument show a message and exit.
Imports System.Threading

Module Program

    Public objMutex As Mutex

    Sub Main()
        appFolder = _
             System.Environment.GetFolderPath( _
                 System.Environment.SpecialFolder.LocalApplicationData) + "\JALTELIN\SegmentR\"

        ' Defaults survive only when loadAppData cannot read the file, since a successful load
        ' overwrites every one of these fields.
        Call loadDefault()
        Call loadAppData()

        Dim appName As String = "segmentr"
        If My.Application.CommandLineArgs.Count > 0 Then appName = My.Application.CommandLineArgs(0).ToLower Else appName = ""
        If appName = "" Or appName Is Nothing Then appName = "segmentr"

        objMutex = New Mutex(False, appName)


        ' A zero timeout makes the check immediate, so a second instance stops at once instead of
        ' waiting for the first one to exit.
        If Not objMutex.WaitOne(0, False) Then
            objMutex.Close()
            objMutex = Nothing
            MessageBox.Show("Instance already running")
            Exit Sub
        End If


        ' Enable OS visual styles
        Application.EnableVisualStyles()

        ' Prevent text rendering issues (manifests with <supportedOS> Vista </supportedOS> prevent this automatically)
        Application.SetCompatibleTextRenderingDefault(False)


        ' Any other argument still holds its own mutex but starts no form, so Main simply returns.
        If appName = "filerx" Then
            Application.Run(New FormFileRX)
        ElseIf appName = "segmentr" Then
            Application.Run(New FormMain)
        End If


    End Sub

End Module
