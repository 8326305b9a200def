<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogOption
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogOption))
        Me.tabOptions = New System.Windows.Forms.TabControl()
        Me.TabPageGeneral = New System.Windows.Forms.TabPage()
        Me.chkOverlapSeg = New System.Windows.Forms.CheckBox()
        Me.chkShowCC = New System.Windows.Forms.CheckBox()
        Me.chkCutIncludeFinalFrame = New System.Windows.Forms.CheckBox()
        Me.chkShowFullPath = New System.Windows.Forms.CheckBox()
        Me.tabPagePlaybackDevice = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.chkSwapLPCMAudio = New System.Windows.Forms.CheckBox()
        Me.rdoWithoutAudio = New System.Windows.Forms.RadioButton()
        Me.rdoSoundDrivers = New System.Windows.Forms.RadioButton()
        Me.rdoDefaultWave = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbVideoDriver = New System.Windows.Forms.ComboBox()
        Me.cmbAspectRatio = New System.Windows.Forms.ComboBox()
        Me.chkVideoCardAcceleration = New System.Windows.Forms.CheckBox()
        Me.chkDeinterlace = New System.Windows.Forms.CheckBox()
        Me.tabPageStartUp = New System.Windows.Forms.TabPage()
        Me.GroupBoxLog = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.numUpDownDays = New System.Windows.Forms.NumericUpDown()
        Me.btnLogFileFolder = New System.Windows.Forms.Button()
        Me.txtBoxLogFileFolder = New System.Windows.Forms.TextBox()
        Me.chkStorebyDate = New System.Windows.Forms.CheckBox()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.logFolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.tabOptions.SuspendLayout()
        Me.TabPageGeneral.SuspendLayout()
        Me.tabPagePlaybackDevice.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tabPageStartUp.SuspendLayout()
        Me.GroupBoxLog.SuspendLayout()
        CType(Me.numUpDownDays, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabOptions
        '
        Me.tabOptions.Controls.Add(Me.TabPageGeneral)
        Me.tabOptions.Controls.Add(Me.tabPagePlaybackDevice)
        Me.tabOptions.Controls.Add(Me.tabPageStartUp)
        Me.tabOptions.Dock = System.Windows.Forms.DockStyle.Top
        Me.tabOptions.Location = New System.Drawing.Point(0, 0)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.SelectedIndex = 0
        Me.tabOptions.Size = New System.Drawing.Size(564, 201)
        Me.tabOptions.TabIndex = 0
        '
        'TabPageGeneral
        '
        Me.TabPageGeneral.Controls.Add(Me.chkOverlapSeg)
        Me.TabPageGeneral.Controls.Add(Me.chkShowCC)
        Me.TabPageGeneral.Controls.Add(Me.chkCutIncludeFinalFrame)
        Me.TabPageGeneral.Controls.Add(Me.chkShowFullPath)
        Me.TabPageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.TabPageGeneral.Name = "TabPageGeneral"
        Me.TabPageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageGeneral.Size = New System.Drawing.Size(556, 175)
        Me.TabPageGeneral.TabIndex = 0
        Me.TabPageGeneral.Text = "General Parameters"
        Me.TabPageGeneral.UseVisualStyleBackColor = True
        '
        'chkOverlapSeg
        '
        Me.chkOverlapSeg.AutoSize = True
        Me.chkOverlapSeg.Location = New System.Drawing.Point(18, 75)
        Me.chkOverlapSeg.Name = "chkOverlapSeg"
        Me.chkOverlapSeg.Size = New System.Drawing.Size(157, 17)
        Me.chkOverlapSeg.TabIndex = 0
        Me.chkOverlapSeg.Text = "Allow overlapping segments"
        Me.chkOverlapSeg.UseVisualStyleBackColor = True
        Me.chkOverlapSeg.Visible = False
        '
        'chkShowCC
        '
        Me.chkShowCC.AutoSize = True
        Me.chkShowCC.Location = New System.Drawing.Point(18, 49)
        Me.chkShowCC.Name = "chkShowCC"
        Me.chkShowCC.Size = New System.Drawing.Size(165, 17)
        Me.chkShowCC.TabIndex = 0
        Me.chkShowCC.Text = "Always show Closed captions"
        Me.chkShowCC.UseVisualStyleBackColor = True
        '
        'chkCutIncludeFinalFrame
        '
        Me.chkCutIncludeFinalFrame.AutoSize = True
        Me.chkCutIncludeFinalFrame.Location = New System.Drawing.Point(18, 96)
        Me.chkCutIncludeFinalFrame.Name = "chkCutIncludeFinalFrame"
        Me.chkCutIncludeFinalFrame.Size = New System.Drawing.Size(135, 17)
        Me.chkCutIncludeFinalFrame.TabIndex = 0
        Me.chkCutIncludeFinalFrame.Text = "Cut includes final frame"
        Me.chkCutIncludeFinalFrame.UseVisualStyleBackColor = True
        Me.chkCutIncludeFinalFrame.Visible = False
        '
        'chkShowFullPath
        '
        Me.chkShowFullPath.AutoSize = True
        Me.chkShowFullPath.Location = New System.Drawing.Point(18, 27)
        Me.chkShowFullPath.Name = "chkShowFullPath"
        Me.chkShowFullPath.Size = New System.Drawing.Size(159, 17)
        Me.chkShowFullPath.TabIndex = 0
        Me.chkShowFullPath.Text = "Show full path in the title bar"
        Me.chkShowFullPath.UseVisualStyleBackColor = True
        '
        'tabPagePlaybackDevice
        '
        Me.tabPagePlaybackDevice.Controls.Add(Me.GroupBox3)
        Me.tabPagePlaybackDevice.Controls.Add(Me.GroupBox2)
        Me.tabPagePlaybackDevice.Location = New System.Drawing.Point(4, 22)
        Me.tabPagePlaybackDevice.Name = "tabPagePlaybackDevice"
        Me.tabPagePlaybackDevice.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPagePlaybackDevice.Size = New System.Drawing.Size(556, 175)
        Me.tabPagePlaybackDevice.TabIndex = 2
        Me.tabPagePlaybackDevice.Text = "Playback Devices"
        Me.tabPagePlaybackDevice.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.ComboBox1)
        Me.GroupBox3.Controls.Add(Me.chkSwapLPCMAudio)
        Me.GroupBox3.Controls.Add(Me.rdoWithoutAudio)
        Me.GroupBox3.Controls.Add(Me.rdoSoundDrivers)
        Me.GroupBox3.Controls.Add(Me.rdoDefaultWave)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 172)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(542, 185)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Audio Device"
        Me.GroupBox3.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(81, 102)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Device:"
        '
        'ComboBox1
        '
        Me.ComboBox1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(162, 99)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(203, 21)
        Me.ComboBox1.TabIndex = 2
        '
        'chkSwapLPCMAudio
        '
        Me.chkSwapLPCMAudio.AutoSize = True
        Me.chkSwapLPCMAudio.Location = New System.Drawing.Point(335, 39)
        Me.chkSwapLPCMAudio.Name = "chkSwapLPCMAudio"
        Me.chkSwapLPCMAudio.Size = New System.Drawing.Size(144, 17)
        Me.chkSwapLPCMAudio.TabIndex = 1
        Me.chkSwapLPCMAudio.Text = "Swap LPCM Audio Bytes"
        Me.chkSwapLPCMAudio.UseVisualStyleBackColor = True
        '
        'rdoWithoutAudio
        '
        Me.rdoWithoutAudio.AutoSize = True
        Me.rdoWithoutAudio.Location = New System.Drawing.Point(41, 140)
        Me.rdoWithoutAudio.Name = "rdoWithoutAudio"
        Me.rdoWithoutAudio.Size = New System.Drawing.Size(113, 17)
        Me.rdoWithoutAudio.TabIndex = 0
        Me.rdoWithoutAudio.TabStop = True
        Me.rdoWithoutAudio.Text = "Edit Without Audio"
        Me.rdoWithoutAudio.UseVisualStyleBackColor = True
        '
        'rdoSoundDrivers
        '
        Me.rdoSoundDrivers.AutoSize = True
        Me.rdoSoundDrivers.Location = New System.Drawing.Point(41, 76)
        Me.rdoSoundDrivers.Name = "rdoSoundDrivers"
        Me.rdoSoundDrivers.Size = New System.Drawing.Size(146, 17)
        Me.rdoSoundDrivers.TabIndex = 0
        Me.rdoSoundDrivers.TabStop = True
        Me.rdoSoundDrivers.Text = "Use Direct Sound drivers:"
        Me.rdoSoundDrivers.UseVisualStyleBackColor = True
        '
        'rdoDefaultWave
        '
        Me.rdoDefaultWave.AutoSize = True
        Me.rdoDefaultWave.Location = New System.Drawing.Point(41, 37)
        Me.rdoDefaultWave.Name = "rdoDefaultWave"
        Me.rdoDefaultWave.Size = New System.Drawing.Size(116, 17)
        Me.rdoDefaultWave.TabIndex = 0
        Me.rdoDefaultWave.TabStop = True
        Me.rdoDefaultWave.Text = "Use Default WAVE"
        Me.rdoDefaultWave.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.cmbVideoDriver)
        Me.GroupBox2.Controls.Add(Me.cmbAspectRatio)
        Me.GroupBox2.Controls.Add(Me.chkVideoCardAcceleration)
        Me.GroupBox2.Controls.Add(Me.chkDeinterlace)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(544, 160)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Video Display Options"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(348, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Video Driver"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(279, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(117, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Displayed Aspect Ratio"
        Me.Label2.Visible = False
        '
        'cmbVideoDriver
        '
        Me.cmbVideoDriver.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbVideoDriver.FormattingEnabled = True
        Me.cmbVideoDriver.Items.AddRange(New Object() {"Directx", "VMR7", "VMR9", "EVR", "Disable"})
        Me.cmbVideoDriver.Location = New System.Drawing.Point(419, 62)
        Me.cmbVideoDriver.Name = "cmbVideoDriver"
        Me.cmbVideoDriver.Size = New System.Drawing.Size(76, 21)
        Me.cmbVideoDriver.TabIndex = 1
        '
        'cmbAspectRatio
        '
        Me.cmbAspectRatio.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbAspectRatio.FormattingEnabled = True
        Me.cmbAspectRatio.Location = New System.Drawing.Point(419, 25)
        Me.cmbAspectRatio.Name = "cmbAspectRatio"
        Me.cmbAspectRatio.Size = New System.Drawing.Size(76, 21)
        Me.cmbAspectRatio.TabIndex = 1
        Me.cmbAspectRatio.Visible = False
        '
        'chkVideoCardAcceleration
        '
        Me.chkVideoCardAcceleration.AutoSize = True
        Me.chkVideoCardAcceleration.Location = New System.Drawing.Point(38, 64)
        Me.chkVideoCardAcceleration.Name = "chkVideoCardAcceleration"
        Me.chkVideoCardAcceleration.Size = New System.Drawing.Size(187, 17)
        Me.chkVideoCardAcceleration.TabIndex = 0
        Me.chkVideoCardAcceleration.Text = "Use Video Card YUV Acceleration"
        Me.chkVideoCardAcceleration.UseVisualStyleBackColor = True
        '
        'chkDeinterlace
        '
        Me.chkDeinterlace.AutoSize = True
        Me.chkDeinterlace.Location = New System.Drawing.Point(38, 27)
        Me.chkDeinterlace.Name = "chkDeinterlace"
        Me.chkDeinterlace.Size = New System.Drawing.Size(97, 17)
        Me.chkDeinterlace.TabIndex = 0
        Me.chkDeinterlace.Text = "Deinterlace On"
        Me.chkDeinterlace.UseVisualStyleBackColor = True
        '
        'tabPageStartUp
        '
        Me.tabPageStartUp.Controls.Add(Me.GroupBoxLog)
        Me.tabPageStartUp.Location = New System.Drawing.Point(4, 22)
        Me.tabPageStartUp.Name = "tabPageStartUp"
        Me.tabPageStartUp.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageStartUp.Size = New System.Drawing.Size(556, 175)
        Me.tabPageStartUp.TabIndex = 3
        Me.tabPageStartUp.Text = "Start Up"
        Me.tabPageStartUp.UseVisualStyleBackColor = True
        '
        'GroupBoxLog
        '
        Me.GroupBoxLog.Controls.Add(Me.Label1)
        Me.GroupBoxLog.Controls.Add(Me.numUpDownDays)
        Me.GroupBoxLog.Controls.Add(Me.btnLogFileFolder)
        Me.GroupBoxLog.Controls.Add(Me.txtBoxLogFileFolder)
        Me.GroupBoxLog.Controls.Add(Me.chkStorebyDate)
        Me.GroupBoxLog.Location = New System.Drawing.Point(8, 6)
        Me.GroupBoxLog.Name = "GroupBoxLog"
        Me.GroupBoxLog.Size = New System.Drawing.Size(540, 163)
        Me.GroupBoxLog.TabIndex = 0
        Me.GroupBoxLog.TabStop = False
        Me.GroupBoxLog.Text = "Log file folder"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(167, 94)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(123, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Days To Keep Log Files:"
        Me.Label1.Visible = False
        '
        'numUpDownDays
        '
        Me.numUpDownDays.Location = New System.Drawing.Point(291, 90)
        Me.numUpDownDays.Name = "numUpDownDays"
        Me.numUpDownDays.Size = New System.Drawing.Size(40, 20)
        Me.numUpDownDays.TabIndex = 3
        Me.numUpDownDays.Visible = False
        '
        'btnLogFileFolder
        '
        Me.btnLogFileFolder.Location = New System.Drawing.Point(280, 36)
        Me.btnLogFileFolder.Name = "btnLogFileFolder"
        Me.btnLogFileFolder.Size = New System.Drawing.Size(36, 23)
        Me.btnLogFileFolder.TabIndex = 2
        Me.btnLogFileFolder.Text = "..."
        Me.btnLogFileFolder.UseVisualStyleBackColor = True
        '
        'txtBoxLogFileFolder
        '
        Me.txtBoxLogFileFolder.Location = New System.Drawing.Point(17, 38)
        Me.txtBoxLogFileFolder.Name = "txtBoxLogFileFolder"
        Me.txtBoxLogFileFolder.Size = New System.Drawing.Size(258, 20)
        Me.txtBoxLogFileFolder.TabIndex = 1
        '
        'chkStorebyDate
        '
        Me.chkStorebyDate.AutoSize = True
        Me.chkStorebyDate.Location = New System.Drawing.Point(16, 93)
        Me.chkStorebyDate.Name = "chkStorebyDate"
        Me.chkStorebyDate.Size = New System.Drawing.Size(137, 17)
        Me.chkStorebyDate.TabIndex = 0
        Me.chkStorebyDate.Text = "Store Log Files By Date"
        Me.chkStorebyDate.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(375, 218)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(457, 218)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'DialogOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(564, 259)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.tabOptions)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DialogOption"
        Me.ShowInTaskbar = False
        Me.Text = "Preferences"
        Me.tabOptions.ResumeLayout(False)
        Me.TabPageGeneral.ResumeLayout(False)
        Me.TabPageGeneral.PerformLayout()
        Me.tabPagePlaybackDevice.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.tabPageStartUp.ResumeLayout(False)
        Me.GroupBoxLog.ResumeLayout(False)
        Me.GroupBoxLog.PerformLayout()
        CType(Me.numUpDownDays, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabOptions As System.Windows.Forms.TabControl
    Friend WithEvents TabPageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents chkShowFullPath As System.Windows.Forms.CheckBox
    Friend WithEvents tabPagePlaybackDevice As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbVideoDriver As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAspectRatio As System.Windows.Forms.ComboBox
    Friend WithEvents chkVideoCardAcceleration As System.Windows.Forms.CheckBox
    Friend WithEvents chkDeinterlace As System.Windows.Forms.CheckBox
    Friend WithEvents tabPageStartUp As System.Windows.Forms.TabPage
    Friend WithEvents GroupBoxLog As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents numUpDownDays As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnLogFileFolder As System.Windows.Forms.Button
    Friend WithEvents txtBoxLogFileFolder As System.Windows.Forms.TextBox
    Friend WithEvents chkStorebyDate As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents chkSwapLPCMAudio As System.Windows.Forms.CheckBox
    Friend WithEvents rdoWithoutAudio As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSoundDrivers As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDefaultWave As System.Windows.Forms.RadioButton
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chkCutIncludeFinalFrame As System.Windows.Forms.CheckBox
    Friend WithEvents logFolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents chkOverlapSeg As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowCC As System.Windows.Forms.CheckBox
End Class
