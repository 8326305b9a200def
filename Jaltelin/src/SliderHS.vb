' Draws and drives a horizontal slider whose Value runs between Min and Max and is shown as a
' thumb laid over a stretched scale, with a flat-colour fallback when no image folder is set.
' ValueToThumb and ThumbToValue keep the value and the thumb's pixel position in step by mapping
' the value range onto the control width less one thumb width. Mouse handling works as a small
' state machine. MouseDown sorts a press into a page click on either side of the thumb or a thumb
' grab, MouseMove drags the thumb, and tmrRepeat repeats page steps while the button is held.
' MouseUp stops the timer, raises Click, Scroll and Change, and clears the state.
Option Explicit On

Public Class SliderHS

    Const enableDiags As Boolean = False

    Const SHS_PANEL_RESIZABLE As Boolean = True

    Const SHS_PANEL_SIZE_X As Integer = 141
    Const SHS_PANEL_SIZE_Y As Integer = 17

    Const SHS_THUMB_SIZE_X As Integer = 11
    Const SHS_THUMB_SIZE_Y As Integer = 17
    Const SHS_THUMB_OFFSET_Y As Integer = 0

    Const SHS_SCALE_EDGE_X As Integer = 5

    Const SHS_PANEL_SIZE_X_MIN As Integer = 50
    Const SHS_PANEL_SIZE_X_MAX As Integer = 500

    Const SLOP_X As Integer = 120 'Adjusted to accomodate fast mouse movements
    Const SLOP_Y As Integer = 120

    ''' <summary>
    ''' The first repeat of a held page click waits 250 ms, and each later repeat waits 100 ms; the
    ''' Tick handler switches between the two.
    ''' </summary>
    Const IL_SCROLL_TIME_START As Integer = 250
    Const IL_SCROLL_TIME_LOOP As Integer = 100

    Private m_lMin As Long = 0
    Private m_lMax As Long = 100
    Private m_lValue As Long = 0
    Private m_lSmallChange As Long = 0
    Private m_lLargeChange As Long = 0

    Private m_sRwPath As String = ""

    ''' <summary>
    ''' Horizontal distance from the thumb's left edge to the point where it was grabbed, so the
    ''' thumb keeps that grab point under the cursor while dragged.
    ''' </summary>
    Private ThumbOffsetX As Integer

    ''' <summary>
    ''' ClickScrollArea records which part of the track was pressed, so that MouseMove and the
    ''' repeat timer know whether to drag or to page.
    ''' </summary>
    Private ClickMode As Integer = 0 'Clickmode is the main selector for mousedown, mousemove and mouseup events
    Private ClickButton As Integer = 0
    Private ClickScrollArea As Integer = 0
    Private ClickShift As Integer = 0
    Private ClickX As Integer = 0
    Private ClickY As Integer = 0
    Private SlopRect As New Rectangle

    ''' <summary>
    ''' Left pixel of the thumb, kept in the range 0 to Width minus the thumb width; every draw
    ''' places the thumb here.
    ''' </summary>
    Private m_lThumbLeft As Integer = 0

    ''' <summary>
    ''' Typed as Object so that a missing or unreadable image leaves Nothing, which Redraw detects
    ''' with TypeOf and skips.
    ''' </summary>
    Private m_bmpScale As Object
    Private m_bmpScaleL As Object
    Private m_bmpScaleM As Object
    Private m_bmpScaleR As Object
    Private m_bmpThumb As Object

    Public Event Click(ByVal Sender As System.Object, ByVal e As System.EventArgs)
    Public Event Change(ByVal Sender As System.Object, ByVal e As System.EventArgs)
    Public Event Scroll(ByVal Sender As System.Object, ByVal e As System.EventArgs)

    Public Property Min As Long
        Get
            Return m_lMin
        End Get
        Set(lNewVal As Long)
            ' Changing Min moves the thumb but does not clamp Value into the new range.
            If lNewVal <> m_lMin Then
                m_lMin = lNewVal
                SetSliderThumb()
            End If
        End Set
    End Property

    Public Property Max As Long
        Get
            Return m_lMax
        End Get
        Set(lNewVal As Long)
            If lNewVal <> m_lMax Then
                m_lMax = lNewVal
                SetSliderThumb()
            End If
        End Set
    End Property

    Public Property Value As Long
        Get
            Return m_lValue
        End Get
        Set(lNewVal As Long)
            ' Assigning the current value does nothing and raises no Change event.
            If lNewVal <> m_lValue Then
                m_lValue = lNewVal

                Dim iNewThumbLeft As Integer
                iNewThumbLeft = ValueToThumb(m_lValue)

                ' Repaints only when the new value lands on a different pixel, although Change is
                ' raised for every new value.
                If iNewThumbLeft <> m_lThumbLeft Then
                    m_lThumbLeft = iNewThumbLeft
                    Me.Invalidate()
                End If


                RaiseEvent Change(Me, Nothing)
            End If
        End Set
    End Property

    Public Property SmallChange As Long
        Get
            Return m_lSmallChange
        End Get
        Set(lNewVal As Long)
            m_lSmallChange = lNewVal
            Me.Invalidate()
        End Set
    End Property

    Public Property LargeChange As Long
        Get
            Return m_lLargeChange
        End Get
        Set(lNewVal As Long)
            m_lLargeChange = lNewVal
            Me.Invalidate()
        End Set
    End Property

    Public Property RwPath As String
        Get
            Return m_sRwPath
        End Get
        Set(sNewVal As String)
            ' Reloads the skin images at once, so a new folder shows on the next paint.
            m_sRwPath = sNewVal
            Call ReloadImages()
            Me.Invalidate()
        End Set
    End Property


    Private Sub SliderHS_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ReloadImages()
    End Sub

    Private Sub SliderHS_Layout(sender As Object, e As LayoutEventArgs) Handles MyBase.Layout

        ' Width is clamped to 50..500 and height is fixed at 17 before the thumb is placed,
        ' because the thumb's pixel range depends on the final width.
        If Me.Width < SHS_PANEL_SIZE_X_MIN Then
            Me.Width = SHS_PANEL_SIZE_X_MIN

        ElseIf Me.Width > SHS_PANEL_SIZE_X_MAX Then
            Me.Width = SHS_PANEL_SIZE_X_MAX
        End If

        If Me.Height <> SHS_PANEL_SIZE_Y Then
            Me.Height = SHS_PANEL_SIZE_Y
        End If

        SetScrollSlopRect()
        SetSliderThumb()

    End Sub


    Private Sub SliderHS_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        If Not Me.Enabled Then
            Return
        End If

        ClickMode = cmSingle

        ' ommit shift check, shift button may be pressed while scrolling.

        'If user clicks within edge then we will detect scrollarea and increment
        'Either "LargeChange" or we begin slider scrolling
        If (e.Y > 0 And e.Y < SHS_PANEL_SIZE_Y) Then
            ClickMode = cmButton
            ScrollMouseDown(e)
        End If

    End Sub

    Private Sub ScrollMouseDown(e As MouseEventArgs) 'clickareas 2,3,6

        'if mouse is below thumb then set clickarea=2
        'if mouse is on thumb then set clickarea=3
        'if mouse is above thumb then set clickarea=6

        Me.tmrRepeat.Interval = IL_SCROLL_TIME_START

        ' Example with thumb at 65 and thumb width 11: x below 65 pages down, x from 65 to 75
        ' grabs the thumb, and x of 76 or more pages up.
        If (e.X < m_lThumbLeft) Then
            Me.ClickScrollArea = ScrollArea.UpPage
            ' The first step happens at once; ScrollButtonIncrement arms the timer that repeats
            ' it.
            Call Me.ScrollButtonIncrement(-1)

        ElseIf (e.X < m_lThumbLeft + SHS_THUMB_SIZE_X) Then
            Me.ClickScrollArea = ScrollArea.Thumb
            ThumbOffsetX = e.X - m_lThumbLeft

        Else
            Me.ClickScrollArea = ScrollArea.DownPage
            Call Me.ScrollButtonIncrement(-1)
        End If

    End Sub

    Private Sub SliderHS_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove

        If Not Me.Enabled Then
            Return
        End If

        ' Only a thumb grab reacts to movement; page clicks are repeated by the timer instead.
        If ClickMode = cmButton And ClickScrollArea = ScrollArea.Thumb Then
            Me.ScrollThumbIncrement(e.X)

        ElseIf ClickMode <> cmNone Then
            Return

        End If

    End Sub

    Private Sub SliderHS_MouseUp(sender As Object, e As MouseEventArgs) Handles MyBase.MouseUp

        ' The timer stops before anything else, so no repeat step can follow the release.
        Me.tmrRepeat.Enabled = False

        If Not Me.Enabled Then
            Me.ClickMode = cmNone
            Me.ClickScrollArea = ScrollArea.None
            Return
        End If

        ' All three events fire on every enabled release, even when the value did not change.
        RaiseEvent Click(Me, Nothing)

        RaiseEvent Scroll(Me, Nothing)

        RaiseEvent Change(Me, Nothing)

        Me.ClickMode = cmNone
        Me.ClickScrollArea = ScrollArea.None
    End Sub

    Private Sub tmrRepeat_Tick(sender As Object, e As EventArgs) Handles tmrRepeat.Tick

        ' The timer is disabled on each tick; ScrollButtonIncrement re-enables it only while the
        ' value has not yet reached its limit, which ends the repeat at Min or Max.
        tmrRepeat.Enabled = False

        tmrRepeat.Interval = IL_SCROLL_TIME_LOOP

        If ClickMode = cmButton And ClickScrollArea <> ScrollArea.Thumb Then
            ScrollButtonIncrement()
        End If
    End Sub


    ''' <summary>
    ''' Each step moves the value by LargeChange, not SmallChange. Passing -1 (the default) uses the
    ''' area stored by MouseDown. With LargeChange at its default of 0, the value stays put while
    ''' the timer keeps re-arming until release.
    ''' </summary>
    Public Sub ScrollButtonIncrement(Optional iScrollArea As Integer = -1)

        'Increments value by "SmallChange" depending on the scrollbar segment "iScrollArea"
        'If scrollbar segment is not specified then we inherit from forms "clickscrollarea" setting

        Dim iScrollAreaCall As Integer = iScrollArea
        If iScrollAreaCall = -1 Then iScrollAreaCall = Me.ClickScrollArea

        Select Case iScrollAreaCall

            Case ScrollArea.UpPage 'Click left arrow
                If m_lValue > m_lMin Then
                    ' Example with Min 0, value 5 and LargeChange 10: the value becomes -5, is
                    ' clamped to 0, and the next tick finds it at Min and stops the timer.
                    m_lValue = m_lValue - m_lLargeChange
                    If m_lValue < m_lMin Then m_lValue = m_lMin
                    Me.Invalidate()

                    Me.tmrRepeat.Enabled = True

                Else
                    Me.tmrRepeat.Enabled = False

                End If

            Case ScrollArea.DownPage 'Click right arrow

                If m_lValue < m_lMax Then
                    m_lValue = m_lValue + m_lLargeChange
                    If m_lValue > m_lMax Then m_lValue = m_lMax
                    Me.Invalidate()

                    Me.tmrRepeat.Enabled = True

                Else
                    Me.tmrRepeat.Enabled = False

                End If

        End Select

        ' Value is written directly here, so the Change event waits until MouseUp, while Scroll
        ' reports each step.
        SetSliderThumb()

        RaiseEvent Scroll(Me, Nothing)

    End Sub


    'Used to move the scroll thumb on mouse-driven scrolling
    Private Sub ScrollThumbIncrement(mouseX As Integer)

        ' Example with thumb at 65 grabbed at x 70 (offset 5): moving to x 90 puts the thumb at
        ' 85.
        m_lThumbLeft = mouseX - ThumbOffsetX

        If m_lThumbLeft < 0 Then
            m_lThumbLeft = 0
        End If

        If m_lThumbLeft > Me.Width - SHS_THUMB_SIZE_X Then
            m_lThumbLeft = Me.Width - SHS_THUMB_SIZE_X
        End If

        ' The value comes from the clamped pixel position, so dragging past either end gives
        ' exactly Min or Max.
        m_lValue = ThumbToValue(m_lThumbLeft)

        Me.Invalidate()

        RaiseEvent Scroll(Me, Nothing)

    End Sub

    Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)

        MyBase.OnPaint(e)

        ' Redraw receives the clip rectangle but repaints the whole control.
        Dim r As Rectangle = e.ClipRectangle
        Dim g As Graphics = e.Graphics

        Redraw(g, r)

    End Sub


    ''' <summary>
    ''' Paints right away through CreateGraphics instead of waiting for a WM_PAINT message.
    ''' </summary>
    Protected Sub Redraw()

        Dim r As Rectangle = New Rectangle(0, 0, Me.Width, Me.Height)
        Using g As Graphics = Me.CreateGraphics()
            Me.Redraw(g, r)
        End Using

    End Sub


    Protected Sub Redraw(g As Graphics, clipRect As Rectangle)
        Dim rControl As Rectangle = New Rectangle(0, 0, Me.Width, Me.Height)
        Dim rThumb As Rectangle = New Rectangle(m_lThumbLeft, 0, SHS_THUMB_SIZE_X, SHS_THUMB_SIZE_Y)

        Dim img As Bitmap

        If m_sRwPath <> "" Then

            '1> Draw the Middle

            If TypeOf (m_bmpScaleM) Is Bitmap Then
                img = m_bmpScaleM
                g.DrawImage(img, 0, 0, Me.Width, Me.Height)
            End If

            '2> Draw Left
            If TypeOf (m_bmpScaleL) Is Bitmap Then
                img = m_bmpScaleL
                g.DrawImage(img, 0, 0, SHS_THUMB_SIZE_X, Me.Height)
            End If

            '3> Draw Right
            If TypeOf (m_bmpScaleR) Is Bitmap Then
                img = m_bmpScaleR
                g.DrawImage(img, Me.Width - SHS_THUMB_SIZE_X, 0, SHS_THUMB_SIZE_X, Me.Height)
            End If

            '5> Draw scale ticks (white)
            Dim iColor As Color = Color.White
            ' Example for width 141: the span is 130, giving nine ticks at 5 + i*13, from x 18 to
            ' 122, and the middle one is two pixels taller.
            Dim iTmp As Integer = Me.Width - SHS_SCALE_EDGE_X - SHS_SCALE_EDGE_X - 1
            If iTmp > 30 Then
                Dim i As Integer
                Dim x As Integer
                Dim y As Integer

                For i = 1 To 9
                    x = SHS_SCALE_EDGE_X + (i * iTmp / 10)
                    y = Me.Height - 2

                    If i = 5 Then
                        y = Me.Height - 4
                    End If

                    g.DrawLine(New Pen(iColor), x, y, x, Me.Height)
                Next

            Else
                Dim i As Integer
                Dim x As Integer
                Dim y As Integer

                For i = 1 To 3
                    x = SHS_SCALE_EDGE_X + (i * iTmp / 4)
                    y = Me.Height - 2

                    If i = 5 Then
                        y = 4
                    End If

                    g.DrawLine(New Pen(iColor), x, y, x, Me.Height)
                Next

            End If

            '6> Draw Thumb
            If TypeOf (m_bmpThumb) Is Bitmap Then
                img = m_bmpThumb
                g.DrawImage(img, m_lThumbLeft, 0, SHS_THUMB_SIZE_X, SHS_THUMB_SIZE_Y)
            End If

        Else
            ' With no image folder set, the control draws flat coloured rectangles, so it stays
            ' visible.
            Dim colorOutline As Color = Color.Red
            Dim colorScrollbar As Color = Color.CornflowerBlue

            g.FillRectangle(New Pen(colorScrollbar).Brush, rControl)
            g.DrawRectangle(New Pen(colorOutline), rControl.Left, rControl.Top, rControl.Width - 1, rControl.Height - 1)

            g.FillRectangle(New Pen(Color.Violet).Brush, rThumb)
            g.DrawRectangle(New Pen(colorOutline), rThumb.Left, rThumb.Top, rThumb.Width - 1, rThumb.Height - 1)

        End If


        'Show the slider in a disabled state if not enabled
        If Not Me.Enabled Then
            ' A translucent grey overlay, alpha 165 of 255, dims the whole control when it is
            ' disabled.
            Dim c2 As Color = Color.FromArgb(165, 50, 50, 50)
            g.FillRectangle(New Pen(c2).Brush, rControl)
        End If


    End Sub


    Private Sub ReloadImages()

        ' Every image is cleared first, so images from a previous folder never survive a change of
        ' path.
        m_bmpScale = Nothing
        m_bmpScaleL = Nothing
        m_bmpScaleM = Nothing
        m_bmpScaleR = Nothing
        m_bmpThumb = Nothing

        If m_sRwPath <> "" Then

            Dim s As String = m_sRwPath & "\ScaleL.bmp"
            If IO.File.Exists(s) Then
                ' A file that exists but cannot be read is ignored, and the draw for that part is
                ' skipped.
                Try
                    m_bmpScaleL = modCtlDefs.ReadBitmapFromFile(s)
                Catch
                End Try
            End If

            s = m_sRwPath & "\ScaleM.bmp"
            If IO.File.Exists(s) Then
                Try
                    m_bmpScaleM = modCtlDefs.ReadBitmapFromFile(s)
                Catch
                End Try
            End If

            s = m_sRwPath & "\ScaleR.bmp"
            If IO.File.Exists(s) Then
                Try
                    m_bmpScaleR = modCtlDefs.ReadBitmapFromFile(s)
                Catch
                End Try
            End If

            s = m_sRwPath & "\Thumb.png"
            If IO.File.Exists(s) Then
                Try
                    m_bmpThumb = modCtlDefs.ReadBitmapFromFile(s)
                Catch
                End Try
            End If


        End If

    End Sub


    Private Sub SetSliderThumb() 'Only required by the Slider control

        m_lThumbLeft = ValueToThumb(m_lValue)
        Me.Invalidate()

    End Sub


    Private Sub SetScrollSlopRect()

        ' The rectangle extends 120 pixels past each side; for a 141x17 control it is X -120, Y
        ' -120, width 381, height 257.
        Me.SlopRect.X = -1 * SLOP_X
        Me.SlopRect.Y = -1 * SLOP_Y
        Me.SlopRect.Width = Me.Width + (2 * SLOP_X)
        Me.SlopRect.Height = Me.Height + (2 * SLOP_Y)

    End Sub


    Private Function ValueToThumb(ByRef in_lValue As Long) As Integer   'Only required by the Slider control

        Dim dTopValue As Double
        Dim dBottomValue As Double

        Dim dInValue As Double
        Dim dOutValue As Double

        Dim iOutValue As Integer

        dBottomValue = m_lMin
        dTopValue = m_lMax

        dInValue = in_lValue
        ' Example with Min 0, Max 100, width 141: value 50 gives 50/100*130 = 65 pixels.
        dOutValue = (dInValue - dBottomValue) / (dTopValue - dBottomValue) * (Me.Width - SHS_THUMB_SIZE_X)

        ' Converting Double to Integer rounds to the nearest value, with halves going to the even
        ' number.
        iOutValue = dOutValue

        Return iOutValue

    End Function

    Private Function ThumbToValue(in_lThumb As Integer) As Long

        Dim dInValue As Double
        Dim dOutValue As Double
        Dim dBottomValue As Double
        Dim dTopValue As Double

        Dim lOutValue As Long

        dBottomValue = m_lMin
        dTopValue = m_lMax

        dInValue = in_lThumb

        ' This is the inverse of ValueToThumb: thumb 65 at width 141 with range 0..100 gives
        ' 65/130*100 = 50.
        dOutValue = (dInValue / (Me.Width - SHS_THUMB_SIZE_X)) * (dTopValue - dBottomValue) + dBottomValue

        lOutValue = dOutValue

        Return lOutValue

    End Function

End Class
