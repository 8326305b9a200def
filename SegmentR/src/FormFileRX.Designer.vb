<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormFileRX
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormFileRX))
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnBacktoSgmR = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.timerProgress = New System.Windows.Forms.Timer(Me.components)
        Me.timerWatchFolder = New System.Windows.Forms.Timer(Me.components)
        Me.timerMoveFile = New System.Windows.Forms.Timer(Me.components)
        Me.txtboxLogs = New System.Windows.Forms.RichTextBox()
        Me.timerMoveErrorFile = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.SuspendLayout()
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(50, 282)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(492, 23)
        Me.ProgressBar1.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(17, 330)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Start"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnBacktoSgmR
        '
        Me.btnBacktoSgmR.Location = New System.Drawing.Point(179, 330)
        Me.btnBacktoSgmR.Name = "btnBacktoSgmR"
        Me.btnBacktoSgmR.Size = New System.Drawing.Size(253, 23)
        Me.btnBacktoSgmR.TabIndex = 2
        Me.btnBacktoSgmR.Text = "Change to SegmentR mode"
        Me.btnBacktoSgmR.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(521, 330)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "Options"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'timerProgress
        '
        Me.timerProgress.Enabled = True
        '
        'timerWatchFolder
        '
        Me.timerWatchFolder.Interval = 1000
        '
        'timerMoveFile
        '
        Me.timerMoveFile.Interval = 1000
        '
        'txtboxLogs
        '
        Me.txtboxLogs.Location = New System.Drawing.Point(12, 21)
        Me.txtboxLogs.Name = "txtboxLogs"
        Me.txtboxLogs.Size = New System.Drawing.Size(589, 255)
        Me.txtboxLogs.TabIndex = 5
        Me.txtboxLogs.Text = ""
        '
        'timerMoveErrorFile
        '
        Me.timerMoveErrorFile.Interval = 1000
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "NotifyIcon1"
        Me.NotifyIcon1.Visible = True
        '
        'FormFileRX
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(615, 365)
        Me.Controls.Add(Me.txtboxLogs)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.btnBacktoSgmR)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FormFileRX"
        Me.Text = "FileRX"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnBacktoSgmR As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents timerProgress As System.Windows.Forms.Timer
    Friend WithEvents timerWatchFolder As System.Windows.Forms.Timer
    Friend WithEvents timerMoveFile As System.Windows.Forms.Timer
    Friend WithEvents txtboxLogs As System.Windows.Forms.RichTextBox
    Friend WithEvents timerMoveErrorFile As System.Windows.Forms.Timer
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
End Class
