' Frame-rate and timecode constants, module-wide rate settings and small conversion helpers
' support a TextBox subclass that edits timecodes in a fixed digit template. TimecodeTextBox keeps
' its text in the 00:00:00;00 layout, or 00:00:00 when HasFrames is False. KeyDown filters keys,
' and each TextChanged runs tctbReprocess, which rebuilds the text from the zero template by
' right-aligning the digits present. When there is nothing to show, tctbReset falls back to the
' dash placeholder with everything selected. The focus handlers and OnClick share the module-level
' PanelTextFocus and NewTextFocus flags, and the frame arithmetic helpers wrap around a day using
' the module-level iDayFrames.
Option Explicit On

Imports System.Windows.Forms.ToolTip

Module modControls


#Region "CONSTANTS"

    ' ************************************************
    ' EQUATES
    ' ************************************************

    Public Const FRAMERATE_DEFAULT = 0
    ''' <summary>
    ''' FRAMERATE codes run 1 to 8 after the default of 0; the TC_FORMAT codes below reuse the same
    ''' numbers for the 25, 30, 50 and 60 rates, and TC_FORMAT_DF shares 0 with TC_FORMAT_DEFAULT.
    ''' </summary>
    Public Const FRAMERATE_24 = 1
    Public Const FRAMERATE_24M = 2
    Public Const FRAMERATE_25 = 3
    Public Const FRAMERATE_30 = 4
    Public Const FRAMERATE_30M = 5
    Public Const FRAMERATE_50 = 6
    Public Const FRAMERATE_60 = 7
    Public Const FRAMERATE_60M = 8

    Public Const TC_FORMAT_DF = 0
    Public Const TC_FORMAT_NDF = 1
    Public Const TC_FORMAT_25 = 3
    Public Const TC_FORMAT_50 = 6
    Public Const TC_FORMAT_30M = 5
    Public Const TC_FORMAT_30 = 4
    Public Const TC_FORMAT_60M = 8
    Public Const TC_FORMAT_60 = 7
    Public Const TC_FORMAT_DEFAULT = 0

    ''' <summary>
    ''' TC_INVALID and TC_DASHES hold the same dash placeholder, as do the TM and DT pairs below,
    ''' and each placeholder has the same length as its ZERO string.
    ''' </summary>
    Public Const TC_INVALID = "––:––:––;––" ' 00:00:00;00
    Public Const TC_DASHES = "––:––:––;––" ' 00:00:00;00
    ''' <summary>
    ''' TC_ZERO is the 11-character template with separators at indexes 2, 5 and 8; TM_ZERO is its
    ''' first 8 characters, and these two lengths are what IsValidTimecode, TimecodeToTime and
    ''' TimeToTimecode test.
    ''' </summary>
    Public Const TC_ZERO = "00:00:00;00"

    Public Const TM_INVALID = "––:––:––"
    Public Const TM_DASHES = "––:––:––"
    Public Const TM_ZERO = "00:00:00"

    Public Const DT_INVALID = "––––/––/–– ––:––:––;––"
    Public Const DT_DASHES = "––––/––/–– ––:––:––;––"
    Public Const DT_ZERO = "0000/00/00 00:00:00;00"

    Public Const FPS_25 As Double = 25
    Public Const FPS_30M As Double = 29.97002616431188
    Public Const FPS_50 As Double = 50
    Public Const FPS_60M As Double = 59.94005232862376

    ''' <summary>
    ''' Each MSPF value is 1000 divided by the matching FPS value, e.g. 1000 / 25 = 40.
    ''' </summary>
    Public Const MSPF_25 As Double = 40
    Public Const MSPF_30M As Double = 33.36667090370425
    Public Const MSPF_50 As Double = 20
    Public Const MSPF_60M As Double = 16.683335451852123

    ''' <summary>
    ''' The 25 and 50 day counts equal frames per second times 86400 seconds (25 × 86400 = 2160000);
    ''' the 60M count is exactly twice the 30M count.
    ''' </summary>
    Public Const TC_DAYFRAMES_25 As Integer = 2160000
    Public Const TC_DAYFRAMES_30M As Integer = 2589408
    Public Const TC_DAYFRAMES_50 As Integer = 4320000
    Public Const TC_DAYFRAMES_60M As Integer = 5178816

    Public Const INTEGER_FPS_25 As Integer = 25
    Public Const INTEGER_FPS_30M As Integer = 30
    Public Const INTEGER_FPS_50 As Integer = 50
    Public Const INTEGER_FPS_60M As Integer = 60

    ''' <summary>
    ''' The integer millisecond values truncate the fractional ones (33.37 becomes 33, 16.68 becomes
    ''' 16), while the 30M and 60M frame rates above are rounded up to 30 and 60.
    ''' </summary>
    Public Const INTEGER_MSPF_25 As Integer = 40
    Public Const INTEGER_MSPF_30M As Integer = 33
    Public Const INTEGER_MSPF_50 As Integer = 20
    Public Const INTEGER_MSPF_60M As Integer = 16

    Public Const INTEGER_TC_DAYFRAMES_25 As Integer = TC_DAYFRAMES_25
    Public Const INTEGER_TC_DAYFRAMES_30M As Integer = TC_DAYFRAMES_30M
    Public Const INTEGER_TC_DAYFRAMES_50 As Integer = TC_DAYFRAMES_50
    Public Const INTEGER_TC_DAYFRAMES_60M As Integer = TC_DAYFRAMES_60M

#End Region ' CONSTANTS

#Region " BASE RATE VARIABLES "

    ' These are the default rates...global variables
    Public PanelTextFocus As Boolean = False
    ''' <summary>
    ''' Shared by every TimecodeTextBox: GotFocus sets both flags, LostFocus clears both, and the
    ''' first OnClick after focus clears NewTextFocus.
    ''' </summary>
    Public NewTextFocus As Boolean = False
    ''' <summary>
    ''' The rate settings start at the 30M values; iDayFrames is the wrap point used by
    ''' FrameInDurToOut and FrameInOutToDur.
    ''' </summary>
    Public dFramesPerSecond As Double = FPS_30M
    Public iFramesPerSecond As Integer = INTEGER_FPS_30M
    Public dMsecPerFrame As Double = MSPF_30M
    Public iMsecPerFrame As Integer = INTEGER_MSPF_30M
    Public dDayFrames As Double = TC_DAYFRAMES_30M
    Public iDayFrames As Integer = INTEGER_TC_DAYFRAMES_30M
    Public RwDisplayGreen As Color = Color.FromArgb(65, 255, 65)

#End Region ' BASE RATE VARIABLES

#Region " TIME AND FRAME CONVERSION FUNCTIONS "

    Public Function FrameToTimecode(ByVal lFrame As Long, Optional ByVal iFormat As Integer = TC_FORMAT_DEFAULT) As String
        Dim sTC As String = TC_ZERO

        Return sTC

    End Function


    Public Function TimecodeToFrame(ByVal sTC As String, Optional ByVal iFormat As Integer = TC_FORMAT_DEFAULT) As Integer

        Return 0
    End Function


    ''' <summary>
    ''' Only the length (11) and the four two-character fields at indexes 0, 3, 6 and 9 are checked
    ''' with IsNumeric; separators are not inspected, so "12:34:56;07" and "12-34-56-07" both pass
    ''' while TC_DASHES and an 8-character time fail.
    ''' </summary>
    Public Function IsValidTimecode(ByRef sTC As String) As Boolean

        If sTC.Length <> TC_ZERO.Length Then
            Return False
        End If

        If Not IsNumeric(sTC.Substring(0, 2)) Then
            Return False
        End If

        If Not IsNumeric(sTC.Substring(3, 2)) Then
            Return False
        End If

        If Not IsNumeric(sTC.Substring(6, 2)) Then
            Return False
        End If

        If Not IsNumeric(sTC.Substring(9, 2)) Then
            Return False
        End If

        Return True
    End Function


    ''' <summary>
    ''' An 11-character timecode loses its last three characters, so "01:02:03;04" gives "01:02:03";
    ''' an 8-character input is returned unchanged only with bLenient and otherwise throws, as does
    ''' any other length.
    ''' </summary>
    Public Function TimecodeToTime(ByVal sTC As String, Optional ByVal bLenient As Boolean = False) As String
        If sTC.Length = TC_ZERO.Length Then
            Return sTC.Substring(0, 8)
        ElseIf sTC.Length = TM_ZERO.Length Then
            If bLenient Then
                Return sTC
            Else
                Throw New Exception("TimecodeToTime: TM arg """ & sTC & """")
            End If
        Else
            Throw New Exception("TimecodeToTime: bad arg """ & sTC & """")
        End If
    End Function


    ''' <summary>
    ''' Appends ";00" to an 8-character time, so "01:02:03" becomes "01:02:03;00"; an 11-character
    ''' input passes through only with bLenient, and any other length throws.
    ''' </summary>
    Public Function TimeToTimecode(ByVal sTM As String, Optional ByVal bLenient As Boolean = False) As String
        If sTM.Length = TM_ZERO.Length Then
            Return sTM & ";00"
        ElseIf sTM.Length = TC_ZERO.Length Then
            If bLenient Then
                Return sTM
            Else
                Throw New Exception("TimeToTimecode: TC arg """ & sTM & """")
            End If
        Else
            Throw New Exception("TimeToTimecode: bad arg """ & sTM & """")
        End If
    End Function


    ''' <summary>
    ''' Returns -1 if either argument is negative. The sum wraps by one subtraction of iDayFrames:
    ''' with the default 2589408, in 2589400 plus 20 gives 2589420 - 2589408 = 12.
    ''' </summary>
    Public Function FrameInDurToOut(ByVal iFrameIn As Integer, ByVal iFrameDur As Integer) As Integer
        Dim iFrameOut As Integer = -1
        If iFrameIn >= 0 And iFrameDur >= 0 Then
            iFrameOut = iFrameIn + iFrameDur
            If iFrameOut >= iDayFrames Then
                iFrameOut = iFrameOut - iDayFrames
            End If
        End If
        Return iFrameOut
    End Function

    ''' <summary>
    ''' Counterpart of FrameInDurToOut, also -1 for a negative argument: an out point below the in
    ''' point counts as the next day, so in 2589400 and out 12 give 12 + 2589408 - 2589400 = 20.
    ''' </summary>
    Public Function FrameInOutToDur(ByVal iFrameIn As Integer, ByVal iFrameOut As Integer) As Integer
        Dim iFrameDur As Integer = -1

        If iFrameIn >= 0 And iFrameOut >= 0 Then
            If iFrameOut < iFrameIn Then
                iFrameOut = iFrameOut + iDayFrames
            End If
            iFrameDur = iFrameOut - iFrameIn
        End If
        Return iFrameDur
    End Function


#End Region ' TIME AND FRAME CONVERSION FUNCTIONS

#Region "  EXTENED CONTROLS "

    Public Class SingleClickTextBox
        Inherits TextBox
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Selecting before the base handler runs means every click leaves the whole text selected.
        ''' </summary>
        Protected Overloads Overrides Sub OnClick(ByVal e As System.EventArgs)
            SelectAll()

            MyBase.OnClick(e)
        End Sub

    End Class

    Public Class TimecodeTextBox
        Inherits TextBox

        Public Sub New()

        End Sub

        Private TCTB_COLOR_FOCUS_FGD As System.Drawing.Color = Color.Black
        Private TCTB_COLOR_FOCUS_BKG As System.Drawing.Color = Color.Yellow
        Private TCTB_COLOR_NORM_BKG As System.Drawing.Color = Color.Black
        Private TCTB_COLOR_NORM_FGD As System.Drawing.Color = RwDisplayGreen
        Private TCTB_COLOR_INVALID_FGD As System.Drawing.Color = System.Drawing.Color.DarkGreen


        ''' <summary>
        ''' Selection length captured before an edit (on focus, click and each KeyDown);
        ''' tctbReprocess reads it to decide where the caret lands in the rebuilt text.
        ''' </summary>
        Private iOldSelectLen As Integer = 0

        ''' <summary>
        ''' Chooses the 11-character or the 8-character template in tctbReprocess, tctbReset,
        ''' KeyDown and LostFocus; the setter only repaints and leaves the current text as it is.
        ''' </summary>
        Private m_bHasFrames As Boolean = True
        Public Property HasFrames() As Boolean
            Get
                Return m_bHasFrames
            End Get
            Set(ByVal value As Boolean)
                m_bHasFrames = value
                Me.Invalidate()
            End Set
        End Property

        Private bEnableDiags As Boolean = False


        ''' <summary>
        ''' Once the window exists, selects whatever text is present without replacing it.
        ''' </summary>
        Private Sub TimecodeTextBox_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
            tctbReset()
        End Sub

        Protected Overloads Overrides Sub OnClick(ByVal e As System.EventArgs)
            ' GotFocus sets NewTextFocus, so only the first click after gaining focus selects
            ' everything; later clicks place the caret normally.
            If NewTextFocus Then
                SelectAll()
                NewTextFocus = False
            End If

            MyBase.OnClick(e)

            ' Read after the base click so it reflects the selection the click left.
            iOldSelectLen = SelectionLength
        End Sub

        Private Sub TimecodeTextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
            PanelTextFocus = True
            NewTextFocus = True
            iOldSelectLen = SelectionLength

            SetTimecodeColor()
        End Sub

        Private Sub TimecodeTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
            PanelTextFocus = False
            NewTextFocus = False

            If HasFrames Then
                ' Only frame-bearing text is passed through TimecodeToFrame and back through
                ' FrameToTimecode with the default format, so the field ends up showing what
                ' FrameToTimecode returns for it.
                Text = FrameToTimecode(TimecodeToFrame(Text, TC_FORMAT_DEFAULT), TC_FORMAT_DEFAULT)
            End If

            iOldSelectLen = SelectionLength

            SetTimecodeColor()
        End Sub

        Private Sub SetTimecodeColor()
            If BackColor = Me.TCTB_COLOR_NORM_BKG Then
                If (HasFrames And Text = TC_INVALID) Or (Not HasFrames And Text = TM_INVALID) Then
                End If
            End If
        End Sub

        Private Sub TimecodeTextBox_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged
            ' tctbReprocess assigns Text, which can raise this event again; running it on text
            ' already in template form yields the same string.
            Call tctbReprocess()
            Call SetTimecodeColor()
        End Sub

        Private Sub TimecodeTextBox_KeyDown(ByVal eventSender As System.Object, _
                                            ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

            ' Captured before the key changes the text, so tctbReprocess sees the selection the
            ' keystroke replaced.
            iOldSelectLen = SelectionLength

            ' Enter, Backspace and the arrows are left to the base TextBox; a Backspace edit then
            ' reaches tctbReprocess through TextChanged, which right-aligns the remaining digits.
            If eventArgs.KeyCode = Keys.Enter Then
                ' DO NOTHING

            ElseIf eventArgs.KeyCode = Keys.Delete Then
                If m_bHasFrames Then
                    ' The placeholder has no digits, so the TextChanged this raises ends in
                    ' tctbReset, which keeps the placeholder fully selected.
                    Text = TC_DASHES
                Else
                    Text = TM_DASHES
                End If
                SelectionStart = 0
                SelectionLength = TextLength

            ElseIf eventArgs.KeyCode = Keys.Back Then
                ' DO NOTHING

            ElseIf eventArgs.KeyCode = Keys.Left Then
                ' DO NOTHING

            ElseIf eventArgs.KeyCode = Keys.Right Then
                ' DO NOTHING

            Else
                If eventArgs.KeyValue >= 48 And eventArgs.KeyValue <= 57 Then
                    ' Allow ONLY numerical keys (0-9) on numeric independent (alpha-numerical) keyboard.

                ElseIf eventArgs.KeyValue >= 96 And eventArgs.KeyValue <= 105 Then
                    ' Allow ONLY numerical keys (0-9) on the nuemric keypad.

                Else
                    ' Suppress all other keys, such as A-Z or a-z
                    ' or other special characters.
                    eventArgs.SuppressKeyPress = True
                End If
            End If

        End Sub

        Private Sub TimecodeTextBox_KeyUp(ByVal eventSender As System.Object, _
                                          ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        End Sub


        Private Sub TimecodeTextBox_KeyPress(ByVal eventSender As System.Object, _
                                             ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        End Sub


        ''' <summary>
        ''' Rebuilds the text from the zero template by reading the current text right to left and
        ''' writing each digit into the next free slot from the right, skipping separator slots and
        ''' ignoring non-digits. Digits therefore stay right-aligned: typing 4 after "00:00:01;23"
        ''' gives "00:00:12;34". Empty text, or text with no digit, is reset to the dash placeholder
        ''' with all of it selected.
        ''' </summary>
        Private Sub tctbReprocess()
            Dim bNewDigit As Boolean = False
            Dim iCt As Integer
            Dim iNewSelectStart As Integer
            Dim iNewMaskX As Integer
            Dim iNewStrX As Integer
            Dim iOldSelectStart As Integer
            Dim sOldText As String
            Dim c As Char


            Dim sNewText As String

            If m_bHasFrames Then
                sNewText = TC_ZERO
            Else
                sNewText = TM_ZERO
            End If

            ' The caret defaults to the end of the template and moves only if the old caret
            ' position is met during the scan.
            iNewMaskX = sNewText.Length
            iNewSelectStart = iNewMaskX
            sOldText = Text
            iNewStrX = sOldText.Length
            iOldSelectStart = SelectionStart


            If iNewStrX = 0 Then
                tctbReset(True)
                Exit Sub
            End If

            ' A typed character makes the text one longer than the template; keeping only the
            ' rightmost template-length characters drops the leftmost one, e.g. "00:00:01;234" is
            ' cut to "0:00:01;234".
            If iNewStrX > iNewMaskX Then
                sOldText = Text.Substring(iNewStrX - iNewMaskX)
                iNewStrX = iNewMaskX
                If iOldSelectStart > iNewMaskX Then
                    iOldSelectStart = iNewMaskX
                End If
            End If

            ' Both indexes now point at their last characters; the For bound is read once, so
            ' iNewStrX can be decremented inside the loop as the reading position without
            ' shortening the loop.
            iNewStrX = iNewStrX - 1
            iNewMaskX = iNewMaskX - 1

            For iCt = 0 To iNewStrX

                c = sOldText.Chars(iNewStrX)

                ' On reaching a separator slot (8, 5 or 2) the write position steps past it, so
                ' template separators are never overwritten.
                If iNewMaskX = 8 Or iNewMaskX = 5 Or iNewMaskX = 2 Then
                    iNewMaskX = iNewMaskX - 1
                End If

                ' Digits beyond the template's slots are dropped, as the oldest ones.
                If Char.IsDigit(c) And iNewMaskX >= 0 Then
                    sNewText = sNewText.Substring(0, iNewMaskX) & c & sNewText.Substring(iNewMaskX + 1)
                    iNewMaskX -= 1
                    bNewDigit = True
                End If

                iNewStrX -= 1

                ' When the read position reaches the old caret index, the caret goes to the
                ' current write slot if a selection was being replaced, or one slot further left
                ' otherwise; typing at the end never matches, so the caret stays after the last
                ' digit.
                If (iNewStrX > 0) And (iNewStrX = iOldSelectStart) Then
                    If iOldSelectLen > 0 Then
                        iNewSelectStart = iNewMaskX
                    Else
                        iNewSelectStart = iNewMaskX - 1
                    End If
                End If
            Next

            If bNewDigit Then
                Text = sNewText

                SelectionStart = iNewSelectStart
                SelectionLength = 0
            Else
                tctbReset(True)
            End If
        End Sub

        ''' <summary>
        ''' With bClear the text becomes the dash placeholder for the current template; either way
        ''' all text is selected, so a typed 5 replaces it and tctbReprocess turns "5" into
        ''' "00:00:00;05".
        ''' </summary>
        Private Sub tctbReset(Optional ByVal bClear As Boolean = False)
            If bClear Then
                If m_bHasFrames Then
                    Text = TC_DASHES   ' 00:00:00;00
                Else
                    Text = TM_DASHES   ' 00:00:00
                End If
            End If
            SelectionStart = 0
            SelectionLength = Text.Length
        End Sub

    End Class

#End Region ' EXTENDED CONTROLS

End Module
