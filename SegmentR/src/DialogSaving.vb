''' <summary>
''' Shows saving progress by polling. The constructor sets the caption, Load clears the shared
''' currentSavingFile and percentProgress values and starts TimerStatus, and each tick copies those
''' values into the label and the progress bar.
''' </summary>
Public Class DialogSaving
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub DialogSaving_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblFileName.Text = ""
        currentSavingFile = ""
        percentProgress = 0
        ProgressBarPercent.Value = 0
        TimerStatus.Enabled = True
    End Sub

    Private Sub TimerStatus_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerStatus.Tick
        ' Fix truncates toward zero, so a percentProgress of 42.9 shows as 42.
        ProgressBarPercent.Value = CInt(Fix(percentProgress))
        lblFileName.Text = currentSavingFile
        lblFileName.Visible = True
    End Sub
    Public Sub New(Optional ByVal str As String = "Saving file...")
        InitializeComponent()
        lblSaveFile.Text = str
    End Sub
End Class
