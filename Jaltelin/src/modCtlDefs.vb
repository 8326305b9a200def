' Shared definitions for the playlist and library controls: each item is an ArrayList whose slots
' are addressed by the IL_ITEM_* indices, holding type codes, bit flags, display status and note
' text from the groups below. The module also holds key codes, colours and file helpers.
' IsListItemMissingOrError checks an item's file through IsMediaFileValid, which uses
' GetFileFormat and IsClipFileExtension. It then writes the error flag and a note back into the
' same ArrayList, while GetItemFlag and SetItemFlag do the plain bit reads and writes on the flags
' slot. The keyboard helpers copy the Win32 call shapes but answer from Control.ModifierKeys. The
' bitmap helpers read with retries and write while swallowing every exception.
Option Explicit On
Option Infer On

Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO

''' <summary>
''' Module members are shared program-wide, so any caller can use these constants and helpers
''' without qualification, and the Rw colour fields below are one shared copy for the whole program.
''' </summary>
Module modCtlDefs
    'General Constants
    Public Const bCtlDiags As Boolean = False
    'Item Display Text
    Public Const START_NAME As String = "START OF DAY"
    ''' <summary>
    ''' Literal captions shown in list rows. BREAK_EXACT_NAME and BREAK_OK_NAME hold the same text,
    ''' so a row's caption alone cannot tell those two cases apart.
    ''' </summary>
    Public Const EVENT_SHORT_NAME As String = "<< EVENT SHORT >>"
    Public Const EVENT_OK_NAME As String = "<< EVENT OK >>"
    Public Const EVENT_OVER_NAME As String = "<< EVENT LONG >>"
    Public Const EVENT_FLOW_NAME As String = "<< EVENT LONG - FLOW SHOW >>"
    Public Const BREAK_EMPTY_NAME As String = "<< BREAK SHORT >>"
    Public Const BREAK_EXACT_NAME As String = "<< BREAK OK >>"
    Public Const BREAK_OK_NAME As String = "<< BREAK OK >>"
    Public Const BREAK_OVER_NAME As String = "<< BREAK LONG >>"
    Public Const AUTO_LOAD_NAME As String = "AUTO-LOAD"
    Public Const AUTO_LOOP_NAME As String = "AUTO-LOOP"
    Public Const AUTO_FILL_NAME As String = "AUTO-FILL"
    Public Const INPUT_NAME As String = "Input"
    'List Control Types
    Public Const LIST_TYPE_NONE As Integer = 0
    ''' <summary>
    ''' List control kinds are plain ordinals from 0 to 7, compared for equality, not combined as
    ''' bits.
    ''' </summary>
    Public Const LIST_TYPE_FILE As Integer = 1
    Public Const LIST_TYPE_PLAY As Integer = 2
    Public Const LIST_TYPE_TRANEFX As Integer = 3
    Public Const LIST_TYPE_REC As Integer = 4
    Public Const LIST_TYPE_OVERLAY As Integer = 5
    Public Const LIST_TYPE_EFXSET As Integer = 6
    Public Const LIST_TYPE_ZONE As Integer = 7
    'Enumerated Item Data Language
    '    All Items - Standard for Playlist & Library
    ' Caution: Changes may affect RX and database compatibility!
    Public Const IL_ITEM_AUTOSTATE As Integer = 0
    Public Const IL_ITEM_DISPLAYSTATUS As Integer = 1
    Public Const IL_ITEM_FLAGS As Integer = 2
    Public Const IL_ITEM_TYPE As Integer = 3
    Public Const IL_ITEM_TYPEDATA As Integer = 4
    Public Const IL_ITEM_FTIMESTAMP As Integer = 5
    Public Const IL_ITEM_STIMESTAMP As Integer = 6
    Public Const IL_ITEM_FILENAME As Integer = 7
    Public Const IL_ITEM_TIME As Integer = 8
    Public Const IL_ITEM_DURATION As Integer = 9
    Public Const IL_ITEM_PROGRAM As Integer = 10
    Public Const IL_ITEM_EPISODE As Integer = 11
    Public Const IL_ITEM_SRC As Integer = 12
    Public Const IL_ITEM_IN As Integer = 13
    Public Const IL_ITEM_DST As Integer = 14
    Public Const IL_ITEM_OUT As Integer = 15
    Public Const IL_ITEM_TSOFFSET As Integer = 16
    Public Const IL_ITEM_SLATES As Integer = 17
    Public Const IL_ITEM_GPO As Integer = 18
    Public Const IL_ITEM_SEGMENTS As Integer = 19
    Public Const IL_ITEM_SUBCLIP As Integer = 20
    Public Const IL_ITEM_LEVEL As Integer = 21
    Public Const IL_ITEM_METADATA As Integer = 22
    Public Const IL_ITEM_PLAYTIME As Integer = 23
    Public Const IL_ITEM_PLAYDUR As Integer = 24
    Public Const IL_ITEM_TRIGTYPE As Integer = 25
    Public Const IL_ITEM_TRIGINFO As Integer = 26
    Public Const IL_ITEM_TICKS As Integer = 27
    Public Const IL_ITEM_FORMAT As Integer = 28
    Public Const IL_ITEM_NOTE As Integer = 29
    Public Const IL_ITEM_FULLDUR As Integer = 30
    Public Const IL_ITEM_BUGS As Integer = 31
    Public Const IL_ITEM_CRAWLS As Integer = 32
    Public Const IL_ITEM_USERDATA As Integer = 33
    Public Const IL_ITEM_TRAFFICNAME As Integer = 34
    Public Const IL_ITEM_AUDIORATE As Integer = 35
    Public Const IL_ITEM_SNIPES As Integer = 36
    Public Const IL_ITEM_RECDSTPATH As Integer = 37
    Public Const IL_ITEM_BATFILE As Integer = 38
    Public Const IL_ITEM_BATEXETRIGTIME As Integer = 39
    ''' <summary>
    ''' One more than the highest index (39), so an item list needs 40 slots for every IL_ITEM_*
    ''' index to be valid.
    ''' </summary>
    Public Const IL_ITEM_COUNT As Integer = 40
    'Item Types
    Public Const ITEM_TYPE_NONE As Integer = 0
    Public Const ITEM_TYPE_MEDIA As Integer = 1
    Public Const ITEM_TYPE_EVENT As Integer = 2
    Public Const ITEM_TYPE_INPUT As Integer = 3
    Public Const ITEM_TYPE_EMPTY As Integer = 4
    Public Const ITEM_TYPE_AUTOLOOP As Integer = 5
    Public Const ITEM_TYPE_AUTOFILL As Integer = 6
    Public Const ITEM_TYPE_FOLDER As Integer = 7
    Public Const ITEM_TYPE_ROS As Integer = 8
    Public Const ITEM_TYPE_SLIDESHOW As Integer = 9
    'Item Edit Pages
    Public Const ITEM_EDIT_BUG As Integer = 101
    ''' <summary>
    ''' Edit page numbers start at 101, so they never collide with the item type codes 0 to 9 when
    ''' both travel through the same integer.
    ''' </summary>
    Public Const ITEM_EDIT_CRAWL As Integer = 102
    Public Const ITEM_EDIT_UPNEXT As Integer = 103
    Public Const ITEM_EDIT_SLATE As Integer = 104
    Public Const ITEM_EDIT_SNIPE As Integer = 105
    Public Const ITEM_EDIT_TRIGGER As Integer = 106
    Public Const ITEM_EDIT_GPO As Integer = 107
    'Item Subtypes
    Public Const ITEM_SUBTYPE_NORMAL As Integer = 0

    ' Segment Elements
    Public Const SEG_ITEM_TRIMIN As Integer = 0
    ''' <summary>
    ''' Each element group that follows is indexed from zero, and its *_COUNT is one more than its
    ''' highest index. For example, SEG_ITEM_COUNT is 7 for indices 0 to 6, so a segment array sized
    ''' by the count holds every element.
    ''' </summary>
    Public Const SEG_ITEM_TRIMOUT As Integer = 1
    Public Const SEG_ITEM_TRIMDUR As Integer = 2
    Public Const SEG_ITEM_NAME As Integer = 3
    Public Const SEG_ITEM_VAL4 As Integer = 4
    Public Const SEG_ITEM_AUDIOFADE As Integer = 5
    Public Const SEG_ITEM_VAL6 As Integer = 6
    Public Const SEG_ITEM_COUNT As Integer = 7
    ' Bug Elements
    Public Const BUG_ITEM_TCOFFSETON As Integer = 0
    Public Const BUG_ITEM_TCOFFSETOFF As Integer = 1
    Public Const BUG_ITEM_ENDON As Integer = 2
    Public Const BUG_ITEM_ENDOFF As Integer = 3
    Public Const BUG_ITEM_FILENAME As Integer = 4
    Public Const BUG_ITEM_EXTEND As Integer = 5
    Public Const BUG_ITEM_COUNT As Integer = 6
    'Crawl Elements
    Public Const CRAWL_ITEM_TCOFFSETON As Integer = 0
    Public Const CRAWL_ITEM_TCOFFSETOFF As Integer = 1
    Public Const CRAWL_ITEM_ENDON As Integer = 2
    Public Const CRAWL_ITEM_ENDOFF As Integer = 3
    Public Const CRAWL_ITEM_AUTOUPDATE As Integer = 4
    Public Const CRAWL_ITEM_FILENAME As Integer = 5
    Public Const CRAWL_ITEM_TEXT As Integer = 6
    Public Const CRAWL_ITEM_REPS As Integer = 7
    ''' <summary>
    ''' CRAWL_ITEM_COUNT is 12 because the highest crawl index here is 11.
    ''' </summary>
    Public Const CRAWL_ITEM_BULLET As Integer = 9
    Public Const CRAWL_ITEM_RSSURL As Integer = 10
    Public Const CRAWL_ITEM_TYPE As Integer = 11
    Public Const CRAWL_ITEM_COUNT As Integer = 12
    'Slate Elements
    Public Const SLATE_ITEM_TCOFFSETON As Integer = 0
    Public Const SLATE_ITEM_TCOFFSETOFF As Integer = 1
    Public Const SLATE_ITEM_ENDON As Integer = 2
    Public Const SLATE_ITEM_ENDOFF As Integer = 3
    Public Const SLATE_ITEM_GRAPHIC As Integer = 4
    Public Const SLATE_ITEM_TEXT As Integer = 5
    Public Const SLATE_ITEM_COUNT As Integer = 6
    'Snipe Elements
    Public Const SNIPE_ITEM_TCOFFSETON As Integer = 0
    Public Const SNIPE_ITEM_TCOFFSETOFF As Integer = 1
    Public Const SNIPE_ITEM_ENDON As Integer = 2
    Public Const SNIPE_ITEM_ENDOFF As Integer = 3
    Public Const SNIPE_ITEM_FILENAME As Integer = 4
    Public Const SNIPE_ITEM_COUNT As Integer = 5
    ' Display Status
    Public Const DISPLAY_STATUS_NORMAL As Integer = 0
    Public Const DISPLAY_STATUS_PVW As Integer = 1
    Public Const DISPLAY_STATUS_PGM As Integer = 2
    Public Const DISPLAY_STATUS_DONE As Integer = 3
    ' Item Flags
    Public Const ITEM_FLAG_UNUSED_0 As Integer = &H1
    Public Const ITEM_FLAG_UPNEXT As Integer = &H2
    Public Const ITEM_FLAG_USED As Integer = &H4          'used in Rx background color
    Public Const ITEM_FLAG_DONE As Integer = &H8
    Public Const ITEM_FLAG_SELECT As Integer = &H10
    Public Const ITEM_FLAG_ERROR As Integer = &H20
    Public Const ITEM_FLAG_WARNING As Integer = &H40
    Public Const ITEM_FLAG_HEADER As Integer = &H80
    Public Const ITEM_FLAG_FOLDER As Integer = &H100
    Public Const ITEM_FLAG_TEMP As Integer = &H200
    Public Const ITEM_FLAG_SHOWPROP As Integer = &H400
    Public Const ITEM_FLAG_FLEX As Integer = &H800
    Public Const ITEM_FLAG_TRIGGERED As Integer = &H1000
    Public Const ITEM_FLAG_UNLOCK As Integer = &H2000
    Public Const ITEM_FLAG_ESTIMATED As Integer = &H4000
    Public Const ITEM_FLAG_RANDOM As Integer = &H8000
    Public Const ITEM_FLAG_SUBFOLDERS As Integer = &H10000
    Public Const ITEM_FLAG_PLAYALL As Integer = &H20000
    Public Const ITEM_FLAG_RECORD As Integer = &H40000
    Public Const ITEM_FLAG_RECORDING As Integer = &H80000
    Public Const ITEM_FLAG_FIXED As Integer = &H100000
    Public Const ITEM_FLAG_ZONE As Integer = &H200000
    Public Const ITEM_FLAG_ZONESET As Integer = &H400000
    Public Const ITEM_FLAG_FLOWSHOW As Integer = &H800000
    Public Const ITEM_FLAG_FLOWSEGMENT As Integer = &H1000000
    Public Const ITEM_FLAG_RANBATFILE As Integer = &H2000000
    ' Trigger Types
    Public Const TRIG_TYPE_NONE As Integer = 0
    Public Const TRIG_TYPE_SEQUENCE As Integer = 1
    Public Const TRIG_TYPE_TOD As Integer = 2
    '                   Trig type 3 unused - was used in Rx 
    '                   Trig type 4 unused - was used in Rx 
    '                   Trig type 5 unused - was used in Rx 
    '                   Trig type 6 unused - was used in Rx 
    '                   Trig type 7 unused - was used in Rx 
    Public Const TRIG_TYPE_MANUAL As Integer = 8
    Public Const TRIG_TYPE_GPI As Integer = 9
    Public Const TRIG_TYPE_DTMF As Integer = 10
    ''' <summary>
    ''' Note text written to the IL_ITEM_NOTE slot; IsListItemMissingOrError stores MISSING or ERROR
    ''' there when it flags an item.
    ''' </summary>
    Public Const ITEM_NOTE_NONE As String = ""
    Public Const ITEM_NOTE_ERROR As String = "ERROR"
    Public Const ITEM_NOTE_FORMAT As String = "FORMAT"
    Public Const ITEM_NOTE_MISSING As String = "MISSING"
    Public Const ITEM_NOTE_BUSY As String = "BUSY"
    Public Const ITEM_NOTE_EMPTY As String = "EMPTY"
    Public Const ITEM_NOTE_SNIPE As String = "SNIPE"
    'Playlist Item Column Width Percent
    Public Const IL_COLUMN_FILENAME As Integer = 0
    Public Const IL_COLUMN_DURATION As Integer = 1
    Public Const IL_COLUMN_FX As Integer = 2
    Public Const IL_COLUMN_TIME As Integer = 1
    'Column Data
    Public Const IL_COLUMN_DATA_FLAGS As Integer = 0
    Public Const IL_COLUMN_DATA_TITLE As Integer = 1
    Public Const IL_COLUMN_DATA_WIDTH As Integer = 2
    Public Const IL_COLUMN_DATA_ALIGN As Integer = 3
    'ItemList Visible margin (for vertical scrollbar)
    Public Const IL_VISIBLE_MARGIN As Integer = 2
    'List Display Ratios 
    Public Const IL_PLAYLIST_CURRENT As Single = 0.5       'percentage of list before current
    Public Const IL_PLAYLIST_JUSTIFY As Integer = 2         'jusitfy if less than 2 pages
    Public Const IL_PLAYLIST_REJUSTIFY As Boolean = True
    'Clip file minimum sizes. If smaller than this, file errors are displayed. Bytes
    Public Const MEDIA_IMAGE_MIN_SIZE As Integer = 5
    Public Const MEDIA_AUDIO_MIN_SIZE As Integer = 1000
    Public Const MEDIA_CLIP_MIN_SIZE As Integer = 150000
    'Segment control (when adding new seg)
    Public Const STC_SEGMENT_DURATION_MIN As String = "00:02:03;00"
    '   There should be 8 physical GPOs (maybe more).
    Public Const GPO_COUNT As Integer = 8
    '----------------------------- Media Clip event masks ------------------------
    '  This constant provides an event filter for whatever reason. 
    Public Const MEDIA_TYPE_NONE As Integer = 0
    Public Const MEDIA_TYPE_CLIP As Integer = 1
    Public Const MEDIA_TYPE_IMAGE As Integer = 2
    Public Const MEDIA_TYPE_AUDIO As Integer = 4
    Public Const MEDIA_TYPE_VISIBLE As Integer = 0
    Public Const MEDIA_TYPE_ALL As Integer = 0

    'Button Display State (all in a single Short)
    Public Const bdFlags As Short = 0                        'These bits are for display function control
    Public Const bfOff As Short = 0
    Public Const bfOver As Short = 1
    Public Const bfDown As Short = 2
    Public Const bfDisabled As Short = 4
    Public Const bfOn As Short = 8
    Public Const bfNoDisable As Short = 16
    Public Const bfNoOver As Short = 32
    Public Const bdState As Short = 1                        'These bits are for control state
    Public Const bsOff As Short = 0
    Public Const bsOver As Short = 1
    Public Const bsDown As Short = 2
    Public Const bsDisabled As Short = 3
    Public Const bsOn As Short = 4
    Public Const bsOnOver As Short = 5
    Public Const bsCount As Short = 8
    ' Banner states
    Public Const bsBannerNormal As Integer = 0
    Public Const bsBannerBlue As Integer = 1
    Public Const bsBannerGreen As Integer = 2
    Public Const bsBannerRed As Integer = 3
    'List Check Modes
    Public Const cmNone As Short = 0
    Public Const cmSingle As Short = 1
    Public Const cmDrag As Short = 2
    Public Const cmButton As Short = 3
    Public Const cmDragDrop As Short = 4
    Public Const cmIgnore As Short = 5
    'Button Rollover
    Public Const BTN_ROLLOVER_TIMEOUT As Integer = 1000         'in millisecs
    Public Enum ScrollArea
        None = 0
        UpArrow = 1
        UpPage = 2
        Thumb = 3
        TrimIn = 4
        TrimOut = 5
        DownPage = 6
        DownArrow = 7
    End Enum

    '...class level declaration .... 
    Function GetTickCount() As Integer
        Return Environment.TickCount
    End Function
    ''' <summary>
    ''' Stands in for the Win32 call using Control.ModifierKeys, so only Shift and Control are
    ''' reported; every other key code returns 0. A pressed key returns &amp;HFF80S (-128), whose
    ''' high bit is what IsKeyDown tests.
    ''' </summary>
    Function GetKeyState(ByVal nVirtKey As Integer) As Short
        Dim keys As Keys = Control.ModifierKeys
        ' A worked case: with Ctrl held and nVirtKey = VK_CONTROL (17), ModifierKeys includes
        ' Keys.Control, so the method returns -128 rather than 0.
        If (nVirtKey = VK_SHIFT AndAlso (keys And Keys.Shift) <> 0) OrElse (nVirtKey = VK_CONTROL AndAlso (keys And Keys.Control) <> 0) Then Return &HFF80S
        Return 0
    End Function
    ''' <summary>
    ''' Gives the same answer as GetKeyState, so IsKeyDown returns the same result whether or not
    ''' its async argument is set.
    ''' </summary>
    Function GetAsyncKeyState(ByVal vKey As Integer) As Short
        Return GetKeyState(vKey)
    End Function
    ''' <summary>
    ''' Native user32 import. The ByRef Byte passes the address of the first byte, so callers must
    ''' pass the first element of a 256-byte array, which the Win32 call reads or fills as one key
    ''' per byte.
    ''' </summary>
    Declare Function GetKeyboardState Lib "user32" _
        (ByRef pbKeyState As Byte) As Integer
    Declare Function SetKeyboardState Lib "user32" _
        (ByRef lppbKeyState As Byte) As Integer
    ''' <summary>
    ''' Blocks the calling thread; on the UI thread, the window does not repaint or respond for the
    ''' whole wait.
    ''' </summary>
    Sub Sleep(ByVal dwMilliseconds As Integer)
        Threading.Thread.Sleep(dwMilliseconds)
    End Sub
    ''' <summary>
    ''' Windows virtual-key codes. Of these, only VK_SHIFT and VK_CONTROL get a non-zero answer from
    ''' the GetKeyState above.
    ''' </summary>
    Public Const VK_LBUTTON As Short = 1
    Public Const VK_RBUTTON As Short = 2
    Public Const VK_CANCEL As Short = 3
    Public Const VK_MBUTTON As Short = 4        'NOT contiguous with above
    Public Const VK_BACK As Short = 8
    Public Const VK_TAB As Short = 9
    Public Const VK_CLEAR As Short = 12
    Public Const VK_RETURN As Short = 13
    Public Const VK_SHIFT As Short = 16
    Public Const VK_CONTROL As Short = 17
    Public Const VK_MENU As Short = 18
    Public Const VK_LSHIFT As Short = 160   'Win 2000 or higher
    Public Const VK_RSHIFT As Short = 161   'Win 2000 or higher
    Public Const VK_LCONTROL As Short = 162 'Win 2000 or higher
    Public Const VK_RCONTROL As Short = 163 'Win 2000 or higher
    Public Const VK_LMENU As Short = 164    'Win 2000 or higher
    Public Const VK_RMENU As Short = 165    'Win 2000 or higher
    Public Const VK_PAUSE As Short = 19
    Public Const VK_CAPITAL As Short = 20
    Public Const VK_ESCAPE As Short = 27
    Public Const VK_SPACE As Short = 32
    Public Const VK_PRIOR As Short = 33
    Public Const VK_NEXT As Short = 34
    Public Const VK_END As Short = 35
    Public Const VK_HOME As Short = 36
    Public Const VK_LEFT As Short = 37
    Public Const VK_UP As Short = 38
    Public Const VK_RIGHT As Short = 39
    Public Const VK_DOWN As Short = 40
    Public Const VK_SELECT As Short = 41
    Public Const VK_PRINT As Short = 42
    Public Const VK_EXECUTE As Short = 43
    Public Const VK_SNAPSHOT As Short = 44
    Public Const VK_INSERT As Short = 45
    Public Const VK_DELETE As Short = 46
    Public Const VK_HELP As Short = 47
    ''' <summary>
    ''' VK_0 to VK_9 equal the character codes of '0' to '9', and VK_A to VK_Z equal those of
    ''' uppercase 'A' to 'Z', so a code can be derived as VK_0 + digit or VK_A + letter offset.
    ''' </summary>
    Public Const VK_0 As Short = 48
    Public Const VK_1 As Short = 49
    Public Const VK_2 As Short = 50
    Public Const VK_3 As Short = 51
    Public Const VK_4 As Short = 52
    Public Const VK_5 As Short = 53
    Public Const VK_6 As Short = 54
    Public Const VK_7 As Short = 55
    Public Const VK_8 As Short = 56
    Public Const VK_9 As Short = 57
    Public Const VK_A As Short = 65
    Public Const VK_B As Short = 66
    Public Const VK_C As Short = 67
    Public Const VK_D As Short = 68
    Public Const VK_E As Short = 69
    Public Const VK_F As Short = 70
    Public Const VK_G As Short = 71
    Public Const VK_H As Short = 72
    Public Const VK_I As Short = 73
    Public Const VK_J As Short = 74
    Public Const VK_K As Short = 75
    Public Const VK_L As Short = 76
    Public Const VK_M As Short = 77
    Public Const VK_N As Short = 78
    Public Const VK_O As Short = 79
    Public Const VK_P As Short = 80
    Public Const VK_Q As Short = 81
    Public Const VK_R As Short = 82
    Public Const VK_S As Short = 83
    Public Const VK_T As Short = 84
    Public Const VK_U As Short = 85
    Public Const VK_V As Short = 86
    Public Const VK_W As Short = 87
    Public Const VK_X As Short = 88
    Public Const VK_Y As Short = 89
    Public Const VK_Z As Short = 90
    Public Const VK_STARTKEY As Short = 91  'last updated 3.2.62 - documented as 91
    Public Const VK_CONTEXTKEY As Short = 93    'Context Menu key (a.k.a right click key) AppsKey Win 2000
    Public Const VK_NUMPAD0 As Short = 96
    Public Const VK_NUMPAD1 As Short = 97
    Public Const VK_NUMPAD2 As Short = 98
    Public Const VK_NUMPAD3 As Short = 99
    Public Const VK_NUMPAD4 As Short = 100
    Public Const VK_NUMPAD5 As Short = 101
    Public Const VK_NUMPAD6 As Short = 102
    Public Const VK_NUMPAD7 As Short = 103
    Public Const VK_NUMPAD8 As Short = 104
    Public Const VK_NUMPAD9 As Short = 105
    Public Const VK_MULTIPLY As Short = 106
    Public Const VK_ADD As Short = 107
    Public Const VK_SEPARATOR As Short = 108
    Public Const VK_SUBTRACT As Short = 109
    Public Const VK_DECIMAL As Short = 110
    Public Const VK_DIVIDE As Short = 111
    Public Const VK_F1 As Short = 112
    Public Const VK_F2 As Short = 113
    Public Const VK_F3 As Short = 114
    Public Const VK_F4 As Short = 115
    Public Const VK_F5 As Short = 116
    Public Const VK_F6 As Short = 117
    Public Const VK_F7 As Short = 118
    Public Const VK_F8 As Short = 119
    Public Const VK_F9 As Short = 120
    Public Const VK_F10 As Short = 121
    Public Const VK_F11 As Short = 122
    Public Const VK_F12 As Short = 123
    Public Const VK_F13 As Short = 124  'Documented as supported for Windows 2000
    Public Const VK_F14 As Short = 125  'Documented as supported for Windows 2000
    Public Const VK_F15 As Short = 126  'Documented as supported for Windows 2000
    Public Const VK_F16 As Short = 127  'Documented as supported for Windows 2000
    Public Const VK_F17 As Short = 128  'Documented as supported for Windows 2000
    Public Const VK_F18 As Short = 129  'Documented as supported for Windows 2000
    Public Const VK_F19 As Short = 130  'Documented as supported for Windows 2000
    Public Const VK_F20 As Short = 131  'Documented as supported for Windows 2000
    Public Const VK_F21 As Short = 132  'Documented as supported for Windows 2000
    Public Const VK_F22 As Short = 133  'Documented as supported for Windows 2000
    Public Const VK_F23 As Short = 134  'Documented as supported for Windows 2000
    Public Const VK_F24 As Short = 135  'Documented as supported for Windows 2000
    Public Const VK_NUMLOCK As Short = 144
    ' Background image
    Public RwBgndColor As Color = Color.FromArgb(50, 50, 50)
    Public RwColorRed As Color = Color.FromArgb(189, 0, 0)
    Public RwColorGreen As Color = Color.FromArgb(0, 189, 0)
    Public RwColorBlue As Color = Color.FromArgb(0, 0, 255)
    Public RwGradient15Color As Color = Color.FromArgb(38, 38, 38)
    Public RwGradient20Color As Color = Color.FromArgb(51, 51, 51)
    Public RwGradient30Color As Color = Color.FromArgb(76, 76, 76)
    Public RwGradient40Color As Color = Color.FromArgb(102, 102, 102)
    'Design Usage
    Public RwDesignFgndColor As Color = Color.Red
    Public RwDesignBgndColor As Color = Color.CornflowerBlue
    Public RwDisplayRed As Color = Color.FromArgb(255, 65, 65)
    Public RwDisplayLightYellow As Color = Color.FromArgb(255, 255, 170)
    Public RwDisplayLightBlue As Color = Color.FromArgb(127, 191, 255)
    Public RwDisplayGreen As Color = Color.FromArgb(65, 255, 65)
    Public RwBgndPrep As Color = Color.FromArgb(20, 20, 90)

    ''' <summary>
    ''' Any non-zero async picks GetAsyncKeyState, but both paths give the same value here. The
    ''' result is True only when bit 15 of the returned Short is set.
    ''' </summary>
    Public Function IsKeyDown(ByVal virtualKey As Integer, Optional ByVal async As Long = 0) As Boolean
        Dim strt As Short
        Dim flag As Boolean
        Dim keyPressed As Boolean

        If async <> 0 Then
            strt = GetAsyncKeyState(virtualKey)
        Else
            strt = GetKeyState(virtualKey)
        End If

        ' The Short is widened to Integer before the And. For example, -128 becomes &HFFFFFF80,
        ' and And &H8000 gives 32768, which converts to True; 0 gives False.
        flag = (strt And &H8000)

        If flag Then
            keyPressed = True
        Else
            keyPressed = False
        End If
        Return keyPressed
    End Function
    ' Truncates a string based on width. If it does not fit, 
    '  check to see if it would fit with an ellipsis. 
    '  Append if it does and ellipsis requested 
    Public Function TruncateString(ByVal g As Graphics, _
            ByVal src As String, ByVal fnt As Font, ByVal maxWidth As Integer, _
            Optional ByVal addEllipsis As Boolean = False) As String
        ' When the whole string is wider than maxWidth, it keeps the longest leading run of
        ' characters that still fits with room reserved for the ellipsis; otherwise it returns src
        ' unchanged.
        Dim eWidth As Single
        Dim dst As String = src
        Dim csz As SizeF = g.MeasureString(src, fnt)
        ' For example, with maxWidth 100, a string measuring 140 and an ellipsis measuring 10,
        ' prefixes are measured until one plus 10 exceeds 100, and the last fitting prefix gets
        ' "…" appended.
        If (csz.Width > maxWidth) Then
            If (addEllipsis) Then
                ' The ellipsis width is reserved in each prefix test below, so the final text
                ' including "…" stays within maxWidth.
                csz = g.MeasureString("…", fnt)
                eWidth = csz.Width
            Else
                eWidth = 0
            End If
            Dim fitLen As Integer = 0
            ' MeasureString is called once per prefix, so the cost grows with string length. The
            ' loop stops at the first prefix that is too wide, which leaves fitLen as the length
            ' of the prefix before it.
            For i As Integer = 1 To Len(src)
                csz = g.MeasureString(Left(src, i), fnt)
                If ((csz.Width + eWidth) > maxWidth) Then
                    Exit For
                Else
                    fitLen = i
                End If
            Next
            ' If not even one character fits, fitLen stays 0 and the original full-length src is
            ' returned, not an empty string.
            If fitLen Then
                If (addEllipsis) Then
                    dst = Left(src, fitLen) + "…"
                Else
                    dst = Left(src, fitLen)
                End If
            End If
        End If
        Return dst
    End Function
    'Returns the video file format
    Public Function GetFileFormat(ByVal in_path As String) As String
        ' For example, "D:\media\clip.mp4" gives ".mp4", the leading dot is removed to give "mp4",
        ' and upper-casing gives "MP4".
        Dim s As String = Path.GetExtension(in_path)
        Dim extLen As Integer = Len(s)
        ' With no extension, GetExtension returns an empty string, which skips the trim and yields
        ' "" after upper-casing.
        If (extLen > 1) Then
            s = Right(s, extLen - 1)
        End If
        ' Upper-casing is what lets IsClipFileExtension and IsImageFileExtension match, since they
        ' compare exact uppercase text.
        s = s.ToUpper()                                         ' convert to all upper case
        Return s
    End Function

    'Reads a bitmap from a file
    Public Function ReadBitmapFromFile(ByVal sPath As String) As Bitmap
        ' Returns Nothing when every attempt fails, so callers must check the result before
        ' drawing with it.
        Dim bmRead As Bitmap = Nothing
        Dim stm As FileStream
        Dim bDone As Boolean = False
        Dim iTryCnt As Integer = 0
        ' iTryCnt is checked after incrementing, so the loop gives up only on the eleventh
        ' failure. That makes eleven open attempts with ten 50 ms pauses, about half a second of
        ' waiting in total.
        While Not bDone                                             ' retry not more than 10 times
            stm = Nothing
            Try
                stm = New FileStream(sPath, FileMode.Open)
                ' The image keeps needing its stream, so a copy of it is kept and the stream closed.
                Using bmStream As Image = Bitmap.FromStream(stm)
                    bmRead = New Bitmap(bmStream)
                End Using
                stm.Close()                                             'Close File
                stm.Dispose()
                bDone = True
            Catch
                If stm IsNot Nothing Then stm.Dispose()
                iTryCnt += 1                                            'Couldn't read file - try again on the next cycle
                ' The exit comes before Sleep, so there is no pause after the final failed
                ' attempt.
                If (iTryCnt > 10) Then Exit While
                Sleep(50)
            End Try
        End While
        Return bmRead
    End Function
    'Writes a bitmap to a file
    Public Sub WriteBitmapToFile(ByRef bmSrc As Bitmap, ByVal sPath As String, ByVal ifFormat As ImageFormat)
        ' The target is deleted first so the new stream starts from an empty file. FileMode.Create
        ' would also truncate it, but the delete removes any existing file outright.
        Dim bmSave As Bitmap = Nothing
        Dim stm As FileStream = Nothing
        Try
            ' Any exception from the delete, open or save lands in the Catch and is discarded, so
            ' the caller cannot tell whether the file was written.
            File.Delete(sPath)
            stm = New FileStream(sPath, FileMode.Create)
            ' The image is encoded with ifFormat regardless of the extension in sPath, so the
            ' file's format follows the argument, not the name.
            bmSrc.Save(stm, ifFormat)
            stm.Close()                                             'Close file
            stm.Dispose()
        Catch
            'This usage will throw file not found exception sometimes - before consolidation is complete. 
            If stm IsNot Nothing Then stm.Dispose()
        End Try
    End Sub
    'Determines if a Media File is valid
    Public Function IsMediaFileValid(ByVal sPath As String) As Boolean
        ' A file counts as valid only when it exists and is large enough for its kind; content is
        ' never inspected.
        Dim bValid As Boolean
        Dim bISize As Boolean
        Dim sFmt As String
        If (File.Exists(sPath)) Then
            Dim finfo As New FileInfo(sPath)            'Create associated file info object
            sFmt = modCtlDefs.GetFileFormat(sPath)
            ' The size limit is chosen by extension. A 102400-byte "MP4" fails the 150000-byte
            ' clip minimum, while the same size "PNG" passes the 5-byte minimum. Audio files fall
            ' into the non-clip branch as well.
            If (modCtlDefs.IsClipFileExtension(sFmt)) Then
                bISize = (finfo.Length >= MEDIA_CLIP_MIN_SIZE)
            Else
                bISize = (finfo.Length >= MEDIA_IMAGE_MIN_SIZE)
            End If
            If (finfo.Exists And bISize) Then
                bValid = True
            Else
                bValid = False
            End If
        Else
            bValid = False
        End If
        Return bValid
    End Function
    'Checks to see if local path is a UNC path
    Public Function IsRemoteMediaPath(ByVal sPath As String) As Boolean
        ' A path counts as remote only when it is longer than 8 characters and starts with two
        ' backslashes. For example, "\\srv\share\a.mp4" returns True, and "C:\a.mp4" returns
        ' False.
        Dim bRemotePath As Boolean = False
        ' The length check also guards Substring, which would throw on a string shorter than 2
        ' characters.
        If sPath.Length > 8 Then
            If sPath.Substring(0, 2) = "\\" Then bRemotePath = True
        End If
        Return bRemotePath
    End Function
    'Checks to see if an extension represents a supported clip file
    Public Function IsClipFileExtension(ByVal sExtension As String) As Boolean
        ' Comparison is exact and case-sensitive, so pass GetFileFormat output; "mp4" or ".MP4"
        ' would return False.
        If (sExtension = "AVI") Or (sExtension = "MPG") Or (sExtension = "MPEG") _
            Or (sExtension = "DV") Or (sExtension = "MOV") Or (sExtension = "MP4") _
            Or (sExtension = "TS") Then
            Return True
        End If
        Return False
    End Function
    'Checks to see if an extension represents a supported graphic file
    Public Function IsImageFileExtension(ByVal sExtension As String) As Boolean
        ' Only these three uppercase extensions count as images; any other spelling returns False.
        If (sExtension = "BMP") Or (sExtension = "JPG") Or (sExtension = "PNG") Then
            Return True
        End If
        Return False
    End Function
    'Determines if a playlist item is missing or has an error
    Public Function IsListItemMissingOrError(ByRef alItem As ArrayList) As Boolean
        ' The ArrayList is changed in place: a missing or invalid file sets ITEM_FLAG_ERROR and
        ' overwrites IL_ITEM_NOTE before returning True. Any error flag already on the item is
        ' reported as True.
        Dim iType As Integer = CInt(alItem.Item(IL_ITEM_TYPE))
        Dim sPath As String
        Dim iStatus As Integer
        ' Items of type EMPTY or INPUT, and items carrying the FOLDER or HEADER bit, always return
        ' False. For example, flags &H100 And (&H100 Or &H80) gives &H100, which is non-zero, so
        ' the item is skipped.
        If (iType <> ITEM_TYPE_EMPTY) And (iType <> ITEM_TYPE_INPUT) _
                        And (CInt(alItem.Item(IL_ITEM_FLAGS)) And (ITEM_FLAG_FOLDER Or ITEM_FLAG_HEADER)) = 0 Then
            sPath = CStr(alItem.Item(IL_ITEM_FILENAME))
            iStatus = CInt(alItem.Item(IL_ITEM_DISPLAYSTATUS))
            ' The missing-file case is checked first so it gets the MISSING note; IsMediaFileValid
            ' would also fail for it, but would label it ERROR.
            If (Not File.Exists(sPath)) Then 'Check for status after confirmation that file does not exist (to accommodate CG Text initial item.
                alItem.Item(IL_ITEM_FLAGS) = CInt(alItem.Item(IL_ITEM_FLAGS)) Or modCtlDefs.ITEM_FLAG_ERROR
                alItem.Item(modCtlDefs.IL_ITEM_NOTE) = modCtlDefs.ITEM_NOTE_MISSING
                Return True
            Else 'File exists, if Clip file but not valid, set error
                ' An existing file that is too small for its kind gets the ERROR note rather than
                ' MISSING.
                If (Not modCtlDefs.IsMediaFileValid(sPath)) Then
                    alItem.Item(IL_ITEM_FLAGS) = CInt(alItem.Item(IL_ITEM_FLAGS)) Or modCtlDefs.ITEM_FLAG_ERROR
                    alItem.Item(modCtlDefs.IL_ITEM_NOTE) = modCtlDefs.ITEM_NOTE_ERROR
                    Return True
                Else 'File is not missing and valid, check the error flag. Audio files that are not valid also result in an error.
                    ' This method only ever sets ITEM_FLAG_ERROR and never clears it, so an
                    ' earlier error keeps the result True even after the file becomes valid again.
                    If (modCtlDefs.GetItemFlag(alItem, modCtlDefs.ITEM_FLAG_ERROR)) Then Return True
                End If
            End If
        End If
        Return False
    End Function
    'Flag manipulation methods
    Public Function GetItemFlag(ByRef alItem As ArrayList, ByVal iFlag As Integer) As Boolean
        ' The result is True if any bit of iFlag is set. For example, flags &H24 with iFlag &H20
        ' gives &H20, so True. A mask of several flags passes when only one of them is present.
        If (CInt(alItem.Item(IL_ITEM_FLAGS)) And iFlag) Then
            Return True
        Else
            Return False
        End If
    End Function
    '
    Public Sub SetItemFlag(ByRef alItem As ArrayList, ByVal iFlag As Integer, ByVal bValue As Boolean)
        ' Only the bits in iFlag change; all other flags in the slot are kept.
        If (bValue) Then
            alItem.Item(IL_ITEM_FLAGS) = iFlag Or CInt(alItem.Item(IL_ITEM_FLAGS))
        Else
            ' Clearing uses And Not. For example, flags &H24 cleared of &H20 gives &H24 And
            ' &HFFFFFFDF = &H4, leaving only USED.
            alItem.Item(IL_ITEM_FLAGS) = CInt(alItem.Item(IL_ITEM_FLAGS)) And Not iFlag
        End If
    End Sub
End Module
