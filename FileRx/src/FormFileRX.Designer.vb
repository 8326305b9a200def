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
        Me.progBar = New System.Windows.Forms.ProgressBar()
        Me.btnClearLog = New System.Windows.Forms.Button()
        Me.btnOpenSgmR = New System.Windows.Forms.Button()
        Me.btnOptions = New System.Windows.Forms.Button()
        Me.timerProgress = New System.Windows.Forms.Timer(Me.components)
        Me.timerWatchFolder = New System.Windows.Forms.Timer(Me.components)
        Me.txtboxLogs = New System.Windows.Forms.RichTextBox()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStripNotify = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.timerSlow = New System.Windows.Forms.Timer(Me.components)
        Me.AxVRDEditOCX1 = New AxVRDEditOCXLib.AxVRDEditOCX()
        Me.timerFolderCheck = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStripNotify.SuspendLayout()
        CType(Me.AxVRDEditOCX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'progBar
        '
        Me.progBar.Location = New System.Drawing.Point(50, 286)
        Me.progBar.Name = "progBar"
        Me.progBar.Size = New System.Drawing.Size(500, 30)
        Me.progBar.TabIndex = 0
        '
        'btnClearLog
        '
        Me.btnClearLog.Location = New System.Drawing.Point(17, 330)
        Me.btnClearLog.Name = "btnClearLog"
        Me.btnClearLog.Size = New System.Drawing.Size(75, 23)
        Me.btnClearLog.TabIndex = 1
        Me.btnClearLog.Text = "Clear Log"
        Me.btnClearLog.UseVisualStyleBackColor = True
        '
        'btnOpenSgmR
        '
        Me.btnOpenSgmR.Location = New System.Drawing.Point(234, 330)
        Me.btnOpenSgmR.Name = "btnOpenSgmR"
        Me.btnOpenSgmR.Size = New System.Drawing.Size(150, 23)
        Me.btnOpenSgmR.TabIndex = 2
        Me.btnOpenSgmR.Text = "Open SegmentR"
        Me.btnOpenSgmR.UseVisualStyleBackColor = True
        '
        'btnOptions
        '
        Me.btnOptions.Location = New System.Drawing.Point(521, 330)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(75, 23)
        Me.btnOptions.TabIndex = 3
        Me.btnOptions.Text = "Options"
        Me.btnOptions.UseVisualStyleBackColor = True
        '
        'timerProgress
        '
        Me.timerProgress.Enabled = True
        '
        'timerWatchFolder
        '
        Me.timerWatchFolder.Interval = 1000
        '
        'txtboxLogs
        '
        Me.txtboxLogs.Location = New System.Drawing.Point(12, 21)
        Me.txtboxLogs.Name = "txtboxLogs"
        Me.txtboxLogs.Size = New System.Drawing.Size(589, 255)
        Me.txtboxLogs.TabIndex = 5
        Me.txtboxLogs.Text = ""
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStripNotify
        Me.NotifyIcon1.Text = "FileRX"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStripNotify
        '
        Me.ContextMenuStripNotify.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.ContextMenuStripNotify.Name = "ContextMenuStripNotify"
        Me.ContextMenuStripNotify.Size = New System.Drawing.Size(93, 26)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(92, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'timerSlow
        '
        Me.timerSlow.Interval = 3000
        '
        'AxVRDEditOCX1
        '
        Me.AxVRDEditOCX1.Enabled = True
        Me.AxVRDEditOCX1.Location = New System.Drawing.Point(617, 226)
        Me.AxVRDEditOCX1.Name = "AxVRDEditOCX1"
        Me.AxVRDEditOCX1.OcxState = CType(resources.GetObject("AxVRDEditOCX1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxVRDEditOCX1.Size = New System.Drawing.Size(100, 50)
        Me.AxVRDEditOCX1.TabIndex = 6
        Me.AxVRDEditOCX1.Visible = False
        '
        'timerFolderCheck
        '
        Me.timerFolderCheck.Interval = 60000
        '
        'FormFileRX
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(613, 365)
        Me.Controls.Add(Me.AxVRDEditOCX1)
        Me.Controls.Add(Me.txtboxLogs)
        Me.Controls.Add(Me.btnOptions)
        Me.Controls.Add(Me.btnOpenSgmR)
        Me.Controls.Add(Me.btnClearLog)
        Me.Controls.Add(Me.progBar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormFileRX"
        Me.Text = "FileRX"
        Me.ContextMenuStripNotify.ResumeLayout(False)
        CType(Me.AxVRDEditOCX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents progBar As System.Windows.Forms.ProgressBar
    Friend WithEvents btnClearLog As System.Windows.Forms.Button
    Friend WithEvents btnOpenSgmR As System.Windows.Forms.Button
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents timerProgress As System.Windows.Forms.Timer
    Friend WithEvents timerWatchFolder As System.Windows.Forms.Timer
    Friend WithEvents txtboxLogs As System.Windows.Forms.RichTextBox
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents AxVRDEditOCX1 As AxVRDEditOCXLib.AxVRDEditOCX
    Friend WithEvents ContextMenuStripNotify As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents timerSlow As System.Windows.Forms.Timer
    Friend WithEvents timerFolderCheck As System.Windows.Forms.Timer

End Class
