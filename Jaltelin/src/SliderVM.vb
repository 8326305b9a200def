''' <summary>
''' Vertical slider control that keeps a Long value between a minimum and a maximum and maps it to
''' the vertical position of a fixed-size thumb, with the highest value at the top. Mouse presses in
''' the thumb column either start a thumb drag, which each MouseMove follows, or page the value,
''' with tmrRepeat repeating the page step while the button stays down until MouseUp stops it. Both
''' paths end in the shared value and thumb-top fields, which ValueToThumb and ThumbToValue keep in
''' step, and then invalidate so OnPaint redraws from them. It draws bitmaps loaded from RwPath, or
''' plain coloured rectangles when no path is set. MouseUp raises Click, Scroll and Change, while
''' setting the value from code raises Change.
''' </summary>
Public Class SliderVM
    '
    ' Control default values (use the same defaults as the C++ control
    '
    Const enableDiags As Boolean = False

    ''' <summary>
    ''' Layout forces the control to this size, so with the 43 pixel thumb the thumb can travel 219
    ''' - 43 = 176 pixels.
    ''' </summary>
    Const SVM_PANEL_SIZE_X As Integer = 28
    Const SVM_PANEL_SIZE_Y As Integer = 219

    Const SVM_THUMB_SIZE_X As Integer = 26
    Const SVM_THUMB_SIZE_Y As Integer = 43
    ''' <summary>
    ''' Left edge of the thumb; MouseDown only treats presses right of this x, and left of the panel
    ''' width, as hits in the thumb column.
    ''' </summary>
    Const SVM_THUMB_OFFSET_X As Integer = 2

    ''' <summary>
    ''' Margins that SetScrollSlopRect adds on every side of the control.
    ''' </summary>
    Const SLOP_X As Integer = 120
    Const SLOP_Y As Integer = 120

    ''' <summary>
    ''' Milliseconds before the first repeat of a held page press; later repeats use
    ''' IL_SCROLL_TIME_LOOP.
    ''' </summary>
    Const IL_SCROLL_TIME_START As Integer = 250
    Const IL_SCROLL_TIME_LOOP As Integer = 100

    Dim m_lRwScrollMin As Long = 0
    Dim m_lRwScrollMax As Long = 100
    Dim m_lRwScrollValue As Long = 0
    Dim m_bRwScrollEnabled As Boolean = True
    Dim m_lRwScrollSmallChange As Long = 0
    Dim m_lRwScrollLargeChange As Long = 0
    Dim m_sRwPath As String = ""

    ''' <summary>
    ''' Distance from the thumb's top edge to the point where it was grabbed, kept so a drag moves
    ''' the thumb without jumping its top to the pointer.
    ''' </summary>
    Dim ThumbOffsetY As Integer
    '
    ' Declare events
    '
    Public Event Click(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Event Change(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Event Scroll(ByVal Sender As Object, ByVal e As System.EventArgs)

    '
    ' Mouse processing states
    '
    Dim ClickMode As Integer = 0
    Dim ClickButton As Integer = 0
    ''' <summary>
    ''' Area of the current press, set in ScrollMouseDown; ScrollButtonIncrement(-1) and the repeat
    ''' timer read it back.
    ''' </summary>
    Dim ClickScrollArea As Integer = 0
    Dim ClickShift As Integer = 0
    Dim ClickX As Integer = 0
    Dim ClickY As Integer = 0

    Dim SlopRect As Rectangle = New Rectangle

    '
    ' Control constituent parts
    '
    Dim m_lRwScrollThumbTop As Integer = 0

    ''' <summary>
    ''' Untyped so they can hold Nothing when RwPath is empty or a file is missing or fails to load;
    ''' Redraw checks TypeOf before drawing either one.
    ''' </summary>
    Dim m_bmpScale, m_bmpThumb

    Private Sub SliderVM_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        ' Get an appropriate default bitmap
        '
        ReloadImages()
    End Sub
    ''' <summary>
    ''' Any resize is undone here, and the thumb is then placed again from the current value because
    ''' ValueToThumb depends on the height.
    ''' </summary>
    Private Sub SliderVM_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        '
        ' Restore control default size
        '
        If Me.Width <> SVM_PANEL_SIZE_X Then Me.Width = SVM_PANEL_SIZE_X
        If Me.Height <> SVM_PANEL_SIZE_Y Then Me.Height = SVM_PANEL_SIZE_Y

        SetScrollSlopRect()
        SetSliderThumb()
    End Sub
    Private Sub SliderVM_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If Not Me.Enabled Then
            Return
        End If

        ClickMode = cmSingle

        ' Only presses in the thumb column while RwScrollEnabled is set can page or drag; other
        ' presses leave ClickMode at cmSingle, which MouseMove ignores.
        If m_bRwScrollEnabled And (e.X > SVM_THUMB_OFFSET_X) And (e.X < SVM_PANEL_SIZE_X) Then
            ClickMode = cmButton
            ScrollMouseDown(e)
        End If
    End Sub
    Private Sub ScrollMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Each new press restarts the repeat delay at the longer start interval.
        tmrRepeat.Interval = IL_SCROLL_TIME_START

        ' The area is judged from the thumb top: above it pages up, inside the 43 pixel thumb
        ' starts a drag, below it pages down. E.g. thumb top 132 puts y 131 above, y 150 on the
        ' thumb and y 175 below.
        If e.Y < m_lRwScrollThumbTop Then
            ClickScrollArea = ScrollArea.UpPage
            ScrollButtonIncrement(-1)

        ElseIf e.Y < m_lRwScrollThumbTop + SVM_THUMB_SIZE_Y Then
            ClickScrollArea = ScrollArea.Thumb
            ThumbOffsetY = e.Y - m_lRwScrollThumbTop
        Else
            ClickScrollArea = ScrollArea.DownPage
            ScrollButtonIncrement(-1)
        End If
    End Sub
    Private Sub SliderVM_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If Not Me.Enabled Then
            Return
        End If

        ' Only a drag that began on the thumb follows the pointer; held page presses are driven by
        ' the timer instead.
        If (ClickMode = cmButton And ClickScrollArea = ScrollArea.Thumb) Then
            ScrollThumbIncrement(e.Y)
        ElseIf ClickMode = cmNone Then
        End If
    End Sub
    Private Sub SliderVM_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        ' The timer is stopped before the enabled check so a repeat never outlives the press.
        tmrRepeat.Enabled = False

        If Not Me.Enabled Then
            ClickMode = cmNone
            ClickScrollArea = ScrollArea.None
            Return
        End If

        ' These three events fire on every release while the control is enabled, whatever the
        ' press area or mode was.
        RaiseEvent Click(Me, Nothing)
        RaiseEvent Scroll(Me, Nothing)
        RaiseEvent Change(Me, Nothing)

        ClickMode = cmNone
        ClickScrollArea = ScrollArea.None
    End Sub
    Private Sub tmrRepeat_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrRepeat.Tick
        ' Stopping the timer here makes each repeat depend on ScrollButtonIncrement turning it
        ' back on, which it does only while the value can still move, so repeating ends at a
        ' limit. The first tick switches to the 100 ms loop interval.
        tmrRepeat.Enabled = False
        tmrRepeat.Interval = IL_SCROLL_TIME_LOOP

        If ClickMode = cmButton And Not (ClickScrollArea = ScrollArea.Thumb) Then                      ' A button is down
            ScrollButtonIncrement(-1)
        End If
    End Sub
    ''' <summary>
    ''' -1 means use the area of the current press. Area 6 (below the thumb) lowers the value by
    ''' RwScrollLargeChange and area 2 (above it) raises it, each clamped to the range. With the
    ''' default RwScrollLargeChange of 0 the value stays the same.
    ''' </summary>
    Public Sub ScrollButtonIncrement(Optional ByVal iScrollArea As Integer = -1)
        Dim i As Integer
        i = iScrollArea
        If i = -1 Then i = ClickScrollArea

        Select Case i
            Case ScrollArea.DownPage
                ' Value already at the limit: nothing changes, and the timer is stopped so holding
                ' the button does nothing more.
                If m_lRwScrollValue > m_lRwScrollMin Then
                    m_lRwScrollValue = m_lRwScrollValue - m_lRwScrollLargeChange
                    If m_lRwScrollValue < m_lRwScrollMin Then m_lRwScrollValue = m_lRwScrollMin
                    Me.Invalidate()
                    tmrRepeat.Enabled = True
                Else
                    tmrRepeat.Enabled = False
                End If

            Case ScrollArea.UpPage
                If m_lRwScrollValue < m_lRwScrollMax Then
                    m_lRwScrollValue = m_lRwScrollValue + m_lRwScrollLargeChange
                    If m_lRwScrollValue > m_lRwScrollMax Then m_lRwScrollValue = m_lRwScrollMax
                    Me.Invalidate()
                    tmrRepeat.Enabled = True
                Else
                    tmrRepeat.Enabled = False
                End If
        End Select

        ' The thumb is placed again and Scroll raised even when the area matched no case or the
        ' value did not move.
        SetSliderThumb()
        RaiseEvent Scroll(Me, Nothing)
    End Sub
    Private Sub ScrollThumbIncrement(ByVal mouseY As Integer)
        ' The thumb top follows the pointer minus the grab offset, clamped to 0 .. Height - 43,
        ' and the value is derived from the thumb. E.g. offset 10 and pointer y 54 give top 44 and
        ' value (176 - 44) / 176 * 100 = 75 on the default range.
        m_lRwScrollThumbTop = mouseY - ThumbOffsetY

        If m_lRwScrollThumbTop < 0 Then m_lRwScrollThumbTop = 0
        If m_lRwScrollThumbTop > Me.Height - SVM_THUMB_SIZE_Y Then m_lRwScrollThumbTop = Me.Height - SVM_THUMB_SIZE_Y

        m_lRwScrollValue = ThumbToValue(m_lRwScrollThumbTop)
        Me.Invalidate()
        RaiseEvent Scroll(Me, Nothing)
    End Sub
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        Dim clipRect As Rectangle = e.ClipRectangle
        Dim g As Graphics = e.Graphics

        Redraw(g, clipRect)
    End Sub
    ''' <summary>
    ''' Draws the whole control at once through a Graphics created for it, outside the normal paint
    ''' cycle.
    ''' </summary>
    Protected Sub Redraw()
        Using g As Graphics = Me.CreateGraphics()
            Redraw(g, New Rectangle(0, 0, Me.Width, Me.Height))
        End Using
    End Sub
    ''' <summary>
    ''' With RwPath set, only loaded bitmaps are drawn: the scale stretched over the whole control
    ''' and the thumb at its current top. With no path, coloured rectangles stand in for both.
    ''' </summary>
    Protected Sub Redraw(ByVal g As Graphics, ByVal clipRect As Rectangle)
        Dim r As New System.Drawing.Rectangle(0, 0, Me.Width, Me.Height)
        Dim p As Color
        Dim pb As Color
        Dim t As System.Drawing.Rectangle = New Rectangle((SVM_THUMB_OFFSET_X), m_lRwScrollThumbTop, SVM_THUMB_SIZE_X, SVM_THUMB_SIZE_Y)

        If m_sRwPath <> "" Then
            If TypeOf m_bmpScale Is Bitmap Then
                Dim bmp As Bitmap = m_bmpScale

                g.DrawImage(bmp, 0, 0, Me.Width, Me.Height)
            End If

            If TypeOf m_bmpThumb Is Bitmap Then
                Dim bmp As Bitmap = m_bmpThumb

                g.DrawImage(bmp, 2, m_lRwScrollThumbTop, SVM_THUMB_SIZE_X, SVM_THUMB_SIZE_Y)
            End If

        Else
            p = Color.Red
            pb = Color.CornflowerBlue
            g.FillRectangle(New Pen(pb).Brush, r)
            g.DrawRectangle(New Pen(p), r.Left, r.Top, r.Width - 1, r.Height - 1)

            g.FillRectangle(New Pen(Color.Violet).Brush, t)     ' t = the thumb rectangle
            g.DrawRectangle(New Pen(p), t.Left, t.Top, t.Width - 1, t.Height - 1)
        End If

        ' A disabled control gets a translucent dark grey wash (alpha 165) over whatever was
        ' drawn.
        If Not Me.Enabled Then
            Dim greyOutColor As Color = Color.FromArgb(165, 50, 50, 50)

            g.FillRectangle(New Pen(greyOutColor).Brush, r)
        End If
    End Sub
    ''' <summary>
    ''' Both bitmaps are cleared first, so a missing file, or one that throws while being read,
    ''' leaves that part as Nothing rather than the old image. Read errors are swallowed.
    ''' </summary>
    Private Sub ReloadImages()
        m_bmpScale = Nothing
        m_bmpThumb = Nothing
        If m_sRwPath <> "" Then
            Dim fn As String = m_sRwPath & "\Scale.bmp"
            If System.IO.File.Exists(fn) Then
                Try
                    m_bmpScale = modCtlDefs.ReadBitmapFromFile(fn)
                Catch
                End Try
            End If

            fn = m_sRwPath & "\Thumb.png"
            If System.IO.File.Exists(fn) Then
                Try
                    m_bmpThumb = modCtlDefs.ReadBitmapFromFile(fn)
                Catch
                End Try
            End If

        End If
    End Sub
    ''' <summary>
    ''' Moves the thumb to match the current value; layout, paging and every range or value setter
    ''' call it.
    ''' </summary>
    Private Sub SetSliderThumb()
        m_lRwScrollThumbTop = ValueToThumb(m_lRwScrollValue)
        Me.Invalidate()
    End Sub
    Private Sub SetScrollSlopRect()
        ' The rectangle is the control grown by the slop margins on each side; for 28 x 219 it is
        ' x -120, y -120, 268 wide and 459 high.
        SlopRect.X = -SLOP_X
        SlopRect.Y = -SLOP_Y
        SlopRect.Width = Me.Width + SLOP_X + SLOP_X
        SlopRect.Height = Me.Height + SLOP_Y + SLOP_Y
    End Sub
    ''' <summary>
    ''' Maps a value to a thumb top, with the maximum at 0 and the minimum at Height - 43. On the
    ''' default 0 .. 100 range and 219 height, 25 gives x = 0.25 * 176 = 44 and top 176 - 44 = 132.
    ''' The Double is rounded when assigned to the Integer result.
    ''' </summary>
    Private Function ValueToThumb(ByRef in_lValue As Long) As Integer
        Dim lMin As Double = Me.RwScrollMin
        Dim lMax As Double = Me.RwScrollMax
        Dim x As Double

        x = (in_lValue - lMin) / (lMax - lMin) * (Me.Height - SVM_THUMB_SIZE_Y)
        ValueToThumb = (Me.Height - SVM_THUMB_SIZE_Y - x)
    End Function
    ''' <summary>
    ''' Inverse of ValueToThumb: top 132 gives (176 - 132) / 176 * 100 + 0 = 25, and the Double is
    ''' rounded to Long on return.
    ''' </summary>
    Private Function ThumbToValue(ByVal in_lThumb As Integer) As Long
        Dim lMin As Double = RwScrollMin
        Dim lMax As Double = RwScrollMax
        Dim lVal = (Me.Height - SVM_THUMB_SIZE_Y - in_lThumb) / (Me.Height - SVM_THUMB_SIZE_Y) * (lMax - lMin) + lMin
        Return lVal
    End Function
    Public Property RwScrollMin() As Long
        Get
            Return m_lRwScrollMin
        End Get
        Set(ByVal value As Long)
            ' The current value is kept as it is for the new range; only the thumb is moved to
            ' match it.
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
            ' Stores the value as given and raises Change but not Scroll.
            m_lRwScrollValue = value
            SetSliderThumb()
            Me.Invalidate()
            RaiseEvent Change(Me, Nothing)
        End Set
    End Property

    Public Property RwScrollEnabled() As Boolean
        Get
            Return m_bRwScrollEnabled
        End Get
        Set(ByVal value As Boolean)
            ' This flag only gates page and drag presses in MouseDown; drawing and the grey-out
            ' follow the control's Enabled property instead.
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
            m_lRwScrollLargeChange = value
            Me.Invalidate()
        End Set
    End Property
    Public Property RwPath() As String
        Get
            Return m_sRwPath
        End Get
        Set(ByVal value As String)
            ' Changing the folder reloads both bitmaps from it at once; an empty string switches
            ' drawing to the plain rectangles.
            m_sRwPath = value
            ReloadImages()
            Me.Invalidate()
        End Set
    End Property
End Class
