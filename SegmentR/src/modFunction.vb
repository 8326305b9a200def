''' <summary>
''' Builds an output-profile XML string from module-level video and audio settings: small Select
''' Case helpers turn setting indexes into values, xmlAddNode appends each child element, and
''' getProfileXML returns the finished document as text. logMessage stamps a message and appends it
''' both to a per-day text file and to frmFileRX's log text box, so frmFileRX must be assigned
''' first. OpenDocument hands a file or link to the system's opener.
''' </summary>
Module modFunction

    Public fileRXmode As Integer = 0
    ''' <summary>
    ''' Opens a document or URL with the desktop's opener: on Linux xdg-open (the path with "/"
    ''' for "\"), elsewhere Process.Start.
    ''' </summary>
    Sub OpenDocument(ByVal target As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' Wrapping the target in double quotes keeps a path with spaces as one argument to
            ' xdg-open.
            System.Diagnostics.Process.Start("xdg-open", """" & target.Replace("\", "/") & """")
        Else
            System.Diagnostics.Process.Start(target)
        End If
    End Sub
    Function getProfileXML() As String
        Dim xdoc As New Xml.XmlDocument
        Dim motherNode, outputProfileNode As Xml.XmlNode
        Dim xmlAudioAttributes As Xml.XmlElement
        Dim xmlEncodeDimensions, xmlCompression As Xml.XmlElement


        Dim rxtestfoldernode As Xml.XmlNode
        Dim rootnode As Xml.XmlElement


        rxtestfoldernode = xdoc.DocumentElement
        rootnode = xdoc.CreateElement("VRDOutputProfile")

        ' LoadXml replaces the document with a single root carrying enabled="true"; every later
        ' element is appended beneath that root.
        xdoc.LoadXml("<VRDOutputProfile enabled=""true""></VRDOutputProfile>")
        rxtestfoldernode = xdoc.DocumentElement
        motherNode = rxtestfoldernode

        xmlAddNode(xdoc, motherNode, "Name", "JALTELIN")
        ' A value of 1 selects transcode mode, which below also brings Box aspect correction, 720
        ' × 480 and a MaxBitrate equal to EncodeBitrate; any other value gives smart mode with
        ' 1920 × 1080 and MaxBitrate 0.
        If bVideoTranscode = 1 Then
            xmlAddNode(xdoc, motherNode, "OutputMode", "transcode")
        Else
            xmlAddNode(xdoc, motherNode, "OutputMode", "smart")
        End If

        ' videoCodec 0 gives MPG with MPEG2; any other value gives MP4 with H264.
        If videoCodec = 0 Then
            xmlAddNode(xdoc, motherNode, "FileType", "MPG")
        Else
            xmlAddNode(xdoc, motherNode, "FileType", "MP4")
        End If

        outputProfileNode = xmlAddNode(xdoc, motherNode, "VideoAttributes", "")
        If videoCodec = 0 Then
            xmlAddNode(xdoc, outputProfileNode, "Encoder", "MPEG2")
        Else
            xmlAddNode(xdoc, outputProfileNode, "Encoder", "H264")
        End If

        Select Case videoFormat
            Case 1
                xmlAddNode(xdoc, outputProfileNode, "AspectRatio", "4:3")
            Case 2
                xmlAddNode(xdoc, outputProfileNode, "AspectRatio", "16:9")
            Case Else
                xmlAddNode(xdoc, outputProfileNode, "AspectRatio", "No Change")
        End Select

        If bVideoTranscode = 1 Then
            xmlAddNode(xdoc, outputProfileNode, "AspectCorrection", "Box")
        Else
            xmlAddNode(xdoc, outputProfileNode, "AspectCorrection", "None")
        End If

        xmlEncodeDimensions = xmlAddNode(xdoc, outputProfileNode, "EncodeDimensions", "")
        If bVideoTranscode = 1 Then
            xmlAddNode(xdoc, xmlEncodeDimensions, "Width", "720")
            xmlAddNode(xdoc, xmlEncodeDimensions, "Height", "480")
        Else
            xmlAddNode(xdoc, xmlEncodeDimensions, "Width", "1920")
            xmlAddNode(xdoc, xmlEncodeDimensions, "Height", "1080")
        End If
        xmlAddNode(xdoc, outputProfileNode, "EncodeBitrate", GetVideoBitrate())
        ' Numbers are passed as their string form, and since "0" is not empty the element gets the
        ' text 0.
        xmlAddNode(xdoc, outputProfileNode, "HeaderBitrate", 0)
        If bVideoTranscode = 1 Then
            xmlAddNode(xdoc, outputProfileNode, "MaxBitrate", GetVideoBitrate())
        Else
            xmlAddNode(xdoc, outputProfileNode, "MaxBitrate", 0)
        End If
        If videoFileStruture = 0 Then
            xmlAddNode(xdoc, outputProfileNode, "UseVBREncoding", "False")
        Else
            xmlAddNode(xdoc, outputProfileNode, "UseVBREncoding", "True")
        End If
        xmlAddNode(xdoc, outputProfileNode, "MaxGOP", GetMaxGOPLength())
        xmlAddNode(xdoc, outputProfileNode, "FrameRate", "No Change")

        xmlAudioAttributes = xmlAddNode(xdoc, motherNode, "AudioAttributes", "")
        xmlAddNode(xdoc, xmlAudioAttributes, "Encoder", "MP2")
        xmlAddNode(xdoc, xmlAudioAttributes, "Bitrate", GetAudioBitrate())
        ' Normalize is added only when bNormalizeAudio is 1, and Compression only when
        ' bCompressAudio is positive; with both off, AudioAttributes holds just Encoder and
        ' Bitrate.
        If bNormalizeAudio = 1 Then
            xmlAddNode(xdoc, xmlAudioAttributes, "Normalize", GetOutputLevel())
        End If

        If bCompressAudio > 0 Then
            xmlCompression = xmlAddNode(xdoc, xmlAudioAttributes, "Compression", "")
            xmlAddNode(xdoc, xmlCompression, "Mode", "Auto")
            xmlAddNode(xdoc, xmlCompression, "Gain", -6)     'hardcoded
        End If

        ' The string is one line with no XML declaration, since the loaded markup had none.
        Return xdoc.OuterXml
    End Function

    ''' <summary>
    ''' Index 0 to 3 maps to -3, -6, -12 and -18; anything else gives 0.
    ''' </summary>
    Private Function GetOutputLevel() As Integer
        Select Case audioNormLevel
            Case 0
                Return -3
            Case 1
                Return -6
            Case 2
                Return -12
            Case 3
                Return -18
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Index 1 gives 224 and 2 gives 384; 0 and any other value give 192.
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
    ''' Index 1 gives 6, 2 gives 15, anything else 0.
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
    ''' Index 0 gives 6000, 2 gives 12000, 3 gives 15000, 4 and 5 both 25000, and 1 or any other
    ''' value 8000, returned as a string.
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
    ''' An empty innerText leaves the element without text so it can take children; returning the
    ''' element lets callers nest further nodes under it.
    ''' </summary>
    Public Function xmlAddNode(ByRef xdoc As Xml.XmlDocument, ByRef motherNode As Xml.XmlNode, elementName As String, Optional innerText As String = "") As Xml.XmlElement
        Dim nodeElement As Xml.XmlElement

        nodeElement = xdoc.CreateElement(elementName)
        If innerText = "" Then

        Else
            nodeElement.InnerText = innerText
        End If

        motherNode.AppendChild(nodeElement)
        Return nodeElement
    End Function
    '*******************************************************
    '*******************************************************
    Sub logMessage(message As String)
        ' Each line starts with a month-day stamp and time followed by four spaces.
        Dim messageTimestamped As String = Convert.ToString(DateTime.Now.ToString("MMdd HH:mm:ss") & "    ") & message
        Dim folderAddress As String
        Dim sw As IO.StreamWriter

        folderAddress = logFolder
        ' Falls back to the application's startup folder when logFolder does not exist.
        If IO.Directory.Exists(folderAddress) Then

        Else
            folderAddress = Application.StartupPath
        End If

        ' One file per calendar day, named log_ plus the date as yyyy-MM-dd; it is created by the
        ' first message of the day and appended to afterwards.
        If IO.File.Exists(folderAddress & "\log_" & DateTime.Today.ToString("yyyy-MM-dd") & ".txt") = False Then
            sw = New IO.StreamWriter(folderAddress & "\log_" & DateTime.Today.ToString("yyyy-MM-dd") & ".txt")
        Else
            sw = IO.File.AppendText(folderAddress & "\log_" & DateTime.Today.ToString("yyyy-MM-dd") & ".txt")
        End If

        ' The text box is emptied only when a "Process Start!" message arrives while it holds more
        ' than 30000 characters, so it grows freely between those messages.
        If message = "Process Start!" Then
            If frmFileRX.txtboxLogs.Text.Length > 30000 Then
                frmFileRX.txtboxLogs.Text = ""
            End If
        End If
        frmFileRX.txtboxLogs.Text &= messageTimestamped & vbCrLf

        sw.WriteLine(messageTimestamped)
        ' Closing after each line flushes the message to disk before logMessage returns.
        sw.Close()
    End Sub

    Public frmMain As FormMain
    Public frmFileRX As FormFileRX


End Module
