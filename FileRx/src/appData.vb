''' <summary>
''' Class containing the Program Configuration Data
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlRoot("appData")>
Public Class appData
    ''' <summary>
    ''' XmlSerializer maps each public field to a child element of the appData root. Width, height
    ''' and overlapSeg are kept as strings, not numbers.
    ''' </summary>
    Public xmlwidth As String
    Public xmlheight As String
    Public xmlShowFullPath As Integer
    Public xmlAlwaysShowCC As Integer
    Public xmloverlapSeg As String
    ''' <summary>
    ''' XmlSerializer builds the object before reading elements, so a missing element keeps its
    ''' initializer. Here xmldpfs falls back to 5, while most other numeric fields fall back to 0.
    ''' </summary>
    Public xmldpfs As Integer = 5
    Public xmlfirstFileOpen As Integer = 0
    Public xmlbNormalizeAudio As Integer = 0
    Public xmlbCompressAudio As Integer = 0
    Public xmlbSimpleSysConfig As Integer = 0
    Public xmlaudioBitrate As Integer = 0
    Public xmlaudioNormLevel As Integer = 0
    Public xmlaudioSampleRate As Integer = 0
    Public xmlbVideoTranscode As Integer = 0
    Public xmlvideoBitrate As Integer = 0
    Public xmlvideoFileStruture As Integer = 0
    Public xmlvideoFormat As Integer = 0
    Public xmlvideoGOP As Integer = 0
    Public xmltimeToDeleteArcFile As Integer = 0
    Public xmltimeUnitToDeleteArcFile As Integer = 0
    Public xmlprocessPriority As Integer = 0
    Public xmlvideoCodec As Integer = 0
    ''' <summary>
    ''' Folder paths start as empty strings rather than Nothing, so a fresh instance serializes each
    ''' path as an empty element instead of omitting it.
    ''' </summary>
    Public xmlwatchFolder As String = ""
    Public xmlOutputFolder As String = ""
    Public xmlarchiveFolder As String = ""
    Public xmlErrorFolder As String = ""
    Public xmlLogFolder As String = ""
    Public xmlExeLocation As String = ""
End Class
