''' <summary>
''' Asks for a timecode as HH:MM:SS or HH:MM:SS:FF. OK hands the text to mForm.timeCode, where
''' timeToPosition reads it.
''' </summary>
Public Class DialogGotoTimeCode
    Public mForm As FormMain

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Only the forms timeToPosition reads (HH:MM:SS, HH:MM:SS:FF); anything else stays for a correction.
        If Not System.Text.RegularExpressions.Regex.IsMatch(txtTimeCode.Text, "^\d\d:\d\d:\d\d(:\d\d)?$") Then Return
        mForm.timeCode = txtTimeCode.Text
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
