''' <summary>
''' A fixed-size vertical slider control that maps a Long value between a minimum and maximum onto
''' the pixel top of a draggable thumb, with the maximum at the top and the minimum at the bottom. A
''' mouse press in the thumb column either starts a thumb drag or pages the value by the large
''' change, and a repeat timer keeps paging while the button is held. Dragging converts the thumb
''' position back to a value, while property setters and layout convert the value to a thumb
''' position. Painting uses bitmaps loaded from the folder in RwPath, or plain colored rectangles
''' when that path is empty, with a gray overlay when the control is disabled.
''' </summary>
Public Class SliderVL

    'https://msdn.microsoft.com/en-us/library/36wy7x51(v=vs.110).aspx
    '-----[control events]-------------------------------------------------------------------------
    Public Event Click(ByVal Sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Raised with a Nothing argument after each mouse release and whenever RwScrollValue is
    ''' assigned, so a drag raises Change once, at release.
    ''' </summary>
    Public Event Change(ByVal Sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Raised after each page step, including timer repeats, on every mouse move during a thumb
    ''' drag, and once more on release.
    ''' </summary>
    Public Event Scroll(ByVal Sender As Object, ByVal e As System.EventArgs)

    '-----[Control features (like enabled trough, scroll wheel, etc.)]------------------------------
    Private Const enableDiags As Boolean = False

    '-----[constants]------------------------------------------------------------------------------
    Private Const SVL_PANEL_SIZE_X As Integer = 42
    ''' <summary>
    ''' Layout forces the control to this size, so the thumb travels Height minus thumb height, 286
    ''' - 62 = 224 pixels.
    ''' </summary>
    Private Const SVL_PANEL_SIZE_Y As Integer = 286
    Private Const SVL_THUMB_SIZE_X As Integer = 35 '// thumb width is fixed-size
    Private Const SVL_THUMB_SIZE_Y As Integer = 62 '// thumb height is fixed-size
    ''' <summary>
    ''' Left edge of the drawn thumb; MouseDown also ignores presses whose X is at or left of this
    ''' column.
    ''' </summary>
    Private Const SVL_THUMB_OFFSET_X As Integer = 7

    '-----[click constants]------------------------------------------------------------------------
    Private Const SLOP_X As Integer = 120
    ''' <summary>
    ''' Margin added on every side of the control by SetScrollSlopRect.
    ''' </summary>
    Private Const SLOP_Y As Integer = 120

    '-----[image link constants]-------------------------------------------------------------------
    Private Const IL_SCROLL_TIME_START As Integer = 250
    ''' <summary>
    ''' Interval of each repeat after the first; the first waits IL_SCROLL_TIME_START, so holding
    ''' the button pages after 250 ms and then every 100 ms.
    ''' </summary>
    Private Const IL_SCROLL_TIME_LOOP As Integer = 100

    '-----[properties]-----------------------------------------------------------------------------
    Private m_lRwScrollMin As Long = 0      '// minimum scroll value
    Private m_lRwScrollMax As Long = 100    '// maximum scroll value
    Private m_lRwScrollValue As Long = 0    '// scroll value
    Private m_bRwScrollEnabled As Boolean = True
    Private m_lRwScrollSmallChange As Long = 0
    Private m_lRwScrollLargeChange As Long = 0
    Private m_sRwPath As String = ""

    '-----[click vars]-----------------------------------------------------------------------------
    Private ThumbOffsetY As Integer '// y-offset from thumb-click
    ''' <summary>
    ''' Set to cmButton only when a press lands in the thumb column with scrolling enabled;
    ''' MouseMove and the repeat timer act only in that mode, and MouseUp resets it to cmNone.
    ''' </summary>
    Private ClickMode As Integer = 0
    Private ClickButton As Integer = 0
    '//2=scroll area above thumb, 3=thumb, 6=scroll area below thumb
    Private ClickScrollArea As Integer = 0
    Private ClickShift As Integer = 0 '//0=false, 1=true
    Private ClickX As Integer = 0 '//coordinates on left click down
    Private ClickY As Integer = 0 '//coordinates on left click down
    ''' <summary>
    ''' Control bounds grown by the slop margins, recomputed on each layout.
    ''' </summary>
    Private SlopRect As New Drawing.Rectangle

    '-----[scroll vars]----------------------------------------------------------------------------
    Private m_lRwScrollThumbTop As Integer = 0

    '-----[image vars]-----------------------------------------------------------------------------
    Private m_bmpScale, m_bmpThumb As Object

    ''' <summary>
    ''' With the default empty RwPath nothing is read here and the outline mode is drawn.
    ''' </summary>
    Private Sub SliderVL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '//read images
        Me.ReloadImages()
    End Sub

    ''' <summary>
    ''' Width and height are forced back to the panel constants on every layout, then the thumb is
    ''' repositioned from the current value, since ValueToThumb depends on Height.
    ''' </summary>
    Private Sub SliderVL_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout
        '//-----[adjust size if necessary]----------------------------
        If Me.Width <> SVL_PANEL_SIZE_X Then
            Me.Width = SVL_PANEL_SIZE_X
        End If
        If Me.Height <> SVL_PANEL_SIZE_Y Then
            Me.Height = SVL_PANEL_SIZE_Y
        End If

        '//-----[set mouse detection area]----------------------------
        SetScrollSlopRect()
        SetSliderThumb()

    End Sub

    Private Sub SliderVL_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        If Not Me.Enabled Then
            Return
        End If

        ClickMode = cmSingle
        ' Presses left of SVL_THUMB_OFFSET_X, or with RwScrollEnabled False, stay cmSingle, which
        ' still lets MouseUp raise its events.
        If m_bRwScrollEnabled And e.X > SVL_THUMB_OFFSET_X And e.X < SVL_PANEL_SIZE_X Then
            ClickMode = cmButton
            ScrollMouseDown(e)
        End If

    End Sub

    ''' <summary>
    ''' Chooses the zone from the thumb's current top: above the thumb pages toward the maximum, on
    ''' the thumb records the grab point, below pages toward the minimum.
    ''' </summary>
    Private Sub ScrollMouseDown(ByVal e As MouseEventArgs)

        ' Set before the first page step, so the step that enables the timer waits the longer
        ' start delay before the first repeat.
        tmrRepeat.Interval = IL_SCROLL_TIME_START

        If e.Y < m_lRwScrollThumbTop Then
            '//above thumb, scroll up
            ClickScrollArea = ScrollArea.UpPage
            ' ClickScrollArea must be assigned first, because ScrollButtonIncrement(-1) reads it
            ' to choose the direction.
            ScrollButtonIncrement(-1)

        ElseIf e.Y < m_lRwScrollThumbTop + SVL_THUMB_SIZE_Y Then
            '//on thumb
            ClickScrollArea = ScrollArea.Thumb
            ' Grab offset inside the thumb; with the thumb top at 112 and a press at Y 130 it is
            ' 18, so dragging keeps the same point of the thumb under the cursor.
            ThumbOffsetY = e.Y - m_lRwScrollThumbTop

        Else
            '//below thumb, scroll down
            ClickScrollArea = ScrollArea.DownPage
            ScrollButtonIncrement(-1)
        End If

    End Sub

    Private Sub SliderVL_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If Not Me.Enabled Then
            Return
        End If

        ' Moves are ignored unless a thumb grab started in MouseDown; no button state from e is
        ' checked here.
        If ClickMode = cmButton And ClickScrollArea = ScrollArea.Thumb Then
            ScrollThumbIncrement(e.Y)
        End If

    End Sub

    Private Sub SliderVL_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        ' Stopped first, even when disabled, so page repetition cannot continue after release.
        tmrRepeat.Enabled = False

        If Not Me.Enabled Then
            ClickMode = cmNone
            ClickScrollArea = ScrollArea.None
            Return
        End If

        ' Every release on an enabled control raises all three events in this order, whether or
        ' not the press changed the value.
        RaiseEvent Click(Me, Nothing)
        RaiseEvent Scroll(Me, Nothing)
        RaiseEvent Change(Me, Nothing)

        ClickMode = cmNone
        ClickScrollArea = ScrollArea.None

    End Sub

    ''' <summary>
    ''' Disabling and then re-enabling inside ScrollButtonIncrement restarts the timer with the
    ''' shorter loop interval; once the value reaches its limit the timer stays off.
    ''' </summary>
    Private Sub tmrRepeat_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrRepeat.Tick
        tmrRepeat.Enabled = False
        tmrRepeat.Interval = IL_SCROLL_TIME_LOOP

        If ClickMode = cmButton And ClickScrollArea <> ScrollArea.Thumb Then
            ScrollButtonIncrement(-1)
        End If
    End Sub

    ''' <summary>
    ''' Passing -1 uses the zone from the last press; other values choose the zone directly. Zones
    ''' other than the two page areas change nothing but still reposition the thumb and raise
    ''' Scroll.
    ''' </summary>
    Public Sub ScrollButtonIncrement(Optional ByVal iScrollArea As Integer = -1)
        Dim iScrollAreaLocal As Integer = iScrollArea

        If iScrollArea = -1 Then
            iScrollAreaLocal = ClickScrollArea
        End If

        Select Case iScrollAreaLocal

            Case ScrollArea.DownPage '//scroll area below thumb, where Min is drawn
                If m_lRwScrollValue > m_lRwScrollMin Then
                    ' Example: value 5, large change 10, minimum 0 gives -5, clamped to 0; the
                    ' next tick then finds the value at the minimum and turns the timer off.
                    m_lRwScrollValue = m_lRwScrollValue - m_lRwScrollLargeChange
                    If m_lRwScrollValue < m_lRwScrollMin Then
                        m_lRwScrollValue = m_lRwScrollMin
                    End If
                    Invalidate()
                    ' Re-arming here is what makes a held press repeat; a step only happens while
                    ' the value is still short of the limit.
                    tmrRepeat.Enabled = True
                Else
                    tmrRepeat.Enabled = False
                End If

            Case ScrollArea.UpPage '//scroll area above thumb, where Max is drawn
                If m_lRwScrollValue < m_lRwScrollMax Then
                    m_lRwScrollValue = m_lRwScrollValue + m_lRwScrollLargeChange
                    If m_lRwScrollValue > m_lRwScrollMax Then
                        m_lRwScrollValue = m_lRwScrollMax
                    End If
                    Invalidate()
                    tmrRepeat.Enabled = True
                Else
                    tmrRepeat.Enabled = False
                End If

        End Select

        SetSliderThumb()

        RaiseEvent Scroll(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Unlike paging, the thumb top follows the mouse pixel by pixel and the value is derived from
    ''' it, so the thumb is not snapped to the rounded value.
    ''' </summary>
    Private Sub ScrollThumbIncrement(ByVal mouseY As Integer)
        '//-----[set y-position]--------------------------------------
        m_lRwScrollThumbTop = mouseY - ThumbOffsetY

        '//-----[adjust y-position]-----------------------------------
        If m_lRwScrollThumbTop < 0 Then
            m_lRwScrollThumbTop = 0
        End If
        ' Lower limit is Height minus thumb height, 224 at the fixed size, which ThumbToValue maps
        ' to the minimum.
        If m_lRwScrollThumbTop > Me.Height - SVL_THUMB_SIZE_Y Then
            m_lRwScrollThumbTop = Me.Height - SVL_THUMB_SIZE_Y
        End If

        '//-----[calculate value from thumb position]-----------------
        m_lRwScrollValue = ThumbToValue(m_lRwScrollThumbTop)

        '//-----[invalidate and raise event]--------------------------
        Me.Invalidate()
        RaiseEvent Scroll(Me, Nothing)

    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        Dim rcClip As System.Drawing.Rectangle = e.ClipRectangle
        Dim g As System.Drawing.Graphics = e.Graphics
        Redraw(g, rcClip)
    End Sub

    ''' <summary>
    ''' Paints at once through a Graphics from CreateGraphics, outside the normal paint cycle, and
    ''' disposes it afterwards.
    ''' </summary>
    Protected Sub Redraw()
        Using g As Graphics = Me.CreateGraphics()
            Redraw(g, New System.Drawing.Rectangle(0, 0, Me.Width, Me.Height))
        End Using

    End Sub

    Protected Sub Redraw(ByVal g As System.Drawing.Graphics, ByVal clipRect As System.Drawing.Rectangle)

        Dim rcFit As System.Drawing.Rectangle = New System.Drawing.Rectangle(0, 0, Me.Width, Me.Height)
        Dim rcThumb As New Drawing.Rectangle(SVL_THUMB_OFFSET_X, m_lRwScrollThumbTop, SVL_THUMB_SIZE_X, SVL_THUMB_SIZE_Y)
        ' A non-empty RwPath selects image mode even if neither file loaded; the TypeOf checks
        ' skip images that are Nothing, leaving only the base paint.
        If m_sRwPath <> "" Then
            If TypeOf (m_bmpScale) Is System.Drawing.Bitmap Then
                Dim bmp As System.Drawing.Bitmap = DirectCast(m_bmpScale, System.Drawing.Bitmap)
                g.DrawImage(bmp, 0, 0, Me.Width, Me.Height)
            End If

            If TypeOf (m_bmpThumb) Is System.Drawing.Bitmap Then
                Dim bmp As System.Drawing.Bitmap = DirectCast(m_bmpThumb, System.Drawing.Bitmap)
                g.DrawImage(bmp, SVL_THUMB_OFFSET_X, m_lRwScrollThumbTop, SVL_THUMB_SIZE_X, SVL_THUMB_SIZE_Y)
            End If
        Else
            '//-----[draw control outline no-image mode]------------------
            Dim penColor As System.Drawing.Color = System.Drawing.Color.Red
            Dim brushColor As System.Drawing.Color = System.Drawing.Color.CornflowerBlue
            Dim penThumbColor As System.Drawing.Color = System.Drawing.Color.Violet

            g.FillRectangle(New System.Drawing.Pen(brushColor).Brush, rcFit)
            ' Width and height are reduced by one so the right and bottom edges of the one-pixel
            ' outline fall inside the area.
            g.DrawRectangle(New System.Drawing.Pen(penColor), rcFit.Left, rcFit.Top, rcFit.Width - 1, rcFit.Height - 1)

            g.FillRectangle(New System.Drawing.Pen(penThumbColor).Brush, rcThumb)
            g.DrawRectangle(New System.Drawing.Pen(penColor), rcThumb.Left, rcThumb.Top, rcThumb.Width - 1, rcThumb.Height - 1)
        End If

        '//-----[put a gray transparent flim on disabled control]-----------
        If Not Enabled Then
            ' Alpha 165 of 255 lets the slider show through a darkened film; this depends on
            ' Enabled, not RwScrollEnabled.
            Dim penColor As System.Drawing.Color = System.Drawing.Color.FromArgb(165, &H32, &H32, &H32)
            g.FillRectangle(New System.Drawing.Pen(penColor).Brush, rcFit)
        End If

    End Sub

    ''' <summary>
    ''' Old images are disposed and cleared before loading, so a missing file or failed read leaves
    ''' that image Nothing instead of the previous one.
    ''' </summary>
    Private Sub ReloadImages()
        '//initialize
        If m_bmpScale IsNot Nothing Then m_bmpScale.Dispose()
        If m_bmpThumb IsNot Nothing Then m_bmpThumb.Dispose()
        m_bmpScale = Nothing
        m_bmpThumb = Nothing
        If m_sRwPath <> "" Then
            Dim sFile As String = ""
            sFile = m_sRwPath & "\Scale.bmp"
            ' Load exceptions are swallowed; the image then stays Nothing.
            If System.IO.File.Exists(sFile) Then '//check integrity
                Try
                    m_bmpScale = ReadBitmapFromFile(sFile)
                Catch
                End Try
            End If

            sFile = m_sRwPath & "\Thumb.png"
            If System.IO.File.Exists(sFile) Then '//check integrity
                Try
                    m_bmpThumb = ReadBitmapFromFile(sFile)
                Catch
                End Try
            End If
        End If

    End Sub

    Private Sub SetSliderThumb()
        ' ValueToThumb reads Height, so this must run after size changes as well as value and
        ' range changes.
        m_lRwScrollThumbTop = ValueToThumb(m_lRwScrollValue)

        '//-----[invalidate]--------
        Invalidate()

    End Sub

    Private Sub SetScrollSlopRect()
        ' With the fixed 42 by 286 size this gives X -120, Y -120, width 282, height 526.
        SlopRect.X = -SLOP_X
        SlopRect.Y = -SLOP_Y
        SlopRect.Width = Me.Width + (2 * SLOP_X)
        SlopRect.Height = Me.Height + (2 * SLOP_Y)


    End Sub

    ''' <summary>
    ''' Linear map with the maximum at the top: top = travel - (value - min) / (max - min) * travel,
    ''' where travel is Height minus thumb height. With range 0 to 100 and travel 224, value 50
    ''' gives 224 - 112 = 112, value 0 gives 224 and value 100 gives 0. CInt rounds halves to even.
    ''' </summary>
    Private Function ValueToThumb(ByRef in_lValue As Long) As Integer
        Dim lMin As Double, lMax As Double, lValue As Double, lDiff As Double, lThumbSize As Double
        Dim lDiffThumb As Double

        lMin = m_lRwScrollMin
        lMax = m_lRwScrollMax
        lValue = in_lValue
        '//-----[size of thumb in pixels]----------------------------------
        lThumbSize = Me.Height - SVL_THUMB_SIZE_Y '// thumb height is fixed-size

        '//-----[difference from minimum]----------------------------------
        lDiff = lValue - lMin

        '//-----[calculate difference in thumb]----------------------------
        lDiffThumb = lDiff / (lMax - lMin) * lThumbSize

        Return CInt(Me.Height - SVL_THUMB_SIZE_Y - lDiffThumb)

    End Function

    ''' <summary>
    ''' Inverse of ValueToThumb: pixels above the bottom of the travel are scaled to the range and
    ''' added to the minimum. Thumb top 112 with range 0 to 100 gives 112 / 224 * 100 = 50, and top
    ''' 0 gives 100. CLng rounds to the nearest whole value, halves to even.
    ''' </summary>
    Private Function ThumbToValue(ByVal in_lThumb As Integer) As Long
        Dim lMin As Double, lMax As Double, lDiff As Double, lThumbSize As Double
        Dim lDiffThumb As Double

        lMin = m_lRwScrollMin
        lMax = m_lRwScrollMax
        '//-----[size of thumb in pixels]-----------------------------
        lThumbSize = Me.Height - SVL_THUMB_SIZE_Y  '// thumb height is fixed-size
        '//-----[difference from minimum]----------------------------
        lDiffThumb = Me.Height - SVL_THUMB_SIZE_Y - in_lThumb
        '//-----[calculate difference in thumb]----------------------------
        lDiff = lDiffThumb / lThumbSize * (lMax - lMin)

        Return CLng(lDiff + lMin)

    End Function

    '--------------------[trackbar properties]---------------------------------------------------
    Public Property RwScrollMin() As Long
        Get
            Return m_lRwScrollMin
        End Get
        Set(ByVal value As Long)
            ' Range changes move the thumb but leave the stored value as it is, without clamping.
            m_lRwScrollMin = value
            SetSliderThumb()
        End Set
    End Property

    Public Property RwScrollMax() As Long
        Get
            Return m_lRwScrollMax
        End Get
        Set(ByVal value As Long)
            m_lRwScrollMax = value
            SetSliderThumb()
        End Set
    End Property

    Public Property RwScrollValue() As Long
        Get
            Return m_lRwScrollValue
        End Get
        Set(ByVal value As Long)
            ' Stored as given, without clamping; value 150 in range 0 to 100 gives a thumb top of
            ' 224 - 336 = -112, above the control. Unlike the mouse paths, this raises Change but
            ' not Scroll.
            m_lRwScrollValue = value
            SetSliderThumb()
            Me.Invalidate()

            RaiseEvent [Change](Me, Nothing)
        End Set
    End Property

    Public Property RwScrollEnabled() As Boolean
        Get
            Return m_bRwScrollEnabled
        End Get
        Set(ByVal value As Boolean)
            ' Only gates whether presses start paging or dragging; painting and the disabled
            ' overlay do not read it.
            m_bRwScrollEnabled = value
            Me.Invalidate()
        End Set
    End Property

    Public Property RwScrollSmallChange() As Long
        Get
            Return m_lRwScrollSmallChange
        End Get
        Set(ByVal value As Long)
            m_lRwScrollSmallChange = value
            Me.Invalidate()
        End Set
    End Property

    Public Property RwScrollLargeChange() As Long
        Get
            Return m_lRwScrollLargeChange
        End Get
        Set(ByVal value As Long)
            ' Amount added or subtracted per page step, including each timer repeat; at the
            ' default 0 a page press leaves the value unchanged.
            m_lRwScrollLargeChange = value
            Me.Invalidate()
        End Set
    End Property

    Public Property RwPath() As String
        Get
            Return m_sRwPath
        End Get
        Set(ByVal value As String)
            ' Folder holding Scale.bmp and Thumb.png; the empty string switches to outline
            ' drawing.
            m_sRwPath = value
            ReloadImages()
            Me.Invalidate()
        End Set
    End Property

End Class
