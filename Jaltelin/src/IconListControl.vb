' Draws a scrollable list control that shows items as text rows (view 1) or as a grid of icon
' tiles, with its own painted scrollbar, column header, drop cursor and selection. Each item is an
' ArrayList read by IL_ITEM_* indexes, and selection is a bit in that item's flags field.
' ResetScrolling turns the item count into list height, scroll range and thumb size. OnPaint goes
' through Redraw to DrawItem, which skips rows outside the viewport. Mouse and timer handlers map
' clicks through PointToItem, the inverse of ItemToPoint. Skin bitmaps load from the RwPath
' folder, and image thumbnails go into a small mutex-guarded FIFO cache.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms
Imports System.Windows.Forms.Form
Imports System.Drawing
Imports System.Drawing.Drawing2D

Public Class IconListControl

#Region "Diagnostics"

    Const bIconListDiags As Boolean = False
    Const bLargeEventDur As Boolean = True
    Const bShowEventFrames As Boolean = False

#End Region

#Region "Constants"

    ''' <summary>
    ''' Minimum control width enforced by the Layout handler. The height floor there is two icon
    ''' margins plus one tile, 4*2 + 106 = 114.
    ''' </summary>
    Const IL_PANEL_SIZE_X As Integer = 365
    Const IL_PANEL_SIZE_Y As Integer = 283
    ''' <summary>
    ''' Width of the painted scrollbar strip at the right edge. Clicks and double-clicks whose X
    ''' falls inside this strip are treated as scrollbar input, not item input.
    ''' </summary>
    Const IL_SCROLL_SIZE_X As Integer = 17
    ''' <summary>
    ''' Lower bound for the thumb height computed in SetSliderThumb, so the thumb stays big enough
    ''' to grab on very long lists.
    ''' </summary>
    Const IL_SCROLL_THUMB_Y As Integer = 17

    ''' <summary>
    ''' Margins used by SetScrollSlopRect to grow the scrollbar strip into a larger rectangle around
    ''' it.
    ''' </summary>
    Const SLOP_X As Integer = 120
    Const SLOP_Y As Integer = 120

    ''' <summary>
    ''' Height of each scroll arrow. ScrollMouseDown and the thumb math both subtract two of these
    ''' from the control height to get the track length.
    ''' </summary>
    Const IL_ARROW_SIZE_X As Integer = 17
    Const IL_ARROW_SIZE_Y As Integer = 17

    Const IL_ICON_TILES_X As Integer = 3
    ''' <summary>
    ''' Icon grid geometry: one tile stride is margin plus size, which is 4 + 110 = 114 pixels
    ''' across and 4 + 106 = 110 down. ItemToPoint, PointToItem and the Resize handler all use these
    ''' strides.
    ''' </summary>
    Const IL_ICON_MARGIN_X As Integer = 4
    Const IL_ICON_MARGIN_Y As Integer = 4
    Const IL_ICON_SIZE_X As Integer = 110
    Const IL_ICON_SIZE_Y As Integer = 106

    ''' <summary>
    ''' Placement of the picture inside a tile: a 100 x 75 box that starts 5 pixels in and 16 pixels
    ''' down. This leaves room for the title above it and for the duration and type text below it at
    ''' Y offset 90.
    ''' </summary>
    Const IL_ICON_PIC_MARGIN_X As Integer = 5
    Const IL_ICON_PIC_MARGIN_Y As Integer = 16
    Const IL_ICON_PIC_SIZE_X As Integer = 100
    Const IL_ICON_PIC_SIZE_Y As Integer = 75

    Const IL_ICON_TEXT_TOP_Y As Integer = 0
    Const IL_ICON_TEXT_BOTTOM_Y As Integer = 90
    Const IL_ICON_TEXT_LL_WIDTH As Integer = 66
    Const IL_ICON_TEXT_LR_WIDTH As Integer = 33

    ''' <summary>
    ''' IL_FX_WIDTH doubles in DrawItem as the text length of a full timecode such as "00:00:02;00",
    ''' which has 11 characters. IL_FX_MARGIN is the gap left between FX icons as they are stacked
    ''' right to left.
    ''' </summary>
    Const IL_FX_WIDTH As Integer = 11
    Const IL_FX_HEIGHT As Integer = 13
    Const IL_FX_TRACKING As Integer = 13
    Const IL_FX_MARGIN As Integer = 2
    Const IL_FX_OFFSET_Y_MOUSE As Integer = 3
    Const IL_FX_OFFSET_Y_TOUCH As Integer = 5
    Const IL_FX_OFFSET_Y_PLAYLIST As Integer = 3

    ''' <summary>
    ''' Height of the column header strip drawn in text view. RwHeaderY returns it only when the
    ''' header is shown.
    ''' </summary>
    Const IL_TEXT_HEADER_Y As Integer = 20
    Const IL_HEADER_MARGIN_X As Integer = 3
    Const IL_HEADER_MARGIN_Y As Integer = 1
    
    Const IL_TEXT_MARGIN_X As Integer = 3
    Const IL_TEXT_MARGIN_Y As Integer = 1
    ''' <summary>
    ''' Text row geometry depends on RwTouch. In touch mode rows are 30 pixels tall with the text 7
    ''' pixels down; otherwise rows are 20 tall with the text 2 down. The touch height is also
    ''' reused as the left indent of playlist rows.
    ''' </summary>
    Const IL_TEXT_OFFSET_Y_MOUSE As Integer = 2
    Const IL_TEXT_OFFSET_Y_TOUCH As Integer = 7
    Const IL_TEXT_SIZE_X As Integer = 345
    Const IL_TEXT_SIZE_Y_MOUSE As Integer = 20
    Const IL_TEXT_SIZE_Y_TOUCH As Integer = 30

    ''' <summary>
    ''' Width adjustments for the duration column in playlist rows. Events get extra room for their
    ''' large-font duration, and shown frames take space from the title column.
    ''' </summary>
    Const LARGE_EVENT_DUR_OFFSET As Integer = 15
    Const SMALL_DUR_FRAMES_OFFSET As Integer = 15
    ''' <summary>
    ''' Width of each end cap taken from the row bitmap. DrawItem stretches only the middle part, so
    ''' the ends keep their shape at any row width.
    ''' </summary>
    Const ENDCAP_X As Integer = 40

    ''' <summary>
    ''' Thickness of the red drop cursor bar and of its end ticks.
    ''' </summary>
    Const IL_DND_CURSOR_WIDTH As Integer = 5

    ''' <summary>
    ''' Repeat timings for held scroll buttons. The first repeat waits IL_SCROLL_TIME_START and
    ''' later repeats wait IL_SCROLL_TIME_LOOP.
    ''' </summary>
    Const IL_SCROLL_TIME_START = 250
    Const IL_SCROLL_TIME_LOOP = 100

#End Region 'Constants

#Region "Variables"

    Public Const MEDIA_IMAGE_MIN_SIZE As Integer = 5
    Public Const MEDIA_CLIP_MIN_SIZE As Integer = 150000

    ''' <summary>
    ''' Items shown in the list, in display order. Each element is an ArrayList of fields addressed
    ''' by IL_ITEM_* indexes. Its flags field holds ITEM_FLAG_SELECT and the other bit flags that
    ''' drive drawing.
    ''' </summary>
    Private m_alRwItems As New ArrayList
    ''' <summary>
    ''' Index where the drop cursor is drawn. -1 hides it, and a value equal to the item count draws
    ''' it after the last item.
    ''' </summary>
    Private m_iRwDropItem As Integer = -1
    ''' <summary>
    ''' Column definitions, each an ArrayList addressed by IL_COLUMN_DATA_* for title, width and
    ''' alignment. Text-view drawing indexes this list by IL_COLUMN_FILENAME, IL_COLUMN_DURATION
    ''' and, in playlists, IL_COLUMN_FX, so those entries must be present.
    ''' </summary>
    Private m_alRwColumns As New ArrayList

    Const IL_ICON_CACHE_ENABLE As Boolean = True
    ''' <summary>
    ''' The thumbnail cache holds at most IL_ICON_CACHE_LIMIT entries keyed by file path, and the
    ''' oldest entry is dropped first. Every access goes through the mutex, which is held only while
    ''' the queue is touched.
    ''' </summary>
    Const IL_ICON_CACHE_LIMIT As Integer = 45
    Private m_qIcons As New Queue(Of DictionaryEntry)
    Private m_mutIconCache As New Threading.Mutex

    ''' <summary>
    ''' A value of 1 selects touch sizing, meaning taller rows and the Touch skin folders. Any other
    ''' value uses the mouse sizes.
    ''' </summary>
    Private m_iRwTouch As Integer = 1
    Private m_sRwPath As String = ""
    ''' <summary>
    ''' A value of 1 draws text rows with an optional header. Any other value draws the icon grid.
    ''' </summary>
    Private m_iRwView As Integer = 4
    ''' <summary>
    ''' Tiles per grid row, recomputed from the control width in the Resize handler.
    ''' </summary>
    Private m_iTilesX As Integer = 3
    ''' <summary>
    ''' Total height of all rows or tiles in list coordinates, and the visible height below the
    ''' header. Their difference is the scroll range.
    ''' </summary>
    Private m_lListHeight As Integer = 0
    Private m_lPanelHeight As Integer = IL_PANEL_SIZE_Y
    Private m_bRwHeaderEnable As Boolean = True
    Private m_bRwShowFrames As Boolean = True

    ''' <summary>
    ''' Scroll state in list pixels. m_lRwScrollValue is the list Y shown at the top of the body and
    ''' is kept within min..max. The thumb top and height are in track pixels below the up arrow,
    ''' and SetSliderThumb derives them from the value.
    ''' </summary>
    Private m_lRwScrollMin As Integer = 0
    Private m_lRwScrollMax As Integer = 0
    Private m_lRwScrollValue As Integer = 0
    Private m_bRwScrollEnabled As Boolean = False
    Private m_lRwScrollSmallChange As Integer = 0
    Private m_lRwScrollLargeChange As Integer = 0
    Private m_lRwScrollThumbTop As Integer = 0
    Private m_lRwScrollThumbHeight As Integer = IL_SCROLL_THUMB_Y

    ''' <summary>
    ''' Scrollbar strip widened by the slop margins. It is rebuilt on layout and on every scroll
    ''' reset.
    ''' </summary>
    Private SlopRect As Rectangle = Rectangle.Empty
    ''' <summary>
    ''' Mouse interaction state. ClickMode separates a list click from a scrollbar press.
    ''' ClickScrollArea records which scrollbar zone is held, so the repeat timer and MouseMove know
    ''' what to keep doing.
    ''' </summary>
    Private ClickMode As Integer = 0
    Private ClickButton As Integer = 0
    Private ClickScrollArea As Integer = 0
    Private ClickShift As Integer = 0
    Private ClickX As Integer = 0
    Private ClickY As Integer = 0
    Private MouseX As Integer = 0
    Private MouseY As Integer = 0
    Private ScrollClickValue As Integer
    Private ScrollDirection As Integer
    ''' <summary>
    ''' Distance from the thumb top to the point where the thumb was grabbed. It is kept so the
    ''' thumb does not jump under the cursor while being dragged.
    ''' </summary>
    Private ThumbOffsetX As Integer
    Private ThumbOffsetY As Integer
    Private BypassChanged As Boolean
    
    ''' <summary>
    ''' The small font serves titles and columns. The large font serves event times and event
    ''' durations in playlists.
    ''' </summary>
    Private m_fntTitleSmall As Font = New Font("Arial", 9, FontStyle.Bold)
    Private m_fntTitleLarge As Font = New Font("Arial", 14, FontStyle.Bold)

    ''' <summary>
    ''' Skin bitmaps for eight states. DrawItem picks the index as display status plus 4 when the
    ''' item is selected, so display status is expected to run from 0 to 3.
    ''' </summary>
    Private m_bmpText(7) As Object
    Private m_bmpIcon(7) As Object
    Private m_bmpEvent(7) As Object

    Private m_bmpScrollUp(7) As Object
    Private m_bmpScrollDown(7) As Object

    '****Playlist specific
    Private m_bmpFolder(7) As Object
    Private m_bmpClip(7) As Object

    Private m_pngIconAutoBug As Bitmap    
    Private m_pngIconAutoFill As Bitmap
    Private m_pngIconAutoLoop As Bitmap
    Private m_pngIconBreak As Bitmap
    Private m_pngIconBug As Bitmap
    Private m_pngIconCrawl As Bitmap
    Private m_pngIconDtmf As Bitmap
    Private m_pngIconError As Bitmap
    Private m_pngIconFolder As Bitmap
    Private m_pngIconGpi As Bitmap
    Private m_pngIconGpo As Bitmap
    ''' <summary>
    ''' GPO badges indexed by the item's IL_ITEM_GPO value, loaded from the files Gpo1 to Gpo8.
    ''' </summary>
    Private m_pngIconGpoNumeric(7) As Bitmap
    Private m_pngIconLiveInput As Bitmap
    Private m_pngIconLocked As Bitmap
    Private m_pngIconManualTrigger As Bitmap
    Private m_pngIconMissing As Bitmap
    Private m_pngIconSatellite As Bitmap
    Private m_pngIconSnipe As Bitmap
    Private m_pngIconSlate As Bitmap
    Private m_pngIconNormal As Bitmap
    Private m_pngIconRecordOff As Bitmap
    Private m_pngIconRecordOn As Bitmap
    Private m_pngIconRos As Bitmap    
    Private m_pngIconSlideshow As Bitmap
    Private m_pngIconUnlocked As Bitmap
    Private m_pngIconUpNext As Bitmap
    Private m_pngIconZone As Bitmap
    Private m_pngIconZoneWhite As Bitmap
    Private m_pngIconRemote As Bitmap
    Private m_pngIconFlowShow As Bitmap
    Private m_pngIconFlowSegment As Bitmap

    ''' <summary>
    ''' List kind, compared against LIST_TYPE_FILE, LIST_TYPE_PLAY and LIST_TYPE_REC in DrawItem. It
    ''' decides the titles, the column layout and which FX icons are drawn.
    ''' </summary>
    Private m_iRwListType As Integer = 0
    ''' <summary>
    ''' When True, media files are never checked on disk. Items then count as existing and never as
    ''' missing, and SetItemStatus adds no error flag.
    ''' </summary>
    Private m_bRwNoMedia As Boolean = False
    Private m_bRwShowLoc As Boolean = False
    Private m_bRwLocFixed As Boolean = False
    Private m_sRwFiller As String = ""
    ''' <summary>
    ''' Duration thresholds compared as text against item durations in DrawItem. With fixed-width
    ''' timecodes of the same layout, text order matches time order; for example, "00:00:03;00"
    ''' sorts after "00:00:02;00".
    ''' </summary>
    Private m_sRwOKShort As String = "00:00:02;00"
    Private m_sRwOKLong As String = "00:00:00;04"
    Private m_bRwTitleFirst As Boolean = False
    Private m_bRwAllowIndent As Boolean = True
    Private m_bRwEventRecorder As Boolean = False

    Private e As PaintEventArgs = Nothing

    Dim m_iFlags As Integer = 0
    Dim m_iState As Integer = 0
#End Region

#Region "Events"

    ''' <summary>
    ''' These declarations shadow the base events, so listeners receive this control as sender. The
    ''' events are raised only after the control has updated its selection or scroll state, since
    ''' the base MouseDown is handled below and then re-raised.
    ''' </summary>
    Public Shadows Event MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public Shadows Event MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)    
    Public Shadows Event KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    ''' <summary>
    ''' Sets the paint styles, loads the skin images (none while RwPath is empty) and computes an
    ''' initial scroll state. With no items yet, ResetScrolling leaves scrolling disabled.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Call SetupStyle()
        Call ReloadImages()
        Call ResetScrolling()

    End Sub

#End Region 'Events

#Region "Properties"

    ''' <summary>
    ''' Changing the touch mode changes the row height, but this setter only repaints. Call RwUpdate
    ''' afterwards so the scroll range and thumb match the new row size. Skin images are not
    ''' reloaded until RwPath is set again.
    ''' </summary>
    Public Property RwTouch() As Integer
        Get
            Return m_iRwTouch
        End Get
        Set(ByVal Value As Integer)
            m_iRwTouch = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Setting the skin folder reloads every skin bitmap from it and then repaints.
    ''' </summary>
    Public Property RwPath() As String
        Get
            Return m_sRwPath
        End Get
        Set(ByVal Value As String)
            m_sRwPath = Value
            ReloadImages()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Switching between text and icon view changes the item geometry. RwUpdate therefore clears
    ''' the thumbnail cache and rebuilds the scroll range.
    ''' </summary>
    Public Property RwView() As Integer
        Get
            Return m_iRwView
        End Get
        Set(ByVal Value As Integer)
            m_iRwView = Value
            Invalidate()
            RwUpdate()
        End Set
    End Property

    ''' <summary>
    ''' Assigning columns or items only repaints. Call RwUpdate, or use Preload, so the scroll range
    ''' follows the new item count.
    ''' </summary>
    Public Property RwColumns() As ArrayList
        Get
            Return m_alRwColumns
        End Get
        Set(ByVal Value As ArrayList)
            m_alRwColumns = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The list is held by reference, so edits the caller later makes to it show on the next paint.
    ''' </summary>
    Public Property RwItems() As ArrayList
        Get
            Return m_alRwItems
        End Get
        Set(ByVal Value As ArrayList)
            m_alRwItems = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Builds a new ArrayList of the selected item ArrayLists themselves, in list order. Changes
    ''' made to those items therefore change the control's items.
    ''' </summary>
    Public ReadOnly Property RwSelectedItems() As ArrayList
        Get
            Dim alItem As ArrayList
            Dim alItems As New ArrayList
            For Each alItem In m_alRwItems
                If CInt(alItem(IL_ITEM_FLAGS)) And ITEM_FLAG_SELECT Then
                    alItems.Add(alItem)
                End If
            Next
            Return alItems
        End Get
    End Property

    ''' <summary>
    ''' Index for the drop cursor; see m_iRwDropItem for its range.
    ''' </summary>
    Public Property RwDropItem() As Integer
        Get
            Return m_iRwDropItem
        End Get
        Set(ByVal Value As Integer)
            m_iRwDropItem = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' These raw scroll setters store the value without clamping it or moving the thumb.
    ''' ResetScrolling and EnsureVisible are the paths that keep the value, range and thumb
    ''' consistent.
    ''' </summary>
    Public Property RwScrollMin() As Integer
        Get
            Return m_lRwScrollMin
        End Get
        Set(ByVal Value As Integer)
            m_lRwScrollMin = Value
            Invalidate()
        End Set
    End Property

    Public Property RwScrollMax() As Integer
        Get
            Return m_lRwScrollMax
        End Get
        Set(ByVal Value As Integer)
            m_lRwScrollMax = Value
            Invalidate()
        End Set
    End Property


    Public Property RwScrollValue() As Integer
        Get
            Return m_lRwScrollValue
        End Get
        Set(ByVal Value As Integer)
            m_lRwScrollValue = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Setting this directly does not recompute the thumb. ResetScrolling sets it from the list
    ''' height.
    ''' </summary>
    Public Property RwScrollEnabled() As Boolean
        Get
            Return m_bRwScrollEnabled
        End Get
        Set(ByVal Value As Boolean)
            m_bRwScrollEnabled = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' A value of 0 means the step size is derived from the view by GetSmallChange or
    ''' GetLargeChange.
    ''' </summary>
    Public Property RwScrollSmallChange() As Integer
        Get
            Return m_lRwScrollSmallChange
        End Get
        Set(ByVal Value As Integer)
            m_lRwScrollSmallChange = Value
            Invalidate()
        End Set
    End Property

    Public Property RwScrollLargeChange() As Integer
        Get
            Return m_lRwScrollLargeChange
        End Get
        Set(ByVal Value As Integer)
            m_lRwScrollLargeChange = Value
            Invalidate()
        End Set
    End Property

    Public ReadOnly Property RwItemCount() As Integer
        Get
            Return m_alRwItems.Count
        End Get
    End Property

    Public ReadOnly Property RwColumnCount() As Integer
        Get
            Return m_alRwColumns.Count
        End Get
    End Property


    Public Property RwHeaderEnable() As Boolean
        Get
            Return m_bRwHeaderEnable
        End Get
        Set(ByVal Value As Boolean)
            m_bRwHeaderEnable = Value
            Invalidate()
        End Set
    End Property

    Public Property RwShowFrames() As Boolean
        Get
            Return m_bRwShowFrames
        End Get
        Set(ByVal Value As Boolean)
            m_bRwShowFrames = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Y offset of the first row: the header height in text view with the header on, otherwise 0.
    ''' Every conversion from list to screen coordinates adds it.
    ''' </summary>
    Public ReadOnly Property RwHeaderY() As Integer
        Get
            If m_iRwView = 1 And CBool(m_bRwHeaderEnable) Then
                Return IL_TEXT_HEADER_Y
            Else
                Return 0
            End If
        End Get
    End Property

    Public Property RwListType As Integer
        Get
            Return m_iRwListType
        End Get
        Set(ByVal value As Integer)
            m_iRwListType = value
            Invalidate()
        End Set
    End Property

    Public Property RwNoMedia As Boolean
        Get
            Return m_bRwNoMedia
        End Get
        Set(ByVal value As Boolean)
            m_bRwNoMedia = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Also retitles the duration column to Location or Duration.
    ''' </summary>
    Public Property RwShowLoc As Boolean
        Get
            Return m_bRwShowLoc
        End Get
        Set(ByVal value As Boolean)
            m_bRwShowLoc = value
            ResetColumnNames()
            Invalidate()
        End Set
    End Property

    Public Property RwLocFixed As Boolean
        Get
            Return m_bRwLocFixed
        End Get
        Set(ByVal value As Boolean)
            m_bRwLocFixed = value
            Invalidate()
        End Set
    End Property

    Public Property RwFiller As String
        Get
            Return m_sRwFiller
        End Get
        Set(ByVal value As String)
            m_sRwFiller = value
            Invalidate()
        End Set
    End Property

    Public Property RwOKShort As String
        Get
            Return m_sRwOKShort
        End Get
        Set(ByVal value As String)
            m_sRwOKShort = value
            Invalidate()
        End Set
    End Property

    Public Property RwOKLong As String
        Get
            Return m_sRwOKLong
        End Get
        Set(ByVal value As String)
            m_sRwOKLong = value
            Invalidate()
        End Set
    End Property

    Public Property RwTitleFirst As Boolean
        Get
            Return m_bRwTitleFirst
        End Get
        Set(ByVal value As Boolean)
            m_bRwTitleFirst = value
            Invalidate()
        End Set
    End Property

    Public Property RwAllowIndent As Boolean
        Get
            Return m_bRwAllowIndent
        End Get
        Set(ByVal value As Boolean)
            m_bRwAllowIndent = value
            Invalidate()
        End Set
    End Property

    Public Property RwEventRecorder As Boolean
        Get
            Return m_bRwEventRecorder
        End Get
        Set(ByVal value As Boolean)
            m_bRwEventRecorder = value
            Invalidate()
        End Set
    End Property

#End Region 'Properties

#Region "Instance Methods"

    ''' <summary>
    ''' Empties both lists in place, so an ArrayList passed in earlier through Preload or the
    ''' properties is emptied too. It then drops cached thumbnails and disables scrolling.
    ''' </summary>
    Public Sub Clear()
        m_alRwColumns.Clear()
        m_alRwItems.Clear()

        ClearIconCache()

        ResetScrolling()
    End Sub

    ''' <summary>
    ''' Takes the caller's lists by reference, without copying them, and rebuilds the scroll state
    ''' for them.
    ''' </summary>
    Public Sub Preload(ByRef alColumns As ArrayList, ByRef alItems As ArrayList)
        m_alRwColumns = alColumns
        m_alRwItems = alItems
        RwUpdate()
    End Sub

    ''' <summary>
    ''' Call this after any change to the item count, view or touch mode. Thumbnails are dropped,
    ''' the scroll range and thumb are rebuilt, and the control repaints.
    ''' </summary>
    Public Sub RwUpdate()
        ClearIconCache()
        ResetScrolling()        
        Invalidate()
    End Sub

    ''' <summary>
    ''' Moves a single selection one item up from the first selected item, or selects item 0 when
    ''' none is selected. At item 0 nothing changes. When EnsureVisible returns True it has already
    ''' scrolled and repainted.
    ''' </summary>
    Public Sub SelectUp(Optional ByVal shift As Boolean = False)
        Dim iSelected As Integer = GetFirstSelectedItem()
        Dim iNewSelect As Integer = iSelected
        If m_alRwItems.Count > 0 Then
            If shift Then
                Exit Sub
            End If
            If iSelected > 0 Then
                iNewSelect = iSelected - 1
                Call SelectItem(iNewSelect)
            ElseIf iSelected = -1 Then
                iNewSelect = 0
                Call SelectItem(iNewSelect)
            End If
            If iNewSelect <> iSelected Then
                If EnsureVisible(iNewSelect) Then Exit Sub
                Invalidate()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of SelectUp, working from the last selected item. At the last item nothing changes.
    ''' </summary>
    Public Sub SelectDown(Optional ByVal shift As Boolean = False)
        Dim iSelected As Integer = GetLastSelectedItem()
        Dim iNewSelect As Integer = iSelected
        If m_alRwItems.Count > 0 Then
            If shift Then
                Exit Sub
            End If
            If iSelected <> -1 And iSelected < m_alRwItems.Count - 1 Then
                iNewSelect = iSelected + 1
                Call SelectItem(iNewSelect)
            ElseIf iSelected = -1 Then
                iNewSelect = 0
                Call SelectItem(iNewSelect)
            End If
            If iNewSelect <> iSelected Then
                If EnsureVisible(iNewSelect) Then Exit Sub
                Invalidate()                
            End If
        End If
    End Sub

    ''' <summary>
    ''' Left and right map to up and down, so in the icon grid they step one tile in list order.
    ''' </summary>
    Public Sub SelectLeft(Optional ByVal shift As Boolean = False)
        Call SelectUp(shift)
    End Sub

    Public Sub SelectRight(Optional ByVal shift As Boolean = False)
        Call SelectDown(shift)
    End Sub

    ''' <summary>
    ''' Performs one arrow step as if the up arrow were clicked. It then clears the click state, so
    ''' the repeat timer started by ScrollButtonIncrement does not keep scrolling.
    ''' </summary>
    Public Sub ScrollUp()
        If CBool(m_bRwScrollEnabled) Then
            ClickScrollArea = ScrollArea.UpArrow
            ScrollButtonIncrement(-1)
            tmrRepeat.Enabled = False
            ClickMode = cmNone
            ClickScrollArea = ScrollArea.None            
        End If
    End Sub

    ''' <summary>
    ''' Same single step as ScrollUp, taken through the down-arrow zone.
    ''' </summary>
    Public Sub ScrollDown()
        If CBool(m_bRwScrollEnabled) Then
            ClickScrollArea = ScrollArea.DownArrow
            ScrollButtonIncrement(-1)
            tmrRepeat.Enabled = False
            ClickMode = cmNone
            ClickScrollArea = ScrollArea.None
        End If
    End Sub

    ''' <summary>
    ''' Returns the index of the first item whose file name matches sPath case-insensitively, or -1.
    ''' </summary>
    Public Function GetItemByPath(ByVal sPath As String) As Integer
        Dim iItem As Integer = -1
        Dim alRwItem As ArrayList
        Dim index As Integer
        If m_alRwItems.Count > 0 Then
            For index = 0 To m_alRwItems.Count - 1
                alRwItem = m_alRwItems(index)
                If StrComp(CStr(alRwItem(IL_ITEM_FILENAME)), sPath, CompareMethod.Text) = 0 Then
                    iItem = index
                    Exit For
                End If
            Next
        End If
        Return iItem
    End Function

    ''' <summary>
    ''' Clears every selection first, so a negative index leaves nothing selected.
    ''' </summary>
    Public Sub SelectItem(ByVal iItem As Integer)
        Call DeselectItems()
        If iItem >= 0 Then Call SetItemSelect(iItem)
        Invalidate()
    End Sub

    ''' <summary>
    ''' An out-of-range index only causes a repaint.
    ''' </summary>
    Public Sub ToggleItemSelect(ByVal iItem As Integer)
        If iItem >= 0 And iItem < m_alRwItems.Count Then
            Call SetItemSelect(iItem, Not GetItemSelect(iItem))
        End If
        Invalidate()
    End Sub


    Public Sub DeselectItem(ByVal iItem As Integer)
        If iItem >= 0 And iItem < m_alRwItems.Count Then
            Call SetItemSelect(iItem, False)
        End If
    End Sub

    ''' <summary>
    ''' Clears only the select bit, leaving the other flags of each item intact.
    ''' </summary>
    Public Sub DeselectItems()
        Dim alRwItem As ArrayList
        For Each alRwItem In m_alRwItems
            If CInt(alRwItem(IL_ITEM_FLAGS)) And ITEM_FLAG_SELECT Then
                alRwItem(IL_ITEM_FLAGS) = CInt(alRwItem(IL_ITEM_FLAGS)) And Not ITEM_FLAG_SELECT
            End If
        Next
        Invalidate()
    End Sub

    ''' <summary>
    ''' Returns False for out-of-range indexes, including the -1 that PointToItem gives for empty
    ''' space.
    ''' </summary>
    Public Function IsItemSelected(ByVal iItem As Integer) As Boolean
        IsItemSelected = False
        If iItem >= 0 And iItem < m_alRwItems.Count Then
            Dim alRwItem As ArrayList = m_alRwItems(iItem)
            IsItemSelected = GetItemSelect(iItem)
        End If
    End Function

    ''' <summary>
    ''' Returns -1 when nothing is selected. GetLastSelectedItem scans from the end in the same way.
    ''' </summary>
    Public Function GetFirstSelectedItem() As Integer
        Dim iItem As Integer = -1
        If m_alRwItems.Count > 0 Then
            For index As Integer = 0 To m_alRwItems.Count - 1
                If GetItemSelect(index) Then
                    iItem = index
                    Exit For
                End If
            Next
        End If
        Return iItem
    End Function

    Public Function GetLastSelectedItem() As Integer
        Dim iItem As Integer = -1
        If m_alRwItems.Count > 0 Then
            For index As Integer = m_alRwItems.Count - 1 To 0 Step -1
                If GetItemSelect(index) Then
                    iItem = index
                    Exit For
                End If
            Next
        End If
        Return iItem
    End Function

    Public Function GetSelectedItems() As ArrayList
        Dim alRwItem As ArrayList
        Dim alRwItems As New ArrayList
        For Each alRwItem In m_alRwItems
            If CInt(alRwItem(IL_ITEM_FLAGS)) And ITEM_FLAG_SELECT Then
                alRwItems.Add(alRwItem)
            End If
        Next
        Return alRwItems
    End Function

    ''' <summary>
    ''' Returns indexes rather than items, in ascending order.
    ''' </summary>
    Public Function GetSelectedItemNumbers() As List(Of Integer)        
        Dim list As New List(Of Integer)
        If m_alRwItems.Count > 0 Then
            Dim index As Integer
            For index = 0 To m_alRwItems.Count - 1
                Dim alRwItem As ArrayList = m_alRwItems(index)
                If CInt(alRwItem(IL_ITEM_FLAGS)) And ITEM_FLAG_SELECT Then
                    list.Add(index)
                End If
            Next
        End If
        Return list
    End Function

    ''' <summary>
    ''' Counts the set select bits across all items.
    ''' </summary>
    Public Function CountSelectedItems() As Integer
        Dim alRwItem As ArrayList
        Dim count As Integer = 0
        For Each alRwItem In m_alRwItems
            If CInt(alRwItem(IL_ITEM_FLAGS)) And ITEM_FLAG_SELECT Then
                count = count + 1
            End If
        Next
        Return count
    End Function

    ''' <summary>
    ''' With RwNoMedia on, no item is checked and the count is 0.
    ''' </summary>
    Public Function CountMissingItems() As Integer        
        If m_bRwNoMedia Then
            Return 0
        End If
        Dim alRwItem As ArrayList
        Dim index As Integer
        Dim count As Integer = 0
        If m_alRwItems.Count > 0 Then
            For index = 0 To m_alRwItems.Count - 1
                alRwItem = m_alRwItems(index)
                If IsListItemMissingOrError(alRwItem) Then
                    count = count + 1
                End If
            Next
        End If
        Return count
    End Function

    ''' <summary>
    ''' Removes selected items in place. After RemoveAt the next item slides into the same index, so
    ''' the index advances only past unselected items. For example, with items A, B, C, D and B and
    ''' C selected, index 1 removes B, index 1 again removes C, and D is kept. The removed items are
    ''' returned in their former order.
    ''' </summary>
    Public Function RemoveSelectedItems() As ArrayList
        Dim alRemovedItems As New ArrayList
        Dim index As Integer = 0
        Dim count As Integer = m_alRwItems.Count
        Do While index < count
            If IsItemSelected(index) Then
                alRemovedItems.Add(m_alRwItems(index))
                m_alRwItems.RemoveAt(index)
                count = count - 1
            Else
                index = index + 1
            End If
        Loop
        Return alRemovedItems
    End Function

    ''' <summary>
    ''' Shifts a drop index left by the number of selected items in front of it, giving the slot it
    ''' refers to once those items are removed. For example, drop index 5 with items 1 and 3
    ''' selected returns 3. The scan stops at drop-1 or the last item, whichever is smaller. Index 0
    ''' and empty lists pass through unchanged.
    ''' </summary>
    Public Function BiasDropBySelection(ByVal iDropItem As Integer) As Integer
        If m_alRwItems.Count > 0 And iDropItem > 0 Then
            Dim index As Integer
            Dim iFirst As Integer = m_alRwItems.Count - 1
            If iFirst >= iDropItem Then iFirst = iDropItem - 1
            For index = 0 To iFirst
                If IsItemSelected(index) Then
                    iDropItem = iDropItem - 1
                End If
            Next
        End If
        Return iDropItem
    End Function

    ''' <summary>
    ''' Adds items iFrom..iTo to the selection without clearing others. Both ends are clamped to
    ''' 0..count-1, and a reversed range does nothing. On an empty list the clamped index becomes
    ''' -1, which SetItemSelect ignores.
    ''' </summary>
    Public Sub SelectItemRange(ByVal iFrom As Integer, ByVal iTo As Integer)
        Dim index As Integer = 0
        Dim count As Integer = m_alRwItems.Count
        If iFrom < 0 Then iFrom = 0
        If iTo < 0 Then iTo = 0
        If iFrom > count - 1 Then iFrom = count - 1
        If iTo > count - 1 Then iTo = count - 1
        If iTo < iFrom Then Exit Sub
        For index = iFrom To iTo
            SetItemSelect(index)
        Next
    End Sub

    Public Sub SelectAll()
        Dim index As Integer = 0
        Dim count As Integer = m_alRwItems.Count
        If count <= 0 Then Exit Sub
        For index = 0 To count - 1
            SetItemSelect(index)
        Next
    End Sub

    Public Function GetItemAutoState(ByVal iItem As Integer) As Integer
        Dim iAutoState As Integer = 0
        If iItem >= 0 Then
            Dim alRwItem As ArrayList = m_alRwItems(iItem)
            iAutoState = alRwItem(IL_ITEM_AUTOSTATE)
        End If
        Return iAutoState
    End Function

    ''' <summary>
    ''' Scrolls so the target item is visible and returns True only when the scroll value changed;
    ''' in that case SetSliderThumb has already repainted. One stride is the row height plus 1 in
    ''' text view, or the tile height plus 4 in the grid. When the viewport holds more than five
    ''' strides, two rows above the item and three below it are kept in view too. iJustify 2 puts
    ''' that context at the top, 1 scrolls down only until the item reaches mid-height, and 0 makes
    ''' the smallest move.
    ''' </summary>
    Public Function EnsureVisible(ByVal targetItem As Integer, Optional ByVal iJustify As Integer = 0) As Boolean
        Dim lHeaderHeight As Integer
        Dim lTextSize As Integer, lIconSize As Integer
        Dim iX As Integer, iY As Integer
        Dim lTopY As Integer
        Dim lAdj1 As Integer, lAdj2 As Integer
        Dim lScrollValue As Integer
        Dim result As Boolean = False
        If CBool(m_bRwScrollEnabled) Then
            lScrollValue = m_lRwScrollValue
            lHeaderHeight = RwHeaderY
            lIconSize = CInt(IIf(m_iRwView = 1, GetTextSizeY(), IL_ICON_SIZE_Y))
            lTextSize = CInt(IIf(m_iRwView = 1, 1, 4))
            If targetItem >= 0 And targetItem < m_alRwItems.Count Then
                ItemToPoint(targetItem, iX, iY)
                ' Example in touch text view with height 283 and header 20: the viewport is 263,
                ' which is more than 1 + 5*31 = 156. Item 10 sits at Y 311, so the span to show
                ' runs from 249 to 404.
                If (Me.Height - lHeaderHeight) > lTextSize + (5 * (lIconSize + lTextSize)) Then
                    lAdj1 = iY - 2 * (lIconSize + lTextSize)
                    lAdj2 = iY + 3 * (lIconSize + lTextSize)
                Else
                    lAdj1 = iY
                    lAdj2 = iY + lIconSize + lTextSize
                End If
                If iJustify = 2 Then
                    m_lRwScrollValue = lAdj1
                    If m_lRwScrollValue < m_lRwScrollMin Then m_lRwScrollValue = m_lRwScrollMin
                    If m_lRwScrollValue > m_lRwScrollMax Then m_lRwScrollValue = m_lRwScrollMax
                    If m_lRwScrollValue <> lScrollValue Then
                        SetSliderThumb()
                        result = True
                    End If
                ElseIf iJustify = 1 Then
                    ' Middle of the viewport in list coordinates. An item below it is scrolled up
                    ' to the middle; an item above it is left alone.
                    lTopY = m_lRwScrollValue + CInt((Me.Height - lHeaderHeight) * 0.5!)
                    If iY > lTopY Then
                        m_lRwScrollValue = m_lRwScrollValue + (iY - lTopY)
                        If m_lRwScrollValue < m_lRwScrollMin Then m_lRwScrollValue = m_lRwScrollMin
                        If m_lRwScrollValue > m_lRwScrollMax Then m_lRwScrollValue = m_lRwScrollMax
                        If m_lRwScrollValue <> lScrollValue Then
                            SetSliderThumb()
                            result = True
                        End If
                    End If
                Else
                    ' Minimal scroll. With scroll value 0 and the span above, 404 > 0 + 263, so
                    ' the value becomes 404 - 283 + 20 = 141. Each direction clamps only against
                    ' the limit it can reach.
                    If lAdj1 < m_lRwScrollValue Then
                        m_lRwScrollValue = lAdj1
                        If m_lRwScrollValue < m_lRwScrollMin Then m_lRwScrollValue = m_lRwScrollMin
                        If m_lRwScrollValue <> lScrollValue Then
                            SetSliderThumb()
                            result = True
                        End If
                    ElseIf lAdj2 > (m_lRwScrollValue + Me.Height - lHeaderHeight) Then
                        m_lRwScrollValue = lAdj2 - Me.Height + lHeaderHeight
                        If m_lRwScrollValue > m_lRwScrollMax Then m_lRwScrollValue = m_lRwScrollMax
                        If m_lRwScrollValue <> lScrollValue Then
                            SetSliderThumb()
                            result = True
                        End If
                    End If
                End If
            End If
        End If
        Return result
    End Function

    Public Function GetItemDisplayStatus(ByVal iItem As Integer) As Integer
        Dim iDisplayStatus As Integer = 0
        If iItem >= 0 And iItem < m_alRwItems.Count Then
            Dim alRwItem As ArrayList = m_alRwItems(iItem)
            iDisplayStatus = CInt(alRwItem(IL_ITEM_DISPLAYSTATUS))
        End If
        Return iDisplayStatus
    End Function

    Public Function GetItemFlags(ByVal iItem As Integer) As Integer
        Dim iFlags As Integer = 0
        If iItem >= 0 And iItem < m_alRwItems.Count Then
            Dim alRwItem As ArrayList = m_alRwItems(iItem)
            iFlags = alRwItem(IL_ITEM_FLAGS)
        End If
        Return iFlags
    End Function

    ''' <summary>
    ''' Refreshes an item's display status and its error flag. Media existence is checked on disk
    ''' unless RwNoMedia is on, the item is a folder, or its type is input or empty. A missing or
    ''' invalid file adds ITEM_FLAG_ERROR.
    ''' </summary>
    Public Sub SetItemStatus(ByVal iItem As Integer, ByVal iStatus As Integer)
        If iItem >= 0 And iItem < m_alRwItems.Count Then
            Dim alRwItem As ArrayList = m_alRwItems(iItem)
            Dim sPath As String = CStr(alRwItem(IL_ITEM_FILENAME))
            Dim iFlags As Integer = CInt(alRwItem(IL_ITEM_FLAGS))
            Dim iType As Integer = CInt(alRwItem(IL_ITEM_TYPE))
            If m_bRwNoMedia Then
                'do nothing
            ElseIf CBool(CInt(alRwItem(IL_ITEM_FLAGS)) And ITEM_FLAG_FOLDER) Then
                'do nothing
            Else
                If iType = ITEM_TYPE_INPUT Or iType = ITEM_TYPE_EMPTY Then
                    'do nothing
                ElseIf Not IO.File.Exists(sPath) Then
                    iFlags = iFlags Or ITEM_FLAG_ERROR
                ElseIf Not IsMediaFileValid(sPath) Then
                    iFlags = iFlags Or ITEM_FLAG_ERROR
                End If
            End If
            ' When the status becomes DISPLAY_STATUS_DONE, the error flag stored before this call
            ' is set, and the note equals ITEM_NOTE_BUSY, the error bit is cleared and the note
            ' emptied. The test reads the stored flags, not the ones just computed.
            If iStatus = DISPLAY_STATUS_DONE And CBool(CInt(alRwItem(IL_ITEM_FLAGS)) And ITEM_FLAG_ERROR) And CStr(alRwItem(IL_ITEM_NOTE)) = ITEM_NOTE_BUSY Then
                iFlags = iFlags And Not ITEM_FLAG_ERROR
                alRwItem(IL_ITEM_NOTE) = ""
            End If
            alRwItem(IL_ITEM_DISPLAYSTATUS) = iStatus
            alRwItem(IL_ITEM_FLAGS) = iFlags
            Invalidate()
        End If
    End Sub

    Public Function GetItemFlag(ByVal iItem As Integer, ByVal iFlag As Integer) As Boolean
        Dim bFlag As Boolean = False
        If iItem >= 0 And iItem < m_alRwItems.Count Then
            Dim alRwItem As ArrayList = m_alRwItems(iItem)
            bFlag = CBool(CInt(alRwItem(IL_ITEM_FLAGS)) And iFlag)
        End If
        Return bFlag
    End Function

    ''' <summary>
    ''' Sets or clears the given bits and leaves the rest. Several bits may be passed at once.
    ''' </summary>
    Public Sub SetItemFlag(ByVal iItem As Integer, ByVal iFlag As Integer, ByVal bValue As Boolean)
        If iItem >= 0 And iItem < m_alRwItems.Count Then
            Dim alRwItem As ArrayList = m_alRwItems(iItem)
            If CBool(bValue) Then
                alRwItem(IL_ITEM_FLAGS) = iFlag Or CInt(alRwItem(IL_ITEM_FLAGS))
            Else
                alRwItem(IL_ITEM_FLAGS) = CInt(alRwItem(IL_ITEM_FLAGS)) And Not iFlag
            End If
            Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Reads only the select bit. Out-of-range indexes give False.
    ''' </summary>
    Public Function GetItemSelect(ByVal iItem As Integer) As Boolean
        Dim bSelect As Boolean = False
        If iItem >= 0 And iItem < m_alRwItems.Count Then
            Dim alRwItem As ArrayList = m_alRwItems(iItem)
            bSelect = CBool(CInt(alRwItem(IL_ITEM_FLAGS)) And ITEM_FLAG_SELECT)
        End If
        Return bSelect
    End Function

    ''' <summary>
    ''' Selecting is the default. Each call invalidates the control, and the invalidations merge, so
    ''' a loop over many items still paints once.
    ''' </summary>
    Public Sub SetItemSelect(ByVal iItem As Integer, Optional ByVal bSelect As Boolean = True)
        If iItem >= 0 And iItem < m_alRwItems.Count Then
            Dim alRwItem As ArrayList = m_alRwItems(iItem)
            If CBool(bSelect) Then
                alRwItem(IL_ITEM_FLAGS) = CInt(alRwItem(IL_ITEM_FLAGS)) Or ITEM_FLAG_SELECT
            Else
                alRwItem(IL_ITEM_FLAGS) = CInt(alRwItem(IL_ITEM_FLAGS)) And Not ITEM_FLAG_SELECT
            End If
            Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Returns True for any valid index when RwNoMedia is on, for header or folder items, and for
    ''' empty-type items. Other items must pass IsMediaFileValid. Out-of-range indexes give False.
    ''' </summary>
    Public Function ItemExists(ByVal iItem As Integer) As Boolean
        Dim bExists As Boolean = False
        If iItem >= 0 And iItem < m_alRwItems.Count Then
            If m_bRwNoMedia Then
                Return True
            End If
            Dim alItem As ArrayList = m_alRwItems(iItem)
            Dim lFlags As Integer = alItem(IL_ITEM_FLAGS)
            If CBool(lFlags And (ITEM_FLAG_HEADER Or ITEM_FLAG_FOLDER)) Then
                bExists = True
            ElseIf CInt(alItem(IL_ITEM_TYPE)) = ITEM_TYPE_EMPTY Then
                bExists = True
            Else
                Dim sPath As String = CStr(alItem(IL_ITEM_FILENAME))
                bExists = IsMediaFileValid(sPath)
            End If
        End If
        Return bExists
    End Function

#End Region 'Instance Methods

#Region "Control Event Handlers"

    ''' <summary>
    ''' Reloads the skin bitmaps again when the control loads.
    ''' </summary>
    Private Sub IconListControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ReloadImages()
    End Sub

    ''' <summary>
    ''' Enforces a minimum size of 365 wide and 114 tall, which is two margins plus one tile. It
    ''' then rebuilds the slop rectangle for the new size.
    ''' </summary>
    Private Sub IconListControl_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout

        If Me.Width < IL_PANEL_SIZE_X Then Me.Width = IL_PANEL_SIZE_X
        If Me.Height < IL_ICON_MARGIN_Y * 2 + IL_ICON_SIZE_Y Then Me.Height = IL_ICON_MARGIN_Y * 2 + IL_ICON_SIZE_Y

        SetScrollSlopRect()

    End Sub

    ''' <summary>
    ''' Tiles per row = (width - 17) \ 114; for example, width 365 gives 348 \ 114 = 3. The row
    ''' count, and with it the scroll range, changes with the tile count, hence ResetScrolling.
    ''' </summary>
    Private Sub IconListControl_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        m_iTilesX = (Me.Width - IL_SCROLL_SIZE_X) \ (IL_ICON_MARGIN_X + IL_ICON_SIZE_X)
        ResetScrolling()
        Invalidate()
    End Sub

    ''' <summary>
    ''' Left of the scrollbar strip, a click becomes a selection change. Ctrl toggles the clicked
    ''' item. Shift extends the selection from the first selected item to the click, or from the
    ''' click to the last selected item, without clearing others. A plain click on an already
    ''' selected item keeps the current selection, and a click on empty space clears it.
    ''' </summary>
    Private Sub IconListControl_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown

        Dim bControlKey As Boolean, bShiftKey As Boolean
        Dim iMouseItem As Integer
        Dim lHeaderHeight As Integer
        Dim iFirst As Integer, iLast As Integer, iCurrent As Integer

        ClickMode = cmSingle

        If e.X < Me.Width - IL_SCROLL_SIZE_X Then
            lHeaderHeight = RwHeaderY
            ' Screen Y becomes list Y by removing the header and adding the scroll value. For
            ' example, in touch text view with header 20 and scroll 141, a click at Y 50 maps to
            ' list Y 171, which is row 171 \ 31 = 5.
            iMouseItem = PointToItem(e.X, e.Y - lHeaderHeight + m_lRwScrollValue)

            bControlKey = IsKeyDown(17, 0)
            bShiftKey = IsKeyDown(16, 0)

            If bControlKey Then
                Call ToggleItemSelect(iMouseItem)
            ElseIf bShiftKey Then
                iFirst = GetFirstSelectedItem()
                iLast = GetLastSelectedItem()
                If iFirst >= 0 And iMouseItem >= iFirst Then
                    For iCurrent = iFirst To iMouseItem
                        Call SetItemSelect(iCurrent)
                    Next
                ElseIf iLast >= 0 And iMouseItem <= iLast Then
                    For iCurrent = iMouseItem To iLast
                        Call SetItemSelect(iCurrent)
                    Next
                Else
                    Call SetItemSelect(iMouseItem)
                End If
            ElseIf Not IsItemSelected(iMouseItem) Or iMouseItem < 0 Then
                Call SelectItem(iMouseItem)
            End If
            ClickMode = cmSingle
            Invalidate()
            RaiseEvent MouseDown(Me, e)

        ElseIf CBool(m_bRwScrollEnabled) Then
            ClickMode = cmButton            
            ScrollMouseDown(e)
            RaiseEvent MouseDown(Me, e)
        End If
    End Sub


    ''' <summary>
    ''' Splits the scrollbar by Y into five zones: up arrow, track above the thumb, thumb, track
    ''' below the thumb and down arrow. Arrow and page zones scroll once immediately and arm the
    ''' repeat timer with the longer start delay. The thumb zone only records the grab offset for
    ''' dragging.
    ''' </summary>
    Private Sub ScrollMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        tmrRepeat.Interval = IL_SCROLL_TIME_START
        If e.Y < IL_ARROW_SIZE_Y Then
            ClickScrollArea = ScrollArea.UpArrow
            ScrollButtonIncrement(-1)
        ElseIf e.Y < IL_ARROW_SIZE_Y + m_lRwScrollThumbTop Then
            ClickScrollArea = ScrollArea.UpPage
            ScrollButtonIncrement(-1)
        ElseIf e.Y < IL_ARROW_SIZE_Y + m_lRwScrollThumbTop + m_lRwScrollThumbHeight Then
            ClickScrollArea = ScrollArea.Thumb
            ThumbOffsetY = e.Y - IL_ARROW_SIZE_Y - m_lRwScrollThumbTop
        ElseIf e.Y < Me.Height - IL_ARROW_SIZE_Y Then
            ClickScrollArea = ScrollArea.DownPage
            ScrollButtonIncrement(-1)
        Else
            ClickScrollArea = ScrollArea.DownArrow
            ScrollButtonIncrement(-1)
        End If
    End Sub

    ''' <summary>
    ''' Thumb dragging runs only while a scrollbar press that began on the thumb is held.
    ''' </summary>
    Private Sub IconListControl_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If ClickMode = cmButton And ClickScrollArea = ScrollArea.Thumb Then
            ScrollThumbIncrement(e.Y)
        End If
    End Sub

    ''' <summary>
    ''' Any button release ends repeat scrolling and thumb dragging.
    ''' </summary>
    Private Sub IconListControl_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        tmrRepeat.Enabled = False
        ClickMode = cmNone
        ClickScrollArea = ScrollArea.None
    End Sub

    ''' <summary>
    ''' Double-clicks on the scrollbar strip are not forwarded to listeners.
    ''' </summary>
    Private Sub IconListControl_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDoubleClick
        If e.X < Me.Width - IL_SCROLL_SIZE_X Then
            RaiseEvent MouseDoubleClick(Me, e)
        End If
    End Sub

    ''' <summary>
    ''' Each tick disables the timer and switches to the shorter loop interval.
    ''' ScrollButtonIncrement re-enables the timer only while the held zone can still move, so
    ''' repeating stops by itself at either end of the range.
    ''' </summary>
    Private Sub tmrRepeat_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrRepeat.Tick
        tmrRepeat.Enabled = False
        tmrRepeat.Interval = IL_SCROLL_TIME_LOOP
        If ClickMode = cmButton And ClickScrollArea <> ScrollArea.Thumb Then
            ScrollButtonIncrement()
        End If
    End Sub

    ''' <summary>
    ''' Applies one scroll step for a zone, where -1 means the zone stored in ClickScrollArea.
    ''' Arrows move by GetSmallChange and page zones by GetLargeChange, clamped to the range. The
    ''' timer is enabled after a successful step and disabled at the end of the range; the thumb
    ''' zone, or no zone, leaves the timer as it is. SetSliderThumb then moves the thumb to the new
    ''' value.
    ''' </summary>
    Public Sub ScrollButtonIncrement(Optional ByVal iScrollArea As Integer = -1)
        Dim iScroll As Integer = iScrollArea
        If iScroll = -1 Then iScroll = ClickScrollArea
        Select Case iScroll
            Case ScrollArea.UpArrow
                If m_lRwScrollValue > m_lRwScrollMin Then
                    m_lRwScrollValue = m_lRwScrollValue - GetSmallChange()
                    If m_lRwScrollValue < m_lRwScrollMin Then m_lRwScrollValue = m_lRwScrollMin
                    Invalidate()
                    tmrRepeat.Enabled = True
                Else
                    tmrRepeat.Enabled = False
                End If
            Case ScrollArea.UpPage
                If m_lRwScrollValue > m_lRwScrollMin Then
                    m_lRwScrollValue = m_lRwScrollValue - GetLargeChange()
                    If m_lRwScrollValue < m_lRwScrollMin Then m_lRwScrollValue = m_lRwScrollMin
                    Invalidate()
                    tmrRepeat.Enabled = True
                Else
                    tmrRepeat.Enabled = False
                End If
            Case ScrollArea.DownPage
                If m_lRwScrollValue < m_lRwScrollMax Then
                    m_lRwScrollValue = m_lRwScrollValue + GetLargeChange()
                    If m_lRwScrollValue > m_lRwScrollMax Then m_lRwScrollValue = m_lRwScrollMax
                    Invalidate()
                    tmrRepeat.Enabled = True
                Else
                    tmrRepeat.Enabled = False
                End If
            Case ScrollArea.DownArrow
                If m_lRwScrollValue < m_lRwScrollMax Then
                    m_lRwScrollValue = m_lRwScrollValue + GetSmallChange()
                    If m_lRwScrollValue > m_lRwScrollMax Then m_lRwScrollValue = m_lRwScrollMax
                    Invalidate()
                    tmrRepeat.Enabled = True
                Else
                    tmrRepeat.Enabled = False
                End If
        End Select
        SetSliderThumb()
    End Sub

    ''' <summary>
    ''' While dragging, thumb top = mouse Y - grab offset - arrow height, clamped to 0..(track
    ''' length - thumb height), and the value is derived back from it. For example, with height 283
    ''' and a 100-pixel thumb the top is clamped to 0..149, and a top of 149 maps to the maximum
    ''' value.
    ''' </summary>
    Private Sub ScrollThumbIncrement(ByVal iMouseY As Integer)
        Dim lThumbTopMax As Integer
        lThumbTopMax = Me.Height - (IL_ARROW_SIZE_Y * 2) - m_lRwScrollThumbHeight
        m_lRwScrollThumbTop = iMouseY - ThumbOffsetY - IL_ARROW_SIZE_Y
        If m_lRwScrollThumbTop < 0 Then m_lRwScrollThumbTop = 0
        If m_lRwScrollThumbTop > lThumbTopMax Then m_lRwScrollThumbTop = lThumbTopMax
        m_lRwScrollValue = ThumbToValue(m_lRwScrollThumbTop)
        Invalidate()
    End Sub

    ''' <summary>
    ''' Default arrow step: one text row less one pixel (29 in touch mode, 19 in mouse mode), or one
    ''' tile less its margin (102).
    ''' </summary>
    Private Function GetSmallChange() As Integer
        Dim fix As Integer = m_lRwScrollSmallChange
        If fix = 0 Then
            If m_iRwView = 1 Then
                fix = GetTextSizeY() - 1
            Else
                fix = IL_ICON_SIZE_Y - IL_ICON_MARGIN_Y
            End If
        End If
        Return fix
    End Function

    ''' <summary>
    ''' Default page step: the visible height less one row, for example 283 - 20 - 30 - 1 = 232 in
    ''' touch text view with the header shown. In the grid it is the height less one tile and
    ''' margin, 283 - 106 - 4 = 173.
    ''' </summary>
    Private Function GetLargeChange() As Integer
        Dim fix As Integer = m_lRwScrollLargeChange
        If fix = 0 Then
            If m_iRwView = 1 Then
                fix = Me.Height - RwHeaderY - GetTextSizeY() - 1
            Else
                fix = Me.Height - IL_ICON_SIZE_Y - IL_ICON_MARGIN_Y
            End If
        End If
        Return fix
    End Function

    ''' <summary>
    ''' Delegates to Redraw, passing the invalidated region as the clip rectangle.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)

        Dim rect As Rectangle = e.ClipRectangle
        Dim g As Graphics = e.Graphics
        Me.Redraw(g, rect)
    End Sub

    ''' <summary>
    ''' Paints the whole control immediately on a fresh Graphics, outside the normal paint cycle.
    ''' </summary>
    Protected Sub Redraw()
        Using g As Graphics = Me.CreateGraphics()
            Me.Redraw(g, New Rectangle(0, 0, Me.Width, Me.Height))
        End Using
    End Sub

    ''' <summary>
    ''' Paint order is background and border, scrollbar, header, then the items and the drop cursor.
    ''' With no skin folder set, a placeholder is drawn instead: a blue scrollbar strip and a blue
    ''' body crossed with red diagonals.
    ''' </summary>
    Protected Sub Redraw(ByVal g As Graphics, ByVal clipRect As Rectangle)

        Dim bodyRect As Rectangle = New Rectangle(0, 0, Me.Width - IL_SCROLL_SIZE_X, Me.Height)
        Dim penColor As Color, brushColor As Color
        Dim index As Integer, alItem As ArrayList, winRgn As Region
        Dim scrollRect As Rectangle = New Rectangle(Me.Width - IL_SCROLL_SIZE_X, 0, IL_SCROLL_SIZE_X, Me.Height)

        If m_sRwPath = "" Then
            penColor = Color.Red
            brushColor = Color.CornflowerBlue
            If Me.Width > IL_SCROLL_SIZE_X Then
                g.FillRectangle(New Pen(Color.Blue).Brush, scrollRect)
                g.DrawRectangle(New Pen(penColor), scrollRect.Left, scrollRect.Top, scrollRect.Width - 1, scrollRect.Height - 1)
            End If
            g.FillRectangle(New Pen(brushColor).Brush, bodyRect)
            g.DrawRectangle(New Pen(penColor), 0, 0, bodyRect.Width - 1, bodyRect.Height - 1)
            g.DrawLine(New Pen(penColor), 0, 0, bodyRect.Width - 1, bodyRect.Height - 1)
            g.DrawLine(New Pen(penColor), 0, bodyRect.Height - 1, bodyRect.Width - 1, 0)
            Exit Sub
        End If

        brushColor = RwBgndColor
        penColor = Color.Black
        ' The background fills the whole control, including the scrollbar strip and header area,
        ' before anything else is drawn.
        g.FillRectangle(New Pen(brushColor).Brush, 0, 0, Me.Bounds.Width - 1, Me.Bounds.Height - 1)
        g.DrawRectangle(New Pen(penColor), 0, 0, Me.Bounds.Width - 1, Me.Bounds.Height - 1)

        ' The scrollbar is drawn only when scrolling is enabled and the control is wider than the
        ' strip. Otherwise the strip shows the plain background.
        If CBool(m_bRwScrollEnabled) And Me.Width > IL_SCROLL_SIZE_X Then
            Call DrawScrollBar(g, scrollRect, clipRect)
        End If

        If m_iRwView = 1 And CBool(m_bRwHeaderEnable) Then
            Call DrawHeader(g, bodyRect, clipRect)
        End If

        ' In text view the clip is narrowed to start below the header, so rows scrolled up under
        ' it are not drawn over the header. The previous clip is restored at the end.
        winRgn = g.Clip
        If m_iRwView = 1 Then
            g.Clip = New Region(Rectangle.FromLTRB(clipRect.X, Math.Max(clipRect.Y, RwHeaderY), clipRect.Right, clipRect.Bottom))
        End If

        index = 0
        ' Every item is visited, and DrawItem itself skips those outside the viewport, so paint
        ' cost grows with the item count.
        For Each alItem In m_alRwItems
            Call DrawItem(g, clipRect, index, alItem)
            index = index + 1
        Next

        If m_iRwDropItem >= 0 Then
            Call DrawDropCursor(g, clipRect)
        End If

        If m_iRwView = 1 Then g.Clip = winRgn
    End Sub

#End Region

#Region "Draw"

    ''' <summary>
    ''' Fills the header with a vertical gradient, then writes each column title at a running X and
    ''' draws a divider at the column's right edge. X advances by each column's width, so columns
    ''' appear in list order. Titles are truncated to 110 pixels whatever the column width.
    ''' </summary>
    Private Sub DrawHeader(ByVal g As Graphics, ByVal bodyRect As Rectangle, ByVal clipRect As Rectangle)
        Dim alItem As ArrayList, penColor As Color = Color.Black, brushFg As Brush, index As Integer
        Dim sHeader As String, iHeaderSize As Integer, iHeaderAlign As Integer, sHeaderTruncated As String
        Dim rectHeader As Rectangle = bodyRect
        rectHeader.Height = IL_TEXT_HEADER_Y
        Dim brushFrame As New System.Drawing.Drawing2D.LinearGradientBrush(rectHeader, RwGradient40Color, RwGradient20Color, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
        Try
            g.FillRectangle(brushFrame, rectHeader)
            g.DrawRectangle(New Pen(penColor), rectHeader.Left, rectHeader.Top, rectHeader.Width - 1, rectHeader.Height - 1)
        Finally
            brushFrame.Dispose()
        End Try
        brushFg = Brushes.White
        Dim sf As StringFormat = New StringFormat
        index = 0

        For Each alItem In m_alRwColumns
            sHeader = alItem(IL_COLUMN_DATA_TITLE)
            iHeaderSize = alItem(IL_COLUMN_DATA_WIDTH)
            iHeaderAlign = alItem(IL_COLUMN_DATA_ALIGN)
            sf.Alignment = StringAlignment.Near
            sHeaderTruncated = TruncateString(g, sHeader, m_fntTitleSmall, IL_ICON_SIZE_X, True)
            ' Each title starts 3 pixels right of its column's left edge and 1 pixel below the
            ' header top.
            g.DrawString(sHeaderTruncated, m_fntTitleSmall, brushFg, index + IL_HEADER_MARGIN_X, rectHeader.Y + IL_HEADER_MARGIN_Y, sf)
            index = index + iHeaderSize
            g.DrawLine(New Pen(penColor), index, rectHeader.Y, index, rectHeader.Bottom - 1)
        Next
    End Sub

    ''' <summary>
    ''' Uses the state-0 arrow bitmaps, and a missing arrow bitmap is simply not drawn. The track is
    ''' the strip between the arrows, and the thumb sits at the arrow height plus
    ''' m_lRwScrollThumbTop.
    ''' </summary>
    Private Sub DrawScrollBar(ByVal g As Graphics, ByVal scrollRect As Rectangle, ByVal clipRect As Rectangle)
        Dim penColor As Color = Color.Black, bmpScroll As Bitmap, iA As Integer = 0
        If TypeOf m_bmpScrollUp(iA) Is Bitmap Then
            bmpScroll = m_bmpScrollUp(iA)
            g.DrawImage(bmpScroll, scrollRect.Left, 0, IL_ARROW_SIZE_X, IL_ARROW_SIZE_Y)
        End If
        If TypeOf m_bmpScrollDown(iA) Is Bitmap Then
            bmpScroll = m_bmpScrollDown(iA)
            g.DrawImage(bmpScroll, scrollRect.Left, scrollRect.Bottom - IL_ARROW_SIZE_Y, IL_ARROW_SIZE_X, IL_ARROW_SIZE_Y)
        End If
        Dim brushFrame As New System.Drawing.Drawing2D.LinearGradientBrush(scrollRect, RwGradient15Color, RwGradient30Color, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Try
            g.FillRectangle(brushFrame, scrollRect.Left, scrollRect.Top + IL_ARROW_SIZE_Y, scrollRect.Width, scrollRect.Height - (IL_ARROW_SIZE_Y * 2))
            g.DrawRectangle(New Pen(penColor), scrollRect.Left, scrollRect.Top + IL_ARROW_SIZE_Y, scrollRect.Width - 1, scrollRect.Height - (IL_ARROW_SIZE_Y * 2) - 1)
        Finally
            brushFrame.Dispose()
        End Try
        Dim thumbRect As Rectangle = scrollRect
        thumbRect.Y = IL_ARROW_SIZE_Y + m_lRwScrollThumbTop
        thumbRect.Height = m_lRwScrollThumbHeight
        Dim brushThumb As New System.Drawing.Drawing2D.LinearGradientBrush(thumbRect, RwGradient40Color, RwGradient20Color, System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        Try
            g.FillRectangle(brushThumb, thumbRect)
            g.DrawRectangle(New Pen(penColor), thumbRect.Left, thumbRect.Top, thumbRect.Width - 1, thumbRect.Height - 1)
        Finally
            brushThumb.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Draws one item in either view. It first decodes the item's type and flag bits into booleans,
    ''' converts its list position to a screen position, and returns early when the item lies wholly
    ''' outside the viewport. It then picks the title text, text colour and state bitmap and draws
    ''' the background. Finally it draws either the tile contents (grid view) or the text columns
    ''' and FX icons (text view).
    ''' </summary>
    Private Sub DrawItem(ByVal g As Graphics, ByVal clipRect As Rectangle, ByVal itemIndex As Integer, ByVal listItem As ArrayList)
        Dim iItemX As Integer, iItemY As Integer
        Dim cpDisplay As Boolean = True
        Dim alLayers As ArrayList
        Dim bIsFiller As Boolean, bIsShowFolder As Boolean, bIsEventNote As Boolean, bIsFile As Boolean
        Dim bIsEvent As Boolean, bIsAutoTitle As Boolean, bIsAutoLoop As Boolean, bIsRemote As Boolean
        Dim bIsTimed As Boolean, bIsFlowSegment As Boolean, bIsFlowShow As Boolean, bIsFolder As Boolean
        Dim bIsLiveType As Boolean, bIsLiveInput As Boolean, bIsLocked As Boolean, bIsRecording As Boolean
        Dim bIsRecorder As Boolean, bIsSatellite As Boolean, bHasBug As Boolean, bHasCrawl As Boolean
        Dim bHasSnipe As Boolean, bHasLayers As Boolean, bIsOpenEnded As Boolean, bOneLayer As Boolean
        Dim bIsUpNext As Boolean, bIsEmptyFolder As Boolean, bIsZone As Boolean
        Dim bmIcon As Bitmap
        Dim bmpIcon As Object
        Dim iBrushFxFg As Brush, iBrushItemFg As Brush
        Dim sTitle As String
        Dim lHeaderHeight As Integer = RwHeaderY
        Dim iAudioLevel As Integer, iAuto As Integer, lOffsetX As Integer
        Dim iDisplayStatus As Integer, iFlags As Integer, iType As Integer, iAudioChannel As Integer
        Dim sPath As String
        ' Row pitch used for culling: one text row height or one tile height.
        Dim lOffsetY As Integer = CInt(IIf(m_iRwView = 1, GetTextSizeY(), IL_ICON_SIZE_Y))

        iFlags = GetItemFlags(itemIndex)
        iDisplayStatus = GetItemDisplayStatus(itemIndex)
        iType = CInt(listItem(IL_ITEM_TYPE))

        bIsEvent = (iType = ITEM_TYPE_EVENT)
        bIsFolder = CBool(iFlags And ITEM_FLAG_FOLDER)
        bIsShowFolder = bIsFolder And (iType = ITEM_TYPE_FOLDER Or iType = ITEM_TYPE_ROS Or iType = ITEM_TYPE_SLIDESHOW)
        bIsAutoLoop = (m_iRwListType = LIST_TYPE_PLAY) And bIsFolder And Not bIsShowFolder
        bIsAutoTitle = bIsAutoLoop Or (iType = ITEM_TYPE_EMPTY And Not (m_iRwListType = LIST_TYPE_FILE))
        ' Some flag bits are tested by literal value: 32 sets bIsFile, 64 sets bIsEmptyFolder,
        ' 2048 sets bIsTimed, 4096 sets bIsOpenEnded, and 16384 marks non-event filler.
        bIsFile = CBool(iFlags And 32)
        bIsEventNote = (iType = ITEM_TYPE_EMPTY)
        bIsEmptyFolder = CBool(iFlags And 64)
        bIsLiveType = (iType = ITEM_TYPE_INPUT)
        bIsTimed = CBool(iFlags And 2048)
        bIsOpenEnded = CBool(iFlags And 4096)
        bIsLiveInput = bIsLiveType And (iType = ITEM_TYPE_INPUT)
        bIsRecorder = CBool(iFlags And ITEM_FLAG_RECORD)
        bIsRecording = CBool(iFlags And ITEM_FLAG_RECORDING)
        bIsLocked = ((iFlags And ITEM_FLAG_UNLOCK) = 0)
        bIsZone = CBool(iFlags And ITEM_FLAG_ZONE)
        bIsFlowShow = CBool(iFlags And ITEM_FLAG_FLOWSHOW)
        bIsFlowSegment = CBool(iFlags And ITEM_FLAG_FLOWSEGMENT)
        ' The segment, bug, crawl and snipe fields must each hold an ArrayList. A segment count of
        ' 1 selects one-layer styling, and 2 or more selects multi-layer styling.
        alLayers = listItem(IL_ITEM_SEGMENTS)
        bHasLayers = alLayers.Count >= 2
        bOneLayer = alLayers.Count = 1
        iAudioChannel = CInt(listItem(IL_ITEM_SUBCLIP))
        bIsFiller = Not bIsEvent And CBool(iFlags And 16384)
        alLayers = listItem(IL_ITEM_BUGS)
        bHasBug = alLayers.Count > 0
        alLayers = listItem(IL_ITEM_CRAWLS)
        bHasCrawl = alLayers.Count > 0
        alLayers = listItem(IL_ITEM_SNIPES)
        bHasSnipe = alLayers.Count > 0

        ItemToPoint(itemIndex, iItemX, iItemY)

        sPath = CStr(listItem(IL_ITEM_FILENAME))
        ' Converts list Y to viewport Y. The item is skipped only when it is entirely above the
        ' top or below the bottom, so partly visible rows are still drawn and clipped.
        iItemY = iItemY - m_lRwScrollValue
        If iItemY + lOffsetY < 0 Or iItemY > Me.Height Then
            Exit Sub
        End If

        sTitle = sPath

        Dim listScripts As List(Of String)
        Dim iItemSizeX As Integer, iItemSizeY As Integer
        Dim sDur As String, sType As String, sLoc As String, sEvt As String
        Dim sTimecode As String = CStr(listItem(IL_ITEM_PROGRAM))
        sEvt = CStr(listItem(IL_ITEM_TIME))
        sDur = CStr(listItem(IL_ITEM_DURATION))

        bIsRemote = CBool(iFlags And 1048576)
        bIsSatellite = False
        If iType = ITEM_TYPE_MEDIA Then
            ' Only media items are checked for a remote path. Remote media get the remote icon and
            ' light yellow text.
            bIsSatellite = IsRemoteMediaPath(sPath)
        End If

        sType = ""
        sLoc = CStr(listItem(IL_ITEM_FORMAT))
        bIsUpNext = CBool(iFlags And ITEM_FLAG_UPNEXT)

        listScripts = New List(Of String)
        iAudioLevel = -1
        iBrushItemFg = Brushes.White
        iBrushFxFg = Brushes.White
        lOffsetX = 0

        ' Row indent in text view when indenting is allowed. In non-file lists, items with bit 512
        ' move right by 40, and media items whose duration sorts below STC_SEGMENT_DURATION_MIN
        ' move by 20. In file lists, items with a segment index of 0 or more move by 20.
        If m_bRwAllowIndent And m_iRwView = 1 Then
            If m_iRwListType <> LIST_TYPE_FILE Then
                If CBool(iFlags And 512) Then
                    lOffsetX = ENDCAP_X
                ElseIf iType = ITEM_TYPE_MEDIA And sDur < STC_SEGMENT_DURATION_MIN Then
                    lOffsetX = 20
                End If
            ElseIf m_iRwListType = LIST_TYPE_FILE And iAudioChannel >= 0 Then
                lOffsetX = 20
            End If
        ElseIf Not m_bRwAllowIndent Then
            If m_iRwListType = LIST_TYPE_FILE Then
                lOffsetX = 0
            Else
                lOffsetX = 0
            End If
        End If

        Dim alScripts As ArrayList, alScript As ArrayList
        ' Title selection. Recorder lists show the path; events and live inputs show the
        ' IL_ITEM_PROGRAM text; auto-loop folders and empty-type items show status wording based
        ' on the duration thresholds. Other items combine the file name with the program text
        ' (their order set by RwTitleFirst), or show "Seg n" for a single layer with segment index
        ' n-1.
        If m_iRwListType = LIST_TYPE_REC Then
            sTitle = sPath
        Else
            If bIsEvent Then
                sTitle = sTimecode
            ElseIf bIsLiveInput Then
                sTitle = sTimecode
            ElseIf bIsAutoLoop Then
                If sPath <> "" Then
                    If bIsEmptyFolder Then
                        sTitle = "AUTO-FILL FOLDER IS EMPTY: " & System.IO.Path.GetFileName(sPath)
                    Else
                        sTitle = "AUTO-FILL - " & System.IO.Path.GetFileName(sPath)
                    End If
                ElseIf bIsEmptyFolder Then
                    sTitle = "AUTO-LOOP FOLDER IS EMPTY"
                ElseIf iType = ITEM_TYPE_AUTOLOOP And bIsFile Then
                    ' Durations are compared as text against RwOKLong. Longer ones show
                    ' EVENT_FLOW_NAME when the program text equals that name, otherwise
                    ' EVENT_OVER_NAME; the rest show EVENT_OK_NAME.
                    If sDur > m_sRwOKLong Then
                        If sTimecode = EVENT_FLOW_NAME Then
                            sTitle = EVENT_FLOW_NAME
                        Else
                            sTitle = EVENT_OVER_NAME
                        End If
                    Else
                        sTitle = EVENT_OK_NAME
                    End If
                Else
                    sTitle = sTimecode
                End If
            ElseIf iType = ITEM_TYPE_EMPTY Then
                If bIsFile And sDur > m_sRwOKLong Then
                    If sTimecode = EVENT_FLOW_NAME Then
                        sTitle = EVENT_FLOW_NAME
                    Else
                        sTitle = EVENT_OVER_NAME
                    End If
                ElseIf Not bIsFile And sDur > m_sRwOKShort Then
                    sTitle = "<< EVENT SHORT >>"
                Else
                    sTitle = EVENT_OK_NAME
                End If
            ElseIf bOneLayer Then
                If sTimecode <> "" Then
                    sTitle = sTimecode & " - " & System.IO.Path.GetFileName(sPath)
                ElseIf iAudioChannel >= 0 Then
                    sTitle = "Seg " & CStr(iAudioChannel + 1) & " - " & System.IO.Path.GetFileName(sPath)
                Else
                    sTitle = System.IO.Path.GetFileName(sPath)
                End If
            ElseIf sTimecode <> "" Then
                If m_bRwTitleFirst Then
                    sTitle = sTimecode & " - " & System.IO.Path.GetFileName(sPath)
                Else
                    sTitle = System.IO.Path.GetFileName(sPath) & " - " & sTimecode
                End If
            Else
                sTitle = System.IO.Path.GetFileName(sPath)
            End If
            ' Non-recorder items also get the file format label, the first slate's text lines
            ' (which drive the slate icon) and the GPO number. The AVI format draws its type label
            ' in light salmon.
            sType = GetFileFormat(sPath)
            alScripts = listItem(IL_ITEM_SLATES)
            If alScripts.Count > 0 Then
                alScript = alScripts(0)
                listScripts = alScript(SLATE_ITEM_TEXT)
            Else
                listScripts = New List(Of String)
            End If
            iAudioLevel = CInt(listItem(IL_ITEM_GPO))
            If sType = "AVI" Then
                iBrushFxFg = Brushes.LightSalmon
            End If
        End If

        ' Row size: text rows span the body width less 5 pixels, and tiles are 110 x 106.
        iItemSizeX = CInt(IIf(m_iRwView = 1, Me.Width - IL_SCROLL_SIZE_X - 5, IL_ICON_SIZE_X))
        iItemSizeY = CInt(IIf(m_iRwView = 1, GetTextSizeY(), IL_ICON_SIZE_Y))
        ' State bitmap index is the display status, plus 4 when the item is selected. For example,
        ' status 2 selected picks index 6 of the eight skins.
        iAuto = iDisplayStatus
        If CBool(iFlags And ITEM_FLAG_SELECT) Then
            iAuto = iAuto + 4
        End If

        ' In text view, colour and background rules are checked in order and the first match wins.
        ' Auto-loop and empty items are green (red when over the long threshold and not flow,
        ' yellow when an empty folder or short). Show folders are light yellow; events use the
        ' event skin in red or black; files are yellow; multi-layer items are light coral;
        ' recorder inputs are red. Everything else is light blue for live or long media and light
        ' yellow for remote media. Grid view always uses the icon skin.
        If m_iRwView = 1 Then
            If bIsAutoLoop Or iType = ITEM_TYPE_EMPTY Then
                bmpIcon = m_bmpText(iAuto)
                If m_iRwListType = LIST_TYPE_PLAY And bIsAutoTitle And bIsFile Then
                    If sDur > m_sRwOKLong Then
                        If sTimecode = EVENT_FLOW_NAME Then
                            iBrushItemFg = New Pen(RwDisplayGreen).Brush
                        Else
                            iBrushItemFg = New Pen(RwDisplayRed).Brush
                        End If
                    Else
                        iBrushItemFg = New Pen(RwDisplayGreen).Brush
                    End If
                ElseIf m_iRwListType = LIST_TYPE_PLAY And bIsAutoTitle And bIsEmptyFolder Or bIsEventNote And sDur > m_sRwOKShort Then
                    iBrushItemFg = Brushes.Yellow
                Else
                    iBrushItemFg = New Pen(RwDisplayGreen).Brush
                End If
            ElseIf bIsShowFolder Then
                iBrushItemFg = New Pen(RwDisplayLightYellow).Brush
                bmpIcon = m_bmpText(iAuto)
            ElseIf bIsEvent Then
                bmpIcon = m_bmpEvent(iAuto)
                If bIsFile Then
                    iBrushItemFg = Brushes.Red
                Else
                    iBrushItemFg = Brushes.Black
                End If
            ElseIf bIsFile Then
                bmpIcon = m_bmpText(iAuto)
                iBrushItemFg = Brushes.Yellow
            ElseIf bHasLayers Then
                iBrushItemFg = Brushes.LightCoral
                bmpIcon = m_bmpText(iAuto)
            ElseIf m_bRwEventRecorder And iType = ITEM_TYPE_INPUT Then
                iBrushItemFg = Brushes.Red
                bmpIcon = m_bmpText(iAuto)
            Else
                If Not (m_iRwListType = LIST_TYPE_FILE) And (bIsLiveInput Or sDur >= STC_SEGMENT_DURATION_MIN) Then
                    iBrushItemFg = New Pen(RwDisplayLightBlue).Brush
                End If
                If Not (m_iRwListType = LIST_TYPE_FILE) And bIsSatellite Then
                    iBrushItemFg = New Pen(RwDisplayLightYellow).Brush
                End If
                bmpIcon = m_bmpText(iAuto)
            End If
        Else
            bmpIcon = m_bmpIcon(iAuto)
        End If

        If TypeOf bmpIcon Is Bitmap Then
            bmIcon = bmpIcon
            ' When the row width differs from the bitmap width less the indent, the bitmap is
            ' drawn in three parts. The middle is stretched to the row width minus two 40-pixel
            ' caps, and the left and right caps are copied unscaled, the left one shifted by the
            ' indent. For example, width 365 gives a text row of 365 - 17 - 5 = 343 pixels with a
            ' 263-pixel middle. Equal widths draw the bitmap in one piece.
            If iItemSizeX <> bmIcon.Width - lOffsetX Then
                g.DrawImage(bmIcon, _
                    New Rectangle(iItemX + ENDCAP_X + lOffsetX, iItemY + lHeaderHeight, iItemSizeX - ENDCAP_X - ENDCAP_X, iItemSizeY), _
                    ENDCAP_X, _
                    0, _
                    bmIcon.Width - ENDCAP_X - ENDCAP_X - lOffsetX, _
                    bmIcon.Height, _
                    GraphicsUnit.Pixel)

                g.DrawImage(bmIcon, _
                    New Rectangle(iItemX + lOffsetX, iItemY + lHeaderHeight, ENDCAP_X, iItemSizeY), _
                    0, _
                    0, _
                    ENDCAP_X, _
                    bmIcon.Height, _
                    GraphicsUnit.Pixel)

                g.DrawImage(bmIcon, _
                    New Rectangle(iItemX + iItemSizeX - ENDCAP_X, iItemY + lHeaderHeight, ENDCAP_X, iItemSizeY), _
                    bmIcon.Width - ENDCAP_X, _
                    0, _
                    ENDCAP_X, _
                    bmIcon.Height, _
                    GraphicsUnit.Pixel)

            Else
                g.DrawImage(bmIcon, _
                    iItemX + lOffsetX, iItemY + lHeaderHeight, iItemSizeX - lOffsetX, iItemSizeY)
            End If
        Else
            ' Without a state bitmap, the item is drawn as a blue box with a red cross, matching
            ' the placeholder used when no skin folder is set.
            g.FillRectangle(New Pen(Color.CornflowerBlue).Brush, iItemX + lOffsetX, iItemY + lHeaderHeight, iItemSizeX - lOffsetX, iItemSizeY)
            g.DrawRectangle(New Pen(Color.Red), iItemX + lOffsetX, iItemY + lHeaderHeight, iItemSizeX - 1 - lOffsetX, iItemSizeY - 1)
            g.DrawLine(New Pen(Color.Red), iItemX + lOffsetX, iItemY + lHeaderHeight, iItemX + iItemSizeX - 1 - lOffsetX, iItemY + lHeaderHeight + iItemSizeY - 1)
            g.DrawLine(New Pen(Color.Red), iItemX + lOffsetX, iItemY + lHeaderHeight + iItemSizeY - 1, iItemX + iItemSizeX - 1 - lOffsetX, iItemY + lHeaderHeight)
        End If

        ' Grid tile contents for non-recorder lists. Folders and clip files get their picture;
        ' image files get a thumbnail from the cache or one built by MakeIcon. A frame, centred
        ' title, duration at lower left and format label at lower right follow, and grid drawing
        ' ends here.
        If Not (m_iRwView = 1) And Not (m_iRwListType = LIST_TYPE_REC) Then
            bmIcon = Nothing
            If bIsFolder Then
                Try
                    bmIcon = m_bmpFolder(0)
                    If TypeOf m_bmpFolder(0) Is Bitmap Then
                        g.DrawImage(bmIcon, iItemX + IL_ICON_PIC_MARGIN_X, _
                            iItemY + IL_ICON_PIC_MARGIN_Y, _
                            IL_ICON_PIC_SIZE_X, IL_ICON_PIC_SIZE_Y)
                    Else
                        g.FillRectangle(New Pen(Color.Black).Brush, iItemX + IL_ICON_PIC_MARGIN_X, _
                            iItemY + IL_ICON_PIC_MARGIN_Y, _
                            IL_ICON_PIC_SIZE_X, IL_ICON_PIC_SIZE_Y)
                    End If
                Catch
                End Try
            ElseIf IO.File.Exists(sPath) Then
                If IsClipFileExtension(sType) Then
                    Try
                        bmIcon = m_bmpClip(0)
                        If TypeOf m_bmpClip(0) Is Bitmap Then
                            g.DrawImage(bmIcon, iItemX + IL_ICON_PIC_MARGIN_X, _
                                iItemY + IL_ICON_PIC_MARGIN_Y, _
                                IL_ICON_PIC_SIZE_X, IL_ICON_PIC_SIZE_Y)
                        Else
                            g.FillRectangle(New Pen(Color.Black).Brush, iItemX + IL_ICON_PIC_MARGIN_X, _
                                iItemY + IL_ICON_PIC_MARGIN_Y, _
                                IL_ICON_PIC_SIZE_X, IL_ICON_PIC_SIZE_Y)
                        End If
                    Catch
                    End Try
                ElseIf IsImageFileExtension(sType) Then
                    Try                        
                        Dim rect As New Rectangle(iItemX + IL_ICON_PIC_MARGIN_X, _
                            iItemY + IL_ICON_PIC_MARGIN_Y, _
                            IL_ICON_PIC_SIZE_X, IL_ICON_PIC_SIZE_Y)

                        'Determine if there is a cached icon for this item
                        bmIcon = GetCachedIcon(sPath)

                        ' A cache miss builds the thumbnail from disk, which also stores it in the
                        ' cache for the next paint.
                        If IsNothing(bmIcon) Then
                            bmIcon = MakeIcon(sPath)
                        End If

                        'draw it if we got one
                        If TypeOf bmIcon Is Bitmap Then
                            DrawBitmapInRect(g, bmIcon, rect)
                        End If

                    Catch
                    End Try
                End If
            End If
            g.DrawRectangle(New Pen(Color.Black), iItemX + IL_ICON_PIC_MARGIN_X - 1, _
                iItemY + IL_ICON_PIC_MARGIN_Y - 1, _
                IL_ICON_PIC_SIZE_X, IL_ICON_PIC_SIZE_Y)
            Dim sf As StringFormat = New StringFormat
            Dim sTitleTruncated As String
            If Len(sTitle) Then
                sf.Alignment = StringAlignment.Center
                ' The title is truncated to the tile width and, because the alignment is Center,
                ' drawn centred on the tile's midpoint.
                sTitleTruncated = TruncateString(g, sTitle, m_fntTitleSmall, _
                    IL_ICON_SIZE_X, True)

                g.DrawString(sTitleTruncated, m_fntTitleSmall, iBrushItemFg, _
                    iItemX + IL_ICON_SIZE_X \ 2, _
                    iItemY + IL_ICON_TEXT_TOP_Y, sf)
            End If
            If Len(sDur) Then
                sf.Alignment = StringAlignment.Near
                g.DrawString(sDur, m_fntTitleSmall, iBrushItemFg, _
                    iItemX + IL_ICON_PIC_MARGIN_X, _
                    iItemY + IL_ICON_TEXT_BOTTOM_Y, sf)
            End If
            If Len(sType) Then
                sf.Alignment = StringAlignment.Far
                g.DrawString(sType, m_fntTitleSmall, iBrushFxFg, _
                    iItemX + IL_ICON_PIC_MARGIN_X + IL_ICON_PIC_SIZE_X, _
                    iItemY + IL_ICON_TEXT_BOTTOM_Y, sf)
            End If
            Exit Sub
        End If

        Dim alHeader As ArrayList, iTextAlign As Integer, iTextSize As Integer
        Dim sDispString As String
        Dim lDurAlign As Integer, lDurSize As Integer, lDurX1 As Integer, lAdj As Integer, lType1 As Integer
        Dim lTitleAlign As Integer, lTitleSize As Integer, lTitleX1 As Integer
        Dim sSubColumn As String
        Dim usTimecodePlus As Integer
        Dim sTimecodePlus As String
        Dim esTimecodePlus As SizeF
        Dim sTextPack As String, sAudio As String, sDetailed As String, sLocation As String

        Dim sf2 As StringFormat = New StringFormat
        ' Text view for file and playlist lists lays out the title, duration and FX columns from
        ' the column widths. The X positions of the title and duration are remembered and their
        ' text drawn last, because the FX icons, drawn right to left, can push into those columns
        ' and shorten them.
        If m_iRwListType = LIST_TYPE_FILE Or m_iRwListType = LIST_TYPE_PLAY Then
            alHeader = m_alRwColumns(IL_COLUMN_FILENAME)
            iTextSize = CInt(alHeader(IL_COLUMN_DATA_WIDTH))
            iTextAlign = CInt(alHeader(IL_COLUMN_DATA_ALIGN))

            ' Playlist rows start 30 pixels in. Events draw their time in the large font first;
            ' the title column then starts after it and loses its measured width plus 15 pixels.
            ' When frames are shown, the title gives 15 pixels to the duration column.
            If m_iRwListType = LIST_TYPE_PLAY Then
                iItemX = iItemX + IL_TEXT_SIZE_Y_TOUCH
                iTextSize = iTextSize - IL_TEXT_SIZE_Y_TOUCH
                If bIsEvent Then
                    ' The event's IL_ITEM_TIME is shown here in the large font. MayShowFrames cuts
                    ' it to 8 characters, since events never show frames.
                    sTimecodePlus = MayShowFrames(CStr(listItem(IL_ITEM_TIME)), bIsEvent)
                    esTimecodePlus = g.MeasureString(sTimecodePlus, m_fntTitleLarge)
                    usTimecodePlus = CInt(esTimecodePlus.Width) + IL_TEXT_MARGIN_X
                    sf2.Alignment = CType(iTextAlign, StringAlignment)
                    g.DrawString(sTimecodePlus, m_fntTitleLarge, iBrushItemFg, _
                        iItemX + IL_TEXT_MARGIN_X + lOffsetX, _
                        iItemY + lHeaderHeight + GetTextOffsetY() - 4, sf2)
                    iItemX = iItemX + usTimecodePlus
                    iTextSize = iTextSize - usTimecodePlus
                    iTextSize = iTextSize - SMALL_DUR_FRAMES_OFFSET
                ElseIf m_bRwShowFrames Then
                    iTextSize = iTextSize - SMALL_DUR_FRAMES_OFFSET
                End If
            End If
            lTitleX1 = iItemX
            lTitleSize = iTextSize
            lTitleAlign = iTextAlign
            iItemX = iItemX + iTextSize
            ' Second column content. With RwShowLoc it is the location from IL_ITEM_TIME, in
            ' parentheses for filler. Timed items that are not open-ended show their duration in
            ' parentheses, and single-layer or remote items show it in square brackets. Otherwise
            ' it is the plain duration.
            If m_bRwShowLoc And Not bIsEvent And Not bIsAutoTitle Then
                If bIsFiller Then
                    sSubColumn = "(" & CStr(listItem(IL_ITEM_TIME)) & ")"
                Else
                    sSubColumn = CStr(listItem(IL_ITEM_TIME))
                End If
            ElseIf bIsTimed And Not bIsOpenEnded Then
                sSubColumn = "(" & sDur & ")"
            ElseIf bOneLayer Or bIsRemote Then
                sSubColumn = "[" & sDur & "]"
            Else
                sSubColumn = sDur
            End If
            alHeader = m_alRwColumns(IL_COLUMN_DURATION)
            iTextSize = CInt(alHeader(IL_COLUMN_DATA_WIDTH))
            iTextAlign = CInt(alHeader(IL_COLUMN_DATA_ALIGN))
            If m_iRwListType = LIST_TYPE_PLAY Then
                If bIsEvent And cpDisplay Then
                    iTextSize = iTextSize + LARGE_EVENT_DUR_OFFSET
                End If
                If Not bIsEvent And m_bRwShowFrames Then
                    iTextSize = iTextSize + SMALL_DUR_FRAMES_OFFSET
                End If
            End If
            lDurX1 = iItemX
            lDurSize = iTextSize
            lDurAlign = iTextAlign
            iItemX = iItemX + iTextSize
            lType1 = iItemX
            ' The FX column is filled from its right edge, 7 pixels inside the column, moving
            ' left.
            If m_iRwListType = LIST_TYPE_PLAY Then
                alHeader = m_alRwColumns(IL_COLUMN_FX)
                iTextSize = CInt(alHeader(IL_COLUMN_DATA_WIDTH))
                iTextAlign = CInt(alHeader(IL_COLUMN_DATA_ALIGN))
                iItemX = iItemX + (iTextSize - 7)
                ' Media files show a text label instead of icons. When the note equals
                ' ITEM_NOTE_FORMAT and the format is not ITEM_NOTE_SNIPE, a sample rate other than
                ' 48000, -1 or empty replaces the format as kHz with one decimal: "44100" becomes
                ' "44.1 Aud", and a non-numeric rate becomes "Bad Aud". Any other note is shown as
                ' it is.
                If iType = ITEM_TYPE_MEDIA And bIsFile Then
                    sTextPack = CStr(listItem(IL_ITEM_FORMAT))
                    If CStr(listItem(IL_ITEM_NOTE)) = ITEM_NOTE_FORMAT Then
                        If sTextPack <> ITEM_NOTE_SNIPE Then
                            sAudio = CStr(listItem(IL_ITEM_AUDIORATE))
                            If sAudio <> "48000" And _
                                sAudio <> "-1" And _
                                sAudio <> "" Then
                                If (IsNumeric(sAudio)) Then
                                    sTextPack = Format(CDbl(sAudio) / 1000, "#0.0") & " Aud"
                                Else
                                    sTextPack = "Bad Aud"
                                End If
                            End If
                        End If
                    Else
                        sTextPack = CStr(listItem(IL_ITEM_NOTE))
                    End If
                    sf2.Alignment = StringAlignment.Far
                    g.DrawString(sTextPack, m_fntTitleSmall, iBrushItemFg, _
                        iItemX, iItemY + lHeaderHeight + GetTextOffsetY(), sf2)
                    iItemX = iItemX + iTextSize
                ElseIf iType = ITEM_TYPE_EMPTY And Not bIsFile And Not (m_sRwFiller = "") Then
                    sf2.Alignment = StringAlignment.Far
                    g.DrawString(m_sRwFiller, m_fntTitleSmall, iBrushItemFg, _
                        iItemX, iItemY + lHeaderHeight + GetTextOffsetY(), sf2)
                    iItemX = iItemX + iTextSize
                ElseIf bIsAutoTitle And bIsFile And sDur > m_sRwOKLong Then
                    If sTimecode = EVENT_FLOW_NAME Then
                        sf2.Alignment = StringAlignment.Far
                        g.DrawString("FLOW", m_fntTitleSmall, iBrushItemFg, _
                            iItemX, iItemY + lHeaderHeight + GetTextOffsetY(), sf2)
                        iItemX = iItemX + iTextSize
                    Else
                        sf2.Alignment = StringAlignment.Far
                        g.DrawString("ERROR", m_fntTitleSmall, iBrushItemFg, _
                            iItemX, iItemY + lHeaderHeight + GetTextOffsetY(), sf2)
                        iItemX = iItemX + iTextSize
                    End If
                Else
                    ' Icons stack right to left in a fixed order: GPO number, auto-loop or
                    ' auto-fill, show folder type, flow show, flow segment, lock and record state
                    ' for events or the live-input icon, remote, up next, slate, trigger type,
                    ' bug, crawl, snipe, zone. Each one moves X left by its width plus 2, and a
                    ' missing icon takes no space.
                    If iAudioLevel >= 0 Then
                        ' The GPO value indexes an eight-element array, so it is expected to lie
                        ' between 0 and 7.
                        If Not IsNothing(m_pngIconGpoNumeric(iAudioLevel)) Then
                            iItemX = iItemX - (m_pngIconGpoNumeric(iAudioLevel).Width + IL_FX_MARGIN)
                            g.DrawImage(m_pngIconGpoNumeric(iAudioLevel), _
                                iItemX, iItemY + lHeaderHeight + GetFxIconOffsetY(), m_pngIconGpoNumeric(iAudioLevel).Width, m_pngIconGpoNumeric(iAudioLevel).Height)
                        End If
                    End If
                    If bIsAutoLoop Then
                        If sPath = "" Then
                            If Not IsNothing(m_pngIconAutoLoop) Then
                                iItemX = iItemX - (m_pngIconAutoLoop.Width + IL_FX_MARGIN)
                                g.DrawImage(m_pngIconAutoLoop, _
                                    iItemX, iItemY + lHeaderHeight + GetFxIconOffsetY(), m_pngIconAutoLoop.Width, m_pngIconAutoLoop.Height)
                            End If
                        Else
                            If Not IsNothing(m_pngIconAutoFill) Then
                                iItemX = iItemX - (m_pngIconAutoFill.Width + IL_FX_MARGIN)
                                g.DrawImage(m_pngIconAutoFill, _
                                    iItemX, iItemY + lHeaderHeight + GetFxIconOffsetY(), m_pngIconAutoFill.Width, m_pngIconAutoFill.Height)
                            End If
                        End If
                    End If
                    If bIsShowFolder Then
                        If iType = ITEM_TYPE_FOLDER Then
                            If Not IsNothing(m_pngIconNormal) Then
                                iItemX = iItemX - (m_pngIconNormal.Width + IL_FX_MARGIN)
                                g.DrawImage(m_pngIconNormal, _
                                    iItemX, iItemY + lHeaderHeight + GetFxIconOffsetY(), m_pngIconNormal.Width, m_pngIconNormal.Height)
                            End If
                        ElseIf iType = ITEM_TYPE_ROS Then
                            If Not IsNothing(m_pngIconRos) Then
                                iItemX = iItemX - (m_pngIconRos.Width + IL_FX_MARGIN)
                                g.DrawImage(m_pngIconRos, _
                                    iItemX, iItemY + lHeaderHeight + GetFxIconOffsetY(), m_pngIconRos.Width, m_pngIconRos.Height)
                            End If
                        ElseIf iType = ITEM_TYPE_SLIDESHOW Then
                            If Not IsNothing(m_pngIconSlideshow) Then
                                iItemX = iItemX - (m_pngIconSlideshow.Width + IL_FX_MARGIN)
                                g.DrawImage(m_pngIconSlideshow, _
                                    iItemX, iItemY + lHeaderHeight + GetFxIconOffsetY(), m_pngIconSlideshow.Width, m_pngIconSlideshow.Height)
                            End If
                        End If
                    End If
                    If bIsFlowShow Then
                        If Not IsNothing(m_pngIconFlowShow) Then
                            iItemX = iItemX - (m_pngIconFlowShow.Width + IL_FX_MARGIN)
                            g.DrawImage(m_pngIconFlowShow, _
                                iItemX, iItemY + lHeaderHeight + GetFxIconOffsetY(), m_pngIconFlowShow.Width, m_pngIconFlowShow.Height)
                        End If

                    End If
                    If bIsFlowSegment Then
                        If Not IsNothing(m_pngIconFlowSegment) Then
                            iItemX = iItemX - (m_pngIconFlowSegment.Width + IL_FX_MARGIN)
                            g.DrawImage(m_pngIconFlowSegment, _
                                iItemX, iItemY + lHeaderHeight + GetFxIconOffsetY(), m_pngIconFlowSegment.Width, m_pngIconFlowSegment.Height)
                        End If

                    End If
                    If bIsEvent Then
                        If bIsLocked Then
                            If Not IsNothing(m_pngIconLocked) Then
                                iItemX = iItemX - (m_pngIconLocked.Width + IL_FX_MARGIN)
                                g.DrawImage(m_pngIconLocked, _
                                 iItemX, iItemY + lHeaderHeight + GetFxIconOffsetY(), m_pngIconLocked.Width, m_pngIconLocked.Height)
                            End If
                        Else
                            If Not IsNothing(m_pngIconUnlocked) Then
                                iItemX = iItemX - (m_pngIconUnlocked.Width + IL_FX_MARGIN)
                                g.DrawImage(m_pngIconUnlocked, _
                                 iItemX, iItemY + lHeaderHeight + GetFxIconOffsetY(), m_pngIconUnlocked.Width, m_pngIconUnlocked.Height)
                            End If
                        End If
                        If bIsRecorder Then
                            If bIsRecording Then
                                If Not IsNothing(m_pngIconRecordOn) Then
                                    iItemX = iItemX - (m_pngIconRecordOn.Width + IL_FX_MARGIN)
                                    g.DrawImage(m_pngIconRecordOn, _
                                     iItemX, iItemY + lHeaderHeight + GetFxIconOffsetY(), m_pngIconRecordOn.Width, m_pngIconRecordOn.Height)
                                End If
                            Else
                                If Not IsNothing(m_pngIconRecordOff) Then
                                    iItemX = iItemX - (m_pngIconRecordOff.Width + IL_FX_MARGIN)
                                    g.DrawImage(m_pngIconRecordOff, _
                                     iItemX, iItemY + lHeaderHeight + GetFxIconOffsetY(), m_pngIconRecordOff.Width, m_pngIconRecordOff.Height)
                                End If
                            End If
                        End If
                    ElseIf bIsLiveInput Then
                        If Not IsNothing(m_pngIconLiveInput) Then
                            iItemX = iItemX - (m_pngIconLiveInput.Width + IL_FX_MARGIN)
                            g.DrawImage(m_pngIconLiveInput, _
                             iItemX, iItemY + lHeaderHeight + GetFxIconOffsetY(), m_pngIconLiveInput.Width, m_pngIconLiveInput.Height)
                        End If
                    End If
                    If iType = ITEM_TYPE_MEDIA And bIsSatellite Then
                        If Not IsNothing(m_pngIconRemote) Then
                            iItemX = iItemX - (m_pngIconRemote.Width + IL_FX_MARGIN)
                            g.DrawImage(m_pngIconRemote, _
                             iItemX, iItemY + lHeaderHeight + GetFxIconOffsetY(), m_pngIconRemote.Width, m_pngIconRemote.Height)
                        End If
                    End If
                    If bIsUpNext Then
                        If Not IsNothing(m_pngIconUpNext) Then
                            iItemX = iItemX - (m_pngIconUpNext.Width + IL_FX_MARGIN)
                            g.DrawImage(m_pngIconUpNext, _
                             iItemX, iItemY + lHeaderHeight + GetFxIconOffsetY(), m_pngIconUpNext.Width, m_pngIconUpNext.Height)
                        End If
                    End If
                    If Not IsNothing(listScripts) Then
                        If listScripts.Count > 0 Then
                            If Not IsNothing(m_pngIconSlate) Then
                                iItemX = iItemX - (m_pngIconSlate.Width + IL_FX_MARGIN)
                                g.DrawImage(m_pngIconSlate, _
                                 iItemX, iItemY + lHeaderHeight + GetFxIconOffsetY(), m_pngIconSlate.Width, m_pngIconSlate.Height)
                            End If
                        End If
                    End If
                    If CInt(listItem(IL_ITEM_TRIGTYPE)) = TRIG_TYPE_MANUAL Then
                        If Not IsNothing(m_pngIconManualTrigger) Then
                            iItemX = iItemX - (m_pngIconManualTrigger.Width + IL_FX_MARGIN)
                            g.DrawImage(m_pngIconManualTrigger, _
                             iItemX, iItemY + lHeaderHeight + GetFxIconOffsetY(), m_pngIconManualTrigger.Width, m_pngIconManualTrigger.Height)
                        End If
                    ElseIf CInt(listItem(IL_ITEM_TRIGTYPE)) = TRIG_TYPE_GPI Then
                        If Not IsNothing(m_pngIconGpi) Then
                            iItemX = iItemX - (m_pngIconGpi.Width + IL_FX_MARGIN)
                            g.DrawImage(m_pngIconGpi, _
                             iItemX, iItemY + lHeaderHeight + GetFxIconOffsetY(), m_pngIconGpi.Width, m_pngIconGpi.Height)
                        End If
                    ElseIf CInt(listItem(IL_ITEM_TRIGTYPE)) = TRIG_TYPE_DTMF Then
                        If Not IsNothing(m_pngIconDtmf) Then
                            iItemX = iItemX - (m_pngIconDtmf.Width + IL_FX_MARGIN)
                            g.DrawImage(m_pngIconDtmf, _
                             iItemX, iItemY + lHeaderHeight + GetFxIconOffsetY(), m_pngIconDtmf.Width, m_pngIconDtmf.Height)
                        End If
                    End If
                    If bHasBug Then
                        If Not IsNothing(m_pngIconBug) Then
                            iItemX = iItemX - (m_pngIconBug.Width + IL_FX_MARGIN)
                            g.DrawImage(m_pngIconBug, _
                             iItemX, iItemY + lHeaderHeight + GetFxIconOffsetY(), m_pngIconBug.Width, m_pngIconBug.Height)
                        End If
                    End If
                    If bHasCrawl Then
                        If Not IsNothing(m_pngIconCrawl) Then
                            iItemX = iItemX - (m_pngIconCrawl.Width + IL_FX_MARGIN)
                            g.DrawImage(m_pngIconCrawl, _
                             iItemX, iItemY + lHeaderHeight + GetFxIconOffsetY(), m_pngIconCrawl.Width, m_pngIconCrawl.Height)
                        End If
                    End If
                    If bHasSnipe Then
                        If Not IsNothing(m_pngIconSnipe) Then
                            iItemX = iItemX - (m_pngIconSnipe.Width + IL_FX_MARGIN)
                            g.DrawImage(m_pngIconSnipe, _
                             iItemX, iItemY + lHeaderHeight + GetFxIconOffsetY(), m_pngIconSnipe.Width, m_pngIconSnipe.Height)
                        End If
                    End If
                    If bIsZone Then
                        If bIsEvent Then
                            If Not IsNothing(m_pngIconZone) Then
                                iItemX = iItemX - (m_pngIconZone.Width + IL_FX_MARGIN)
                                g.DrawImage(m_pngIconZone, _
                                 iItemX, iItemY + lHeaderHeight + GetFxIconOffsetY(), m_pngIconZone.Width, m_pngIconZone.Height)
                            End If
                        Else
                            If Not IsNothing(m_pngIconZoneWhite) Then
                                iItemX = iItemX - (m_pngIconZoneWhite.Width + IL_FX_MARGIN)
                                g.DrawImage(m_pngIconZoneWhite, _
                                 iItemX, iItemY + lHeaderHeight + GetFxIconOffsetY(), m_pngIconZoneWhite.Width, m_pngIconZoneWhite.Height)
                            End If
                        End If
                    End If
                    ' When the icons reach past the start of the FX column, the overrun comes off
                    ' the title width and shifts the duration left. For example, with the FX
                    ' column at 300 and icons ending at 280, the title loses 20 pixels and the
                    ' duration starts 20 pixels earlier.
                    If iItemX < lType1 Then
                        lTitleSize = lTitleSize - (lType1 - iItemX)
                        lDurX1 = lDurX1 - (lType1 - iItemX)
                    End If
                End If

            ElseIf bIsFolder Then
                If Not IsNothing(m_pngIconFolder) Then
                    iItemX = iItemX + (m_pngIconFolder.Width \ 2 + IL_FX_MARGIN)
                    g.DrawImage(m_pngIconFolder, _
                     iItemX, iItemY + lHeaderHeight + GetFxIconOffsetY(), m_pngIconFolder.Width, m_pngIconFolder.Height)
                End If
            Else
                ' Other file-list items show the format text left-aligned, or for media files the
                ' audio-rate or note label built as in the playlist branch.
                sTextPack = CStr(listItem(IL_ITEM_FORMAT))
                If iType = ITEM_TYPE_MEDIA And bIsFile Then
                    If CStr(listItem(IL_ITEM_NOTE)) = ITEM_NOTE_FORMAT Then
                        If sTextPack <> ITEM_NOTE_SNIPE Then
                            sAudio = CStr(listItem(IL_ITEM_AUDIORATE))
                            If sAudio <> "48000" And _
                                sAudio <> "-1" And _
                                sAudio <> "" Then
                                If (IsNumeric(sAudio)) Then
                                    sTextPack = Format(CDbl(sAudio) / 1000, "#0.0") & " Aud"
                                Else
                                    sTextPack = "Bad Aud"
                                End If
                            End If
                        End If
                    Else
                        sTextPack = CStr(listItem(IL_ITEM_NOTE))
                    End If
                End If
                sf2.Alignment = StringAlignment.Near
                g.DrawString(sTextPack, m_fntTitleSmall, iBrushItemFg, _
                    iItemX, iItemY + lHeaderHeight + GetTextOffsetY(), sf2)
                iItemX = iItemX + iTextSize
            End If
            ' Duration is drawn at the saved position. A text of exactly 11 characters is treated
            ' as a full timecode and may lose its frames through MayShowFrames, and auto-title
            ' files in playlists get a leading "+". Event durations (large font) and
            ' centre-aligned text are anchored one pixel left of the column midpoint.
            iItemX = lDurX1
            iTextSize = lDurSize
            iTextAlign = lDurAlign
            If Len(sSubColumn) Then
                sf2.Alignment = CType(iTextAlign, StringAlignment)
                If sSubColumn.Length = IL_FX_WIDTH Then
                    If m_iRwListType = LIST_TYPE_PLAY And bIsAutoTitle And bIsFile Then
                        sDispString = "+" & MayShowFrames(sSubColumn, bIsEvent)
                    Else
                        sDispString = MayShowFrames(sSubColumn, bIsEvent)
                    End If
                Else
                    sDispString = sSubColumn
                End If
                If bIsEvent And cpDisplay Then
                    g.DrawString(sDispString, m_fntTitleLarge, iBrushItemFg, _
                        iItemX + IL_TEXT_MARGIN_X - 4 + (iTextSize \ 2), _
                        iItemY + lHeaderHeight + GetTextOffsetY() - 4, sf2)
                ElseIf sf2.Alignment = StringAlignment.Center Then
                    g.DrawString(sDispString, m_fntTitleSmall, iBrushItemFg, _
                        iItemX + IL_TEXT_MARGIN_X - 4 + (iTextSize \ 2), _
                        iItemY + lHeaderHeight + GetTextOffsetY(), sf2)
                Else
                    g.DrawString(sDispString, m_fntTitleSmall, iBrushItemFg, _
                        iItemX + IL_TEXT_MARGIN_X, _
                        iItemY + lHeaderHeight + GetTextOffsetY(), sf2)
                End If
            End If
            iItemX = iItemX + iTextSize
            lAdj = 0
            iItemX = lTitleX1
            iTextSize = lTitleSize
            iTextAlign = lTitleAlign
            ' The title is drawn last, with its possibly reduced width. It is truncated to that
            ' width plus 5 less the indent and shifted right by the indent plus 5 pixels.
            If Len(sTitle) Then
                sf2.Alignment = CType(iTextAlign, StringAlignment)
                sDispString = TruncateString(g, sTitle, m_fntTitleSmall, _
                    iTextSize + 5 - lOffsetX - lAdj, True)
                g.DrawString(sDispString, m_fntTitleSmall, iBrushItemFg, _
                    iItemX + IL_TEXT_MARGIN_X + 2 + lOffsetX + lAdj, _
                    iItemY + lHeaderHeight + GetTextOffsetY(), sf2)
            End If
        Else

            ' Other list types, such as recorder lists, draw three plain columns. The path title
            ' uses the filename column width; IL_ITEM_TIME and IL_ITEM_DURATION follow, both sized
            ' and aligned by the IL_COLUMN_DURATION entry.
            alHeader = m_alRwColumns(IL_COLUMN_FILENAME)
            iTextSize = CInt(alHeader(IL_COLUMN_DATA_WIDTH))
            iTextAlign = CInt(alHeader(IL_COLUMN_DATA_ALIGN))

            If Len(sTitle) Then
                sf2.Alignment = CType(iTextAlign, StringAlignment)
                sDispString = TruncateString(g, sTitle, m_fntTitleSmall, iTextSize - IL_TEXT_MARGIN_X, True)

                g.DrawString(sDispString, m_fntTitleSmall, iBrushItemFg, _
                    iItemX + IL_TEXT_MARGIN_X + 2, _
                    iItemY + lHeaderHeight + GetTextOffsetY(), sf2)
            End If
            iItemX = iItemX + iTextSize

            sLocation = CStr(listItem(IL_ITEM_TIME))
            alHeader = m_alRwColumns(IL_COLUMN_DURATION)
            iTextSize = CInt(alHeader(IL_COLUMN_DATA_WIDTH))
            iTextAlign = CInt(alHeader(IL_COLUMN_DATA_ALIGN))

            If Len(sLocation) Then
                sf2.Alignment = CType(iTextAlign, StringAlignment)
                sDispString = TruncateString(g, sLocation, m_fntTitleSmall, iTextSize - IL_TEXT_MARGIN_X, True)

                g.DrawString(sDispString, m_fntTitleSmall, iBrushItemFg, _
                    iItemX + IL_TEXT_MARGIN_X + 2, _
                    iItemY + lHeaderHeight + GetTextOffsetY(), sf2)
            End If
            iItemX = iItemX + iTextSize

            sDetailed = CStr(listItem(IL_ITEM_DURATION))
            alHeader = m_alRwColumns(IL_COLUMN_DURATION)
            iTextSize = CInt(alHeader(IL_COLUMN_DATA_WIDTH))
            iTextAlign = CInt(alHeader(IL_COLUMN_DATA_ALIGN))

            If Len(sDetailed) Then                
                sf2.Alignment = CType(iTextAlign, StringAlignment)
                sDispString = TruncateString(g, sDetailed, m_fntTitleSmall, iTextSize - IL_TEXT_MARGIN_X, True)

                g.DrawString(sDispString, m_fntTitleSmall, iBrushItemFg, _
                    iItemX + IL_TEXT_MARGIN_X + 2, _
                    iItemY + lHeaderHeight + GetTextOffsetY(), sf2)
            End If
            iItemX = iItemX + iTextSize
        End If

    End Sub

    ''' <summary>
    ''' Places the drop cursor at the target slot's screen position. In the grid it is a 5-pixel red
    ''' bar in the gap left of the tile; in text view it is a bar across the top of the row with two
    ''' 5-pixel ticks below its ends. A target equal to the item count lands after the last item,
    ''' because ItemToPoint accepts that index.
    ''' </summary>
    Private Sub DrawDropCursor(ByVal g As Graphics, ByVal clipRect As Rectangle)
        Dim lHeaderHeight As Integer
        Dim iX As Integer, iY As Integer
        lHeaderHeight = RwHeaderY
        ItemToPoint(m_iRwDropItem, iX, iY)
        iY = iY + lHeaderHeight - m_lRwScrollValue
        If m_iRwView <> 1 Then
            If iY + IL_ICON_SIZE_Y < 0 Or iY > Me.Height Then Exit Sub
            g.FillRectangle(New Pen(Color.Red).Brush, iX - IL_ICON_MARGIN_X, iY, IL_DND_CURSOR_WIDTH, IL_ICON_SIZE_Y)
        Else
            If iY + 1 < 0 Or iY > Me.Height Then Exit Sub
            g.FillRectangle(New Pen(Color.Red).Brush, iX, iY - 1, Me.Width - IL_SCROLL_SIZE_X - IL_DND_CURSOR_WIDTH, IL_DND_CURSOR_WIDTH)
            g.FillRectangle(New Pen(Color.Red).Brush, iX, iY - 1 + IL_DND_CURSOR_WIDTH, IL_DND_CURSOR_WIDTH, IL_DND_CURSOR_WIDTH)
            g.FillRectangle(New Pen(Color.Red).Brush, iX + Me.Width - IL_SCROLL_SIZE_X - IL_DND_CURSOR_WIDTH - IL_DND_CURSOR_WIDTH, iY - 1 + IL_DND_CURSOR_WIDTH, IL_DND_CURSOR_WIDTH, IL_DND_CURSOR_WIDTH)
        End If
    End Sub

#End Region 'Draw

#Region "Internal"

    ''' <summary>
    ''' Double buffering, all painting in WM_PAINT and user paint together mean the control is drawn
    ''' only by OnPaint, without flicker from a background erase. ResizeRedraw repaints the whole
    ''' control on resize.
    ''' </summary>
    Private Sub SetupStyle()
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.UserMouse, True)
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.SetStyle(ControlStyles.DoubleBuffer Or _
            ControlStyles.AllPaintingInWmPaint Or _
            ControlStyles.UserPaint, True)
        Me.UpdateStyles()
    End Sub

    ''' <summary>
    ''' Retitles the column at IL_COLUMN_DURATION. With fewer than two columns nothing changes, and
    ''' the title read first is overwritten either way.
    ''' </summary>
    Private Sub ResetColumnNames()
        Dim alHeader As ArrayList, sColumnName As String
        If m_alRwColumns.Count >= 2 Then
            alHeader = m_alRwColumns(IL_COLUMN_DURATION)
            sColumnName = alHeader(IL_COLUMN_DATA_TITLE)
            If m_bRwShowLoc Then
                sColumnName = "Location"
            Else
                sColumnName = "Duration"
            End If
            alHeader(IL_COLUMN_DATA_TITLE) = sColumnName
            m_alRwColumns(IL_COLUMN_DURATION) = alHeader
        End If
    End Sub

    ''' <summary>
    ''' Clears the eight-state skin arrays, then loads the files 0.bmp to 7.bmp from subfolders of
    ''' RwPath: Text\Touch or Text\Mouse item rows, touch-only event rows, Icon, Scroll\Up,
    ''' Scroll\Down, Folder and Clip. It also loads the FX .png icons. A missing or unreadable state
    ''' bitmap leaves its slot Nothing, which drawing treats as absent.
    ''' </summary>
    Private Sub ReloadImages()
        Dim sPath As String, index As Integer
        For index = 0 To 7
            m_bmpText(index) = Nothing
            m_bmpIcon(index) = Nothing
            m_bmpEvent(index) = Nothing
            m_bmpScrollUp(index) = Nothing
            m_bmpScrollDown(index) = Nothing
            m_bmpFolder(index) = Nothing
            m_bmpClip(index) = Nothing

            m_pngIconSlate = Nothing
            m_pngIconGpo = Nothing
            Dim iGpo As Integer            
            For iGpo = 0 To 7
                m_pngIconGpoNumeric(iGpo) = Nothing
            Next
        Next

        If m_sRwPath <> "" Then
            Dim iImages As Integer
            For iImages = 0 To 7
                If m_iRwTouch = 1 Then
                    sPath = m_sRwPath & "\Text\Touch\Header\Event\" & _
                        iImages & ".bmp"
                    If IO.File.Exists(sPath) Then
                        Try
                            m_bmpEvent(iImages) = ReadBitmapFromFile(sPath)
                        Catch                            
                        End Try
                    End If
                End If
                If m_iRwTouch = 1 Then
                    sPath = m_sRwPath & "\Text\Touch\Item\" & _
                        iImages & ".bmp"
                Else
                    sPath = m_sRwPath & "\Text\Mouse\Item\" & _
                        iImages & ".bmp"
                End If
                If IO.File.Exists(sPath) Then
                    Try
                        m_bmpText(iImages) = ReadBitmapFromFile(sPath)
                    Catch                        
                    End Try
                End If
                sPath = m_sRwPath & "\Icon\" & _
                    iImages & ".bmp"
                If IO.File.Exists(sPath) Then
                    Try
                        m_bmpIcon(iImages) = ReadBitmapFromFile(sPath)
                    Catch                        
                    End Try
                End If
                sPath = m_sRwPath & "\Scroll\Up\" & _
                    iImages & ".bmp"
                If IO.File.Exists(sPath) Then
                    Try
                        m_bmpScrollUp(iImages) = ReadBitmapFromFile(sPath)
                    Catch                        
                    End Try
                End If
                sPath = m_sRwPath & "\Scroll\Down\" & _
                    iImages & ".bmp"
                If IO.File.Exists(sPath) Then
                    Try
                        m_bmpScrollDown(iImages) = ReadBitmapFromFile(sPath)
                    Catch                        
                    End Try
                End If
                sPath = m_sRwPath & "\Folder\" & _
                    iImages & ".bmp"
                If IO.File.Exists(sPath) Then
                    Try
                        m_bmpFolder(iImages) = ReadBitmapFromFile(sPath)
                    Catch                        
                    End Try
                End If
                sPath = m_sRwPath & "\Clip\" & _
                    iImages & ".bmp"
                If IO.File.Exists(sPath) Then
                    Try
                        m_bmpClip(iImages) = ReadBitmapFromFile(sPath)
                    Catch                        
                    End Try
                End If
            Next
            ' FX icons come from fixed Touch or Mouse FX folders whatever RwTouch is, and each is
            ' assigned only when its file exists. Apart from the slate and GPO icons they are not
            ' cleared first, so switching to a folder without a file keeps the previous bitmap.
            sPath = m_sRwPath & "\Text\Touch\FX\AutoBug.png"
            If IO.File.Exists(sPath) Then
                m_pngIconAutoBug = ReadBitmapFromFile(sPath)
            End If
            sPath = m_sRwPath & "\Text\Touch\FX\AutoFill.png"
            If IO.File.Exists(sPath) Then
                m_pngIconAutoFill = ReadBitmapFromFile(sPath)
            End If
            sPath = m_sRwPath & "\Text\Touch\FX\AutoLoop.png"
            If IO.File.Exists(sPath) Then
                m_pngIconAutoLoop = ReadBitmapFromFile(sPath)
            End If
            sPath = m_sRwPath & "\Text\Mouse\FX\Folder.png"
            If IO.File.Exists(sPath) Then
                m_pngIconFolder = ReadBitmapFromFile(sPath)
            End If

            sPath = m_sRwPath & "\Text\Touch\FX\Break.png"
            If IO.File.Exists(sPath) Then
                m_pngIconBreak = ReadBitmapFromFile(sPath)
            End If
            sPath = m_sRwPath & "\Text\Touch\FX\Bug.png"
            If IO.File.Exists(sPath) Then
                m_pngIconBug = ReadBitmapFromFile(sPath)
            End If
            sPath = m_sRwPath & "\Text\Touch\FX\Crawl.png"
            If IO.File.Exists(sPath) Then
                m_pngIconCrawl = ReadBitmapFromFile(sPath)
            End If
            sPath = m_sRwPath & "\Text\Touch\FX\Dtmf.png"
            If IO.File.Exists(sPath) Then
                m_pngIconDtmf = ReadBitmapFromFile(sPath)
            End If
            sPath = m_sRwPath & "\Text\Mouse\FX\Error.png"
            If IO.File.Exists(sPath) Then
                m_pngIconError = ReadBitmapFromFile(sPath)
            End If
            sPath = m_sRwPath & "\Text\Touch\FX\Gpi.png"
            If IO.File.Exists(sPath) Then
                m_pngIconGpi = ReadBitmapFromFile(sPath)
            End If
            Dim iGpo As Integer
            For iGpo = 0 To 7
                sPath = m_sRwPath & "\Text\Touch\FX\Gpo\Gpo" & (iGpo + 1) & ".png"
                If IO.File.Exists(sPath) Then
                    m_pngIconGpoNumeric(iGpo) = ReadBitmapFromFile(sPath)
                End If
            Next
            sPath = m_sRwPath & "\Text\Touch\FX\LiveInput.png"
            If IO.File.Exists(sPath) Then
                m_pngIconLiveInput = ReadBitmapFromFile(sPath)
            End If
            sPath = m_sRwPath & "\Text\Touch\FX\Locked.png"
            If IO.File.Exists(sPath) Then
                m_pngIconLocked = ReadBitmapFromFile(sPath)
            End If
            sPath = m_sRwPath & "\Text\Touch\FX\RecordOff.png"
            If IO.File.Exists(sPath) Then
                m_pngIconRecordOff = ReadBitmapFromFile(sPath)
            End If
            sPath = m_sRwPath & "\Text\Touch\FX\RecordOn.png"
            If IO.File.Exists(sPath) Then
                m_pngIconRecordOn = ReadBitmapFromFile(sPath)
            End If
            sPath = m_sRwPath & "\Text\Touch\FX\ManualTrigger.png"
            If IO.File.Exists(sPath) Then
                m_pngIconManualTrigger = ReadBitmapFromFile(sPath)
            End If
            sPath = m_sRwPath & "\Text\Mouse\FX\Missing.png"
            If IO.File.Exists(sPath) Then
                m_pngIconMissing = ReadBitmapFromFile(sPath)
            End If
            sPath = m_sRwPath & "\Text\Touch\FX\Text.png"
            If IO.File.Exists(sPath) Then
                m_pngIconSlate = ReadBitmapFromFile(sPath)
            End If
            sPath = m_sRwPath & "\Text\Touch\FX\Satellite.png"
            If IO.File.Exists(sPath) Then
                m_pngIconSatellite = ReadBitmapFromFile(sPath)
            End If
            sPath = m_sRwPath & "\Text\Touch\FX\Snipe.png"
            If IO.File.Exists(sPath) Then
                m_pngIconSnipe = ReadBitmapFromFile(sPath)
            End If
            sPath = m_sRwPath & "\Text\Touch\FX\Normal.png"
            If IO.File.Exists(sPath) Then
                m_pngIconNormal = ReadBitmapFromFile(sPath)
            End If

            sPath = m_sRwPath & "\Text\Touch\FX\Ros.png"
            If IO.File.Exists(sPath) Then
                m_pngIconRos = ReadBitmapFromFile(sPath)
            End If
            sPath = m_sRwPath & "\Text\Touch\FX\Slideshow.png"
            If IO.File.Exists(sPath) Then
                m_pngIconSlideshow = ReadBitmapFromFile(sPath)
            End If

            sPath = m_sRwPath & "\Text\Touch\FX\Unlocked.png"
            If IO.File.Exists(sPath) Then
                m_pngIconUnlocked = ReadBitmapFromFile(sPath)
            End If
            sPath = m_sRwPath & "\Text\Touch\FX\UpNext.png"
            If IO.File.Exists(sPath) Then
                m_pngIconUpNext = ReadBitmapFromFile(sPath)
            End If
            sPath = m_sRwPath & "\Text\Touch\FX\Zone.png"
            If IO.File.Exists(sPath) Then
                m_pngIconZone = ReadBitmapFromFile(sPath)
            End If
            sPath = m_sRwPath & "\Text\Touch\FX\ZoneWhite.png"
            If IO.File.Exists(sPath) Then
                m_pngIconZoneWhite = ReadBitmapFromFile(sPath)
            End If
            sPath = m_sRwPath & "\Text\Touch\FX\Remote.png"
            If IO.File.Exists(sPath) Then
                m_pngIconRemote = ReadBitmapFromFile(sPath)
            End If
            sPath = m_sRwPath & "\Text\Touch\FX\FlowShow.png"
            If IO.File.Exists(sPath) Then
                m_pngIconFlowShow = ReadBitmapFromFile(sPath)
            End If
            sPath = m_sRwPath & "\Text\Touch\FX\FlowSegment.png"
            If IO.File.Exists(sPath) Then
                m_pngIconFlowSegment = ReadBitmapFromFile(sPath)
            End If
        End If

    End Sub

    Private Sub ShowListItem()
    End Sub

    ''' <summary>
    ''' Derives the scroll state from the item count, using the slot just after the last item to get
    ''' the list height. For example, 20 touch rows end at 20*31 + 1 + 30 + 1 = 652 against a
    ''' visible 283 - 20 = 263, so the range is 0 to 389. A list that fits, or an empty list,
    ''' disables scrolling and resets the value to 0. When the list shrinks, the current value is
    ''' clamped, not reset.
    ''' </summary>
    Private Sub ResetScrolling()
        Dim iListCount As Integer
        iListCount = m_alRwItems.Count
        ' The visible height excludes the header only when the header is drawn, matching
        ' RwHeaderY.
        If m_iRwView = 1 And CBool(m_bRwHeaderEnable) Then
            m_lPanelHeight = Me.Height - IL_TEXT_HEADER_Y
        Else
            m_lPanelHeight = Me.Height
        End If
        If iListCount > 0 Then
            Dim iX As Integer, iY As Integer
            ItemToPoint(iListCount, iX, iY)
            If m_iRwView = 1 Then
                m_lListHeight = iY + GetTextSizeY() + 1
            Else
                ' In the grid, the slot after the last tile starts a new row when the items fill
                ' whole rows. For example, 5 items in 3 columns measure 114 + 110 = 224, while 6
                ' items measure 334.
                m_lListHeight = iY + IL_ICON_SIZE_Y + IL_ICON_MARGIN_Y
            End If
            If m_lListHeight > m_lPanelHeight Then
                m_lRwScrollMin = 0
                m_lRwScrollMax = m_lListHeight - m_lPanelHeight
                If m_lRwScrollValue > m_lRwScrollMax Then
                    m_lRwScrollValue = m_lRwScrollMax
                End If
                m_bRwScrollEnabled = True
                SetSliderThumb()
            Else
                m_lRwScrollMin = 0
                m_lRwScrollMax = 0
                m_lRwScrollValue = 0
                m_bRwScrollEnabled = False
            End If
        Else
            m_lRwScrollMin = 0
            m_lRwScrollMax = 0
            m_lRwScrollValue = 0
            m_bRwScrollEnabled = False
        End If
        SetScrollSlopRect()
        ' The repeat timer starts over with the longer initial delay.
        tmrRepeat.Interval = IL_SCROLL_TIME_START
        Invalidate()
    End Sub

    ''' <summary>
    ''' Thumb height is the track length scaled by the visible fraction of the list, with a minimum
    ''' of 17. For example, (283 - 34) * 263 / 652 ≈ 100. The thumb top then follows from the
    ''' current value.
    ''' </summary>
    Private Sub SetSliderThumb()
        If Not m_bRwScrollEnabled Then Exit Sub
        m_lRwScrollThumbHeight = CInt(CSng(Me.Height - IL_ARROW_SIZE_Y * 2) * CSng(m_lPanelHeight) / m_lListHeight)
        If m_lRwScrollThumbHeight < IL_SCROLL_THUMB_Y Then m_lRwScrollThumbHeight = IL_SCROLL_THUMB_Y
        m_lRwScrollThumbTop = ValueToThumb(m_lRwScrollValue)
        Invalidate()
    End Sub

    ''' <summary>
    ''' The rectangle is placed at X = width - 17 - 120 and Y = -120, with width = control width +
    ''' 120 and height = control height + 240.
    ''' </summary>
    Private Sub SetScrollSlopRect()
        SlopRect.X = Me.Width - IL_SCROLL_SIZE_X - SLOP_X
        SlopRect.Y = -SLOP_Y
        SlopRect.Width = Me.Width + SLOP_X
        SlopRect.Height = Me.Height + SLOP_X + SLOP_X
    End Sub

    ''' <summary>
    ''' Maps a scroll value to a thumb top by linear scaling over the free track, which is the track
    ''' length minus the thumb height. For example, with range 0..389 and a free track of 149, value
    ''' 141 gives 54. It is reached only through SetSliderThumb with scrolling on, when max is above
    ''' min.
    ''' </summary>
    Private Function ValueToThumb(ByRef in_lValue As Integer) As Integer
        Dim dMin As Double, dMax As Double
        dMin = m_lRwScrollMin
        dMax = m_lRwScrollMax
        Dim dValue As Double = in_lValue
        Dim dRange As Double = Me.Height - IL_ARROW_SIZE_Y * 2 - _
            m_lRwScrollThumbHeight
        Dim dResult As Double = (dValue - dMin) / (dMax - dMin) * dRange
        ValueToThumb = CInt(dResult)
    End Function

    ''' <summary>
    ''' Inverse of ValueToThumb. In the same example, a thumb top of 54 gives 54 / 149 * 389 ≈ 141.
    ''' </summary>
    Private Function ThumbToValue(ByVal in_lThumb As Integer) As Integer
        Dim dMin As Double, dMax As Double
        dMin = m_lRwScrollMin
        dMax = m_lRwScrollMax
        Dim dThumbTop As Double = in_lThumb
        Dim dRange As Double = Me.Height - IL_ARROW_SIZE_Y * 2 - _
            m_lRwScrollThumbHeight
        Dim dResult As Double = dThumbTop / dRange * (dMax - dMin) + dMin
        ThumbToValue = CInt(dResult)
    End Function

#End Region 'Internal

#Region "Instance Functions"

    ''' <summary>
    ''' Maps a point in list coordinates (screen Y minus header plus scroll value) to an item index,
    ''' or -1. Points in the scrollbar strip count only when scrolling is off or bAllowEnd is set.
    ''' Text rows are 31 or 21 pixels apart depending on touch mode, and grid tiles 114 by 110, with
    ''' columns beyond the tile count rejected. With bAllowEnd, points below the list or past the
    ''' last item return the item count, the slot after the last item.
    ''' </summary>
    Public Function PointToItem(ByVal iX As Integer, _
        ByVal iY As Integer, _
        Optional ByVal bAllowEnd As Boolean = False) As Integer

        PointToItem = -1
        If Not m_bRwScrollEnabled Or CBool(bAllowEnd) Or iX < Me.Width - IL_SCROLL_SIZE_X Then
            If m_iRwView = 1 Then
                If iX < 0 Or iX >= Me.Width - IL_SCROLL_SIZE_X Then
                    Return -1
                End If
                If iY < 0 Then
                    Return -1
                End If
                If iY >= m_lListHeight And Not bAllowEnd Then
                    Return -1
                End If
                Dim col As Integer = 0
                ' For touch rows, Y 125 gives 125 \ 31 = 4. X is not used here beyond the range
                ' check.
                Dim row As Integer = iY \ (GetTextSizeY() + IL_TEXT_MARGIN_Y)
                PointToItem = row
            Else
                ' For example, X 118 and Y 114 in a 3-column grid give column 1, row 1, which is
                ' item 4.
                If iX < 0 Or Not bAllowEnd And iX >= m_iTilesX * (IL_ICON_MARGIN_X + IL_ICON_SIZE_X) Then
                    Return -1
                End If
                If iY < 0 Then
                    Return -1
                End If
                If iY >= m_lListHeight And Not bAllowEnd Then
                    Return -1
                End If
                Dim col As Integer = iX \ (IL_ICON_MARGIN_X + IL_ICON_SIZE_X)
                Dim row As Integer = iY \ (IL_ICON_MARGIN_Y + IL_ICON_SIZE_Y)
                PointToItem = col + (row * m_iTilesX)
            End If
            If PointToItem < 0 Then
                PointToItem = -1
            End If
            If PointToItem > m_alRwItems.Count - 1 Then
                If CBool(bAllowEnd) Then
                    PointToItem = m_alRwItems.Count
                Else
                    PointToItem = -1
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns the top-left of an item in list coordinates. Any index is accepted, including the
    ''' item count, which callers use for the slot after the last item. For example, item 4 is at
    ''' (118, 114) in a 3-column grid and at (3, 125) in touch text view.
    ''' </summary>
    Public Sub ItemToPoint(ByVal lItem As Integer, _
        ByRef iX As Integer, _
        ByRef iY As Integer)

        If m_iRwView = 1 Then
            iX = IL_TEXT_MARGIN_X
            iY = lItem * (IL_TEXT_MARGIN_Y + GetTextSizeY()) + IL_TEXT_MARGIN_Y
        Else
            iX = (lItem Mod m_iTilesX) * (IL_ICON_MARGIN_X + IL_ICON_SIZE_X) + IL_ICON_MARGIN_X
            iY = (lItem \ m_iTilesX) * (IL_ICON_MARGIN_Y + IL_ICON_SIZE_Y) + IL_ICON_MARGIN_Y
        End If

    End Sub

    ''' <summary>
    ''' Returns 30 in touch mode and 20 otherwise. The row stride adds IL_TEXT_MARGIN_Y to this
    ''' value.
    ''' </summary>
    Public Function GetTextSizeY() As Integer
        If m_iRwTouch = 1 Then
            Return IL_TEXT_SIZE_Y_TOUCH
        Else
            Return IL_TEXT_SIZE_Y_MOUSE
        End If
    End Function

    Public Function GetTextOffsetY() As Integer
        If m_iRwTouch = 1 Then
            Return IL_TEXT_OFFSET_Y_TOUCH
        Else
            Return IL_TEXT_OFFSET_Y_MOUSE
        End If
    End Function

    ''' <summary>
    ''' FX icons sit 3 pixels down in touch playlists and in mouse mode, and 5 pixels down in other
    ''' touch lists.
    ''' </summary>
    Public Function GetFxIconOffsetY() As Integer
        If m_iRwTouch = 1 Then
            If m_iRwListType = LIST_TYPE_PLAY Then
                Return IL_FX_OFFSET_Y_PLAYLIST
            Else
                Return IL_FX_OFFSET_Y_TOUCH
            End If
        Else
            Return IL_FX_OFFSET_Y_MOUSE
        End If
    End Function

    ''' <summary>
    ''' Draws the bitmap at its own size, centred on each axis where it is smaller than the
    ''' rectangle. A larger bitmap is anchored at the rectangle's left or top and is not scaled.
    ''' Bitmaps with an alpha channel get a black backing first, so transparent areas show black.
    ''' </summary>
    Public Sub DrawBitmapInRect(ByRef g As Graphics, ByRef bmSrc As Bitmap, ByVal rectDst As Rectangle)
        Dim ximg As Integer = 0, yimg As Integer = 0, imgSX As Integer, imgSY As Integer
        imgSX = bmSrc.Width
        imgSY = bmSrc.Height
        If imgSX < rectDst.Width Then
            ximg = (rectDst.Width - imgSX) \ 2
        End If
        If imgSY < rectDst.Height Then
            yimg = (rectDst.Height - imgSY) \ 2
        End If
        Dim rectImg As New Rectangle(rectDst.Left + ximg, rectDst.Top + yimg, _
            imgSX, imgSY)
        If System.Drawing.Image.IsAlphaPixelFormat(bmSrc.PixelFormat) Then
            g.FillRectangle(New Pen(Color.Black).Brush, rectImg)
        End If
        g.DrawImage(bmSrc, rectImg)
    End Sub

    ''' <summary>
    ''' Creates a new bitmap of the aspect-corrected size from RemapBitmapRect, ignoring that
    ''' rectangle's offset, and draws the source scaled into it. The caller then holds both the
    ''' source and the new bitmap.
    ''' </summary>
    Public Function ResizeBitmap(ByVal bmSrc As Bitmap, _
        ByVal iDstWidth As Integer, _
        ByVal iDstHeight As Integer, _
        Optional ByVal bAspect09 As Boolean = False) As Bitmap
        Dim rectBmp As Rectangle = New Rectangle(0, 0, iDstWidth, iDstHeight)
        Dim rectNew As Rectangle = RemapBitmapRect(bmSrc, rectBmp, bAspect09)
        Dim bmDst As New Bitmap(rectNew.Width, rectNew.Height, bmSrc.PixelFormat)
        Dim gDst As Graphics = Graphics.FromImage(bmDst)
        gDst.DrawImage(bmSrc, 0, 0, rectNew.Width, rectNew.Height)
        gDst.Dispose()
        Return bmDst
    End Function

    ''' <summary>
    ''' Fits the source into the target rectangle by comparing its aspect with 4:3 (width*3 against
    ''' height*4). Narrower images keep full height, with the width scaled and centred horizontally.
    ''' Wider ones keep full width, with the height scaled and centred vertically; exactly 4:3 fills
    ''' the target. bAspect09 makes the result 1.125 times wider relative to its height. For
    ''' example, 300x400 into 100x75 gives 56x75 at X 22, and 1600x900 gives 100x56 at Y 9.
    ''' </summary>
    Public Function RemapBitmapRect(ByVal bmSrc As Bitmap, ByVal rectNew As Rectangle, _
        Optional ByVal bAspect09 As Boolean = False) As Rectangle
        Dim iWidth As Integer = bmSrc.Width
        Dim iHeight As Integer = bmSrc.Height
        Dim iDstWidth As Integer = rectNew.Width
        Dim iDstHeight As Integer = rectNew.Height
        Dim xi As Integer = 0, yi As Integer = 0
        Dim dx As Integer = iDstWidth
        Dim dy As Integer = iDstHeight
        Dim r1 As Integer = iWidth * 3
        Dim r2 As Integer = iHeight * 4

        If r1 < r2 Then
            Dim f As Double = iWidth / iHeight
            If CBool(bAspect09) Then f = f * 1.125
            dx = CInt(iDstHeight * f)
            xi = (iDstWidth - dx) \ 2
        ElseIf r1 > r2 Then
            Dim f As Double = iHeight / iWidth
            If CBool(bAspect09) Then f = f / 1.125
            dy = CInt(iDstWidth * f)
            yi = (iDstHeight - dy) \ 2
        End If
        RemapBitmapRect = New Rectangle(rectNew.Left + xi, rectNew.Top + yi, dx, dy)
    End Function


    ''' <summary>
    ''' Holds the cache mutex while emptying the queue, as every other cache access does.
    ''' </summary>
    Public Sub ClearIconCache()
        m_mutIconCache.WaitOne()
        m_qIcons.Clear()
        m_mutIconCache.ReleaseMutex()
    End Sub


    ''' <summary>
    ''' Searches linearly from the oldest entry, and the first entry with an exactly equal path
    ''' wins. Returns Nothing on a miss, which callers take as the cue to build the icon. The mutex
    ''' is released after the loop in every case, since any exception inside the loop is caught.
    ''' </summary>
    Public Function GetCachedIcon(ByVal sPath As String) As Bitmap

        Dim bmpIcon As Bitmap = Nothing

        m_mutIconCache.WaitOne()

        Try
            For Each de As DictionaryEntry In m_qIcons
                If CStr(de.Key) = sPath Then
                    bmpIcon = CType(de.Value, Bitmap)
                    Exit For
                End If
            Next
        Catch
        End Try

        m_mutIconCache.ReleaseMutex()

        Return bmpIcon

    End Function

    ''' <summary>
    ''' Appends without checking for an existing key, so the same path can appear twice. Once more
    ''' than 45 entries are queued, the oldest is dropped. The bitmap is stored by reference and is
    ''' not disposed when dropped.
    ''' </summary>
    Public Sub SetCachedIcon(ByVal sPath As String, ByRef bmpDst As Bitmap)

        m_mutIconCache.WaitOne()

        m_qIcons.Enqueue(New DictionaryEntry(sPath, bmpDst))
        If m_qIcons.Count > IL_ICON_CACHE_LIMIT Then
            m_qIcons.Dequeue()
        End If

        m_mutIconCache.ReleaseMutex()

    End Sub

    ''' <summary>
    ''' Reads the file and reduces it to a 100x75 thumbnail. Standard-definition frames (640 or 720
    ''' wide, 480 or 486 tall) are stretched to fill the box, and 486-line frames lose their top 6
    ''' lines first. Any other size is scaled with its aspect kept by ResizeBitmap. The full-size
    ''' bitmap is disposed and the result cached. When the read yields no bitmap, Nothing is cached
    ''' and returned, so the next paint reads the file again.
    ''' </summary>
    Public Function MakeIcon(ByVal sPath As String) As Bitmap

        Dim bmpIcon As Bitmap = Nothing

        bmpIcon = ReadBitmapFromFile(sPath)
        Dim bmpRead As Bitmap = bmpIcon

        If TypeOf bmpIcon Is Bitmap Then

            If (bmpIcon.Width = 640 Or bmpIcon.Width = 720) And _
                (bmpIcon.Height = 480 Or bmpIcon.Height = 486) Then

                If (bmpIcon.Height = 486) Then
                    ' The crop keeps rows 6 to 485, leaving a 480-line frame before it is
                    ' stretched.
                    Dim rectClone As Rectangle = New Rectangle(0, 6, bmpIcon.Width, bmpIcon.Height - 6)
                    bmpIcon = bmpIcon.Clone(rectClone, bmpIcon.PixelFormat)
                End If

                Dim bmFull As New Bitmap(IL_ICON_PIC_SIZE_X, IL_ICON_PIC_SIZE_Y, bmpIcon.PixelFormat)
                Dim bmGra As Graphics = Graphics.FromImage(bmFull)
                bmGra.DrawImage(bmpIcon, 0, 0, IL_ICON_PIC_SIZE_X, IL_ICON_PIC_SIZE_Y)
                bmGra.Dispose()
                ' Disposes only the cropped clone. The bitmap read from disk is disposed below in
                ' both branches.
                If bmpIcon IsNot bmpRead Then bmpIcon.Dispose()
                bmpIcon = bmFull

            Else
                'shrink the entire image to the icon size
                bmpIcon = ResizeBitmap(bmpIcon, _
                    IL_ICON_PIC_SIZE_X, IL_ICON_PIC_SIZE_Y)
            End If
            bmpRead.Dispose()

        End If

        SetCachedIcon(sPath, bmpIcon)

        MakeIcon = bmpIcon

    End Function

    ''' <summary>
    ''' Returns the full timecode when frames are shown and the item is not an event. Otherwise it
    ''' returns the first 8 characters, so "00:00:02;00" becomes "00:00:02"; that path requires at
    ''' least 8 characters.
    ''' </summary>
    Private Function MayShowFrames(ByVal sTimecode As String, Optional ByVal bIsEvent As Boolean = False) As String
        If CBool(m_bRwShowFrames) And Not bIsEvent Then
            Return sTimecode
        Else
            Return sTimecode.Substring(0, 8)
        End If
    End Function

    Private Sub tmrCache_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCache.Tick
    End Sub

    ' Given scroll state, what is the index of the last item displayed?
    Public Function GetMaxVisibleItems() As Integer
        ' The Y passed is the viewport height measured from the list top, with the scroll value
        ' not added. In touch text view at height 283 this is 283 - 20 + 1 = 264, giving row 8, or
        ' the item count if the list is shorter. In the grid the probe is the bottom-right corner
        ' at height plus one margin; at 365 x 283 it reads column 3, row 2 and returns 9, or the
        ' count if that is smaller.
        Dim iItem As Integer
        Dim iY As Integer
        If m_iRwView = 1 Then
            iY = Me.Height - RwHeaderY + 1
            iItem = PointToItem(0, iY, True)
        Else
            iY = Me.Height + IL_ICON_MARGIN_Y
            iItem = PointToItem(Me.Width - IL_SCROLL_SIZE_X - 1, iY, True)
        End If
        Return iItem
    End Function

    ' Given scroll state, what is the index of the first item displayed?
    Public Function GetTopItem() As Integer
        ' Reads the item at the scroll value, which is the list Y at the top of the body. Returns
        ' -1 when no item is there.
        Dim iItem As Integer = PointToItem(0, m_lRwScrollValue)
        Return iItem
    End Function

#End Region

End Class
