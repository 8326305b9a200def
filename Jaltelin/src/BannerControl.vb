' Draws a banner strip with a white left title, an optional right title and a dark one-pixel
' border over one of eight bitmaps loaded from a resource folder and stretched to the control
' width. Setting RwPath runs ReloadImages, which fills the bitmap slots. OnPaint picks a slot from
' RwValue, RwOn and RwLogo and stores it in m_iState, which the Layout handler then reads to set
' the control height to that bitmap's height. Every property setter invalidates the control so the
' next paint reflects the change, and the inherited MouseDown is re-raised through a shadowing
' event with this control as sender.
Imports System.ComponentModel

Public Class BannerControl
#Region "Member Data"

    Private Const enableDiags As Boolean = False

    ''' <summary>
    ''' Margins used when RwLogo is set. TITLE_MARGIN_L is both the left text margin and the width
    ''' of the fixed end pieces when OnPaint stretches the bitmap, and INSET_MARGIN_X is subtracted
    ''' from it, so the left title starts at x = 30.
    ''' </summary>
    Private Const TITLE_MARGIN_L As Integer = 40
    Private Const TITLE_MARGIN_R As Integer = 30
    Private Const INSET_MARGIN_X As Integer = 10

    ''' <summary>
    ''' Margins used when RwLogo is off: the left title then starts at 2 - 2 = 0 and the right title
    ''' ends 2 pixels from the right edge.
    ''' </summary>
    Private Const NOLOGO_MARGIN_X As Integer = 2
    Private Const NOLOGO_INSET_X As Integer = 2

    Private m_bOn As Boolean = False
    Private m_iValue As Integer = 0
    ''' <summary>
    ''' Index of the bitmap slot last chosen by OnPaint. Layout reads it, so the height follows the
    ''' state that was last painted rather than the current property values.
    ''' </summary>
    Private m_iState As Integer = 0
    Private m_sRwPath As String = ""

    Private m_strTitleL As String = ""
    Private m_fntTitleL As New Font("Arial", 12, FontStyle.Bold)
    Private m_strTitleR As String = ""
    Private m_fntTitleR As New Font("Arial", 9, FontStyle.Bold)

    ''' <summary>
    ''' Eight bitmap slots, indices 0 to 7, filled from 0.bmp to 7.bmp by ReloadImages. OnPaint uses
    ''' slot RwValue, or RwValue + 4 when RwOn and RwLogo are both set, and draws a placeholder when
    ''' that slot holds no Bitmap.
    ''' </summary>
    Private m_bmpImage(7) As Object

    Private m_bLogo As Boolean = True
    Private m_bTextCentered As Boolean = True

    Dim e As PaintEventArgs = Nothing


#End Region

#Region "Constructors/Destructor"

    Public Sub New()
        InitializeComponent()
    End Sub


#End Region


#Region "Events"

    ''' <summary>
    ''' Shadows the inherited MouseDown. Handlers attached through a BannerControl reference receive
    ''' it from BannerControl_MouseDown, which forwards every base MouseDown.
    ''' </summary>
    Public Shadows Event MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
#End Region

#Region "Properties"

    Public Property RwOn() As Boolean
        Get
            Return m_bOn
        End Get
        Set(ByVal value As Boolean)
            m_bOn = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' OnPaint indexes the bitmap array with this value directly, so it must be 0-3 when RwOn and
    ''' RwLogo are both set and 0-7 otherwise.
    ''' </summary>
    Public Property RwValue() As Integer

        Get
            Return m_iValue
        End Get
        Set(ByVal value As Integer)
            m_iValue = value
            Invalidate()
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
            ' ReloadImages runs before Invalidate so the repaint sees the new bitmaps. It also
            ' clears slot 0, so any bitmap given through Image is dropped.
            ReloadImages()
            Invalidate()
        End Set
    End Property

    <Description("Left title"), _
    Category("RW"), _
    Browsable(True)> _
    Public Property TitleL() As String

        Get
            Return m_strTitleL
        End Get
        Set(ByVal value As String)
            m_strTitleL = value
            Invalidate()
        End Set
    End Property

    <Description("Right title"), _
    Category("RW"), _
    Browsable(True)> _
    Public Property TitleR() As String

        Get
            Return m_strTitleR
        End Get
        Set(ByVal value As String)
            m_strTitleR = value
            Invalidate()
        End Set
    End Property

    <Description("Font for the title"), _
    Category("RW"), _
    Browsable(True)> _
    Public Property FontL() As Font

        Get
            Return m_fntTitleL
        End Get
        Set(ByVal value As Font)
            m_fntTitleL = value
            Invalidate()
        End Set
    End Property

    <Description("Font for the title"), _
    Category("RW"), _
    Browsable(True)> _
    Public Property FontR() As Font

        Get
            Return m_fntTitleR
        End Get
        Set(ByVal value As Font)
            m_fntTitleR = value
            Invalidate()
        End Set
    End Property

    <Description("The image for the banner"), _
 Category("RW"), _
 Browsable(True)> _
    Public Property Image() As Bitmap

        Get
            ' Only slot 0 is exposed, and it is shown only while the chosen state is 0, that is,
            ' RwValue 0 without both RwOn and RwLogo set.
            Return CType(m_bmpImage(0), Bitmap)
        End Get
        Set(ByVal value As Bitmap)
            ' ReloadImages runs on Load and on every RwPath change and overwrites this slot, so an
            ' image set here stays only if it is assigned after both.
            m_bmpImage(0) = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Also switches the text margins in OnPaint, and when off it removes the +4 on-state offset
    ''' from the slot choice.
    ''' </summary>
    Public Property RwLogo() As Boolean

        Get
            Return m_bLogo
        End Get
        Set(ByVal value As Boolean)
            m_bLogo = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Consulted only when RwLogo is off and the left title reaches past the control's midpoint.
    ''' </summary>
    Public Property RwTextCentered() As Boolean

        Get
            Return m_bTextCentered
        End Get
        Set(ByVal value As Boolean)
            m_bTextCentered = value
            Invalidate()
        End Set
    End Property

#End Region

#Region "Methods"

    Private Sub BannerControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ReloadImages()
    End Sub

    Private Sub BannerControl_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        ' Matches the height to the bitmap for m_iState. The width stays free because OnPaint
        ' stretches the bitmap horizontally, and with no bitmap in that slot the height is left as
        ' it is.
        If TypeOf m_bmpImage(m_iState) Is Bitmap Then

            Dim bmInfo As Bitmap = CType(m_bmpImage(m_iState), Bitmap)
            If Not Me.Height = bmInfo.Size().Height Then
                Me.Height = bmInfo.Size.Height

            End If
        End If
    End Sub

    ''----------------------------------------------------------------------------
    ''  Mouse entered the button
    ''----------------------------------------------------------------------------
    Private Sub BannerControl_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
    End Sub


    ''----------------------------------------------------------------------------
    ''  Mouse left the button
    ''----------------------------------------------------------------------------
    Private Sub BannerControl_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
    End Sub

    ''----------------------------------------------------------------------------
    ''  Mouse moved in the button
    ''----------------------------------------------------------------------------
    Private Sub BannerControl_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
    End Sub

    ''----------------------------------------------------------------------------
    ''  Mouse down in the button
    ''----------------------------------------------------------------------------
    Private Sub BannerControl_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        RaiseEvent MouseDown(Me, e)
    End Sub


    ''----------------------------------------------------------------------------
    ''  Mouse up in the button
    ''----------------------------------------------------------------------------
    Private Sub BannerControl_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp

    End Sub


    ''----------------------------------------------------------------------------
    ''  Mouse click
    ''----------------------------------------------------------------------------
    Private Sub BannerControl_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick

    End Sub

    ''----------------------------------------------------------------------------
    ''  Paint the border
    ''----------------------------------------------------------------------------
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        MyBase.OnPaint(e)

        Dim rectClip As Drawing.Rectangle
        ' The rectangle that needs to be drawn
        rectClip = e.ClipRectangle

        ' Get the graphics context
        Dim g As Graphics = e.Graphics

        ' Chooses the slot: RwValue 2 gives slot 6 when RwOn and RwLogo are both true, and slot 2
        ' otherwise.
        m_iState = CInt(IIf(m_bOn And m_bLogo, m_iValue + 4, m_iValue))

        If TypeOf m_bmpImage(m_iState) Is Bitmap Then

            Dim bmInfo As Bitmap = CType(m_bmpImage(m_iState), Bitmap)
            g.DrawImage(bmInfo, 0, 0, bmInfo.Width, bmInfo.Height)


            ' Three-slice stretch: the 40-pixel left and right ends keep their width and the
            ' middle is stretched between them, so end decorations keep their shape. For a
            ' 200-pixel bitmap on a 500-pixel control, source columns 40-160 (120 px) fill
            ' destination 40-460 (420 px), and all three pieces are scaled to the control height.
            If Me.Width > bmInfo.Width Then
                Dim iInsetW As Integer = TITLE_MARGIN_L
                g.DrawImage(bmInfo, New Rectangle(iInsetW, 0, Me.Width - (iInsetW * 2), Me.Height), ' dest rect 
                             iInsetW, 0, bmInfo.Width - (iInsetW * 2), bmInfo.Height, GraphicsUnit.Pixel)
                g.DrawImage(bmInfo, New Rectangle(0, 0, iInsetW, Me.Height), ' dest rect 
                             0, 0, iInsetW, bmInfo.Height, GraphicsUnit.Pixel)
                g.DrawImage(bmInfo, New Rectangle(Me.Width - iInsetW, 0, iInsetW, Me.Height), ' dest rect 
                             bmInfo.Width - iInsetW, 0, iInsetW, bmInfo.Height, GraphicsUnit.Pixel)
            Else
                g.DrawImage(bmInfo, 0, 0, bmInfo.Width, bmInfo.Height)
            End If
        Else

            ' With no bitmap for this state, a blue face with a red diagonal cross shows that no
            ' image is loaded.
            Dim clrEdge As Color = Color.Red
            Dim clrFace As Color = Color.CornflowerBlue

            g.FillRectangle(New Pen(clrFace).Brush(), 0, 0, Me.Width - 1, Me.Height - 1)
            g.DrawLine(New Pen(clrEdge), 0, 0, Me.Width - 1, Me.Height - 1)
            g.DrawLine(New Pen(clrEdge), 0, Me.Height - 1, Me.Width - 1, 0)
        End If

        Dim ssRight As New StringFormat()
        ' Far alignment makes the right title's x coordinate its right edge, so the text ends at
        ' Width - iMarginR.
        ssRight.Alignment = StringAlignment.Far

        Dim brush As Brush = Brushes.White
        Dim iMarginL As Integer = TITLE_MARGIN_L
        Dim iMarginR As Integer = TITLE_MARGIN_R
        Dim iInset As Integer = INSET_MARGIN_X
        If Not m_bLogo Then
            iMarginL = NOLOGO_MARGIN_X
            iMarginR = NOLOGO_INSET_X
            iInset = NOLOGO_INSET_X
        End If

        Dim sizeL As SizeF = g.MeasureString(m_strTitleL, m_fntTitleL)
        ' Right edge of the left title. If it passes the control's midpoint, the right title is
        ' not drawn at all.
        Dim offsetL As Integer = iMarginL + CInt(sizeL.Width)
        If (offsetL > Me.Width / 2) Then

            Dim strText As String
            If Len(m_strTitleL) > 0 Then
                ' With a logo, the left title keeps its fixed start at 30 and is passed the width
                ' Width - 40 to modCtlDefs.TruncateString.
                If m_bLogo Then
                    strText = modCtlDefs.TruncateString(g, m_strTitleL, m_fntTitleL, Me.Width - iMarginL, False)
                    g.DrawString(strText, m_fntTitleL, brush, CSng(iMarginL - iInset), CSng(1))
                ElseIf m_bTextCentered Then
                    ' Centres the title in the leftover space. For Width 200 and a 150-pixel
                    ' title, offsetL = 152, rightMargin = 48 and leftMargin = 24, so drawing
                    ' starts at 2 + 24 = 26.
                    Dim rightMargin As Integer = Me.Width - offsetL
                    Dim leftMargin As Integer = rightMargin \ 2
                    g.DrawString(m_strTitleL, m_fntTitleL, brush, CSng(iInset + leftMargin), CSng(1))
                Else
                    ' Without centring, the title starts at iMarginL (2), while the other branches
                    ' start at iMarginL - iInset.
                    g.DrawString(m_strTitleL, m_fntTitleL, brush, iMarginL, 1)
                End If
            End If
        Else

            Dim strText As String
            If Len(m_strTitleL) > 0 Then
                ' RwTextCentered has no effect here; the left title starts at iMarginL - iInset,
                ' which is 30 with a logo and 0 without.
                strText = modCtlDefs.TruncateString(g, m_strTitleL, m_fntTitleL, Me.Width - iMarginL, False)
                g.DrawString(strText, m_fntTitleL, brush, CSng(iMarginL - iInset), CSng(1))
            End If
            If Len(m_strTitleR) > 0 Then
                ' The right title is given the gap between the left title's end and the right
                ' margin. For Width 400 with a logo and a 100-pixel left title, offsetL = 140,
                ' leaving 400 - 140 - 30 = 230 pixels.
                strText = modCtlDefs.TruncateString(g, m_strTitleR, m_fntTitleR, Me.Width - offsetL - iMarginR, True)
                g.DrawString(strText, m_fntTitleR, brush, CSng(Me.Width - iMarginR), 2, ssRight)
            End If
        End If

        ' Draw the border around the control
        Dim path As New Drawing2D.GraphicsPath()

        ' Computes the optimal rectangle
        Dim rect As Rectangle = New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)

        ' Add the rectangle to a graphics path
        path.AddRectangle(rect)

        ' Draw the path using the optimal rectangle above
        g.DrawPath(New Pen(Color.FromArgb(50, 50, 50)), path)

    End Sub

    ''----------------------------------------------------------------------------
    ''  Reload the images
    ''----------------------------------------------------------------------------
    Private Sub ReloadImages()
        Dim fileName As String
        ' Free existing images
        For i As Integer = 0 To 7
            ' Every slot is cleared first, so files absent from the new folder leave their slots
            ' empty instead of keeping old bitmaps.
            m_bmpImage(i) = Nothing
        Next

        ' An empty path leaves all slots empty, so every state paints the placeholder.
        If Not m_sRwPath = "" Then
            For i As Integer = 0 To 7
                ' Files are named by slot number, so a path res gives res\0.bmp through res\7.bmp.
                fileName = m_sRwPath & "\" & i & ".bmp"
                If (IO.File.Exists(fileName)) Then
                    Try
                        ' A file that exists but fails to load is skipped without notice, and its
                        ' slot stays Nothing.
                        m_bmpImage(i) = modCtlDefs.ReadBitmapFromFile(fileName)
                    Catch
                    End Try
                End If
            Next
        End If
    End Sub
#End Region

End Class
