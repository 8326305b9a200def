''' <summary>
''' Vertical level meter that draws an average level as a lit bar, a peak level as a thin line and
''' an over flag as a strip at the top, all on a fixed -66 to 0 dB scale. Setting any level or flag
''' only stores it and invalidates. OnPaint then maps dB values to pixel heights through
''' ValueToScreen, using strip heights that ResizeControl recomputes in proportion to the control
''' height. The bar is drawn from two bitmaps loaded from RwPath, one for the unlit part and one for
''' the lit part, each clipped to its share of the scale; with no path a crossed placeholder is
''' drawn instead. Clicking the over strip clears the flag and raises the control's own MouseDown
''' event.
''' </summary>
Public Class VumControl
    ' Control default paramters
    Const VUM_MAXIMUM_DB As Single = 0
    ''' <summary>
    ''' Lowest level the scale shows; Load copies it and VUM_MAXIMUM_DB into the fields
    ''' ValueToScreen divides by, giving a 66 dB range.
    ''' </summary>
    Const VUM_MINIMUM_DB As Single = -66

    Const VUM_PANEL_SIZE_X As Integer = 10
    ''' <summary>
    ''' Reference height for the strip sizes: at 275 pixels the over strip is 7 high and the scale
    ''' starts at row 14.
    ''' </summary>
    Const VUM_PANEL_SIZE_Y As Integer = 275

    Const VUM_PANEL_OVER_Y As Integer = 7
    Const VUM_PANEL_PEAK_Y As Integer = 2
    Const VUM_PANEL_TOP_Y As Integer = 14

    Const enableDiags As Boolean = False

    Dim VumPanelSizeX As Integer = VUM_PANEL_SIZE_X
    Dim VumPanelSizeY As Integer = VUM_PANEL_SIZE_Y

    Dim VumPanelOverY As Integer = VUM_PANEL_OVER_Y
    Dim VumPanelPeakY As Integer = VUM_PANEL_PEAK_Y
    Dim VumPanelTopY As Integer = VUM_PANEL_TOP_Y

    Dim m_sRwPath As String = ""
    ''' <summary>
    ''' Levels start at the scale minimum, which maps to a lit height of 0, so an unset meter shows
    ''' no lit bar.
    ''' </summary>
    Dim m_fRwAverage As Single = VUM_MINIMUM_DB
    Dim m_fRwPeak As Single = VUM_MINIMUM_DB
    Dim m_bRwOver As Boolean = False

    Dim m_bmpOff, m_bmpOn

    ''' <summary>
    ''' Pixel height of the scale below the top strip; ValueToScreen scales dB values to it.
    ''' </summary>
    Dim m_iScaleY As Integer

    Dim m_fMinDB As Single
    Dim m_fMaxDB As Single
    Dim m_fRangeDB As Single

    Public Event MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    Private Sub VumControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ReloadImages()

        ' The dB range is taken once here. ResizeControl keeps the scale height in step with the
        ' height.
        m_iScaleY = Me.Height - VumPanelTopY
        m_fMinDB = VUM_MINIMUM_DB
        m_fMaxDB = VUM_MAXIMUM_DB
        m_fRangeDB = m_fMaxDB - m_fMinDB
    End Sub

    Private Sub VumControl_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        ResizeControl()
    End Sub

    Private Sub VumControl_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ResizeControl()
    End Sub
    Private Sub ResizeControl()
        VumPanelSizeX = Me.Width
        VumPanelSizeY = Me.Height
        ' Strips scale with height using integer division. At height 183 the over strip is 183 * 7
        ' \ 275 = 4 and the top 183 * 14 \ 275 = 9, leaving a 174 pixel scale, and at 183 or less
        ' the peak line is 1 pixel thick.
        VumPanelOverY = Me.Height * 7 \ VUM_PANEL_SIZE_Y
        If Me.Height > 183 Then
            VumPanelPeakY = 2
        Else
            VumPanelPeakY = 1
        End If
        VumPanelTopY = Me.Height * VUM_PANEL_TOP_Y \ VUM_PANEL_SIZE_Y
        m_iScaleY = Me.Height - VumPanelTopY
    End Sub
    Private Sub VumControl_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' Only presses inside the over strip count; they clear the flag and pass the same mouse
        ' arguments on through this control's MouseDown event.
        If e.Y < VumPanelOverY Then
            m_bRwOver = False
            Me.Invalidate()
            RaiseEvent MouseDown(Me, e)
        End If
    End Sub

    Public Property RwPath() As String
        Get
            Return m_sRwPath
        End Get
        Set(ByVal value As String)
            m_sRwPath = value
            ReloadImages()
            Me.Invalidate()
        End Set
    End Property

    Public Property RwAverage() As Single
        Get
            Return m_fRwAverage
        End Get
        Set(ByVal value As Single)
            m_fRwAverage = value
            Me.Invalidate()
        End Set
    End Property

    Public Property RwPeak() As Single
        Get
            Return m_fRwPeak
        End Get
        Set(ByVal value As Single)
            m_fRwPeak = value
            Me.Invalidate()
        End Set
    End Property

    Public Property RwOver() As Boolean
        Get
            Return m_bRwOver
        End Get
        Set(ByVal value As Boolean)
            m_bRwOver = value
            Me.Invalidate()
        End Set
    End Property

    ' Clears the over indicator
    Public Sub Clear()
        m_bRwOver = False
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        Dim clipRect As Rectangle = e.ClipRectangle
        Dim g As Graphics = e.Graphics

        Redraw(g, clipRect)
    End Sub
    Protected Sub Redraw()
        Using g As Graphics = Me.CreateGraphics()
            Redraw(g, New Rectangle(0, 0, Me.Width, Me.Height))
        End Using
    End Sub
    Protected Sub Redraw(ByVal g As Graphics, ByVal clipRect As Rectangle)
        Dim offColour As Color = Color.Red
        Dim onColour As Color = Color.CornflowerBlue
        ' Dim red used for the over strip when the flag is off and for the fallback unlit bar.
        Dim overColour As Color = Color.FromArgb(&H6F, &H23, &H23)

        ' Any exception while drawing is swallowed, leaving whatever was already drawn.
        Try
            Dim rcOver As Rectangle = New Rectangle(0, 0, Me.Width, VumPanelOverY)
            Dim clipRectTop As Rectangle = New Rectangle(0, VumPanelTopY, Me.Width, Me.Height - VumPanelTopY)

            ' With no image folder the over strip and scale are drawn as boxes crossed by
            ' diagonals, and nothing shows the levels.
            If m_sRwPath = "" Then
                g.FillRectangle(New Pen(offColour).Brush, rcOver)
                g.DrawRectangle(New Pen(onColour), 0, 0, rcOver.Width - 1, rcOver.Height - 1)
                g.DrawLine(New Pen(onColour), 0, 0, rcOver.Width - 1, rcOver.Height - 1)
                g.DrawLine(New Pen(onColour), 0, rcOver.Height - 1, rcOver.Width - 1, 0)

                g.FillRectangle(New Pen(offColour).Brush, clipRectTop)
                g.DrawRectangle(New Pen(onColour), 0, VumPanelTopY, clipRectTop.Width - 1, clipRectTop.Height - 1)
                g.DrawLine(New Pen(onColour), 0, VumPanelTopY, Me.Width - 1, Me.Height - 1)
                g.DrawLine(New Pen(onColour), 0, Me.Height - 1, clipRectTop.Width - 1, VumPanelTopY)
                Exit Sub
            End If

            If m_bRwOver Then
                g.FillRectangle(New Pen(Color.Red).Brush, rcOver)
            Else
                g.FillRectangle(New Pen(overColour).Brush, rcOver)
            End If

            Dim rgSave As Region = g.Clip
            ' sY is the lit height in pixels above the bottom of the scale and iY the unlit height
            ' above it. E.g. a 261 pixel scale at -33 dB gives 261 * 0.5 = 130.5, rounded to 130,
            ' so iY = 131.
            Dim sY As Integer = ValueToScreen(m_fRwAverage)
            Dim iY As Integer = m_iScaleY - sY

            ' The unlit image is clipped to the scale rows above the level, intersected with the
            ' existing clip so painting stays inside the invalidated area. It is skipped when the
            ' level is at or above the top of the scale.
            If sY < m_iScaleY Then
                Dim clipRectBottom As Rectangle = New Rectangle(0, VumPanelTopY, Me.Width, Me.Height - VumPanelTopY - sY)
                Dim rgClipBottom As Region = rgSave.Clone   ' clone the current clipping region
                rgClipBottom.Intersect(clipRectBottom)      ' intersect the clip rectangle with the current clipping region
                g.Clip = rgClipBottom                       ' Restrict graphics to clip rectangle plus existing clip

                ' Each bitmap is stretched over the whole scale, so the clip alone decides which
                ' part of it shows.
                If TypeOf m_bmpOff Is Bitmap Then
                    Dim bmp As Bitmap = m_bmpOff
                    g.DrawImage(bmp, 0, VumPanelTopY, VumPanelSizeX, VumPanelSizeY - VumPanelTopY)
                Else
                    g.FillRectangle(New Pen(overColour).Brush, clipRectTop)
                    g.DrawRectangle(New Pen(onColour), 0, VumPanelTopY, clipRectTop.Width - 1, clipRectTop.Height - 1)
                    g.DrawLine(New Pen(onColour), 0, VumPanelTopY, Me.Width - 1, Me.Height - 1)
                    g.DrawLine(New Pen(onColour), 0, Me.Height - 1, clipRectTop.Width - 1, VumPanelTopY)
                End If
            End If

            ' The lit image is clipped to the rows from the level down to the bottom and skipped
            ' when the level is at or below the minimum. In the -33 dB example on a 275 pixel
            ' control it starts at row 14 + 131 = 145.
            If sY > 0 Then
                Dim clipRectBottom As New Rectangle(0, VumPanelTopY + iY, Me.Width, Me.Height - VumPanelTopY)
                Dim rgClipBottom As Region = rgSave.Clone   ' clone the current clipping region
                rgClipBottom.Intersect(clipRectBottom)      ' intersect the clip rectangle with the current clipping region
                g.Clip = rgClipBottom                       ' Restrict graphics to clip rectangle plus existing clip

                If TypeOf m_bmpOn Is Bitmap Then
                    Dim bmp As Bitmap = m_bmpOn
                    g.DrawImage(bmp, 0, VumPanelTopY, VumPanelSizeX, VumPanelSizeY - VumPanelTopY)
                Else
                    g.FillRectangle(New Pen(offColour).Brush, clipRectTop)
                    g.DrawRectangle(New Pen(onColour), 0, VumPanelTopY, clipRectTop.Width - 1, clipRectTop.Height - 1)
                    g.DrawLine(New Pen(onColour), 0, VumPanelTopY, Me.Width - 1, Me.Height - 1)
                    g.DrawLine(New Pen(onColour), 0, Me.Height - 1, clipRectTop.Width - 1, VumPanelTopY)
                End If
            End If

            ' The saved clip is restored before the peak line, so the level does not clip it.
            g.Clip = rgSave

            sY = ValueToScreen(m_fRwPeak)
            iY = m_iScaleY - sY

            ' The peak line, VumPanelPeakY pixels tall, is drawn only when the peak is not below
            ' the average, at the row where the bar top for that level would be.
            If m_fRwPeak >= m_fRwAverage Then
                g.FillRectangle(New Pen(offColour).Brush, 0, VumPanelTopY + iY, Me.Width, VumPanelPeakY)
            End If
        Catch exp As Exception

        End Try
    End Sub
    Private Sub ReloadImages()
        ' Old bitmaps are disposed before the fields are cleared. A missing or unreadable off.bmp
        ' or on.bmp leaves that field Nothing, and Redraw then draws a plain fill for that part.
        If m_bmpOff IsNot Nothing Then m_bmpOff.Dispose()
        If m_bmpOn IsNot Nothing Then m_bmpOn.Dispose()
        m_bmpOff = Nothing
        m_bmpOn = Nothing
        If m_sRwPath <> "" Then
            Dim fn As String = m_sRwPath & "\off.bmp"
            If System.IO.File.Exists(fn) Then
                Try
                    m_bmpOff = modCtlDefs.ReadBitmapFromFile(fn)
                Catch
                End Try
            End If

            fn = m_sRwPath & "\on.bmp"
            If System.IO.File.Exists(fn) Then
                Try
                    m_bmpOn = modCtlDefs.ReadBitmapFromFile(fn)
                Catch
                End Try
            End If

        End If
    End Sub
    Function ValueToScreen(ByVal in_fValue As Single) As Integer
        ' Linear map from dB to pixels above the scale bottom: MinDB gives 0 and MaxDB the full
        ' scale height. The result is rounded when assigned to Integer, and values outside the
        ' range give heights outside 0 .. m_iScaleY.
        Dim sY As Integer = m_iScaleY * ((in_fValue - m_fMinDB) / m_fRangeDB)
        Return sY
    End Function
End Class
