''' <summary>
''' Builds the output-profile XML string for a video job from module-wide settings, and provides
''' file, folder and logging helpers. getProfileXML reads the selection codes (bVideoTranscode,
''' videoCodec, videoFormat and the audio, bitrate and GOP codes) and turns each one into text
''' through the private Get* lookups. It adds every profile element through xmlAddNode, which
''' creates, fills and appends each element. The profile is rebuilt from scratch on each call, so it
''' reflects the settings as they are at that moment. logMessage writes each message to a per-day
''' text file and, through UpdateTextBox, to the log text box of the form held in frmFileRX, so that
''' form must be assigned before log lines can appear on screen.
''' </summary>
Module modFunction

    ''' <summary>
    ''' Form instance that logMessage and UpdateTextBox write into. While it is Nothing, those
    ''' writes fail inside their Try blocks and are dropped.
    ''' </summary>
    Public frmFileRX As FormFileRX = Nothing
    Public fileRXmode As Integer = 0     '0: interactive mode.
    Public firstTime As Boolean = True

    Public Function getProfileXML() As String
        'ignore the framerate which reflects in XML, since this may change....

        'create all essential XML nodes for this out file in the output profile
        Dim xDoc As Xml.XmlDocument = New Xml.XmlDocument
        Dim xConfigMother As Xml.XmlNode = xDoc.DocumentElement

        Dim xnRoot As Xml.XmlElement = xDoc.CreateElement("VRDOutputProfile")
        ' LoadXml replaces the document content, so the root used from here on is this
        ' VRDOutputProfile element with enabled="true", and every later node hangs under it.
        xDoc.LoadXml("<VRDOutputProfile enabled=""true""></VRDOutputProfile>")
        xConfigMother = xDoc.DocumentElement

        'Name node
        xmlAddNode(xDoc, xConfigMother, "Name", "JALTELIN")
        'XML: <OutputMode>smart</OutputMode>   

        'get the overal output mode
        If bVideoTranscode = 1 Then
            ' bVideoTranscode equal to 1 selects full re-encoding with explicit dimensions, frame
            ' rate and bitrates. Any other value falls to the smart branch, which asks for No
            ' Change or zero values instead.
            xmlAddNode(xDoc, xConfigMother, "OutputMode", "transcode")
            ' videoCodec 0 means MPEG2 in an MPG container. Any other value, not only 1, gives MP4
            ' here and H264 below.
            If videoCodec = 0 Then
                xmlAddNode(xDoc, xConfigMother, "FileType", "MPG")

            Else
                xmlAddNode(xDoc, xConfigMother, "FileType", "MP4")
            End If

            'video related codec.
            Dim xnVideoAttrib As Xml.XmlNode = xmlAddNode(xDoc, xConfigMother, "VideoAttributes", "")

            'output video codec info
            If videoCodec = 0 Then  'mpeg2 codec
                xmlAddNode(xDoc, xnVideoAttrib, "Encoder", "MPEG2")
                If videoFormat = 6 Then 'to cause progressive options
                    ' Chroma 4:2:0 is written only for MPEG2 with videoFormat 6, the same pairing
                    ' that adds the tff field order after the audio settings.
                    xmlAddNode(xDoc, xnVideoAttrib, "Chroma", "4:2:0")
                End If
            Else    'h.264
                xmlAddNode(xDoc, xnVideoAttrib, "Encoder", "H264")
            End If

            'Aspect ratio for the selected video format
            Select Case videoFormat
                Case 1  'ntsc4-3
                    xmlAddNode(xDoc, xnVideoAttrib, "AspectRatio", "4:3")
                ' Formats 2 to 8 are all 16:9. Code 0 and any value outside 1..8 fall through to
                ' No Change, and the frame-rate and dimension selects below use the same fallback.
                Case 2, 3, 4, 5, 6, 7, 8
                    xmlAddNode(xDoc, xnVideoAttrib, "AspectRatio", "16:9")
                Case Else 'match source
                    xmlAddNode(xDoc, xnVideoAttrib, "AspectRatio", "No Change")
            End Select

            'aspect correction method, frame rate, and deinterlace method
            Select Case videoFormat
                Case 1  'ntsc4-3
                    xmlAddNode(xDoc, xnVideoAttrib, "AspectCorrection", "Box")
                    xmlAddNode(xDoc, xnVideoAttrib, "FrameRate", "29.97")
                    xmlAddNode(xDoc, xnVideoAttrib, "DeinterlaceMethod", "Force_Interlaced")
                    ' For formats 1 and 2, an EncodingOptions element is appended to the root
                    ' right after VideoAttributes and before AudioAttributes. It holds a
                    ' codec-named child (H264 when videoCodec is 1, otherwise MPEG2) with
                    ' bottom-field-first order. Later VideoAttributes children still go into
                    ' xnVideoAttrib.
                    Dim tXmlNode As Xml.XmlNode = xmlAddNode(xDoc, xConfigMother, "EncodingOptions", "")
                    tXmlNode = xmlAddNode(xDoc, tXmlNode, IIf(videoCodec = 1, "H264", "MPEG2"), "")
                    xmlAddNode(xDoc, tXmlNode, "field_order", "bff")
                Case 2  'ntsc16-9
                    xmlAddNode(xDoc, xnVideoAttrib, "AspectCorrection", "Box")
                    xmlAddNode(xDoc, xnVideoAttrib, "FrameRate", "29.97")
                    xmlAddNode(xDoc, xnVideoAttrib, "DeinterlaceMethod", "Force_Interlaced")
                    Dim tXmlNode As Xml.XmlNode = xmlAddNode(xDoc, xConfigMother, "EncodingOptions", "")
                    tXmlNode = xmlAddNode(xDoc, tXmlNode, IIf(videoCodec = 1, "H264", "MPEG2"), "")
                    xmlAddNode(xDoc, tXmlNode, "field_order", "bff")
                Case 3  '720p60
                    xmlAddNode(xDoc, xnVideoAttrib, "AspectCorrection", "None")
                    xmlAddNode(xDoc, xnVideoAttrib, "FrameRate", "59.94")
                    xmlAddNode(xDoc, xnVideoAttrib, "DeinterlaceMethod", "Smart") 'correct progressive formats just used smart
                Case 4  '720p59.94
                    xmlAddNode(xDoc, xnVideoAttrib, "AspectCorrection", "None")
                    xmlAddNode(xDoc, xnVideoAttrib, "FrameRate", "60")
                    xmlAddNode(xDoc, xnVideoAttrib, "DeinterlaceMethod", "Smart")
                Case 5  '720p29.97
                    xmlAddNode(xDoc, xnVideoAttrib, "AspectCorrection", "None")
                    xmlAddNode(xDoc, xnVideoAttrib, "FrameRate", "30")
                    xmlAddNode(xDoc, xnVideoAttrib, "DeinterlaceMethod", "Smart")
                Case 6  '1080i59.94
                    xmlAddNode(xDoc, xnVideoAttrib, "AspectCorrection", "None")
                    xmlAddNode(xDoc, xnVideoAttrib, "FrameRate", "29.97")
                    xmlAddNode(xDoc, xnVideoAttrib, "DeinterlaceMethod", "Force_Interlaced")
                Case 7  '1080p2997
                    xmlAddNode(xDoc, xnVideoAttrib, "AspectCorrection", "None")
                    xmlAddNode(xDoc, xnVideoAttrib, "FrameRate", "29.97")
                    xmlAddNode(xDoc, xnVideoAttrib, "DeinterlaceMethod", "Smart")
                Case 8  '1080p2997
                    xmlAddNode(xDoc, xnVideoAttrib, "AspectCorrection", "None")
                    xmlAddNode(xDoc, xnVideoAttrib, "FrameRate", "30")
                    xmlAddNode(xDoc, xnVideoAttrib, "DeinterlaceMethod", "Smart")
                Case Else   '"match source"
                    xmlAddNode(xDoc, xnVideoAttrib, "AspectCorrection", "None")
                    xmlAddNode(xDoc, xnVideoAttrib, "DeinterlaceMethod", "No Change")
                    xmlAddNode(xDoc, xnVideoAttrib, "FrameRate", "No Change")
            End Select

            'Video Dimension
            Dim xmlVidDimension As Xml.XmlElement = xmlAddNode(xDoc, xnVideoAttrib, "EncodeDimensions", "")

            'width/Height
            Select Case videoFormat
                Case 1  'ntsc4-3
                    xmlAddNode(xDoc, xmlVidDimension, "Width", "720")
                    xmlAddNode(xDoc, xmlVidDimension, "Height", "480")
                Case 2  'ntsc 16-9
                    xmlAddNode(xDoc, xmlVidDimension, "Width", "720")
                    xmlAddNode(xDoc, xmlVidDimension, "Height", "480")
                Case 3 '720p60
                    xmlAddNode(xDoc, xmlVidDimension, "Width", "1280")
                    xmlAddNode(xDoc, xmlVidDimension, "Height", "720")
                Case 4  '720p 59.94
                    xmlAddNode(xDoc, xmlVidDimension, "Width", "1280")
                    xmlAddNode(xDoc, xmlVidDimension, "Height", "720")
                Case 5 '720p29.97
                    xmlAddNode(xDoc, xmlVidDimension, "Width", "1280")
                    xmlAddNode(xDoc, xmlVidDimension, "Height", "720")
                Case 6  '1080i5994
                    xmlAddNode(xDoc, xmlVidDimension, "Width", "1920")
                    xmlAddNode(xDoc, xmlVidDimension, "Height", "1080")
                Case 7  '1080p29.97
                    xmlAddNode(xDoc, xmlVidDimension, "Width", "1920")
                    xmlAddNode(xDoc, xmlVidDimension, "Height", "1080")
                Case 8 '1080p29
                    xmlAddNode(xDoc, xmlVidDimension, "Width", "1920")
                    xmlAddNode(xDoc, xmlVidDimension, "Height", "1080")
                Case Else
                    ' Zero width and height go with the No Change aspect and frame rate chosen
                    ' above for unmatched formats.
                    xmlAddNode(xDoc, xmlVidDimension, "Width", "0")
                    xmlAddNode(xDoc, xmlVidDimension, "Height", "0")
            End Select

            ' EncodeBitrate and MaxBitrate get the same value; for example, videoBitrate 2 writes
            ' 12000 to both. HeaderBitrate is fixed at 0.
            xmlAddNode(xDoc, xnVideoAttrib, "EncodeBitrate", GetVideoBitrate())
            xmlAddNode(xDoc, xnVideoAttrib, "HeaderBitrate", "0")
            xmlAddNode(xDoc, xnVideoAttrib, "MaxBitrate", GetVideoBitrate())

            ' videoFileStruture 0 gives VBR, and any other value gives CBR.
            If videoFileStruture = 0 Then   'VBR 2-pass encoding.
                xmlAddNode(xDoc, xnVideoAttrib, "BitrateMode", "VBR")
            Else    'CBR 1 pass encoding
                xmlAddNode(xDoc, xnVideoAttrib, "BitrateMode", "CBR")
            End If

            ' The Integer from GetMaxGOPLength is converted to text for the element. With videoGOP
            ' outside 1 and 2, it writes 0.
            xmlAddNode(xDoc, xnVideoAttrib, "MaxGOP", GetMaxGOPLength())

            'audio related configuration. - Must have if blocks in all!, no else block somepoint.
            Dim xnAudioAttrib As Xml.XmlElement = xmlAddNode(xDoc, xConfigMother, "AudioAttributes", "")

            'output audio format
            If videoCodec = 0 Then
                ' Only videoCodec 0 and 1 add an audio Encoder element. For any other value,
                ' AudioAttributes has no Encoder child, even though the video side chose H264.
                xmlAddNode(xDoc, xnAudioAttrib, "Encoder", "MP2")
            ElseIf videoCodec = 1 Then
                xmlAddNode(xDoc, xnAudioAttrib, "Encoder", "AAC")
            End If

            'audio bitrate
            xmlAddNode(xDoc, xnAudioAttrib, "Bitrate", GetAudioBitrate())
            xmlAddNode(xDoc, xnAudioAttrib, "SampleRate", GetAudioSampleRate())

            'get the normalization level depends on whether performing compression
            Dim vOutputLevel As String = GetOutputLevel()
            ' Compression is written in both cases. Both modes use the same Gain from
            ' GetOutputLevel and a true peak of -4.00; only Mode and the LKFS measurement element
            ' differ.
            Dim xnAudioAttribSub As Xml.XmlElement = xmlAddNode(xDoc, xnAudioAttrib, "Compression", "")
            ' bCompressAudio above 0 selects Auto mode. Zero or a negative value selects loudness
            ' (LKFS) mode with BS.1770-3 integrated measurement.
            If bCompressAudio > 0 Then
                xmlAddNode(xDoc, xnAudioAttribSub, "Mode", "Auto")
                xmlAddNode(xDoc, xnAudioAttribSub, "Gain", vOutputLevel)
                xmlAddNode(xDoc, xnAudioAttribSub, "PeakType", "TruePeak")
                xmlAddNode(xDoc, xnAudioAttribSub, "PeakLevel", "-4.00")
            Else
                xmlAddNode(xDoc, xnAudioAttribSub, "Mode", "LKFS")
                xmlAddNode(xDoc, xnAudioAttribSub, "Gain", vOutputLevel)
                xmlAddNode(xDoc, xnAudioAttribSub, "LKFSMode", "BS.1770-3-Integrated")
                xmlAddNode(xDoc, xnAudioAttribSub, "PeakType", "TruePeak")
                xmlAddNode(xDoc, xnAudioAttribSub, "PeakLevel", "-4.00")
            End If

            ' This element is appended after AudioAttributes, so for MPEG2 at format 6
            ' EncodingOptions comes last in the root. Format 6 never reaches the bff cases, so
            ' only one EncodingOptions element is written.
            If videoCodec = 0 And videoFormat = 6 Then
                Dim xnEncodingOption = xmlAddNode(xDoc, xConfigMother, "EncodingOptions", "")
                Dim xnEncMpeg2 = xmlAddNode(xDoc, xnEncodingOption, "MPEG2")
                xmlAddNode(xDoc, xnEncMpeg2, "field_order", "tff")
            End If
        Else      'this section is for smart mode processing.
            ' Smart mode keeps the source picture: aspect, deinterlace and frame rate are No
            ' Change, and dimensions and video bitrates are 0. The GOP, audio bitrate, sample rate
            ' and compression settings still come from the same lookups as transcode.
            xmlAddNode(xDoc, xConfigMother, "OutputMode", "smart")
            If videoCodec = 0 Then
                xmlAddNode(xDoc, xConfigMother, "FileType", "MPG")
            Else
                xmlAddNode(xDoc, xConfigMother, "FileType", "MP4")
            End If

            'video related codec.
            Dim xnVideoAttrib As Xml.XmlNode = xmlAddNode(xDoc, xConfigMother, "VideoAttributes", "")

            'output video codec info
            If videoCodec = 0 Then  'mpeg2 codec
                xmlAddNode(xDoc, xnVideoAttrib, "Encoder", "MPEG2")
                If videoFormat = 6 Then
                    xmlAddNode(xDoc, xnVideoAttrib, "Chroma", "4:2:0")
                End If
            Else    'h.264
                xmlAddNode(xDoc, xnVideoAttrib, "Encoder", "H264")
            End If
            xmlAddNode(xDoc, xnVideoAttrib, "AspectRatio", "No Change")
            xmlAddNode(xDoc, xnVideoAttrib, "AspectCorrection", "None")
            xmlAddNode(xDoc, xnVideoAttrib, "DeinterlaceMethod", "No Change")
            xmlAddNode(xDoc, xnVideoAttrib, "FrameRate", "No Change")

            Dim xmlVidDimension As Xml.XmlElement = xmlAddNode(xDoc, xnVideoAttrib, "EncodeDimensions", "")

            'width/Height
            xmlAddNode(xDoc, xmlVidDimension, "Width", "0")
            xmlAddNode(xDoc, xmlVidDimension, "Height", "0")
            xmlAddNode(xDoc, xnVideoAttrib, "EncodeBitrate", "0")
            xmlAddNode(xDoc, xnVideoAttrib, "HeaderBitrate", "0")
            xmlAddNode(xDoc, xnVideoAttrib, "MaxBitrate", "0")
            xmlAddNode(xDoc, xnVideoAttrib, "MaxGOP", GetMaxGOPLength)

            'audio related configuration. - Must have if blocks in all!, no else block somepoint.
            Dim xnAudioAttrib As Xml.XmlElement = xmlAddNode(xDoc, xConfigMother, "AudioAttributes", "")

            'output audio format
            If currentFileFormat = 1 Then
                ' Here the audio encoder follows currentFileFormat instead of videoCodec: 1 gives
                ' MP2, 2 gives AAC, and anything else gives Match.
                xmlAddNode(xDoc, xnAudioAttrib, "Encoder", "MP2")
            ElseIf currentFileFormat = 2 Then
                xmlAddNode(xDoc, xnAudioAttrib, "Encoder", "AAC")
            Else
                xmlAddNode(xDoc, xnAudioAttrib, "Encoder", "Match")
            End If

            'audio bitrate
            xmlAddNode(xDoc, xnAudioAttrib, "Bitrate", GetAudioBitrate())
            xmlAddNode(xDoc, xnAudioAttrib, "SampleRate", GetAudioSampleRate)

            'get the normalization level depends on whether performing compression
            Dim vOutputLevel As String = GetOutputLevel()
            Dim xnAudioAttribSub As Xml.XmlElement = xmlAddNode(xDoc, xnAudioAttrib, "Compression", "")
            If bCompressAudio > 0 Then
                xmlAddNode(xDoc, xnAudioAttribSub, "Mode", "Auto")
                xmlAddNode(xDoc, xnAudioAttribSub, "Gain", vOutputLevel)
                xmlAddNode(xDoc, xnAudioAttribSub, "PeakType", "TruePeak")
                xmlAddNode(xDoc, xnAudioAttribSub, "PeakLevel", "-4.00")
            Else
                xmlAddNode(xDoc, xnAudioAttribSub, "Mode", "LKFS")
                xmlAddNode(xDoc, xnAudioAttribSub, "Gain", vOutputLevel)
                xmlAddNode(xDoc, xnAudioAttribSub, "LKFSMode", "BS.1770-3-Integrated")
                xmlAddNode(xDoc, xnAudioAttribSub, "PeakType", "TruePeak")
                xmlAddNode(xDoc, xnAudioAttribSub, "PeakLevel", "-4.0")
            End If

            ' Same trailing tff field order as in the transcode branch, placed after
            ' AudioAttributes.
            If videoCodec = 0 And videoFormat = 6 Then
                Dim xnEncodingOption = xmlAddNode(xDoc, xConfigMother, "EncodingOptions", "")
                Dim xnEncMpeg2 = xmlAddNode(xDoc, xnEncodingOption, "MPEG2")
                xmlAddNode(xDoc, xnEncMpeg2, "field_order", "tff")
            End If
        End If

        ' OuterXml of the whole document is returned. Since the loaded text had no XML
        ' declaration, the string starts directly with the VRDOutputProfile tag.
        Return (xDoc.OuterXml)
    End Function

    ''' <summary>
    ''' Maps audioNormLevel 0..3 to a gain target in steps of 6 (-12, -18, -24, -30). Any other code
    ''' gives 0, and the result is used as Gain in both compression modes.
    ''' </summary>
    Private Function GetOutputLevel() As String
        Select Case audioNormLevel
            Case 0
                Return "-12"
            Case 1
                Return "-18"
            Case 2
                Return "-24"
            Case 3
                Return "-30"
            Case Else
                Return "0"
        End Select
    End Function

    ''' <summary>
    ''' Returns an Integer that xmlAddNode receives as text; for example, audioBitrate 1 becomes
    ''' "224". Code 0 and every unmatched code give 192.
    ''' </summary>
    Private Function GetAudioBitrate() As Integer
        Select Case audioBitrate
            Case 1
                Return 224
            Case 2
                Return 384
            Case Else
                Return 192
        End Select
    End Function

    ''' <summary>
    ''' Codes other than 0 and 1 leave the Select without returning and reach the final 44.1.
    ''' </summary>
    Private Function GetAudioSampleRate() As String
        Select Case audioSampleRate
            Case 0
                Return "44.1"
            Case 1
                Return "48"
        End Select
        Return "44.1"
    End Function

    ''' <summary>
    ''' videoGOP 1 gives 6 and 2 gives 15. Everything else gives 0, which is written as MaxGOP in
    ''' both modes.
    ''' </summary>
    Private Function GetMaxGOPLength() As Integer
        Select Case videoGOP
            Case 1
                Return 6
            Case 2
                Return 15
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Declared As String while each Case returns an Integer, so the number is converted to text on
    ''' return. Code 1 has no Case and, like any unmatched code, yields 8000; codes 4 and 5 both
    ''' give 25000.
    ''' </summary>
    Public Function GetVideoBitrate() As String
        Select Case videoBitrate
            Case 0
                Return 6000
            Case 2
                Return 12000
            Case 3
                Return 15000
            Case 4
                Return 25000
            Case 5
                Return 25000
            Case Else
                Return 8000
        End Select
    End Function

    ''' <summary>
    ''' Creates an element named elementName in xdoc and sets its text only when innerText is
    ''' non-empty, so an empty value produces a childless element that later calls can add to. The
    ''' element is appended as the last child of motherNode and returned. The ByRef parameters are
    ''' never reassigned, so callers' variables stay as they were.
    ''' </summary>
    Public Function xmlAddNode(ByRef xdoc As Xml.XmlDocument, ByRef motherNode As Xml.XmlNode, _
                               ByVal elementName As String, Optional ByVal innerText As String = "") As Xml.XmlElement
        Dim xTempNode As Xml.XmlElement = xdoc.CreateElement(elementName)
        If innerText = "" Then
        Else
            xTempNode.InnerText = innerText

        End If

        motherNode.AppendChild(xTempNode)
        Return (xTempNode)
    End Function

    ''' <summary>
    ''' Tries to open the file for reading with no sharing. If another handle has it open, or the
    ''' path is invalid or inaccessible, the open throws and True is returned. OpenOrCreate means a
    ''' missing file is created empty and reported as not locked. With no declared return type, the
    ''' Boolean comes back as Object.
    ''' </summary>
    Public Function IsFileLocked(ByVal filename As String)
        Dim bLocked As Boolean = False
        Try
            Dim fs As IO.FileStream = IO.File.Open(filename, IO.FileMode.OpenOrCreate, IO.FileAccess.Read, IO.FileShare.None)
            fs.Close()
        Catch ex As Exception
            bLocked = True
        End Try

        Return (bLocked)
    End Function

    ''' <summary>
    ''' Renames the folder to the same name with 1 appended, then back again. Any exception from
    ''' either rename, such as the folder being in use or the temporary name already existing,
    ''' yields True.
    ''' </summary>
    Function IsFolderLocked(ByVal foldername As String)
        Dim ret As Boolean = False
        Try
            Rename(foldername, foldername + "1")
            Rename(foldername + "1", foldername)
        Catch ex As Exception
            ret = True
        End Try
        Return (ret)
    End Function

    ''' <summary>
    ''' Returns True only for an existing path that carries the Directory attribute. Missing paths
    ''' and plain files give False.
    ''' </summary>
    Public Function isAFolder(ByVal filename As String) As Boolean
        If IO.Directory.Exists(filename) Then
            If IO.File.GetAttributes(filename) And IO.FileAttributes.Directory Then
                Return True
            End If
            Return (False)  'file
        Else
            Return (False)  'not exist or is a file
        End If
    End Function

    Public Sub logMessage(ByVal message As String)
        Dim writer As IO.StreamWriter

        ' The line sent to both the file and the text box is the time stamp in MMdd HH:mm:ss form,
        ' four spaces, then the message.
        Dim vInfo As String = Convert.ToString(DateTime.Now.ToString("MMdd HH:mm:ss") + "    ") + message
        ' Falls back to the application's start-up folder when logFolder does not exist.
        Dim sFolder As String = logFolder
        If (Not IO.Directory.Exists(sFolder)) Then
            sFolder = Application.StartupPath
        End If

        ' Any exception is swallowed, so a failed write or a Nothing frmFileRX never reaches the
        ' caller; the file is closed either way.
        Try
            ' There is one file per calendar day, named log_ plus the date as yyyy-MM-dd and .txt.
            ' It is created on the first message of the day and appended to afterwards.
            If (Not IO.File.Exists(sFolder + "\log_" + DateTime.Today.ToString("yyyy-MM-dd") + ".txt")) Then
                writer = New IO.StreamWriter(sFolder + "\log_" + DateTime.Today.ToString("yyyy-MM-dd") + ".txt")
            Else
                writer = IO.File.AppendText(sFolder + "\log_" + DateTime.Today.ToString("yyyy-MM-dd") + ".txt")
            End If

            'delete the text before the next process start
            If message = "Process Start!" Then
                ' When frmFileRX is Nothing, this line throws, the Catch closes the writer, and
                ' the Process Start! message never reaches the file. For other messages,
                ' UpdateTextBox swallows its own error, so the file line is still written. The box
                ' is cleared only once it exceeds 30000 characters.
                If frmFileRX.txtboxLogs.Text.Length > 30000 Then frmFileRX.txtboxLogs.Text = ""
            End If

            'write text to the log text box .
            UpdateTextBox(vInfo + vbCrLf)

            ' The writer is closed after every line, so each call opens the file afresh and
            ' nothing stays buffered between calls.
            writer.WriteLine(vInfo)
            writer.Close()
        Catch ex As Exception
            If writer IsNot Nothing Then writer.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Can be called from any thread. Invoke runs this same method on the form's UI thread and
    ''' waits for it, so the text box is only touched from that thread. Errors, including a Nothing
    ''' frmFileRX or a disposed form, are ignored.
    ''' </summary>
    Private Sub UpdateTextBox(ByVal sText As String)
        Try
            ' InvokeRequired required compares the thread ID of the
            ' calling thread to the thread ID of the creating thread.
            ' If these threads are different, it returns true.
            If frmFileRX.InvokeRequired Then
                Dim d As New Action(Of String)(AddressOf UpdateTextBox)
                frmFileRX.Invoke(d, New String() {sText})
            Else
                ' Appends the text, then moves the caret to the end and scrolls so the newest line
                ' stays visible.
                frmFileRX.txtboxLogs.Text += sText
                frmFileRX.txtboxLogs.SelectionStart = frmFileRX.txtboxLogs.Text.Length
                frmFileRX.txtboxLogs.ScrollToCaret()
            End If
        Catch ex As Exception
        End Try
    End Sub
End Module
