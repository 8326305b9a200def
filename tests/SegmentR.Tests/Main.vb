''' <summary>Starts FormMain as Program.vb does, with its data folder in a new temporary folder.</summary>
Module Main
    Public Function Start(Optional folder As String = Nothing) As FormMain
        If folder Is Nothing Then
            folder = Path.Combine(Path.GetTempPath(), "srapp" & Guid.NewGuid().ToString("N"))
            Directory.CreateDirectory(Path.Combine(folder, "Resource", "Temp"))
        End If
        appFolder = folder & "\"
        loadDefault()
        loadAppData()
        Dim form As New FormMain
        form.Show()
        Pump(300)
        Return form
    End Function

    ''' <summary>Starts FormMain with a new video of the given length open.</summary>
    Public Function Opened(Optional seconds As Integer = 10) As FormMain
        Dim form = Start()
        Drop(form, MakeFile("clip.mpg", Video(seconds)))
        Return form
    End Function

    ''' <summary>Opens a file by dropping it on the window, as a user does.</summary>
    Public Sub Drop(form As FormMain, file As String)
        Dim data As New DataObject(DataFormats.FileDrop, New String() {file})
        CallMethod(form, "OnDragDrop", New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    Public Sub Quit(form As FormMain)
        If CInt(Field(form, "bDirty")) <> 0 Then Answer(DialogResult.No)
        form.Close()
        form.Dispose()
    End Sub
End Module
