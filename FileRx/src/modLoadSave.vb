''' <summary>
''' Holds the program's settings as module-wide fields and moves them to and from storage.
''' saveAppData copies the fields into an appData object and serializes it as XML to appFolder plus
''' a file name. loadAppData reads that file back into the same fields. getProfileXML and logMessage
''' read many of these fields. GetTSSettings reads values from the registry and from two
''' TitleFile.txt copies, cross-checks them, and sets dpfs and the Filter fields, while
''' SaveTSSettings writes only dpfs back to the registry.
''' </summary>
Module modLoadSave
    ''' <summary>
    ''' Width and height are kept as text; the numbers loadDefault assigns become "1160" and "800"
    ''' by implicit conversion.
    ''' </summary>
    Public formWidth As String = ""
    Public formHeight As String = ""
    Public showfullPathInTitle As Integer = 0
    Public overlapSeg As String = ""
    Public alwaysShowCC As Integer = 0
    Public currentSavingFile As String = ""
    Public appFolder As String = ""
    Public ResourcePath As String = ""

    ''' <summary>
    ''' The default of 5 matches the fallback GetTSSettings uses when the registry has no dpfs
    ''' value.
    ''' </summary>
    Public dpfs As Integer = 5

    Public bNormalizeAudio As Integer = 0
    ''' <summary>
    ''' Any value above 0 makes getProfileXML write Auto compression; 0 or less gives LKFS mode.
    ''' </summary>
    Public bCompressAudio As Integer = 1
    Public bSimpleSysConfig As Integer = 0
    Public audioBitrate As Integer = 0
    ''' <summary>
    ''' The default of 2 maps to a gain of "-24" in GetOutputLevel.
    ''' </summary>
    Public audioNormLevel As Integer = 2
    Public audioSampleRate As Integer = 0

    ''' <summary>
    ''' Only 1 gives transcode mode in getProfileXML; the default of 0 gives smart mode.
    ''' </summary>
    Public bVideoTranscode As Integer = 0
    Public videoBitrate As Integer = 0
    Public videoFileStruture As Integer = 0
    ''' <summary>
    ''' In transcode mode, 0 falls to the match-source branch, which writes "No Change" and 0 by 0
    ''' dimensions.
    ''' </summary>
    Public videoFormat As Integer = 0
    Public videoGOP As Integer = 0

    Public timeToDeleteArcFile As Integer = 0
    Public timeUnitToDeleteArcFile As Integer = 0
    Public processPriority As Integer = 1

    ''' <summary>
    ''' 0 selects MPEG2 video in an MPG file; any other value selects H264 in an MP4 file.
    ''' </summary>
    Public videoCodec As Integer = 0
    Public firstFileOpen As Integer = 0
    Public watchFolder As String = ""
    Public OutputFolder As String = ""
    Public archiveFolder As String = ""
    ''' <summary>
    ''' When this folder is empty or does not exist, logMessage writes its file next to the
    ''' executable.
    ''' </summary>
    Public logFolder As String = ""
    Public errorFolder As String = ""
    Public segRLocation As String = ""
    Public percentProgress As UInt16
    Public dtAppStart As Date = Date.Now
    ''' <summary>
    ''' Read only in smart mode: 1 gives MP2 audio, 2 gives AAC, and any other value gives "Match".
    ''' </summary>
    Public currentFileFormat As Integer = 0


    ''' <summary>
    ''' GetTSSettings overwrites FilterTF on every call, but it changes FilterTN only when its
    ''' checks pass.
    ''' </summary>
    Public FilterTF As Integer = 30712
    Public FilterTN As Integer = 19311
    Public FilterDT As String = ""
    Public FilterXT As Integer = 1
    Public FilterXA As Integer = 0
    Public FilterXR As Integer = 0
    Public FilterTS As TimeSpan
    Public Const RWCP_FIBO As Integer = 1912
    Public Const RWCP_NACCI As Integer = 9489
    Public Const pSpace As String = " "

    Public Const DEMO_PERIOD_MINUTES As Integer = 480

    ''' <summary>
    ''' Only these three settings change and all others keep their values; audioBitrate 1 makes
    ''' GetAudioBitrate return 224.
    ''' </summary>
    Public Sub loadDefault()
        formWidth = 1160
        formHeight = 800
        audioBitrate = 1
    End Sub

    ''' <summary>
    ''' appFolder and fileName are joined with no separator, so appFolder must end with one for the
    ''' file to land inside it. Exceptions are swallowed, so the caller is never told that a save
    ''' failed.
    ''' </summary>
    Public Sub saveAppData(Optional ByVal fileName As String = "AppDataRX")
        Dim AppConfigClass As appData
        Dim AppConfigSaver As IO.StreamWriter
        Dim AppDataSerializer As Xml.Serialization.XmlSerializer

        Try
            AppDataSerializer = New Xml.Serialization.XmlSerializer(GetType(appData))
            AppConfigSaver = New IO.StreamWriter(appFolder & fileName)
            AppConfigClass = New appData

            With AppConfigClass
                .xmlheight = formHeight
                .xmlwidth = formWidth
                .xmlShowFullPath = showfullPathInTitle
                .xmlAlwaysShowCC = alwaysShowCC
                .xmloverlapSeg = overlapSeg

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

                .xmldpfs = dpfs
                .xmlfirstFileOpen = firstFileOpen
                .xmlExeLocation = System.Windows.Forms.Application.StartupPath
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

            AppDataSerializer.Serialize(AppConfigSaver, AppConfigClass)
            AppConfigSaver.Close()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' When the file can't be opened or parsed, False is returned, no message is shown and no
    ''' setting is changed.
    ''' </summary>
    Public Function loadAppData(Optional ByVal fileName As String = "AppDataRX") As Boolean
        Dim AppConfigClass As appData
        Dim AppConfigReader As IO.StreamReader
        Dim AppDataSerializer As Xml.Serialization.XmlSerializer

        Try
            Try
                AppDataSerializer = New Xml.Serialization.XmlSerializer(GetType(appData))
                AppConfigReader = New IO.StreamReader(appFolder & fileName)

                AppConfigClass = AppDataSerializer.Deserialize(AppConfigReader)
                AppConfigReader.Close()
            Catch ex As Exception
                If AppConfigReader IsNot Nothing Then AppConfigReader.Close()
                Return False
            End Try

            ' If an assignment below throws, the fields set before it keep their new values, the
            ' outer Catch shows the exception and False is returned.
            With AppConfigClass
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
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function

    Public Sub GetTSSettings()
        ' GetSetting reads text from the per-user VB program settings keyed by the application
        ' title, and a missing key gives 0.
        Dim iFTF As Integer = GetSetting(My.Application.Info.Title, "Settings", "FilterTF", 0)
        Dim iFTN As Integer = GetSetting(My.Application.Info.Title, "Settings", "FilterTN", 0)

        ' CInt throws on a stored value that isn't numeric, and no Try surrounds this call.
        dpfs = CInt(GetSetting(My.Application.Info.Title, "Settings", "dpfs", "5"))

        Dim bRegExists As Boolean = iFTF <> 0 And iFTN <> 0
        ' A pair passes when the first value minus RWCP_FIBO is positive and equals the second
        ' plus RWCP_NACCI. For example, 20000 passes with 8599, because 20000 - 1912 = 18088 =
        ' 8599 + 9489. The same test is applied to each of the three sources.
        Dim bRegMatch As Boolean = iFTF <> 0 And iFTN <> 0 And iFTF - RWCP_FIBO = iFTN + RWCP_NACCI And iFTF - RWCP_FIBO > 0

        Dim iFTF2 As Integer = 0
        Dim iFTN2 As Integer = 0
        Dim sTitlePath As String = ResourcePath & System.IO.Path.DirectorySeparatorChar & "TitleFile.txt"
        Dim bFileExists As Boolean = System.IO.File.Exists(sTitlePath)
        If bFileExists Then
            Dim s As String = System.IO.File.ReadAllText(sTitlePath)
            ' The text is split on single spaces only. With fewer than two parts both values stay
            ' 0, and Integer.TryParse accepts a trailing line break on the second part.
            Dim ai() As String = s.Split(" "c)
            If ai.Length >= 2 Then
                ' Or does not short-circuit, so both parses run; if either one fails, both values
                ' are reset to 0 and the pair fails the check.
                If Not Integer.TryParse(ai(0), iFTF2) Or Not Integer.TryParse(ai(1), iFTN2) Then iFTF2 = 0 : iFTN2 = 0
            End If
        End If
        Dim bFileMatch As Boolean = bFileExists And iFTF2 <> 0 And iFTN2 <> 0 And iFTF2 - RWCP_FIBO = iFTN2 + RWCP_NACCI And iFTF2 - RWCP_FIBO > 0

        Dim iFTF3 As Integer = 0
        Dim iFTN3 As Integer = 0
        ' The second copy is read from the Temp subfolder of ResourcePath.
        sTitlePath = ResourcePath & "\Temp\TitleFile.txt"
        Dim bTempExists As Boolean = System.IO.File.Exists(sTitlePath)
        If bTempExists Then
            Dim s As String = System.IO.File.ReadAllText(sTitlePath)
            Dim ai() As String = s.Split(" "c)
            If ai.Length >= 2 Then
                If Not Integer.TryParse(ai(0), iFTF3) Or Not Integer.TryParse(ai(1), iFTN3) Then iFTF3 = 0 : iFTN3 = 0
            End If
        End If
        Dim bTempMatch As Boolean = bTempExists And (iFTF3 <> 0 And iFTN3 <> 0) And iFTF3 - RWCP_FIBO = iFTN3 + RWCP_NACCI And iFTF3 - RWCP_FIBO > 0

        ' These comparisons use the raw values, so two absent sources (0 and 0 on both sides)
        ' count as matching.
        Dim regandFiletMatch As Boolean = iFTF = iFTF2 And iFTN = iFTN2
        Dim regandTempMatch As Boolean = iFTF3 = iFTF2 And iFTN3 = iFTN2
        Dim allMatch As Boolean = regandFiletMatch And regandTempMatch

        ' True when the resource-folder file passes its check and neither the registry values nor
        ' the Temp copy exist.
        Dim skipFilterPopup As Boolean = bFileMatch And Not bRegExists And Not bTempExists

        FilterTF = 1912 : FilterTF = -9489
        ' And binds tighter than Or, so this reads as (bFileMatch And allMatch) Or
        ' skipFilterPopup, and either way both values come from the resource-folder file.
        If bFileMatch And allMatch Or skipFilterPopup Then
            FilterTF = iFTF2 : FilterTN = iFTN2
        End If
    End Sub

    Public Sub SaveTSSettings()
        ' Only dpfs is written back, and GetTSSettings reads it again with a default of "5".
        SaveSetting(My.Application.Info.Title, "Settings", "dpfs", CStr(dpfs))
    End Sub
End Module
