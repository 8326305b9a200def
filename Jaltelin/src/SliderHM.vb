' Draws and drives a horizontal slider control with a draggable thumb and, optionally, two trim
' markers for in and out points on the same track. Property setters store values in Long fields
' and turn them into pixel left edges through ValueToThumb, while dragging goes the other way
' through ThumbToValue. Layout clamps the size and recomputes all three pixel positions, and
' OnPaint draws either bitmaps from the RwPath folder or plain colored rectangles when no folder
' is set. A press beside the thumb pages the value by LargeChange and repeats on the tmrRepeat
' timer until release, and the release raises Click, Scroll and Change.
Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms

Public Class SliderHM
    ''' <summary>
    ''' Click is raised only on mouse up, Scroll on every drag step and paging step, and Change by
    ''' the property setters and on mouse up.
    ''' </summary>
    Public Event Click(ByVal Sender As System.Object, ByVal e As System.EventArgs)
    Public Event Change(ByVal Sender As System.Object, ByVal e As System.EventArgs)
    Public Event Scroll(ByVal Sender As System.Object, ByVal e As System.EventArgs)

    Private Const enableDiags As Boolean = False

    ''' <summary>
    ''' Layout keeps Width between 50 and 500 and Height between 22 and 26; the lower height bound
    ''' uses SHM_PANEL_SIZE_Y, which equals the Y minimum.
    ''' </summary>
    Private Const SHM_PANEL_RESIZABLE As Boolean = True
    Private Const SHM_PANEL_SIZE_X As Integer = 375
    Private Const SHM_PANEL_SIZE_Y As Integer = 22
    Private Const SHM_PANEL_SIZE_Y_MIN As Integer = 22
    Private Const SHM_PANEL_SIZE_Y_MAX As Integer = 26
    Private Const SHM_PANEL_SIZE_X_MIN As Integer = 50
    Private Const SHM_PANEL_SIZE_X_MAX As Integer = 500

    ''' <summary>
    ''' The thumb and both trim markers share one 15 by 22 box, so each left edge ranges from 0 to
    ''' Width - 15.
    ''' </summary>
    Private Const SHM_THUMB_SIZE_X As Integer = 15
    Private Const SHM_THUMB_SIZE_Y As Integer = 22
    Private Const SHM_THUMB_OFFSET_Y As Integer = 0
    ''' <summary>
    ''' Tick marks are laid out between insets of this many pixels at each end of the track.
    ''' </summary>
    Private Const SHM_SCALE_EDGE_X As Integer = 7

    Private Const SLOP_X As Integer = 120
    Private Const SLOP_Y As Integer = 120

    ''' <summary>
    ''' The first paging repeat waits 250 ms; every later repeat waits 100 ms.
    ''' </summary>
    Private Const IL_SCROLL_TIME_START As Integer = 250
    Private Const IL_SCROLL_TIME_LOOP As Integer = 100

    ''' <summary>
    ''' Values are in slider units with a default range of 0 to 100; SmallChange and LargeChange
    ''' start at 0, so paging moves nothing until LargeChange is set.
    ''' </summary>
    Private m_lMin As Long = 0
    Private m_lMax As Long = 100
    Private m_lValue As Long = 0
    Private m_lSmallChange As Long = 0
    Private m_lLargeChange As Long = 0
    Private m_bTrimEnable As Boolean = False
    Private m_bTrimLocked As Boolean = True
    Private m_lTrimIn As Long = 0
    Private m_lTrimOut As Long = 100
    Private m_sRwPath As String = ""
    ''' <summary>
    ''' Holds the ScrollArea chosen by the current press; mouse up resets it to ScrollArea.None.
    ''' </summary>
    Private m_iClickScrollArea As Integer = 0

    ''' <summary>
    ''' Distance from the grabbed marker's left edge to the pointer at press time, subtracted while
    ''' dragging so the grab point stays under the cursor.
    ''' </summary>
    Private ThumbOffsetX As Integer
    Private TrimInOffsetX As Integer
    Private TrimOutOffsetX As Integer
    Private ClickMode As Integer = 0
    Private ClickButton As Integer = 0
    Private ClickShift As Integer = 0
    Private ClickX As Integer = 0
    Private ClickY As Integer = 0
    Private SlopRect As New Rectangle

    ''' <summary>
    ''' Cached pixel left edges of the thumb and trim markers, derived from the values and
    ''' recomputed whenever range, size or value changes.
    ''' </summary>
    Private m_lThumbLeft As Integer = 0
    Private m_lTrimInLeft As Integer = 0
    Private m_lTrimOutLeft As Integer = 0

    ''' <summary>
    ''' Images are held as Object and tested with TypeOf Bitmap before drawing, so a file that is
    ''' missing or fails to load leaves Nothing and its layer is simply skipped.
    ''' </summary>
    Private m_bmpScale, m_bmpScaleL, m_bmpScaleM, m_bmpScaleR, m_bmpThumb, _
            m_bmpTrimIn, m_bmpTrimOut, m_bmpTrimInMatch, _
            m_bmpTrimOutMatch As Object

#Region "Properties"
    ''' <summary>
    ''' Changing Min repositions every marker but does not clamp Value or the trims into the new
    ''' range; an out-of-range value is drawn at the left edge.
    ''' </summary>
    Public Property Min() As Long
        Get
            Min = m_lMin
        End Get
        Set(ByVal value As Long)
            If (value <> m_lMin) Then
                m_lMin = value
                SetSliderThumb()
            End If
        End Set
    End Property

    Public Property Max() As Long
        Get
            Max = m_lMax
        End Get
        Set(ByVal value As Long)
            If (value <> m_lMax) Then
                m_lMax = value
                SetSliderThumb()
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value is not clamped here; a value outside Min..Max gets a thumb position of 0. Change
    ''' is raised only when the value actually differs.
    ''' </summary>
    Public Property Value() As Long
        Get
            Value = m_lValue
        End Get
        Set(ByVal value As Long)
            Dim lThumbLeftMatch As Integer
            If (value <> m_lValue) Then
                m_lValue = value
                lThumbLeftMatch = ValueToThumb(m_lValue, "Thumb Prop Set")
                If lThumbLeftMatch <> m_lThumbLeft Then
                    m_lThumbLeft = lThumbLeftMatch
                End If
                Me.Invalidate()
                RaiseEvent Change(Me, Nothing)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Toggling trimming recomputes both trim pixel positions before repainting.
    ''' </summary>
    Public Property TrimEnable() As Boolean
        Get
            TrimEnable = m_bTrimEnable
        End Get
        Set(ByVal value As Boolean)
            If (value <> m_bTrimEnable) Then
                m_bTrimEnable = value
                AdjustTrimming(True)
                Me.Invalidate()
                RaiseEvent Change(Me, Nothing)
            End If
        End Set
    End Property

    Public Property TrimLocked() As Boolean
        Get
            TrimLocked = m_bTrimLocked
        End Get
        Set(ByVal value As Boolean)
            If (value <> m_bTrimLocked) Then
                m_bTrimLocked = value
                AdjustTrimming(True)
                Me.Invalidate()
                RaiseEvent Change(Me, Nothing)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike dragging, this setter does not keep TrimIn below TrimOut. Change is raised even when
    ''' the new value maps to the same pixel and no repaint is queued.
    ''' </summary>
    Public Property TrimIn() As Long
        Get
            TrimIn = m_lTrimIn
        End Get
        Set(ByVal value As Long)
            Dim lTrimInLeftMatch As Integer = 0
            If (value <> m_lTrimIn) Then
                m_lTrimIn = value
                lTrimInLeftMatch = ValueToThumb(m_lTrimIn, "TrimIn Prop Set")
                If lTrimInLeftMatch <> m_lTrimInLeft Then
                    m_lTrimInLeft = lTrimInLeftMatch
                    AdjustTrimming(True)
                    Me.Invalidate()
                End If
                RaiseEvent Change(Me, Nothing)
            End If
        End Set
    End Property

    Public Property TrimOut() As Long
        Get
            TrimOut = m_lTrimOut
        End Get
        Set(ByVal value As Long)
            Dim lTrimOutLeftMatch As Integer
            If (value <> m_lTrimOut) Then
                m_lTrimOut = value
                lTrimOutLeftMatch = ValueToThumb(m_lTrimOut, "TrimOut Prop Set")
                If lTrimOutLeftMatch <> m_lTrimOutLeft Then
                    m_lTrimOutLeft = lTrimOutLeftMatch
                    AdjustTrimming(True)
                    Me.Invalidate()
                End If
                RaiseEvent Change(Me, Nothing)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only stored and repainted; paging uses LargeChange.
    ''' </summary>
    Public Property SmallChange() As Long
        Get
            SmallChange = m_lSmallChange
        End Get
        Set(ByVal value As Long)
            m_lSmallChange = value
            Me.Invalidate()
        End Set
    End Property

    Public Property LargeChange() As Long
        Get
            LargeChange = m_lLargeChange
        End Get
        Set(ByVal value As Long)
            m_lLargeChange = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Assigning a folder reloads every image at once; an empty string switches Redraw to the plain
    ''' rectangle style.
    ''' </summary>
    Public Property RwPath() As String
        Get
            RwPath = m_sRwPath
        End Get
        Set(ByVal value As String)
            m_sRwPath = value
            Call ReloadImages()
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Lets event handlers tell which region a press targeted; after release it reads
    ''' ScrollArea.None.
    ''' </summary>
    Public ReadOnly Property ClickScrollArea() As Long
        Get
            ClickScrollArea = m_iClickScrollArea
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Images are also loaded at load time, so a path assigned before the control loads is picked
    ''' up.
    ''' </summary>
    Private Sub SliderHM_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call ReloadImages()
    End Sub

    ''' <summary>
    ''' Clamps the size and then recomputes pixel positions, which depend on Width. For example,
    ''' Width 40 becomes 50, leaving a thumb range of 0 to 35.
    ''' </summary>
    Private Sub SliderHM_Layout(sender As Object, e As LayoutEventArgs) Handles MyBase.Layout
        If Me.Width < SHM_PANEL_SIZE_X_MIN Then
            Me.Width = SHM_PANEL_SIZE_X_MIN
        End If
        If Me.Width > SHM_PANEL_SIZE_X_MAX Then
            Me.Width = SHM_PANEL_SIZE_X_MAX
        End If
        If Me.Height < SHM_PANEL_SIZE_Y Then
            Me.Height = SHM_PANEL_SIZE_Y
        End If
        If Me.Height > SHM_PANEL_SIZE_Y_MAX Then
            Me.Height = SHM_PANEL_SIZE_Y_MAX
        End If
        Call SetScrollSlopRect()
        Call SetSliderThumb()
    End Sub

    ''' <summary>
    ''' Only presses with Y strictly between 0 and 22 start an interaction; a press on row 0 or in
    ''' the extra rows of a taller control only sets cmSingle and picks no area.
    ''' </summary>
    Private Sub SliderHM_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown
        If Not Me.Enabled Then
            Exit Sub
        End If
        ClickMode = cmSingle
        If e.Y > 0 And e.Y < SHM_PANEL_SIZE_Y_MIN Then
            ClickMode = cmButton
            ScrollMouseDown(e)
        End If
    End Sub

    ''' <summary>
    ''' Hit tests the thumb and trim markers, each 15 pixels wide; thumb left 100 is hit for X from
    ''' 100 to 114. When the thumb and a trim marker overlap, the top half of the control selects
    ''' the thumb and the bottom half the trim marker. A locked trim marker is ignored, so the area
    ''' stays as mouse up left it and nothing drags.
    ''' </summary>
    Private Sub ScrollMouseDown(e As MouseEventArgs)
        ' Each press restarts with the longer initial delay, even if an earlier repeat had
        ' shortened the interval.
        tmrRepeat.Interval = IL_SCROLL_TIME_START

        Dim blnMouseIsTop As Boolean = (e.Y <= (Me.Height \ 2))
        Dim blnThumbClicked As Boolean = (e.X >= m_lThumbLeft And e.X < (m_lThumbLeft + SHM_THUMB_SIZE_X))
        Dim blnTrimInClicked As Boolean = (m_bTrimEnable And e.X >= m_lTrimInLeft And e.X < (m_lTrimInLeft + SHM_THUMB_SIZE_X))
        Dim blnTrimOutClicked As Boolean = (m_bTrimEnable And e.X >= m_lTrimOutLeft And e.X < (m_lTrimOutLeft + SHM_THUMB_SIZE_X))
        Dim blnTrimItemClicked As Boolean = (blnTrimInClicked Or blnTrimOutClicked)

        If (blnThumbClicked And (blnMouseIsTop Or Not blnTrimItemClicked)) Then
            m_iClickScrollArea = ScrollArea.Thumb
            ThumbOffsetX = e.X - m_lThumbLeft
        ElseIf ((blnTrimInClicked And (Not blnMouseIsTop Or Not blnThumbClicked))) Then
            If Not m_bTrimLocked Then
                m_iClickScrollArea = ScrollArea.TrimIn
                TrimInOffsetX = e.X - m_lTrimInLeft
            End If
        ElseIf (blnTrimOutClicked And (Not blnMouseIsTop Or Not blnThumbClicked)) Then
            If Not m_bTrimLocked Then
                m_iClickScrollArea = ScrollArea.TrimOut
                TrimOutOffsetX = e.X - m_lTrimOutLeft
            End If
        Else
            ' A press left of the thumb selects UpPage, which lowers the value, and a press right
            ' of it selects DownPage, which raises it; passing -1 makes ScrollButtonIncrement use
            ' the area just stored.
            If e.X < m_lThumbLeft Then
                m_iClickScrollArea = ScrollArea.UpPage
                ScrollButtonIncrement(-1)
            Else
                m_iClickScrollArea = ScrollArea.DownPage
                ScrollButtonIncrement(-1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' All three drag areas go to ScrollThumbIncrement, which branches on the area again; paging
    ''' areas ignore movement.
    ''' </summary>
    Private Sub SliderHM_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove
        If Not Me.Enabled Then
            Exit Sub
        ElseIf ClickMode = cmButton And m_iClickScrollArea = ScrollArea.Thumb Then
            ScrollThumbIncrement(e.X)
        ElseIf ClickMode = cmButton And m_iClickScrollArea = ScrollArea.TrimIn Then
            ScrollThumbIncrement(e.X)
        ElseIf ClickMode = cmButton And m_iClickScrollArea = ScrollArea.TrimOut Then
            ScrollThumbIncrement(e.X)
        ElseIf ClickMode = cmNone Then
        End If
    End Sub

    ''' <summary>
    ''' The timer is stopped first so no paging step runs after release. On an enabled control
    ''' Click, Scroll and Change are raised even if nothing moved.
    ''' </summary>
    Private Sub SliderHM_MouseUp(sender As Object, e As MouseEventArgs) Handles MyBase.MouseUp
        tmrRepeat.Enabled = False
        If Not Me.Enabled Then
            ClickMode = cmNone
            m_iClickScrollArea = ScrollArea.None
            Exit Sub
        End If
        RaiseEvent Click(Me, Nothing)
        RaiseEvent Scroll(Me, Nothing)
        RaiseEvent Change(Me, Nothing)
        ClickMode = cmNone
        m_iClickScrollArea = ScrollArea.None
    End Sub

    ''' <summary>
    ''' Each tick disables the timer, and ScrollButtonIncrement re-enables it only when the value
    ''' moved, so repeating stops by itself at Min or Max. From the second step on, the interval is
    ''' the shorter loop time.
    ''' </summary>
    Private Sub tmrRepeat_Tick(sender As Object, e As EventArgs) Handles tmrRepeat.Tick
        tmrRepeat.Enabled = False
        tmrRepeat.Interval = IL_SCROLL_TIME_LOOP
        If ClickMode = cmButton And m_iClickScrollArea <> ScrollArea.Thumb Then
            ScrollButtonIncrement()
        End If
    End Sub

    ''' <summary>
    ''' An argument of -1 means use the area of the current press. The value is clamped to the
    ''' range: Value 5, Min 0, LargeChange 10 gives -5, clamped to 0. At a bound the timer is
    ''' stopped instead. Scroll is raised on every call, but Change is not, because the field is
    ''' written directly.
    ''' </summary>
    Public Sub ScrollButtonIncrement(Optional ByVal iScrollArea As Integer = -1)
        Dim iActiveScrollArea As Integer
        If (iScrollArea = -1) Then
            iActiveScrollArea = m_iClickScrollArea
        Else
            iActiveScrollArea = iScrollArea
        End If
        Select Case iActiveScrollArea
            Case ScrollArea.UpPage
                If m_lValue > m_lMin Then
                    m_lValue -= m_lLargeChange
                    If m_lValue < m_lMin Then
                        m_lValue = m_lMin
                    End If
                    Me.Invalidate()
                    tmrRepeat.Enabled = True
                Else
                    tmrRepeat.Enabled = False
                End If
            Case ScrollArea.DownPage
                If m_lValue < m_lMax Then
                    m_lValue += m_lLargeChange
                    If m_lValue > m_lMax Then
                        m_lValue = m_lMax
                    End If
                    Me.Invalidate()
                    tmrRepeat.Enabled = True
                Else
                    tmrRepeat.Enabled = False
                End If
        End Select
        Call SetSliderThumb()

        RaiseEvent Scroll(Me, Nothing)
    End Sub

    ''' <summary>
    ''' The dragged marker's left edge is clamped to 0..Width - 15 and converted back to a value.
    ''' TrimIn is kept at least one below TrimOut and vice versa; when clipped, the pixel is
    ''' recomputed from the value so the marker snaps. For example, with TrimOut 40, dragging TrimIn
    ''' to 45 gives TrimIn 39.
    ''' </summary>
    Private Sub ScrollThumbIncrement(mouseX As Integer)
        If m_iClickScrollArea = ScrollArea.Thumb Then
            m_lThumbLeft = mouseX - ThumbOffsetX
            If m_lThumbLeft < 0 Then
                m_lThumbLeft = 0
            End If
            If (m_lThumbLeft > (Me.Width - SHM_THUMB_SIZE_X)) Then
                m_lThumbLeft = (Me.Width - SHM_THUMB_SIZE_X)
            End If
            ' The value comes from the pixel, so it moves in rounded steps: Width 375, range
            ' 0..100, left 180 gives 180 / 360 * 100 = 50.
            m_lValue = ThumbToValue(m_lThumbLeft, "Thumb")
        ElseIf m_iClickScrollArea = ScrollArea.TrimIn Then
            m_lTrimInLeft = mouseX - TrimInOffsetX
            If m_lTrimInLeft < 0 Then
                m_lTrimInLeft = 0
            End If
            If (m_lTrimInLeft > (Me.Width - SHM_THUMB_SIZE_X)) Then
                m_lTrimInLeft = (Me.Width - SHM_THUMB_SIZE_X)
            End If
            m_lTrimIn = ThumbToValue(m_lTrimInLeft, "TrimIn")
            If m_lTrimIn > (m_lTrimOut - 1) Then
                m_lTrimIn = (m_lTrimOut - 1)
                m_lTrimInLeft = ValueToThumb(m_lTrimIn, "TrimIn Clip to TrimOut - 1")
            End If
        ElseIf m_iClickScrollArea = ScrollArea.TrimOut Then
            m_lTrimOutLeft = mouseX - TrimOutOffsetX
            If m_lTrimOutLeft < 0 Then
                m_lTrimOutLeft = 0
            End If
            If (m_lTrimOutLeft > (Me.Width - SHM_THUMB_SIZE_X)) Then
                m_lTrimOutLeft = (Me.Width - SHM_THUMB_SIZE_X)
            End If
            m_lTrimOut = ThumbToValue(m_lTrimOutLeft, "TrimOut")
            If m_lTrimOut < (m_lTrimIn + 1) Then
                m_lTrimOut = (m_lTrimIn + 1)
                m_lTrimOutLeft = ValueToThumb(m_lTrimOut, "TrimOut Clip to TrimIn + 1")
            End If
        End If
        Me.Invalidate()
        RaiseEvent Scroll(Me, Nothing)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)

        Dim ClipRect = e.ClipRectangle
        Dim g = e.Graphics

        Call Redraw(g, ClipRect)
    End Sub

    ''' <summary>
    ''' Paints the whole control at once through CreateGraphics, outside the normal paint cycle.
    ''' </summary>
    Protected Sub Redraw()
        Using g As Graphics = Me.CreateGraphics()
            Call Redraw(g, New Rectangle(0, 0, Me.Width, Me.Height))
        End Using
    End Sub

    ''' <summary>
    ''' Layers are drawn in order: the middle image stretched over the whole control, the 15-pixel
    ''' end caps over it, tick marks, thumb, trim markers, then the disabled overlay.
    ''' </summary>
    Protected Sub Redraw(ByVal g As Graphics, ByVal clipRect As Rectangle)
        Dim lrcClip As Rectangle = New Rectangle(0, 0, Me.Width, Me.Height)
        Dim ddColor As Color
        Dim drakColor As Color
        Dim dfillColor As Color
        Dim thumbRect As New Rectangle(m_lThumbLeft, 0, SHM_THUMB_SIZE_X, SHM_PANEL_SIZE_Y_MIN)

        If m_sRwPath <> "" Then
            Dim bmp As Bitmap
            If TypeOf (m_bmpScaleM) Is Bitmap Then
                bmp = CType(m_bmpScaleM, Bitmap)
                g.DrawImage(
                            bmp,
                            0,
                            0,
                            Me.Width,
                            Me.Height
                            )
            End If
            If TypeOf (m_bmpScaleL) Is Bitmap Then
                bmp = CType(m_bmpScaleL, Bitmap)
                g.DrawImage(
                            bmp,
                            0,
                            0,
                            SHM_THUMB_SIZE_X,
                            Me.Height
                            )
            End If
            If TypeOf (m_bmpScaleR) Is Bitmap Then
                bmp = CType(m_bmpScaleR, Bitmap)
                g.DrawImage(
                            bmp,
                            Me.Width - SHM_THUMB_SIZE_X,
                            0,
                            SHM_THUMB_SIZE_X,
                            Me.Height
                            )
            End If

            Dim pcolor As Color = Color.White
            Dim idx, scale, x, y As Integer

            ' With scale above 30, nine ticks fall at tenths of the track and the middle one is 4
            ' pixels tall instead of 2. For Width 375, scale is 360, so tick 1 is at x = 7 + 36 =
            ' 43 and tick 5 at 187.
            scale = Me.Width - (SHM_SCALE_EDGE_X * 2) - 1
            If scale > 30 Then
                For idx = 1 To 9
                    x = SHM_SCALE_EDGE_X + ((idx * scale) \ 10)
                    y = Me.Height - 2
                    If idx = 5 Then
                        y = Me.Height - 4
                    End If
                    g.DrawLine(New Pen(pcolor), x, y, x, Me.Height)
                Next
            Else
                For idx = 1 To 3
                    x = SHM_SCALE_EDGE_X + ((idx * scale) \ 4)
                    y = Me.Height - 2
                    If idx = 5 Then
                        y = 4
                    End If
                    g.DrawLine(New Pen(pcolor), x, y, x, Me.Height)
                Next
            End If

            If TypeOf (m_bmpThumb) Is Bitmap Then
                bmp = CType(m_bmpThumb, Bitmap)
                g.DrawImage(
                            bmp,
                            m_lThumbLeft,
                            0,
                            SHM_THUMB_SIZE_X,
                            SHM_THUMB_SIZE_Y
                            )
            End If

            ' Trim markers sit against the bottom edge, and the Match image is used when that trim
            ' value equals Value.
            If m_bTrimEnable Then
                If m_lTrimIn = m_lValue Then
                    If TypeOf (m_bmpTrimInMatch) Is Bitmap Then
                        bmp = CType(m_bmpTrimInMatch, Bitmap)
                        g.DrawImage(
                                    bmp,
                                    m_lTrimInLeft,
                                    Me.Height - SHM_THUMB_SIZE_Y,
                                    SHM_THUMB_SIZE_X,
                                    SHM_THUMB_SIZE_Y
                                    )
                    End If
                Else
                    If TypeOf (m_bmpTrimIn) Is Bitmap Then
                        bmp = CType(m_bmpTrimIn, Bitmap)
                        g.DrawImage(
                                    bmp,
                                    m_lTrimInLeft,
                                    Me.Height - SHM_THUMB_SIZE_Y,
                                    SHM_THUMB_SIZE_X,
                                    SHM_THUMB_SIZE_Y
                                    )
                    End If
                End If
                If m_lTrimOut = m_lValue Then
                    If TypeOf (m_bmpTrimOutMatch) Is Bitmap Then
                        bmp = CType(m_bmpTrimOutMatch, Bitmap)
                        g.DrawImage(
                                    bmp,
                                    m_lTrimOutLeft,
                                    Me.Height - SHM_THUMB_SIZE_Y,
                                    SHM_THUMB_SIZE_X,
                                    SHM_THUMB_SIZE_Y
                                    )
                    End If
                Else
                    If TypeOf (m_bmpTrimOut) Is Bitmap Then
                        bmp = CType(m_bmpTrimOut, Bitmap)
                        g.DrawImage(
                                    bmp,
                                    m_lTrimOutLeft,
                                    Me.Height - SHM_THUMB_SIZE_Y,
                                    SHM_THUMB_SIZE_X,
                                    SHM_THUMB_SIZE_Y
                                    )
                    End If
                End If
            End If
        Else
            ' Fallback style when no folder is set: blue fill with red border and a violet thumb.
            ' Trim markers are not drawn in this mode.
            drakColor = Color.Red
            ddColor = Color.CornflowerBlue
            g.FillRectangle(New Pen(ddColor).Brush, lrcClip)
            g.DrawRectangle(New Pen(drakColor), lrcClip.Left, lrcClip.Top, lrcClip.Width - 1, lrcClip.Height - 1)
            g.FillRectangle(New Pen(Color.Violet).Brush, thumbRect)
            g.DrawRectangle(New Pen(drakColor), thumbRect.Left, thumbRect.Top, thumbRect.Width - 1, thumbRect.Height - 1)
        End If

        ' A grey overlay at alpha 127 dims the whole control when it is disabled.
        dfillColor = Color.FromArgb(127, 50, 50, 50)
        If Not Me.Enabled Then
            g.FillRectangle(New Pen(dfillColor).Brush, lrcClip)
        End If
    End Sub

    ''' <summary>
    ''' Clears every image, then loads each fixed file name from the folder: .bmp for the scale
    ''' pieces and .png for the markers. A missing file or a read failure leaves that field Nothing.
    ''' </summary>
    Private Sub ReloadImages()
        m_bmpScale = Nothing
        m_bmpScaleL = Nothing
        m_bmpScaleM = Nothing
        m_bmpScaleR = Nothing
        m_bmpThumb = Nothing
        m_bmpTrimIn = Nothing
        m_bmpTrimOut = Nothing
        m_bmpTrimInMatch = Nothing
        m_bmpTrimOutMatch = Nothing
        If m_sRwPath <> "" Then
            Dim fn As String = m_sRwPath & "\ScaleL.bmp"
            If File.Exists(fn) Then
                Try
                    m_bmpScaleL = ReadBitmapFromFile(fn)
                Catch
                End Try
            End If
            fn = m_sRwPath & "\ScaleM.bmp"
            If File.Exists(fn) Then
                Try
                    m_bmpScaleM = ReadBitmapFromFile(fn)
                Catch
                End Try
            End If
            fn = m_sRwPath & "\ScaleR.bmp"
            If File.Exists(fn) Then
                Try
                    m_bmpScaleR = ReadBitmapFromFile(fn)
                Catch
                End Try
            End If
            fn = m_sRwPath & "\TrimIn.png"
            If File.Exists(fn) Then
                Try
                    m_bmpTrimIn = ReadBitmapFromFile(fn)
                Catch
                End Try
            End If
            fn = m_sRwPath & "\TrimOut.png"
            If File.Exists(fn) Then
                Try
                    m_bmpTrimOut = ReadBitmapFromFile(fn)
                Catch
                End Try
            End If
            fn = m_sRwPath & "\TrimInMatch.png"
            If File.Exists(fn) Then
                Try
                    m_bmpTrimInMatch = ReadBitmapFromFile(fn)
                Catch
                End Try
            End If
            fn = m_sRwPath & "\TrimOutMatch.png"
            If File.Exists(fn) Then
                Try
                    m_bmpTrimOutMatch = ReadBitmapFromFile(fn)
                Catch
                End Try
            End If
            fn = m_sRwPath & "\Thumb.png"
            If File.Exists(fn) Then
                Try
                    m_bmpThumb = ReadBitmapFromFile(fn)
                Catch
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recomputes all three pixel positions from their values and queues a repaint; used after
    ''' range, size and paging changes.
    ''' </summary>
    Private Sub SetSliderThumb()
        m_lThumbLeft = ValueToThumb(m_lValue, "Thumb SST")
        m_lTrimInLeft = ValueToThumb(m_lTrimIn, "TrimIn SST")
        m_lTrimOutLeft = ValueToThumb(m_lTrimOut, "TrimOut SST")
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Builds a rectangle extending 120 pixels beyond every side of the control, matching SLOP_X
    ''' and SLOP_Y.
    ''' </summary>
    Private Sub SetScrollSlopRect()
        SlopRect.X = -120
        SlopRect.Y = -120
        SlopRect.Width = Me.Width + 240
        SlopRect.Height = Me.Height + 240
    End Sub

    ''' <summary>
    ''' Maps a value linearly onto 0..Width - 15. With Min 0, Max 100 and Width 375 the range is 360
    ''' pixels, so value 25 gives 0.25 * 360 = 90. The result is 0 when the range is empty or the
    ''' value lies outside it. CType to Integer rounds to nearest, with halves going to even.
    ''' </summary>
    Private Function ValueToThumb(ByRef in_lValue As Long, Optional ByVal sCaller As String = "Thumb") As Integer
        'lMin is the minimum slider value.
        'lMax is the maximum slider value.
        'lValue is the slider value to convert to the thumb position.
        'lThumb is the thumb position corresponding to lValue.
        Dim dMin, dMax, dBaseValue, dRatio, dThumb As Double

        If (m_lMin >= m_lMax Or in_lValue < m_lMin Or in_lValue > m_lMax) Then
            ValueToThumb = 0
            Exit Function
        Else
            dMin = m_lMin
            dMax = m_lMax
            dBaseValue = in_lValue
            dRatio = (dBaseValue - dMin) / (dMax - dMin)
            dThumb = dRatio * CType((Me.Width - SHM_THUMB_SIZE_X), Double)
            ValueToThumb = CType(dThumb, Integer)
        End If
    End Function

    ''' <summary>
    ''' Inverse of ValueToThumb without a range check: left 90 over 360 pixels with range 0..100
    ''' gives 25. Layout keeps Width at least 50, so the divisor is at least 35.
    ''' </summary>
    Private Function ThumbToValue(ByVal in_lThumb As Integer, Optional ByVal sCaller As String = "Thumb") As Long
        'lMin is the minimum slider value.
        'lMax is the maximum slider value.
        'lThumb is the thumb position to convert to a slider value.
        Dim dMin, dMax, dRange, dOffset, dRatio, dBaseValue As Double
        dMin = m_lMin
        dMax = m_lMax
        dBaseValue = CType(in_lThumb, Double)
        dRange = CType((Me.Width - SHM_THUMB_SIZE_X), Double)
        dRatio = dBaseValue / dRange
        dOffset = dRatio * (dMax - dMin) + dMin
        ThumbToValue = CType(dOffset, Long)
    End Function

    ''' <summary>
    ''' Recomputes both trim pixel positions from their values; passing True forces the assignment.
    ''' It does not repaint itself, so callers follow it with Invalidate.
    ''' </summary>
    Private Sub AdjustTrimming(Optional ByVal bInvalidate As Boolean = False)
        Dim bForceInvalidate As Boolean = bInvalidate
        Dim lTrimInLeftMatch, lTrimOutLeftMatch As Integer
        lTrimInLeftMatch = ValueToThumb(m_lTrimIn, "TrimIn AdjustTrimming")
        If bForceInvalidate Or lTrimInLeftMatch <> m_lTrimInLeft Then
            m_lTrimInLeft = lTrimInLeftMatch
        End If
        lTrimOutLeftMatch = ValueToThumb(m_lTrimOut, "TrimOut AdjustTrimming")
        If bForceInvalidate Or lTrimOutLeftMatch <> m_lTrimOutLeft Then
            m_lTrimOutLeft = lTrimOutLeftMatch
        End If
    End Sub


End Class
