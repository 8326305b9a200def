Imports JaltelinExample

''' <summary>Each control as the example places it.</summary>
Public Class ControlTests

    ''' <summary>
    ''' Shows a new example form and calls Pump(200) before returning it, so every test starts on a
    ''' form that is already on screen; each test disposes the form itself when it ends.
    ''' </summary>
    Private Shared Function Shown() As ExampleForm
        Dim form As New ExampleForm
        form.Show()
        Pump(200)
        Return form
    End Function

    ''' <summary>
    ''' Calls the control's protected handler by name through CallMethod, with a single left-button
    ''' event at (x, y) and no wheel movement, so no real pointer is needed.
    ''' </summary>
    Private Shared Sub Mouse(control As Control, name As String, x As Integer, y As Integer)
        CallMethod(control, name, New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
    End Sub

    ''' <summary>Presses and releases the mouse at the point, on the control's own handlers.</summary>
    Private Shared Sub Press(control As Control, x As Integer, y As Integer)
        Mouse(control, "OnMouseDown", x, y)
        Mouse(control, "OnMouseUp", x, y)
    End Sub

    ''' <summary>
    ''' The starting values are inferred from the asserted steps with a large change of 30: SliderVL
    ''' goes 100, 100, 70, and SliderVM goes 10, 0, 30, which implies SliderVM started at 40.
    ''' </summary>
    <Fact>
    Public Sub TheVerticalSlidersPageTowardsThePressAndStopAtTheirEnds()
        Run(Sub()
                Dim form = Shown()
                Dim slider = form.SliderVL
                Dim changes = 0
                ' The number of Change events per press is not fixed here, so the test only
                ' asserts that at least one was raised.
                AddHandler slider.Change, Sub() changes += 1
                slider.RwScrollLargeChange = 30
                ' The maximum is drawn at the top, so a press above the thumb raises the value.
                Press(slider, 20, 2)
                Assert.Equal(100L, slider.RwScrollValue)
                ' The value is already at the maximum, so the second upward page is clamped and
                ' leaves it at 100.
                Press(slider, 20, 2)
                Assert.Equal(100L, slider.RwScrollValue)
                ' A press near the bottom edge pages down by one large change: 100 − 30 = 70.
                Press(slider, 20, slider.Height - 2)
                Assert.Equal(70L, slider.RwScrollValue)
                Assert.True(changes > 0)

                Dim other = form.SliderVM
                other.RwScrollLargeChange = 30
                Press(other, 15, other.Height - 2)
                Assert.Equal(10L, other.RwScrollValue)
                ' 10 − 30 would fall below the range, so the page stops at the lower end, 0.
                Press(other, 15, other.Height - 2)
                Assert.Equal(0L, other.RwScrollValue)
                ' From 0, a press at the top pages up by one large change, to 30.
                Press(other, 15, 2)
                Assert.Equal(30L, other.RwScrollValue)
                form.Dispose()
            End Sub)
    End Sub

    ''' <summary>True when the thumb field stands where setting the value afresh puts it.</summary>
    Private Shared Function InPlace(slider As Control, field As String, setAgain As Action) As Boolean
        ' Reads the private thumb field before and after the re-assignment; equal readings mean
        ' the earlier range or size change already moved the thumb to where a fresh value puts it.
        Dim before = CInt(Ui.Field(slider, field))
        setAgain()
        Return before = CInt(Ui.Field(slider, field))
    End Function

    <Fact>
    Public Sub EachSliderThumbFollowsANewRangeOrSize()
        Run(Sub()
                Dim form = Shown()
                Dim hm = form.SliderHM, hs = form.SliderHS, vl = form.SliderVL, vm = form.SliderVM
                ' Assigning value + 1 first makes the final assignment of value a real change, so
                ' the comparison does not depend on how a setter treats an unchanged value.
                Dim again = Sub(assign As Action(Of Long), value As Long)
                                assign(value + 1)
                                assign(value)
                            End Sub
                ' The vertical sliders take their fixed size after their values were set.
                Assert.True(InPlace(vm, "m_lRwScrollThumbTop", Sub() vm.RwScrollValue = 40))
                Assert.True(InPlace(vl, "m_lRwScrollThumbTop", Sub() vl.RwScrollValue = 75))

                ' Max and TrimOut change the horizontal range, so the thumb at 25 and the trim-out
                ' mark at 40 must both be recomputed for a maximum of 50.
                hm.TrimOut = 40
                hm.Max = 50
                Assert.True(InPlace(hm, "m_lThumbLeft", Sub() again(Sub(v) hm.Value = v, 25)))
                Assert.True(InPlace(hm, "m_lTrimOutLeft", Sub() again(Sub(v) hm.TrimOut = v, 40)))
                ' A new width alone must also move the thumb, since the same value now maps to a
                ' different pixel.
                hm.Width = 400
                Assert.True(InPlace(hm, "m_lThumbLeft", Sub() again(Sub(v) hm.Value = v, 25)))
                hs.Min = 40
                Assert.True(InPlace(hs, "m_lThumbLeft", Sub() again(Sub(v) hs.Value = v, 50)))
                vl.RwScrollMax = 200
                Assert.True(InPlace(vl, "m_lRwScrollThumbTop", Sub() vl.RwScrollValue = 75))
                vm.RwScrollMin = 20
                Assert.True(InPlace(vm, "m_lRwScrollThumbTop", Sub() vm.RwScrollValue = 40))
                form.Dispose()
            End Sub)
    End Sub

    ''' <summary>
    ''' Eighty words joined by spaces are far wider than 120 pixels, so painting into a 120×300
    ''' bitmap must wrap the title over many lines; the test has no assertion and passes when
    ''' DrawToBitmap completes without an exception.
    ''' </summary>
    <Fact>
    Public Sub ATallRolloverWrapsALongTitleOverAllItsLines()
        Run(Sub()
                Dim form = Shown()
                Dim button = form.Rollover
                button.Size = New Size(120, 300)
                button.Title = String.Join(" ", Enumerable.Repeat("segment", 80))
                Using picture As New Bitmap(120, 300)
                    button.DrawToBitmap(picture, New Rectangle(0, 0, 120, 300))
                End Using
                form.Dispose()
            End Sub)
    End Sub

    ''' <summary>
    ''' Pump(1300) lets time pass between the hover and the press; the press and release must set
    ''' Down to 1 and back to 0 and raise Click exactly once.
    ''' </summary>
    <Fact>
    Public Sub TheRolloverFollowsThePointerAndKeepsItsStateFlags()
        Run(Sub()
                Dim form = Shown()
                Dim button = form.Rollover
                Dim clicks = 0
                AddHandler button.Click, Sub() clicks += 1
                Pointer(button, 20, 20)
                Assert.Equal(1, button.Over)
                Pump(1300)
                Pointer(button, 30, 25, "mousedown 1")
                Assert.Equal(1, button.Down)
                Pointer(button, 30, 25, "mouseup 1")
                Assert.Equal(0, button.Down)
                Assert.Equal(1, clicks)

                button.Value = 1
                button.Disabled = 1
                ' With Value and Disabled both 1, bits 8 and 4 are both set; after Disabled
                ' returns to 0 only bit 4 clears, so bit 4 follows Disabled and bit 8 stays while
                ' Value is still 1.
                Assert.Equal(8 Or 4, button.Flags And (8 Or 4))
                button.Disabled = 0
                Assert.Equal(8, button.Flags And (8 Or 4))
                form.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub TheIconListSelectsAClickedRowTogglesItWithCtrlAndScrolls()
        Run(Sub()
                Dim form = Shown()
                Dim list = form.IconList
                Assert.Equal(10, list.RwItemCount)
                Assert.True(list.RwScrollEnabled)
                ' One and a half text heights below RwHeaderY is the middle of the row holding
                ' Interview.mpg; with a text height of 16 that is 24 pixels below RwHeaderY.
                Dim rowY = list.RwHeaderY + list.GetTextSizeY() * 3 \ 2
                Pointer(list, 60, rowY, "click 1")
                Assert.Equal("Interview.mpg", list.RwSelectedItems(0)(7))
                ' Ctrl plus a click on the already selected row toggles it off, which leaves
                ' nothing selected.
                Pointer(list, 60, rowY, "keydown ctrl sleep 0.2 click 1 keyup ctrl")
                Assert.Equal(0, list.RwSelectedItems.Count)
                Pointer(list, list.Width - 5, list.Height - 5, "click 1 click 1")
                Assert.True(list.RwScrollValue > 0)
                ' Two downward moves from an empty selection leave one row selected,
                ' Interview.mpg; SelectUp then reaches Opening.mpg and stops there at the first
                ' row.
                list.SelectDown()
                list.SelectDown()
                Assert.Equal(1, list.RwSelectedItems.Count)
                Assert.Equal("Interview.mpg", list.RwSelectedItems(0)(7))
                list.SelectUp()
                Assert.Equal("Opening.mpg", list.RwSelectedItems(0)(7))
                list.SelectUp()
                Assert.Equal("Opening.mpg", list.RwSelectedItems(0)(7))

                ' Scrolling the last row to the top stops at the end of the list.
                list.EnsureVisible(9, 2)
                Assert.Equal(list.RwScrollMax, list.RwScrollValue)
                ' A drop on the selected last row stays where it is once that row is taken out.
                list.SelectItem(9)
                Assert.Equal(9, list.BiasDropBySelection(9))
                ' With row 9 selected, a drop at 10 (after the last row) has one selected row
                ' above it, so 10 − 1 = 9.
                Assert.Equal(9, list.BiasDropBySelection(10))
                form.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub TheMeterScaleRunsFromMinus66ToZeroDb()
        Run(Sub()
                Dim form = Shown()
                Dim scale = form.Vum.ValueToScreen(0)
                Assert.True(scale > 0)
                Assert.Equal(0, form.Vum.ValueToScreen(-66))
                Assert.Equal(scale \ 2, form.Vum.ValueToScreen(-33), 1)
                form.Vum.Height = 100
                ' The 0 dB mark sits a margin of 14/275 of the height below the top, in integer
                ' arithmetic: 100 − 1400 \ 275 = 100 − 5 = 95.
                Assert.Equal(100 - 100 * 14 \ 275, form.Vum.ValueToScreen(0))
                form.Dispose()
            End Sub)
    End Sub
End Class
