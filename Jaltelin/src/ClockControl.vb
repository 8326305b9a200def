' Draws an analog clock at a fixed 90 by 90 pixels, with hour, minute and second hands set from an
' "HH:MM:SS" string. RwPath loads Face.bmp through ReloadImages, and RwTime stores the time and
' invalidates only when it changes. OnPaint and the parameterless Redraw both call
' Redraw(Graphics, Rectangle), which paints the face or a placeholder and then the hands.
' RotatePoint turns each hand's end points about the fixed centre.
Imports System.ComponentModel

Public Class ClockControl
#Region "Member Data"

    Private Const enableDiags As Boolean = False

    Private Const CLOCK_PANEL_SIZE_X As Integer = 90
    Private Const CLOCK_PANEL_SIZE_Y As Integer = 90

    ''' <summary>
    ''' Centre of the 90-pixel panel: pixels run from 0 to 89, so 44.5 lies midway between the two
    ''' middle pixels.
    ''' </summary>
    Private Const CLOCK_CENTER_X As Single = 44.5F
    Private Const CLOCK_CENTER_Y As Single = 44.5F

    ''' <summary>
    ''' Fixed-position format read by Redraw with Substring: hours at positions 0-1, minutes at 3-4
    ''' and seconds at 6-7.
    ''' </summary>
    Private m_sRwTime As String = "00:00:00"
    Private m_sRwPath As String = ""

    Private m_bmpFace As Object

#End Region

#Region "Constructors/Destructor"

    Public Sub New()
        InitializeComponent()
    End Sub


#End Region

#Region "Properties"

    <Description("The time that the clock displays"), _
    Category("RW"), _
    Browsable(True)> _
    Public Property RwTime() As String
        Get
            Return m_sRwTime
        End Get
        Set(ByVal Value As String)
            ' Skipping equal values avoids a repaint when the same time is assigned again.
            If Value <> m_sRwTime Then
                m_sRwTime = Value
                Invalidate()
            End If
        End Set
    End Property

    <Description("The path to the control resources"), _
    Category("RW"), _
    Browsable(True)> _
    Public Property RwPath() As String

        Get
            Return m_sRwPath
        End Get
        Set(ByVal value As String)
            m_sRwPath = value
            ReloadImages()
            Invalidate()
        End Set
    End Property
#End Region


#Region "Methods"

    Private Sub Clock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ReloadImages()
    End Sub

    Private Sub Clock_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout
        ' Any resize is undone here, keeping the size that the hard-coded centre and hand lengths
        ' rely on.
        If (Me.Width <> CLOCK_PANEL_SIZE_X) Then
            Me.Width = CLOCK_PANEL_SIZE_X
        End If

        If (Me.Height <> CLOCK_PANEL_SIZE_Y) Then
            Me.Height = CLOCK_PANEL_SIZE_Y
        End If
    End Sub
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        MyBase.OnPaint(e)

        Dim rectClip As Drawing.Rectangle
        ' The rectangle that needs to be drawn
        rectClip = e.ClipRectangle

        ' Get the graphics context
        Dim g As Graphics = e.Graphics


        ' Redraw using existing graphics object
        Redraw(g, rectClip)

    End Sub

    ''----------------------------------------------------------------------------
    ''  Redraw the clock
    ''----------------------------------------------------------------------------
    Protected Sub Redraw()
        ' Create and set the graphics object and the rectangle
        Using g As Graphics = Me.CreateGraphics()
            ' Paints the whole control at once through CreateGraphics, outside the normal paint
            ' cycle. Nothing keeps this drawing, so the next OnPaint replaces it.
            Redraw(g, New Rectangle(0, 0, Me.Width, Me.Height))
        End Using
    End Sub

    ''----------------------------------------------------------------------------
    ''  Redraw the clock
    ''----------------------------------------------------------------------------
    Protected Sub Redraw(ByVal g As Graphics, ByVal clipRect As Rectangle)

        Dim rectMe As Rectangle = New Rectangle(0, 0, Me.Width, Me.Height)

        Dim clrEdge As Color
        Dim clrFace As Color

        ' Draw the clock face
        If Not m_sRwPath = "" Then

            ' When a path is set but no face is loaded, nothing is drawn for the face and only the
            ' hands appear.
            If TypeOf (m_bmpFace) Is Bitmap Then
                Dim bmInfo2 As Bitmap = CType(m_bmpFace, Bitmap)
                g.DrawImage(bmInfo2, 0, 0, Me.Width, Me.Height)
            End If
        Else
            ' With no resource path, a blue square with a red border and diagonal cross stands in
            ' for the face.
            clrEdge = Color.Red
            clrFace = Color.CornflowerBlue

            g.FillRectangle(New Pen(clrFace).Brush(), rectMe)
            g.DrawRectangle(New Pen(clrEdge), rectMe.Left, rectMe.Top, rectMe.Width - 1, rectMe.Height - 1)
            g.DrawLine(New Pen(clrEdge), 0, 0, Me.Width - 1, Me.Height - 1)
            g.DrawLine(New Pen(clrEdge), 0, Me.Height - 1, Me.Width - 1, 0)
        End If


        ' Draw the hands of a clock
        Try

            Dim prevSmooth As Drawing2D.SmoothingMode = g.SmoothingMode

            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

            ' A string that is too short or has non-numeric fields throws here. The Catch then
            ' skips all the hands, but the face is already drawn.
            Dim dHours As Double = CSng(m_sRwTime.Substring(0, 2))
            Dim dMins As Double = CSng(m_sRwTime.Substring(3, 2))
            Dim dSecs As Double = CSng(m_sRwTime.Substring(6, 2))

            ' The fractions move the hands smoothly between marks: at 3:30:00, dMins = 30 and
            ' dHours = 3.5.
            dMins = dMins + dSecs / 60
            dHours = dHours + dMins / 60

            Dim dX1 As Double, dY1 As Double, dX2 As Double, dY2 As Double

            Dim clrDark As Color = Color.FromArgb(128, 128, 128)
            Dim clrLighter As Color = Color.FromArgb(255, 230, 0)

            ' Each hour and minute hand is two strokes: a wide grey line from the centre and a
            ' narrower yellow line over its outer part, so the yellow tip has a grey outline.
            Dim hourPenO As Pen = New Pen(clrDark, 5)
            Dim hourPenI As Pen = New Pen(clrLighter, 3)
            Dim minutePenO As Pen = New Pen(clrDark, 3)
            Dim minutePenI As Pen = New Pen(clrLighter, 1)
            Dim secondPen As Pen = New Pen(clrDark, 1)


            Dim endShape As System.Drawing.Drawing2D.LineCap = Drawing2D.LineCap.Triangle

            hourPenO.StartCap = endShape
            hourPenO.EndCap = endShape
            hourPenI.StartCap = endShape
            hourPenI.EndCap = endShape
            minutePenO.StartCap = endShape
            minutePenO.EndCap = endShape
            minutePenI.StartCap = endShape
            minutePenI.EndCap = endShape

            ' Hours
            dX1 = 0
            ' Lengths are pixels upward from the centre, since y is subtracted when drawing. The
            ' hour hand reaches 33, and its yellow part covers 25 to 33.
            dY1 = 33
            dX2 = 0
            dY2 = 25

            ' Twelve hours make one turn, so angle = hours / 6 * pi. 3:00 gives pi/2, and 15:00
            ' gives 5pi/2, which is the same position.
            RotatePoint(dX1, dY1, dHours / 6 * CSng(Math.PI))
            RotatePoint(dX2, dY2, dHours / 6 * CSng(Math.PI))
            g.DrawLine(hourPenO, CLOCK_CENTER_X, CLOCK_CENTER_Y, CLOCK_CENTER_X + CSng(dX1), CLOCK_CENTER_Y - CSng(dY1))
            g.DrawLine(hourPenI, CLOCK_CENTER_X + CSng(dX2), CLOCK_CENTER_Y - CSng(dY2), CLOCK_CENTER_X + CSng(dX1), CLOCK_CENTER_Y - CSng(dY1))

            ' Minutes
            dX1 = 0
            dY1 = 43
            dX2 = 0
            dY2 = 32.5
            ' Sixty minutes make one turn, so 15 minutes gives pi/2.
            RotatePoint(dX1, dY1, dMins / 30 * CSng(Math.PI))
            RotatePoint(dX2, dY2, dMins / 30 * CSng(Math.PI))
            g.DrawLine(minutePenO, CLOCK_CENTER_X, CLOCK_CENTER_Y, CLOCK_CENTER_X + CSng(dX1), CLOCK_CENTER_Y - CSng(dY1))
            g.DrawLine(minutePenI, CLOCK_CENTER_X + CSng(dX2), CLOCK_CENTER_Y - CSng(dY2), CLOCK_CENTER_X + CSng(dX1), CLOCK_CENTER_Y - CSng(dY1))

            ' Seconds
            dX1 = 0
            dY1 = 44
            dX2 = 0
            ' The negative start puts a 9-pixel tail on the far side of the centre. Seconds are
            ' whole numbers, so this hand jumps once per second.
            dY2 = -9
            RotatePoint(dX1, dY1, dSecs / 30 * CSng(Math.PI))
            RotatePoint(dX2, dY2, dSecs / 30 * CSng(Math.PI))
            g.DrawLine(secondPen, CLOCK_CENTER_X + CSng(dX2), CLOCK_CENTER_Y - CSng(dY2), CLOCK_CENTER_X + CSng(dX1), CLOCK_CENTER_Y - CSng(dY1))
            g.SmoothingMode = prevSmooth

        Catch
        End Try

    End Sub

    Private Sub SetupStyle()
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.UserMouse, True)
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer, True)
        Me.UpdateStyles()
    End Sub

    ''----------------------------------------------------------------------------
    ''  Reload the images
    ''----------------------------------------------------------------------------
    Private Sub ReloadImages()
        Dim fileName As String
        ' Free existing images
        If m_bmpFace IsNot Nothing Then m_bmpFace.Dispose()
        m_bmpFace = Nothing


        If Not m_sRwPath = "" Then
            fileName = m_sRwPath & "\Face.bmp"
            If (IO.File.Exists(fileName)) Then
                Try
                    ' A load failure is ignored, leaving m_bmpFace as Nothing.
                    m_bmpFace = modCtlDefs.ReadBitmapFromFile(fileName)
                Catch
                End Try
            End If
        End If
    End Sub

    Private Sub RotatePoint(ByRef io_dX As Double, ByRef io_dY As Double, ByRef dRadians As Double)
        ' Rotate the point about the origin
        Dim dX As Double = Math.Cos(dRadians) * io_dX + Math.Sin(dRadians) * io_dY
        Dim dY As Double = Math.Sin(dRadians) * io_dX + Math.Cos(dRadians) * io_dY
        io_dX = dX
        io_dY = dY
    End Sub

#End Region

End Class
