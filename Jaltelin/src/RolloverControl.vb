Public Class RolloverControl

#Region " Private Constants "

    ' Standard location for text on standard buttons (no icon)       
    Private Const BTN_TEXT_OFFSET_L_X As Integer = 0
    Private Const BTN_TEXT_OFFSET_L_Y As Integer = 0
    Private Const BTN_TEXT_OFFSET_S_X As Integer = 0
    Private Const BTN_TEXT_OFFSET_S_Y As Integer = 0

    ' Default location for Microsoft Windows icon (and RAD libs Icon superimposition)
    Private Const BTN_ICON_OFFSET_X As Integer = 5
    Private Const BTN_ICON_OFFSET_Y As Integer = 5

    ' Minimum margin for text buttons (standard buttons maintain overall size and contract this first)
    Private Const BTN_TEXT_MARGIN_X As Integer = 3
    Private Const BTN_TEXT_MARGIN_Y As Integer = 3
    Private Const BTN_TEXT_LINE_HEIGHT_S_Y As Integer = -3

#End Region

#Region " Private Variables "

    ' Private state variables for supporting public properties
    Dim m_iFlags As Integer = 0
    ''' <summary>
    ''' State index of the last repaint or MayInvalidate call, as computed by ButtonFlagsToState.
    ''' MayInvalidate compares the new index against it to decide whether to repaint.
    ''' </summary>
    Dim m_iState As Integer = 0
    Dim m_sRwPath As String = ""
    Dim m_iRwIconState As Integer = 0

    ' Private display level variables for supporting public properties
    Dim m_iRwTextMarginX As Integer = BTN_TEXT_MARGIN_X
    Dim m_iRwTextMarginY As Integer = BTN_TEXT_MARGIN_Y
    Dim m_iRwDownOffsetX As Integer = 1
    Dim m_iRwDownOffsetY As Integer = 1
    ' Private content variables for supporting public properties
    Dim m_strTitle As String = ""
    Dim m_strTitleTop As String = ""
    Dim m_strTitleBottom As String = ""

    ' Private display variables for supporting public properties
    Dim m_oFontTitleLarge As Font = New Font("Arial", 12, FontStyle.Bold)
    Dim m_oFontTitleSmall As Font = New Font("Arial", 8.5, FontStyle.Bold)
    Dim m_oRwTextOnColor As Color = Color.FromArgb(255, 255, 255)
    Dim m_oRwTextOffColor As Color = Color.FromArgb(255, 255, 255)
    Dim m_oRwTextDisabledColor As Color = Color.FromArgb(128, 128, 128)
    Dim m_oRwTextBottomColor As Color = Color.FromArgb(255, 127, 0)

    ' Private alignment state variables for supporting public properties
    Dim m_eRwTextAlignment As StringAlignment = StringAlignment.Center

    ' Private image variables for supporting public properties
    Dim m_bmpImage(7)
    ''' <summary>
    ''' Both arrays have slots 0 to 7. m_bmpImage slot n comes from RwPath\n.png or n.bmp and is
    ''' shown for button state n. m_bmpIconImage slot n comes from RwPath\Icon\n.png and is picked
    ''' by RwIconState, not by the button state.
    ''' </summary>
    Dim m_bmpIconImage(7)

    ' Private User-defined variables for supporting public properties
    Dim m_iIndex As Integer = -1

    Private e As System.Windows.Forms.PaintEventArgs = Nothing
    Private timerStartTicks As Long = 0

    'Click event parameters
    Public ClickButton As Integer = 0
    Public ClickShift As Integer = 0
    Public ClickX As Integer = 0
    Public ClickY As Integer = 0
    Public MouseX As Integer = 0
    Public MouseY As Integer = 0
    Dim ClickMode As Long = 0

#End Region

#Region " Constructors "
    'constructor
    '-----------
    Sub New()
        MyBase.New
        InitializeComponent()
        SetupStyle()

        ReloadImages()

    End Sub

#End Region

#Region " Public Properties "

    Public Event MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)

    ''' <summary>
    ''' Flag bits: 1 = over, 2 = down, 4 = disabled, 8 = value (on). Bit 32 is never set in this
    ''' class, but while it is set Over cannot turn on. This setter repaints unconditionally, unlike
    ''' the single-flag properties, which go through MayInvalidate.
    ''' </summary>
    Public Property Flags() As Integer
        Get
            Flags = m_iFlags
        End Get
        Set(ByVal Value As Integer)
            m_iFlags = Value
            Invalidate()
        End Set
    End Property

    Public Property Over() As Integer
        Get
            If (m_iFlags And bfOver) <> 0 Then Over = 1 Else Over = 0
        End Get
        Set(ByVal NewState As Integer)
            ' The timer start is recorded only when Over actually turns on. Repeated Over = 1
            ' calls therefore do not extend the 1000-tick window checked in tmrOver_Tick.
            If NewState <> 0 And (m_iFlags And bfNoOver) = 0 And (m_iFlags And bfOver) = 0 Then
                m_iFlags = m_iFlags Or bfOver
                SetTimerOver()
            ElseIf NewState = 0 And (m_iFlags And bfOver) <> 0 Then
                m_iFlags = m_iFlags And Not bfOver
                ClearTimerOver()
            End If
            MayInvalidate()
        End Set
    End Property
    Public Property Down() As Integer
        Get
            If (m_iFlags And bfDown) <> 0 Then Down = 1 Else Down = 0
        End Get
        Set(ByVal NewState As Integer)
            If NewState <> 0 And (m_iFlags And bfDown) = 0 Then
                m_iFlags = m_iFlags Or bfDown
            ElseIf NewState = 0 And (m_iFlags And bfDown) <> 0 Then
                m_iFlags = m_iFlags And Not bfDown
            End If
            MayInvalidate()
        End Set
    End Property
    Public Property Disabled() As Integer
        Get
            If (m_iFlags And bfDisabled) <> 0 Then
                Disabled = 1
            Else
                Disabled = 0
            End If
        End Get
        Set(ByVal NewState As Integer)
            If NewState <> 0 Then
                m_iFlags = m_iFlags Or bfDisabled
            Else
                m_iFlags = m_iFlags And Not bfDisabled
            End If
            MayInvalidate()
        End Set
    End Property

    Public Property Value() As Integer
        Get
            If (m_iFlags And bfOn) <> 0 Then
                Value = 1
            Else
                Value = 0
            End If
        End Get
        Set(ByVal NewState As Integer)
            If NewState <> 0 Then
                m_iFlags = m_iFlags Or bfOn
            Else
                m_iFlags = m_iFlags And Not bfOn
            End If
            MayInvalidate()
        End Set
    End Property

#End Region

#Region " Public RW Properties "

    Public Property RwPath() As String
        Get
            RwPath = m_sRwPath
        End Get
        Set(ByVal Value As String)
            ' ReloadImages clears every image and icon slot first, so a bitmap assigned through
            ' Image is discarded here.
            m_sRwPath = Value
            Me.ReloadImages()
            Me.Invalidate()
        End Set
    End Property
    Public Property RwIconState() As Integer
        Get
            RwIconState = m_iRwIconState
        End Get
        Set(ByVal Value As Integer)
            ' Redraw uses this value directly as an index into m_bmpIconImage, so it must stay
            ' within 0 to 7.
            m_iRwIconState = Value
            Me.Invalidate()
        End Set
    End Property

#End Region '' Public RW Properties

#Region " Public RW text properties "

    Public Property Title() As String
        Get
            Title = m_strTitle
        End Get
        Set(ByVal strValue As String)
            m_strTitle = strValue
            Me.Invalidate()
        End Set
    End Property
    'TitleTop
    '------------
    Public Property TitleTop() As String
        Get
            TitleTop = m_strTitleTop
        End Get
        Set(ByVal strVal As String)
            m_strTitleTop = strVal
            Me.Invalidate()
        End Set
    End Property

    'TitleBottom
    '------------
    Public Property TitleBottom() As String
        Get
            TitleBottom = m_strTitleBottom
        End Get
        Set(ByVal strVal As String)
            m_strTitleBottom = strVal
            Me.Invalidate()
        End Set
    End Property

#End Region 'Public RW text properties

#Region " Public RW image properties "

    Public Property Image() As Bitmap
        Get
            Image = m_bmpImage(0)
        End Get
        Set(ByVal Value As Bitmap)
            m_bmpImage(0) = Value
            Me.Invalidate()
        End Set
    End Property

#End Region 'Public RW images properties

#Region " Public RW button placement properties "

    'Index
    '-----
    Public Property Index() As Integer
        Get
            Index = m_iIndex
        End Get
        Set(ByVal iNew As Integer)
            m_iIndex = iNew
        End Set
    End Property

    'TextMarginX
    '-----------
    Public Property RwTextMarginX() As Integer
        Get
            RwTextMarginX = m_iRwTextMarginX
        End Get
        Set(ByVal iNew As Integer)
            ' The margin, down-offset and font setters do not invalidate. New values show only at
            ' the next paint.
            m_iRwTextMarginX = iNew
        End Set
    End Property

    'TextMarginY
    '-----------
    Public Property RwTextMarginY() As Integer
        Get
            RwTextMarginY = m_iRwTextMarginY
        End Get
        Set(ByVal iNew As Integer)
            m_iRwTextMarginY = iNew
        End Set
    End Property

    'DownOffsetX
    '-----------
    Public Property RwDownOffsetX() As Integer
        Get
            RwDownOffsetX = m_iRwDownOffsetX
        End Get
        Set(ByVal iNew As Integer)
            m_iRwDownOffsetX = iNew
        End Set
    End Property

    'DownOffsetY
    '-----------
    Public Property RwDownOffsetY() As Integer
        Get
            RwDownOffsetY = m_iRwDownOffsetY
        End Get
        Set(ByVal iNew As Integer)
            m_iRwDownOffsetY = iNew
        End Set
    End Property

#End Region 'Public RW button placement properties

#Region " Public RW font properties "

    'FontTitleLarge
    '---------------
    Public Property RwFontTitleLarge() As Font
        Get
            RwFontTitleLarge = m_oFontTitleLarge
        End Get
        Set(ByVal oFont As Font)
            m_oFontTitleLarge = oFont
        End Set
    End Property

    'FontTitleSmall
    '---------------
    Public Property RwFontTitleSmall() As Font
        Get
            RwFontTitleSmall = m_oFontTitleSmall
        End Get
        Set(ByVal oFont As Font)
            m_oFontTitleSmall = oFont
        End Set
    End Property

#End Region 'Public RW font properties


#Region " Public RW text color properties "

    'TextOnColor
    '------------
    Public Property RwTextOnColor() As Color
        Get
            RwTextOnColor = m_oRwTextOnColor
        End Get
        Set(ByVal oNewColor As Color)
            m_oRwTextOnColor = oNewColor
            Me.Invalidate()
        End Set
    End Property

    'TextOffColor
    '------------
    Public Property RwTextOffColor() As Color
        Get
            RwTextOffColor = m_oRwTextOffColor
        End Get
        Set(ByVal oNewColor As Color)
            m_oRwTextOffColor = oNewColor
            Me.Invalidate()
        End Set
    End Property

    'TextDisabledColor
    '-----------------
    Public Property RwTextDisabledColor() As Color
        Get
            RwTextDisabledColor = m_oRwTextDisabledColor
        End Get
        Set(ByVal oNewColor As Color)
            m_oRwTextDisabledColor = oNewColor
            Me.Invalidate()
        End Set
    End Property

    'TextBottomColor
    '---------------
    Public Property RwTextBottomColor() As Color
        Get
            RwTextBottomColor = m_oRwTextBottomColor
        End Get
        Set(ByVal oNewColor As Color)
            m_oRwTextBottomColor = oNewColor
            Me.Invalidate()
        End Set
    End Property

#End Region 'Public RW text color properties

#Region " Public text alignment properties "

    'TextAlignment
    '-------------
    Public Property RwTextAlignment() As StringAlignment
        Get
            RwTextAlignment = m_eRwTextAlignment
        End Get
        Set(ByVal eNew As StringAlignment)
            m_eRwTextAlignment = eNew
            Me.Invalidate()
        End Set
    End Property
#End Region 'Public text alignment properties

#Region "Event handlers"

#Region "Event handlers: Control"

    Private Sub RolloverControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ReloadImages()
    End Sub

    ''' <summary>
    ''' With AutoSize on, the control takes the size of the current state's image, unless the
    ''' background layout is Stretch. m_iState is only updated by Redraw and MayInvalidate, so a
    ''' change of state resizes the control at the next layout pass.
    ''' </summary>
    Private Sub RolloverControl_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout
        ' Resize control to fit new image (if any)
        If AutoSize = True AndAlso TypeOf (m_bmpImage(m_iState)) Is Bitmap Then
            Dim bmpTemp As Bitmap

            ' Use state-specific image as sizing template
            bmpTemp = m_bmpImage(m_iState)

            ' Conditionally resize control to match sizing template image
            If Me.Width <> bmpTemp.Width And Me.BackgroundImageLayout <> ImageLayout.Stretch Then
                Me.Width = bmpTemp.Width
            End If
            If Me.Height <> bmpTemp.Height And Me.BackgroundImageLayout <> ImageLayout.Stretch Then
                Me.Height = bmpTemp.Height
            End If
        End If
    End Sub

#End Region '' Event handlers: Control

#Region "Event handlers: Mouse"
    Private Sub RolloverControl_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseEnter
    End Sub
    'MouseLeave handler - Restore control to IDLE state
    '--------------------------------------------------
    Private Sub RolloverControl_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.MouseLeave
        'Cancel the timer and set state to idle
        '--------------------------------------
        Me.Over = 0
    End Sub

    'MouseMove event handler
    '-----------------------
    Private Sub RolloverControl_MouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove

        ' ClickMode is 1 from MouseDown until MouseUp and 0 otherwise.
        If ClickMode = 0 Then
            ' Over is set only when both X and Y differ from the position recorded on the previous
            ' move.
            If MouseX <> e.X And MouseY <> e.Y Then
                Over = 1
            End If
        ElseIf ClickMode = 1 Then
            'the down handler has set clickmode to 1, this allows
            'the user to press the down button, then roll off the control
            'to abort the cick event. When rolling off, the button state
            'will revert to "over", and if moved back on, will again revert
            'to down. Not unlike behavior with many buttons that the user
            'is used to. When ClickMode = 1, we are in "abort" mode, we basically
            'presume that the click will eventually happen if the user
            'moves off, so when moving on we simply track whether the state is
            'over or normal
            'CHECK IF WE'RE OVER THE CONTROL AND WE STILL HAVEN'T DECIDED
            If System.Drawing.RectangleF.FromLTRB(0, 0, Me.Width, Me.Height).Contains(e.X, e.Y) Then
                ' While a button is held, the mouse stays captured, so moves keep arriving outside
                ' the bounds. Over follows the pointer in and out, and Redraw paints at once
                ' instead of waiting for the next paint message.
                If Over = 0 Then
                    Over = 1
                    Using g As Graphics = Me.CreateGraphics()
                        Redraw(g)
                    End Using

                End If
            Else
                'WE'RE NOT OVER THE CONTROL BUT STILL MIGHT BE DEPRESSED
                'CHECK IF THIS IS A NEW MOVE AND IF WE WERE PREVIOUSLY
                'INFORMED OF A MOVE
                If Over Then
                    Over = 0
                    Using g As Graphics = Me.CreateGraphics()
                        Redraw(g)
                    End Using
                End If
            End If
        End If
        ' Recorded on every move in either mode, for the comparison in the ClickMode 0 branch.
        MouseX = e.X
        MouseY = e.Y
    End Sub

    'MouseDown event handler
    '-----------------------
    Private Sub RolloverControl_MouseDown(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' Down is set before the event is raised, so handlers already see Down = 1.
        Down = 1
        ClickMode = 1
        RaiseEvent MouseDown(Me, e)
    End Sub

    'MouseUp Event handler
    '---------------------
    Private Sub RolloverControl_MouseUp(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        Down = 0
        ClickMode = 0
    End Sub

    'Click Event handler
    '---------------------
    Private Sub RolloverControl_MouseClick(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseClick
    End Sub


#End Region '' Event handlers: Mouse

#End Region

#Region " Private Methods "

    'SetTimerOver
    'sets timer to detect mouse leave. Call this method when
    'controls go to an over state so a background paint doesn't cause
    'incorrectly reporting a rollover state
    '-------------------------------------------------------------------
    Public Sub SetTimerOver()
        ' Start of the window that tmrOver_Tick measures against 1000 ticks.
        timerStartTicks = GetTickCount()

        If Not tmrOver.Enabled Then
            tmrOver.Enabled = True
        End If
    End Sub

    'ClearTimerOver
    'Clears timer to detect mouse leave. 
    'MUST call when mouse leaves, or other events call for leaving 
    '(e.g. clicking button bar on the X, which removes the rollover 
    ' state of the button). Until the timer is cleared or disabled,
    ' a background paint will disable effects
    '-------------------------------------------------------------------
    Public Sub ClearTimerOver()
        If tmrOver.Enabled Then
            tmrOver.Enabled = False
        End If
    End Sub

#End Region 'Private Methods

#Region "Event handlers: Control Timer"
    ''' <summary>
    ''' The timer is disabled while checking and re-enabled only while inside the window. Once more
    ''' than 1000 ticks have passed since SetTimerOver, Over is cleared, and that also stops the
    ''' timer through ClearTimerOver. A later move that changes both coordinates sets Over again and
    ''' restarts the window.
    ''' </summary>
    Private Sub tmrOver_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrOver.Tick
        ' Function checks for mouse moving off without mouse leave event firing (caused by 
        ' background painting, MouseLeave control box) and corrects screwed up rollover 
        'state
        tmrOver.Enabled = False
        If GetTickCount() - timerStartTicks > BTN_ROLLOVER_TIMEOUT Then
            Over = 0
        Else
            tmrOver.Enabled = True
        End If

    End Sub
#End Region


#Region " Public Methods "

    'Public drawing method
    '---------------------
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim g As Graphics
        ' The base class paints the background first, so the state image is drawn over it.
        MyBase.OnPaint(e)

        g = e.Graphics
        If Me.Visible Then
            Redraw(g)
        End If
    End Sub

    'Public drawing method (for when controls has background image)
    '--------------------------------------------------------------
    Protected Sub Redraw(ByVal g As Graphics)


        Dim bmpIconBitmap As Bitmap
        Dim bmpBitmap As Bitmap
        Dim blnValue As Boolean
        Dim iState As Integer
        Dim blnHaveBitmap As Boolean
        Dim rectBounds As Rectangle 'get the area we need to draw the text

        'Get control flags in current state
        blnValue = (m_iFlags And bfOn) <> 0

        'Compute new state for image display
        m_iState = ButtonFlagsToState(m_iFlags)

        'Show new state

        iState = m_iState
        ' Fallback order for a missing state image: slot 2 when the value bit is set, otherwise
        ' slot 0. If neither is usable, the placeholder below is drawn.
        blnHaveBitmap = TypeOf m_bmpImage(iState) Is Bitmap
        If Not blnHaveBitmap And blnValue And TypeOf m_bmpImage(2) Is Bitmap Then
            'not money, but we have a value state image to substitute
            iState = 2
            blnHaveBitmap = True
        ElseIf Not blnHaveBitmap And TypeOf m_bmpImage(0) Is Bitmap Then
            'don't have this state, use the first image
            iState = 0
            blnHaveBitmap = True
        End If
        If blnHaveBitmap Then

            ' The image is stretched to the full control size whatever its own size is.
            bmpBitmap = m_bmpImage(iState)
            'we no longer modify the bitmap itself, so don't care if this is a duplicate
            ' and we can skip moving and declaring
            g.DrawImage(bmpBitmap, 0, 0, Me.Width, Me.Height)
        Else
            'They don't want no stinkin' image, that means they just want to draw an "X"
            'This can be forced by creating a buttonbar with no images
            'Let's draw an X or two diagonal lines in the button's rectangle to distinguish it from other buttons

            Dim myPen As System.Drawing.Pen
            Dim myPen2 As System.Drawing.Pen

            ' Drawn when no usable image exists, for example when RwPath is empty or none of its
            ' files loaded.
            myPen = New Pen(Color.Red)
            myPen2 = New Pen(Color.CornflowerBlue)
            g.FillRectangle(myPen2.Brush, 0, 0, Me.Width - 1, Me.Height - 1)
            g.DrawRectangle(myPen, 0, 0, Me.Width - 1, Me.Height - 1)
            g.DrawLine(myPen, 0, 0, Me.Width - 1, Me.Height - 1)
            g.DrawLine(myPen, 0, Me.Height - 1, Me.Width - 1, 0)

        End If
        rectBounds.Height = Me.Height
        rectBounds.Width = Me.Width
        rectBounds.X = 0
        rectBounds.Y = 0


        ' A non-empty top or bottom title switches to the split layout. The empty half is still
        ' passed on and draws nothing. For example, height 54 gives two boxes of height 27, at Y 0
        ' and Y 27. The bottom box's non-zero Y is what makes DrawTitleInBox use the bottom color.
        If Len(m_strTitleTop) <> 0 Or Len(m_strTitleBottom) <> 0 Then

            'draw first title in half of the bounds
            rectBounds.Height = Me.Height \ 2
            DrawTitleInBox(g, iState, rectBounds, m_strTitleTop)

            'draw the bottom title into the other half
            rectBounds.Y = Me.Height \ 2
            DrawTitleInBox(g, iState, rectBounds, m_strTitleBottom)
        Else
            'draw normal title
            If Len(m_strTitle) Then DrawTitleInBox(g, iState, rectBounds, m_strTitle)

        End If


        'Add Icon to button bar buttons
        iState = m_iRwIconState
        blnHaveBitmap = TypeOf m_bmpIconImage(iState) Is Bitmap
        ' Icon fallback: icon state 4 uses slot 2, and any other missing slot uses slot 0. Without
        ' either, no icon is drawn.
        If Not blnHaveBitmap And iState = 4 And TypeOf m_bmpIconImage(2) Is Bitmap Then
            'not money, but we have a value state image to substitute
            iState = 2
            blnHaveBitmap = True
        ElseIf Not blnHaveBitmap And TypeOf m_bmpIconImage(0) Is Bitmap Then
            'don't have this state, just show the over state icon (until we have an image that reflects something else)
            iState = 0
            blnHaveBitmap = True
        End If
        If blnHaveBitmap Then

            ' Icons go in extreme lower-right corner of button graphics
            bmpIconBitmap = m_bmpIconImage(iState)
            ' The icon keeps its own size and is inset from the lower-right corner. For example,
            ' an 81x54 control with a 16x16 icon draws it at x = 81 - 5 - 16 = 60 and y = 54 - 5 -
            ' 16 = 33.
            g.DrawImage(bmpIconBitmap, Me.Width - BTN_ICON_OFFSET_X - bmpIconBitmap.Width, Me.Height - BTN_ICON_OFFSET_Y - bmpIconBitmap.Height, _
                        bmpIconBitmap.Width, bmpIconBitmap.Height)

        End If


    End Sub

    ''' <summary>
    ''' Tries the large font on one line, then the small font on one line, then the small font
    ''' wrapped over as many lines as fit, truncating the last one. rect is only read here.
    ''' </summary>
    Private Sub DrawTitleInBox(ByVal g As Graphics, ByVal state As Integer, ByRef rect As Rectangle, ByVal sText As String)
        Dim brushText As Brush
        Dim X As Single
        Dim Y As Single
        Dim iFrom As Integer
        Dim iLast As Integer
        Dim iBreak As Integer
        Dim iSizedWidth As Single
        Dim blnCanDrawLargeFont As Boolean
        Dim i As Integer
        Dim iLoop As Integer
        Dim strTitleWidthSizer As String
        Dim sizeString As SizeF
        Dim blnIsOn As Boolean
        Dim szFormat As New System.Drawing.StringFormat
        Dim fLargeHeight As Single
        Dim iLineHeight As Integer
        Dim iDownOffsetX As Integer
        Dim iDownOffsetY As Integer
        Dim XTextAlign As Integer
        Dim iLines As Integer
        Dim fLines() As String

        ReDim fLines(9)
        i = 0 : iFrom = 0

        ' The down offset shifts only the text; the background image does not move.
        If (Me.Down > 0) Then
            iDownOffsetX = m_iRwDownOffsetX
            iDownOffsetY = m_iRwDownOffsetY
        Else
            iDownOffsetX = 0
            iDownOffsetY = 0
        End If


        blnIsOn = ((m_iFlags And bfOn) <> 0)
        ' Color precedence: a box below the top edge always uses the bottom color, then the value
        ' bit selects the on color, then state 3 selects the disabled color, and everything else
        ' uses the off color.
        If rect.Y <> 0 Then
            brushText = (New System.Drawing.Pen(m_oRwTextBottomColor)).Brush
        ElseIf blnIsOn Then
            brushText = (New System.Drawing.Pen(m_oRwTextOnColor)).Brush
        ElseIf (state = bsDisabled) Then
            brushText = (New System.Drawing.Pen(m_oRwTextDisabledColor)).Brush
        Else
            brushText = (New System.Drawing.Pen(m_oRwTextOffColor)).Brush
        End If

        szFormat.Alignment = m_eRwTextAlignment
        ' XTextAlign is the anchor point that StringFormat aligns against. For width 81, Center
        ' gives 40 and Far with margin 3 gives 78.
        If m_eRwTextAlignment = StringAlignment.Center Then
            XTextAlign = Me.Width \ 2
        ElseIf m_eRwTextAlignment = StringAlignment.Near Then
            XTextAlign = m_iRwTextMarginX
        ElseIf m_eRwTextAlignment = StringAlignment.Far Then
            XTextAlign = Me.Width - m_iRwTextMarginX
        End If


        'Large Title First
        blnCanDrawLargeFont = False
        If Not IsNothing(m_oFontTitleLarge) Then
            sizeString = g.MeasureString(sText, m_oFontTitleLarge)
            iSizedWidth = sizeString.Width
            fLargeHeight = sizeString.Height
            ' A line fits when its measured width is at most rect.Width minus the X margin, for
            ' example 81 - 3 = 78. The margin is subtracted once, not once per side.
            If iSizedWidth <= (rect.Width - m_iRwTextMarginX) Then
                blnCanDrawLargeFont = True
            End If
        End If


        If blnCanDrawLargeFont Then
            ' Change the font, then print as one line.
            g.DrawString(sText, m_oFontTitleLarge, brushText, BTN_TEXT_OFFSET_L_X + iDownOffsetX + XTextAlign, _
                         BTN_TEXT_OFFSET_L_Y + iDownOffsetY + rect.Y + (rect.Height - fLargeHeight) / 2, szFormat)

        Else
            ' Change to small font.
            ' Small Title First
            sizeString = g.MeasureString(sText, m_oFontTitleSmall)
            iSizedWidth = sizeString.Width
            fLargeHeight = sizeString.Height
            ' Wrapped lines are packed 3 pixels tighter than the measured height. For example, a
            ' small-font height of 14 gives a line pitch of 11.
            iLineHeight = CInt(fLargeHeight) + BTN_TEXT_LINE_HEIGHT_S_Y
            If iSizedWidth <= (rect.Width - m_iRwTextMarginX) Then
                ' Change the font, then print as one line.
                g.DrawString(sText, m_oFontTitleSmall, brushText, BTN_TEXT_OFFSET_L_X + iDownOffsetX + XTextAlign, _
                             BTN_TEXT_OFFSET_L_Y + iDownOffsetY + rect.Y + (rect.Height - fLargeHeight) / 2, szFormat)
            Else
                'long title

                sizeString = g.MeasureString("T", m_oFontTitleSmall)
                ' For example, with pitch 11 and margin 3, a full height of 54 allows (54 - 3) \
                ' 11 = 4 lines, and a half box of 27 allows 2. With 0 lines the loop below never
                ' runs, iFrom stays 0 and nothing is drawn.
                iLines = (rect.Height - m_iRwTextMarginY) \ iLineHeight
                If iLines > 9 Then ReDim fLines(iLines)
                If iLines = 1 Then
                    'if just 1 line, truncate the single line
                    fLines(0) = TruncateString(g, sText, m_oFontTitleSmall, rect.Width - m_iRwTextMarginX, True)
                    g.DrawString(fLines(0), m_oFontTitleSmall, brushText, BTN_TEXT_OFFSET_L_X + iDownOffsetX + XTextAlign, _
                                 BTN_TEXT_OFFSET_L_Y + iDownOffsetY + rect.Y + (rect.Height - fLargeHeight) / 2, szFormat)

                Else

                    ' Break into 2 lines, left-justified within each line.
                    ' Compute the line break.
                    'parse the line into our array
                    'parse the first line

                    fLines(0) = sText.Trim

                    ' Each pass splits fLines(i) and leaves the remainder in fLines(i + 1). iFrom
                    ' counts the lines filled, and the loop stops early at an empty remainder.
                    For i = 0 To (iLines - 1)
                        strTitleWidthSizer = fLines(i)
                        If Len(strTitleWidthSizer) = 0 Then Exit For 'if ran out of words before number of lines
                        If i < (iLines - 1) Then
                            'not the last line, parse next line out
                            iLast = 0
                            iBreak = 0
                            ' Finds the longest prefix that fits (iLast) and the last space within
                            ' it (iBreak). The scan stops at the first prefix that is too wide.
                            For iLoop = 1 To Len(strTitleWidthSizer)
                                sizeString = g.MeasureString(Strings.Left(strTitleWidthSizer, iLoop), m_oFontTitleSmall)
                                If sizeString.Width <= (rect.Width - m_iRwTextMarginX) Then
                                    iLast = iLoop
                                    If Mid(strTitleWidthSizer, iLoop, 1) = " " Then
                                        iBreak = iLoop
                                    End If
                                Else
                                    Exit For
                                End If
                            Next iLoop
                            ' Breaking at a space drops that space. With no space in the fitting
                            ' prefix, the word is cut hard at iLast.
                            If iBreak Then
                                fLines(i) = Strings.Left(strTitleWidthSizer, iBreak - 1)
                                fLines(i) = fLines(i).Trim
                                fLines(i + 1) = Mid(strTitleWidthSizer, iBreak + 1)
                                fLines(i + 1) = fLines(i + 1).Trim
                            Else
                                fLines(i) = Strings.Left(strTitleWidthSizer, iLast)
                                fLines(i) = fLines(i).Trim
                                fLines(i + 1) = Mid(strTitleWidthSizer, iLast + 1)
                                fLines(i + 1) = fLines(i + 1).Trim
                            End If
                        Else
                            'this is the last possible line, truncate it
                            fLines(i) = TruncateString(g, strTitleWidthSizer, m_oFontTitleSmall, rect.Width - m_iRwTextMarginX, True)
                        End If
                        iFrom = i + 1
                    Next i

                    ' Centers the block of iFrom lines in the box. For example, height 27 with 2
                    ' lines of pitch 11 gives 13.5 - 11 - 3 = -0.5. The draw call then adds the Y
                    ' margin minus 1, so the first line lands at 1.5 below rect.Y.
                    Y = rect.Height / 2 - (iFrom * iLineHeight) / 2 + BTN_TEXT_LINE_HEIGHT_S_Y

                    For i = 0 To (iFrom - 1)
                        sizeString = g.MeasureString(fLines(i), m_oFontTitleSmall)
                        X = CSng(XTextAlign)
                        g.DrawString(fLines(i), m_oFontTitleSmall, brushText, _
                                     BTN_TEXT_OFFSET_S_X + iDownOffsetX + X, _
                                     BTN_TEXT_OFFSET_S_Y + Y + m_iRwTextMarginY - 1 + iDownOffsetY + rect.Y + iLineHeight * i, _
                                     szFormat)
                    Next i

                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' ResizeRedraw is needed because the image and the text anchors depend on the current size.
    ''' UserPaint with AllPaintingInWmPaint and DoubleBuffer routes all drawing through OnPaint into
    ''' a back buffer.
    ''' </summary>
    Private Sub SetupStyle()
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.UserMouse, True)
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.DoubleBuffer, True)
        Me.UpdateStyles()
    End Sub

    'load images
    '-----------
    Private Sub ReloadImages()
        Dim i As Integer
        Dim strKeyBase As String
        Dim strKeyBmp As String
        Dim strKeyPng As String

        For i = 0 To 7
            m_bmpImage(i) = Nothing
        Next i

        ' An empty path leaves every slot Nothing, which shows the placeholder.
        If m_sRwPath <> "" Then
            For i = 0 To 7
                strKeyBase = m_sRwPath & "\" & i
                strKeyBmp = strKeyBase & ".bmp"
                strKeyPng = strKeyBase & ".png"
                ' When both files exist, the .png is used. A file that fails to load leaves its
                ' slot Nothing, and that state then falls back like a missing one.
                If System.IO.File.Exists(strKeyBmp) Or System.IO.File.Exists(strKeyPng) Then
                    If System.IO.File.Exists(strKeyPng) Then strKeyBmp = strKeyPng
                    Try
                        m_bmpImage(i) = ReadBitmapFromFile(strKeyBmp)
                    Catch
                    End Try
                End If
            Next i
        End If

        For i = 0 To 7
            m_bmpIconImage(i) = Nothing
        Next i

        If m_sRwPath <> "" Then
            For i = 0 To 7
                strKeyBase = m_sRwPath + "\Icon\" & i
                strKeyPng = strKeyBase & ".png"
                If System.IO.File.Exists(strKeyPng) Then
                    Try
                        m_bmpIconImage(i) = ReadBitmapFromFile(strKeyPng)
                    Catch
                    End Try
                End If
            Next i
        End If

    End Sub

    'MayInvalidate
    'Compares current state with button rendering state. Will repaint only if
    'different.
    '----------------------------------------------------------
    Public Sub MayInvalidate()
        ' Repaints only when the state index changes. For example, toggling Down while the value
        ' bit is set keeps the state at 4 or 5, so no repaint is triggered.
        Dim iOldState As Long
        iOldState = m_iState
        m_iState = ButtonFlagsToState(m_iFlags)
        If m_iState <> iOldState Then Me.Invalidate()
    End Sub

    ''' <summary>
    ''' The value bit picks the on states: 7 when disabled, 5 when over, otherwise 4. Without the
    ''' value bit: 3 when disabled, 2 when down, 1 when over, otherwise 0. For example, flags 9
    ''' (over + value) give 5 and flags 6 (down + disabled) give 3. Down is ignored while the value
    ''' bit is set, and 6 is never returned.
    ''' </summary>
    Public Function ButtonFlagsToState(ByRef flags As Integer) As Integer
        If (flags And bfOn) <> 0 Then
            'Does this button have a three-state representation?
            '--------------------------------------------------------
            If (flags And bfDisabled) <> 0 Then
                'Disabled-on
                '-----------
                ButtonFlagsToState = 7
            ElseIf (flags And bfOver) <> 0 Then
                'Mouse-over-on
                '-------------
                ButtonFlagsToState = bsOnOver
            Else
                'Mouse out-on
                '------------
                ButtonFlagsToState = bsOn

            End If
        Else
            'Button is vertical state
            '-------------------------
            If (flags And bfDisabled) <> 0 Then
                'Disabled-off
                '------------
                ButtonFlagsToState = bsDisabled
            ElseIf (flags And bfDown) <> 0 Then
                'Clicked
                '-------
                ButtonFlagsToState = bsDown
            ElseIf (flags And bfOver) <> 0 Then
                'Mouseover
                '---------
                ButtonFlagsToState = bsOver
            Else
                'idle
                '----
                ButtonFlagsToState = bsOff
            End If
        End If
    End Function

#End Region 'Public Methods

End Class
