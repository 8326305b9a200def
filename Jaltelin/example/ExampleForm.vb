Imports Jaltelin

''' <summary>
''' Places each Jaltelin control with a few values. Their art is read from their RwPath folders;
''' with none, each draws what it draws without art.
''' </summary>
Public Class ExampleForm
    Inherits Form

    ''' <summary>
    ''' Field initializers run before the constructor body, so every control below already has its
    ''' location, size and values when the constructor adds it.
    ''' </summary>
    Friend WithEvents Rollover As New RolloverControl With {.Location = New Point(10, 10), .Size = New Size(120, 40), .Title = "Rollover"}
    Friend WithEvents SliderHM As New SliderHM With {.Location = New Point(10, 60), .Size = New Size(300, 30), .Min = 0, .Max = 100, .Value = 25}
    Friend WithEvents SliderHS As New SliderHS With {.Location = New Point(10, 100), .Size = New Size(300, 30), .Min = 0, .Max = 100, .Value = 50}
    ''' <summary>
    ''' The vertical sliders take their range and value through RwScrollMin, RwScrollMax and
    ''' RwScrollValue rather than Min, Max and Value.
    ''' </summary>
    Friend WithEvents SliderVL As New SliderVL With {.Location = New Point(320, 10), .Size = New Size(30, 200), .RwScrollMin = 0, .RwScrollMax = 100, .RwScrollValue = 75}
    Friend WithEvents SliderVM As New SliderVM With {.Location = New Point(360, 10), .Size = New Size(30, 200), .RwScrollMin = 0, .RwScrollMax = 100, .RwScrollValue = 40}
    Friend WithEvents Vum As New VumControl With {.Location = New Point(400, 10), .Size = New Size(20, 200), .RwAverage = -12, .RwPeak = -6}
    Friend WithEvents Banner As New BannerControl With {.Location = New Point(10, 300), .Size = New Size(410, 40), .TitleL = "Left title", .TitleR = "Right title"}
    Friend WithEvents Clock As New ClockControl With {.Location = New Point(10, 140), .Size = New Size(160, 60)}
    Friend WithEvents IconList As New IconListControl With {.Location = New Point(10, 350), .Size = New Size(410, 200), .RwView = 1}
    ''' <summary>
    ''' Runs from creation every 1000 ms; as a component, not a control, it is left out of
    ''' Controls.AddRange.
    ''' </summary>
    Friend WithEvents ClockTimer As New Timer With {.Interval = 1000, .Enabled = True}

    Public Sub New()
        Text = "Jaltelin controls"
        ' The client area of 430 by 560 holds the lowest control, the icon list, which ends at 350
        ' + 200 = 550.
        ClientSize = New Size(430, 560)
        Controls.AddRange(New Control() {Rollover, SliderHM, SliderHS, SliderVL, SliderVM, Vum, Banner, Clock, IconList})
        ' Set once here so the clock shows the time before the first tick, one second later.
        Clock.RwTime = Date.Now.ToString("HH:mm:ss")

        ' The art folders hold no art here, so the meter and the list draw their own fills.
        Vum.RwPath = Application.StartupPath & "\Resource\Vum"
        IconList.RwPath = Application.StartupPath & "\Resource\IconList"
        ' Each column is its own four-element ArrayList.
        Dim columns As New ArrayList From {New ArrayList From {0, "Name", 250, StringAlignment.Near}, New ArrayList From {1, "Location", 140, StringAlignment.Near}}
        Dim items As New ArrayList
        For Each title As String In {"Opening", "Interview", "Closing", "Credits", "Trailer", "Promo", "Bumper", "Outro", "Teaser", "Recap"}
            Dim item As New ArrayList
            For index As Integer = 0 To 39
                ' CObj makes both branches Object, so slots 0 to 6 hold the Integer 0 and slots 7
                ' to 39 an empty string.
                item.Add(If(index < 7, CObj(0), ""))
            Next
            item(3) = 1
            item(7) = title & ".mpg"
            item(8) = "Library"
            For Each listIndex As Integer In {17, 19, 31, 32, 36}
                ' A New list is made per slot and per row, so no two slots share one list.
                item(listIndex) = New ArrayList
            Next
            item(18) = -1
            item(20) = -1
            items.Add(item)
        Next
        IconList.Preload(columns, items)
    End Sub

    ''' <summary>
    ''' Refreshes the clock text once per tick in 24-hour HH:mm:ss form.
    ''' </summary>
    Private Sub ClockTimer_Tick(sender As Object, e As EventArgs) Handles ClockTimer.Tick
        Clock.RwTime = Date.Now.ToString("HH:mm:ss")
    End Sub
End Class
