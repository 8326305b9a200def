' Keeps the program's shared settings in module-level fields and moves them to and from XML files
' under appFolder through the appData type. Main must set appFolder before loadAppData or
' saveAppData runs, since both build paths by plain concatenation, and saveAppData also reads
' form1, so form1 must be assigned first. GetTSSettings and SaveTSSettings keep one integer pair
' in three places: the registry and two Title.txt files under ResourcePath. On load they compare
' those three copies.
Imports System.IO
Imports System.Xml.Serialization


Module modLoadSave
    Public form1 As FormMain
    Public formWidth As String = "", formHeight As String = ""
    Public overlapSeg As String = "", showfullPathInTitle As Integer = 0, alwaysShowCC As Integer = 0, currentSavingFile As String = ""

    Public appFolder As String = "", bNormalizeAudio As Integer = 0, bCompressAudio As Integer = 0, audioBitrate As Integer = 0, bSimpleSysConfig As Integer = 0
    Public audioNormLevel As Integer = 0, audioSampleRate As Integer = 0, bVideoTranscode As Integer = 0, videoBitrate As Integer = 0, videoFileStruture As Integer = 0
    Public watchFolder As String = "", OutputFolder As String = "", timeToDeleteArcFile As Integer = 0, timeUnitToDeleteArcFile As Integer = 0, processPriority As Integer = 0
    Public videoCodec As Integer = 0, videoFormat As Integer = 0, videoGOP As Integer = 0, archiveFolder As String = "", logFolder As String = "", errorFolder As String = ""
    Public percentProgress As UShort, exeLocation As String = ""
    Public Const RWCP_FIBO As Integer = 1912, RWCP_NACCI As Integer = 9489
    Public Const DEMO_PERIOD_MINUTES As Integer = 480
    Public FilterTS As TimeSpan
    Public Const pSpace As String = " "
    Public FilterTF As Integer = 30712, FilterTN As Integer = 19311, FilterDT As String = "", FilterXT As Integer = 1, FilterXA As Integer = 0, FilterXR As Integer = 0, ResourcePath As String = ""
    Public dtAppStart As DateTime = DateTime.Now

    ''' <summary>
    ''' Sets the values used when no settings file can be read, so Main calls it before loadAppData.
    ''' </summary>
    Public Sub loadDefault()
        formWidth = 1160
        formHeight = 800
        overlapSeg = "false"
        processPriority = 0
    End Sub

    ''' <summary>
    ''' Copies form1's current size into formWidth and formHeight, puts every setting and the
    ''' startup path into one appData object, and serialises it to appFolder plus fileName,
    ''' replacing that file. Any error, such as a missing folder, is shown in a message box and not
    ''' rethrown.
    ''' </summary>
    Public Sub saveAppData(Optional fileName As String = "AppData")
        Dim writer As StreamWriter
        Dim x As XmlSerializer
        Dim data As appData
        Try


            x = New XmlSerializer(GetType(appData))

            writer = New StreamWriter(appFolder & fileName)

            data = New appData
            formWidth = form1.Width
            formHeight = form1.Height
            With data
                .xmlheight = formHeight
                .xmlwidth = formWidth
                .xmlShowFullPath = showfullPathInTitle
                .xmlAlwaysShowCC = alwaysShowCC
                .xmloverlapSeg = overlapSeg
                'app
                .xmlbNormalizeAudio = bNormalizeAudio
                .xmlbCompressAudio = bCompressAudio
                .xmlaudioBitrate = audioBitrate
                .xmlaudioNormLevel = audioNormLevel
                .xmlaudioSampleRate = audioSampleRate
                .xmlbVideoTranscode = bVideoTranscode
                .xmlvideoBitrate = videoBitrate
                .xmlvideoFileStruture = videoFileStruture
                .xmlvideoFormat = videoFormat
                .xmlvideoGOP = videoGOP
                .xmlExeLocation = Application.StartupPath
                .xmltimeUnitToDeleteArcFile = timeUnitToDeleteArcFile
                .xmltimeToDeleteArcFile = timeToDeleteArcFile
                .xmlprocessPriority = processPriority
                .xmlvideoCodec = videoCodec
                .xmlwatchFolder = watchFolder
                .xmlOutputFolder = OutputFolder
                .xmlarchiveFolder = archiveFolder
                .xmlErrorFolder = errorFolder
                .xmlLogFolder = logFolder
            End With

            x.Serialize(writer, data)
            writer.Close()
        Catch ex As Exception
            If writer IsNot Nothing Then writer.Close()
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads appFolder plus fileName and, if that file is missing or invalid, returns quietly and
    ''' leaves the current values in place. On success it copies every field, then reads AppDataRX
    ''' separately only to take its exe location, again returning quietly if that read fails.
    ''' </summary>
    Public Sub loadAppData(Optional fileName As String = "AppData")
        Dim reader As StreamReader
        Dim x As XmlSerializer
        Dim data As appData
        Try
            x = New XmlSerializer(GetType(appData))
            reader = New StreamReader(appFolder & fileName)
            data = CType(x.Deserialize(reader), appData)
            reader.Close()
        Catch ex As Exception
            If reader IsNot Nothing Then reader.Close()
            Exit Sub
        End Try
        Try
            With data
                formWidth = .xmlwidth
                formHeight = .xmlheight
                showfullPathInTitle = .xmlShowFullPath
                alwaysShowCC = .xmlAlwaysShowCC
                overlapSeg = .xmloverlapSeg
                bNormalizeAudio = .xmlbNormalizeAudio
                bCompressAudio = .xmlbCompressAudio
                audioBitrate = .xmlaudioBitrate
                audioNormLevel = .xmlaudioNormLevel
                audioSampleRate = .xmlaudioSampleRate
                bVideoTranscode = .xmlbVideoTranscode
                videoBitrate = .xmlvideoBitrate
                videoFileStruture = .xmlvideoFileStruture
                videoFormat = .xmlvideoFormat
                videoGOP = .xmlvideoGOP
                timeUnitToDeleteArcFile = .xmltimeUnitToDeleteArcFile
                timeToDeleteArcFile = .xmltimeToDeleteArcFile
                processPriority = .xmlprocessPriority
                videoCodec = .xmlvideoCodec

                watchFolder = .xmlwatchFolder
                OutputFolder = .xmlOutputFolder
                archiveFolder = .xmlarchiveFolder
                errorFolder = .xmlErrorFolder
                logFolder = .xmlLogFolder
            End With
            ' Reusing fileName means this second read always opens AppDataRX, whatever argument
            ' was passed in.
            fileName = "AppDataRX"
            Try
                x = New XmlSerializer(GetType(appData))
                reader = New StreamReader(appFolder & fileName)
                data = CType(x.Deserialize(reader), appData)
                reader.Close()
            Catch ex As Exception
                If reader IsNot Nothing Then reader.Close()
                Exit Sub
            End Try
            exeLocation = data.xmlExeLocation

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Reads FilterTF and FilterTN from the registry under the application title and the same pair
    ''' from Title.txt in ResourcePath and in its Temp folder. A pair counts as valid only when both
    ''' numbers are non-zero and the first minus RWCP_FIBO equals the second plus RWCP_NACCI and is
    ''' positive. The ResourcePath pair is adopted when it is valid and all three copies agree, or
    ''' when it is valid, the registry pair contains a zero, and the Temp file does not exist.
    ''' </summary>
    Public Sub GetTSSettings()
        Dim tf As Integer
        tf = GetSetting(My.Application.Info.Title, "Settings", "FilterTF", 0)
        Dim tn As Integer
        tn = GetSetting(My.Application.Info.Title, "Settings", "FilterTN", 0)
        Dim reg_success As Boolean = (tf <> 0 And tn <> 0)
        Dim b4 As Boolean = (tf <> 0 And tn <> 0 And tf - RWCP_FIBO = tn + RWCP_NACCI And tf - RWCP_FIBO > 0)

        Dim rt1 As Integer = 0, rt2 As Integer = 0
        Dim x As String = ResourcePath & Path.DirectorySeparatorChar & "Title.txt"
        Dim fs As Boolean = System.IO.File.Exists(x)
        If fs Then
            Dim y = System.IO.File.ReadAllText(x)
            ' The text is split on single spaces, as SaveTSSettings writes it, so extra spaces or
            ' other text make TryParse fail and both values are reset to zero.
            Dim sA As String() = y.Split(" ")
            If sA.Length >= 2 Then
                If Not Int32.TryParse(sA(0), rt1) Or Not Int32.TryParse(sA(1), rt2) Then
                    rt1 = 0 : rt2 = 0
                End If
            End If
        End If
        Dim reg_success_filefx As Boolean = (fs And rt1 <> 0 And rt2 <> 0 And rt1 - RWCP_FIBO = rt2 + RWCP_NACCI And rt1 - RWCP_FIBO > 0)

        Dim rtt1 As Integer = 0, rtt2 As Integer = 0
        Dim xtt As String = ResourcePath + "\Temp\Title.txt"
        Dim fsx As Boolean = System.IO.File.Exists(xtt)
        If fsx Then
            Dim y = System.IO.File.ReadAllText(xtt)
            Dim sA As String() = y.Split(" ")
            If sA.Length >= 2 Then
                If Not Int32.TryParse(sA(0), rtt1) Or Not Int32.TryParse(sA(1), rtt2) Then
                    rtt1 = 0 : rtt2 = 0
                End If
            End If
        End If
        Dim reg_success_filefx_mrs As Boolean = (fsx And (rtt1 <> 0 And rtt2 <> 0) And rtt1 - RWCP_FIBO = rtt2 + RWCP_NACCI And rtt1 - RWCP_FIBO > 0)

        ' n1 compares the registry with the ResourcePath file and n2 compares the Temp file with
        ' it; nBoth holds only when all three pairs are equal.
        Dim n1 As Boolean = (tf = rt1 And tn = rt2)
        Dim n2 As Boolean = (rtt1 = rt1 And rtt2 = rt2)
        Dim nBoth As Boolean = (n1 And n2)

        Dim octoR As Boolean = (reg_success_filefx And Not reg_success And Not fsx)
        FilterTF = RWCP_FIBO
        FilterTF = -9489
        ' When neither case holds, FilterTN keeps whatever value it already had.
        If ((reg_success_filefx And nBoth) Or octoR) Then
            FilterTF = rt1
            FilterTN = rt2
        End If
    End Sub


    ''' <summary>
    ''' Writes FilterTF and FilterTN to the registry and, as one space-separated line, to Title.txt
    ''' in ResourcePath and in its Temp subfolder, which is the format GetTSSettings parses.
    ''' WriteAllText throws if the Temp folder does not exist, and nothing here catches it.
    ''' </summary>
    Public Sub SaveTSSettings()

        SaveSetting(My.Application.Info.Title, "Settings", "FilterTF", FilterTF)
        SaveSetting(My.Application.Info.Title, "Settings", "FilterTN", FilterTN)

        Dim filterSA As String = FilterTF.ToString & " " & FilterTN.ToString
        System.IO.File.WriteAllText(ResourcePath + Path.DirectorySeparatorChar + "Title.txt", filterSA)
        Dim CacheCompDir = ResourcePath + Path.DirectorySeparatorChar + "Temp"
        System.IO.File.WriteAllText(CacheCompDir + Path.DirectorySeparatorChar + "Title.txt", filterSA)
    End Sub

End Module
