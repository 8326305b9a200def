''' <summary>The rules the editing jobs rest on.</summary>
Public Class RuleTests
    Const Second As ULong = 10000000UL

    <Fact>
    Public Sub TimecodesAreWrittenAsHhMmSsFfAndReadInTwoLengths()
        Run(Sub()
                Dim form = Start()
                ' With no video open, even position 0 shows dashes in place of digits.
                Assert.Equal("--:--:--;--", form.positionToTime(0))
                Drop(form, MakeFile("clip.mpg", Video(1)))
                ' 37,250,000 units is 3.725 s. The remaining 0.725 s is 21.7 frames of 333,667
                ' units, which is written as frame 21.
                Assert.Equal("00:00:03;21", form.positionToTime(37250000UL))
                Assert.Equal("01:02:05;00", form.positionToTime(3725 * Second))
                ' Three parts are read as hh:mm:ss. A fourth part adds frames at 333,667 units
                ' each.
                Assert.Equal(30 * Second, CULng(CallMethod(form, "timeToPosition", "00:00:30")))
                Assert.Equal(30 * Second + 15 * 333667UL, CULng(CallMethod(form, "timeToPosition", "00:00:30:15")))
                ' A two-part time is not read as minutes and seconds; it gives 0.
                Assert.Equal(0UL, CULng(CallMethod(form, "timeToPosition", "0:30")))
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub ShuttleSpeedsDoubleUpTo32AndHalveTowardsZero()
        Run(Sub()
                Dim form = Start()
                Dim speeds As New List(Of Integer)
                For i = 1 To 7
                    form.MayProcessHotKeyDown(-1, Keys.L, False, False, False)
                    speeds.Add(CInt(Field(form, "fastSpeed")))
                Next
                For i = 1 To 7
                    form.MayProcessHotKeyDown(-1, Keys.J, False, False, False)
                    speeds.Add(CInt(Field(form, "fastSpeed")))
                Next
                ' L doubles the speed up to a cap of 32. J halves it down to 1, then steps to 0
                ' and on to -1.
                Assert.Equal({1, 2, 4, 8, 16, 32, 32, 16, 8, 4, 2, 1, 0, -1}, speeds.ToArray())
                form.MayProcessHotKeyDown(-1, Keys.K, False, False, False)
                Assert.Equal(0, CInt(Field(form, "fastSpeed")))
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub MarkingInsideTheSelectedSegmentIsAllowed()
        Run(Sub()
                Dim form = Opened()
                form.AxVRDEditOCX1.CutListAddCut(2 * Second, 6 * Second, 0, 0, True)
                CallMethod(form, "updateSegList")
                Click(DirectCast(Field(form, "rolSeg"), Jaltelin.RolloverControl())(0))
                form.AxVRDEditOCX1.NavigationSetPosition(3 * Second)
                form.MayProcessHotKeyDown(-1, Keys.I, False, False, False)
                Assert.Equal(3 * Second, form.AxVRDEditOCX1.NavigationGetStartPos())
                Quit(form)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheSameKeyWithin50MsIsTakenOnce()
        Run(Sub()
                Dim form = Opened()
                Dim press = Sub() CallMethod(form, "ProcessCmdKey", New Message(), Keys.Right)
                ' The second press comes within 50 ms and is dropped, so only one frame step of
                ' 333,667 units is made.
                press()
                press()
                Assert.Equal(333667UL, form.AxVRDEditOCX1.NavigationGetPosition())
                ' After 60 ms the same key is taken again.
                Threading.Thread.Sleep(60)
                press()
                Assert.Equal(2 * 333667UL, form.AxVRDEditOCX1.NavigationGetPosition())
                Quit(form)
            End Sub)
    End Sub
End Class
