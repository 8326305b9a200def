Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Test helpers: every form lives on one STA thread, private members are reached by reflection,
''' and modal boxes are answered from a timer.
''' </summary>
Public Module Ui
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private uiThread As Thread
    Public ReadOnly Shown As New List(Of String)

    ''' <summary>Runs the body on the shared UI thread and rethrows what it throws.</summary>
    Public Sub Run(body As Action)
        If uiThread Is Nothing Then
            uiThread = New Thread(Sub()
                                      For Each item In work.GetConsumingEnumerable()
                                          item()
                                      Next
                                  End Sub)
            uiThread.SetApartmentState(ApartmentState.STA)
            uiThread.IsBackground = True
            uiThread.Start()
        End If
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim done As New ManualResetEventSlim
        work.Add(Sub()
                     Try
                         body()
                     Catch ex As Exception
                         failure = ExceptionDispatchInfo.Capture(ex)
                     Finally
                         done.Set()
                     End Try
                 End Sub)
        done.Wait()
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>Pumps messages until the condition holds or the time is up; returns the condition.</summary>
    Public Function WaitFor(condition As Func(Of Boolean), Optional ms As Integer = 5000) As Boolean
        Dim until As Date = Date.Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            If condition() Then Return True
            Thread.Sleep(10)
        Loop While Date.Now < until
        Return condition()
    End Function

    Public Sub Pump(ms As Integer)
        WaitFor(Function() False, ms)
    End Sub

    ''' <summary>
    ''' Answers the modal windows (message boxes or dialogs) in the order asked, each with its result
    ''' after its optional step has run on it. Its text is kept in Shown.
    ''' </summary>
    Public Sub Answer(result As DialogResult, Optional stepOnForm As Action(Of Form) = Nothing)
        answers.Enqueue(Tuple.Create(result, stepOnForm))
        If answerTimer IsNot Nothing Then Return
        answerTimer = New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler answerTimer.Tick, Sub()
                                         If answers.Count = 0 Then Return
                                         Dim modal = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not answered.Contains(f))
                                         If modal Is Nothing Then Return
                                         answered.Add(modal)
                                         Dim hidden As EventHandler = Nothing
                                         hidden = Sub()
                                                      answered.Remove(modal)
                                                      RemoveHandler modal.VisibleChanged, hidden
                                                  End Sub
                                         AddHandler modal.VisibleChanged, hidden
                                         Dim answer = answers.Dequeue()
                                         Dim text = Field(modal, "msgbox_text")
                                         Shown.Add(If(text, modal.Text))
                                         ' Run outside the tick, so a window the step opens can be answered too.
                                         modal.BeginInvoke(New Action(Sub()
                                                                          If answer.Item2 IsNot Nothing Then answer.Item2.Invoke(modal)
                                                                          modal.DialogResult = answer.Item1
                                                                      End Sub))
                                     End Sub
        answerTimer.Start()
    End Sub

    Private ReadOnly answers As New Queue(Of Tuple(Of DialogResult, Action(Of Form)))
    Private ReadOnly answered As New HashSet(Of Form)
    Private answerTimer As System.Windows.Forms.Timer

    Public Function Field(target As Object, name As String) As Object
        Dim t = target.GetType()
        While t IsNot Nothing
            Dim f = t.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
            If f IsNot Nothing Then Return f.GetValue(target)
            t = t.BaseType
        End While
        Return Nothing
    End Function

    ''' <summary>Calls a method by name, private ones included.</summary>
    Public Function CallMethod(target As Object, name As String, ParamArray args() As Object) As Object
        Dim methods = target.GetType().GetMethods(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Where(Function(m) m.Name = name AndAlso m.GetParameters().Length = args.Length)
        Try
            Return methods.First().Invoke(target, args)
        Catch ex As TargetInvocationException
            ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            Return Nothing
        End Try
    End Function

    ''' <summary>Types the path into the file dialog shown in the window and presses its Open or Save button.</summary>
    Public Sub ChooseFile(window As Form, file As String)
        Dim dialog = Field(window, "owner")
        DirectCast(Field(dialog, "fileNameComboBox"), ComboBox).Text = file
        DirectCast(Field(dialog, "openSaveButton"), Button).PerformClick()
    End Sub

    ''' <summary>Clicks a control as the mouse does: Click, then MouseClick.</summary>
    Public Sub Click(control As Control, Optional button As MouseButtons = MouseButtons.Left)
        CallMethod(control, "OnClick", EventArgs.Empty)
        CallMethod(control, "OnMouseClick", New MouseEventArgs(button, 1, 1, 1, 0))
    End Sub

    ''' <summary>
    ''' Moves the X pointer onto the control's point as a user does (xdotool), runs the further
    ''' xdotool steps such as "click 1", and lets the events arrive.
    ''' </summary>
    Public Sub Pointer(control As Control, x As Integer, y As Integer, Optional steps As String = "")
        control.FindForm().Location = Point.Empty ' new windows cascade down the screen
        Dim p = control.PointToScreen(New Point(x, y))
        Dim xdotool = Process.Start("xdotool", $"mousemove {p.X - 1} {p.Y - 1} sleep 0.1 mousemove {p.X} {p.Y} sleep 0.1 {steps}")
        WaitFor(Function() xdotool.HasExited)
        Pump(300)
    End Sub

    ''' <summary>A file of the given bytes in a new temporary folder.</summary>
    Public Function MakeFile(name As String, data As Byte()) As String
        Dim folder = Path.Combine(Path.GetTempPath(), "srt" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim file = Path.Combine(folder, name)
        IO.File.WriteAllBytes(file, data)
        Return file
    End Function

    ''' <summary>Video bytes for the stand-in control: one second is 1,000,000 bytes.</summary>
    Public Function Video(seconds As Double, Optional fill As Byte = 100) As Byte()
        Dim data(CInt(seconds * 1000000) - 1) As Byte
        For i = 0 To data.Length - 1
            data(i) = fill
        Next
        Return data
    End Function
End Module
