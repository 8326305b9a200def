Imports JaltelinExample

''' <summary>Each control as the example places it.</summary>
Public Class ControlTests

    Private Shared Function Shown() As ExampleForm
        Dim form As New ExampleForm
        form.Show()
        Pump(200)
        Return form
    End Function

    Private Shared Sub Mouse(control As Control, name As String, x As Integer, y As Integer)
        CallMethod(control, name, New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
    End Sub

    <Fact>
    Public Sub TheVerticalSliderPagesWithTheMouseAndStopsAtItsMaximum()
        Run(Sub()
                Dim form = Shown()
                Dim slider = form.SliderVL
                Dim changes = 0
                AddHandler slider.Change, Sub() changes += 1
                slider.RwScrollLargeChange = 30
                Mouse(slider, "OnMouseDown", 20, slider.Height - 2)
                Mouse(slider, "OnMouseUp", 20, slider.Height - 2)
                Assert.Equal(100L, slider.RwScrollValue)
                Mouse(slider, "OnMouseDown", 20, slider.Height - 2)
                Mouse(slider, "OnMouseUp", 20, slider.Height - 2)
                Assert.Equal(100L, slider.RwScrollValue)
                Assert.True(changes > 0)
                form.Dispose()
            End Sub)
    End Sub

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
                Dim rowY = list.RwHeaderY + list.GetTextSizeY() * 3 \ 2
                Pointer(list, 60, rowY, "click 1")
                Assert.Equal("Interview.mpg", list.RwSelectedItems(0)(7))
                Pointer(list, 60, rowY, "keydown ctrl sleep 0.2 click 1 keyup ctrl")
                Assert.Equal(0, list.RwSelectedItems.Count)
                Pointer(list, list.Width - 5, list.Height - 5, "click 1 click 1")
                Assert.True(list.RwScrollValue > 0)
                list.SelectDown()
                list.SelectDown()
                Assert.Equal(1, list.RwSelectedItems.Count)
                Assert.Equal("Interview.mpg", list.RwSelectedItems(0)(7))
                list.SelectUp()
                Assert.Equal("Opening.mpg", list.RwSelectedItems(0)(7))
                list.SelectUp()
                Assert.Equal("Opening.mpg", list.RwSelectedItems(0)(7))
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
                form.Dispose()
            End Sub)
    End Sub
End Class
