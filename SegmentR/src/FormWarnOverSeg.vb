''' <summary>
''' Warning dialog form whose single button handler simply closes it.
''' </summary>
Public Class FormWarnOverSeg

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

End Class
