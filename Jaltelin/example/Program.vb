''' <summary>
''' Enables visual styles, then runs the example form as the main window.
''' </summary>
Module Program
    Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New ExampleForm)
    End Sub
End Module
