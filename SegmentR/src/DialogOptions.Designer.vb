<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogOptions))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.chkCodec = New System.Windows.Forms.ComboBox()
        Me.cmbProcessPriority = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnRestore = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.numUpDownTimeToDelete = New System.Windows.Forms.NumericUpDown()
        Me.cmbTimeToDelete = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.gpbVideo = New System.Windows.Forms.GroupBox()
        Me.cmbGOP = New System.Windows.Forms.ComboBox()
        Me.cmbAspectRatio = New System.Windows.Forms.ComboBox()
        Me.cmbFileStru = New System.Windows.Forms.ComboBox()
        Me.cmbVidBit = New System.Windows.Forms.ComboBox()
        Me.chkTransCode = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.grbAudio = New System.Windows.Forms.GroupBox()
        Me.cmbAudSampleRate = New System.Windows.Forms.ComboBox()
        Me.cmbNormLevel = New System.Windows.Forms.ComboBox()
        Me.cmbAudBit = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkCompressAud = New System.Windows.Forms.CheckBox()
        Me.chkNormalizeAud = New System.Windows.Forms.CheckBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnLog = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtboxLogfolder = New System.Windows.Forms.TextBox()
        Me.btnError = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtboxErrorFolder = New System.Windows.Forms.TextBox()
        Me.btnArchive = New System.Windows.Forms.Button()
        Me.btnOutput = New System.Windows.Forms.Button()
        Me.btnWatch = New System.Windows.Forms.Button()
        Me.lblArchive = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtboxOutput = New System.Windows.Forms.TextBox()
        Me.txtboxArchive = New System.Windows.Forms.TextBox()
        Me.txtboxWatch = New System.Windows.Forms.TextBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.numUpDownTimeToDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpbVideo.SuspendLayout()
        Me.grbAudio.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(354, 590)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(488, 575)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.chkCodec)
        Me.TabPage1.Controls.Add(Me.cmbProcessPriority)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.btnRestore)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.gpbVideo)
        Me.TabPage1.Controls.Add(Me.grbAudio)
        Me.TabPage1.Controls.Add(Me.chkCompressAud)
        Me.TabPage1.Controls.Add(Me.chkNormalizeAud)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(480, 549)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "System Configuration"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(287, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(85, 13)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "Ouput File Type:"
        '
        'chkCodec
        '
        Me.chkCodec.FormattingEnabled = True
        Me.chkCodec.Items.AddRange(New Object() {"MPEG-2", "MP4 H264"})
        Me.chkCodec.Location = New System.Drawing.Point(290, 35)
        Me.chkCodec.Name = "chkCodec"
        Me.chkCodec.Size = New System.Drawing.Size(173, 21)
        Me.chkCodec.TabIndex = 9
        '
        'cmbProcessPriority
        '
        Me.cmbProcessPriority.FormattingEnabled = True
        Me.cmbProcessPriority.Items.AddRange(New Object() {"Normal", "Low"})
        Me.cmbProcessPriority.Location = New System.Drawing.Point(37, 457)
        Me.cmbProcessPriority.Name = "cmbProcessPriority"
        Me.cmbProcessPriority.Size = New System.Drawing.Size(173, 21)
        Me.cmbProcessPriority.TabIndex = 8
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(34, 441)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(81, 13)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "Process priority:"
        '
        'btnRestore
        '
        Me.btnRestore.Location = New System.Drawing.Point(349, 455)
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.Size = New System.Drawing.Size(125, 23)
        Me.btnRestore.TabIndex = 6
        Me.btnRestore.Text = "Restore Defaults"
        Me.btnRestore.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.numUpDownTimeToDelete)
        Me.GroupBox3.Controls.Add(Me.cmbTimeToDelete)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 350)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(468, 78)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Archive File Deletion"
        '
        'numUpDownTimeToDelete
        '
        Me.numUpDownTimeToDelete.Location = New System.Drawing.Point(31, 42)
        Me.numUpDownTimeToDelete.Name = "numUpDownTimeToDelete"
        Me.numUpDownTimeToDelete.Size = New System.Drawing.Size(46, 20)
        Me.numUpDownTimeToDelete.TabIndex = 7
        '
        'cmbTimeToDelete
        '
        Me.cmbTimeToDelete.FormattingEnabled = True
        Me.cmbTimeToDelete.Items.AddRange(New Object() {"Days", "Weeks", "Never"})
        Me.cmbTimeToDelete.Location = New System.Drawing.Point(88, 42)
        Me.cmbTimeToDelete.Name = "cmbTimeToDelete"
        Me.cmbTimeToDelete.Size = New System.Drawing.Size(142, 21)
        Me.cmbTimeToDelete.TabIndex = 5
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(28, 157)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(69, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Audio bitrate:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(28, 26)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(121, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Delete archive files after"
        '
        'gpbVideo
        '
        Me.gpbVideo.Controls.Add(Me.cmbGOP)
        Me.gpbVideo.Controls.Add(Me.cmbAspectRatio)
        Me.gpbVideo.Controls.Add(Me.cmbFileStru)
        Me.gpbVideo.Controls.Add(Me.cmbVidBit)
        Me.gpbVideo.Controls.Add(Me.chkTransCode)
        Me.gpbVideo.Controls.Add(Me.Label7)
        Me.gpbVideo.Controls.Add(Me.Label6)
        Me.gpbVideo.Controls.Add(Me.Label5)
        Me.gpbVideo.Controls.Add(Me.Label4)
        Me.gpbVideo.Location = New System.Drawing.Point(242, 62)
        Me.gpbVideo.Name = "gpbVideo"
        Me.gpbVideo.Size = New System.Drawing.Size(232, 282)
        Me.gpbVideo.TabIndex = 3
        Me.gpbVideo.TabStop = False
        Me.gpbVideo.Text = "Video Properties"
        '
        'cmbGOP
        '
        Me.cmbGOP.FormattingEnabled = True
        Me.cmbGOP.Items.AddRange(New Object() {"No Change", "6 Frames", "15 Frames"})
        Me.cmbGOP.Location = New System.Drawing.Point(19, 228)
        Me.cmbGOP.Name = "cmbGOP"
        Me.cmbGOP.Size = New System.Drawing.Size(173, 21)
        Me.cmbGOP.TabIndex = 9
        '
        'cmbAspectRatio
        '
        Me.cmbAspectRatio.FormattingEnabled = True
        Me.cmbAspectRatio.Items.AddRange(New Object() {"No Change", "4:3", "16:9"})
        Me.cmbAspectRatio.Location = New System.Drawing.Point(19, 173)
        Me.cmbAspectRatio.Name = "cmbAspectRatio"
        Me.cmbAspectRatio.Size = New System.Drawing.Size(173, 21)
        Me.cmbAspectRatio.TabIndex = 8
        '
        'cmbFileStru
        '
        Me.cmbFileStru.FormattingEnabled = True
        Me.cmbFileStru.Items.AddRange(New Object() {"VBR", "CBR"})
        Me.cmbFileStru.Location = New System.Drawing.Point(19, 121)
        Me.cmbFileStru.Name = "cmbFileStru"
        Me.cmbFileStru.Size = New System.Drawing.Size(173, 21)
        Me.cmbFileStru.TabIndex = 7
        '
        'cmbVidBit
        '
        Me.cmbVidBit.FormattingEnabled = True
        Me.cmbVidBit.Items.AddRange(New Object() {"6 Mbps", "8 Mbps", "12 Mbps", "15 Mbps", "25 Mbps", "50 Mbps"})
        Me.cmbVidBit.Location = New System.Drawing.Point(19, 59)
        Me.cmbVidBit.Name = "cmbVidBit"
        Me.cmbVidBit.Size = New System.Drawing.Size(173, 21)
        Me.cmbVidBit.TabIndex = 6
        '
        'chkTransCode
        '
        Me.chkTransCode.AutoSize = True
        Me.chkTransCode.Location = New System.Drawing.Point(37, 19)
        Me.chkTransCode.Name = "chkTransCode"
        Me.chkTransCode.Size = New System.Drawing.Size(106, 17)
        Me.chkTransCode.TabIndex = 5
        Me.chkTransCode.Text = "Transcode video"
        Me.chkTransCode.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 212)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(77, 13)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "GOP structure:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 157)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(91, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Aspect Ratio flag:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 105)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "File structure:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 43)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Video bitrate:"
        '
        'grbAudio
        '
        Me.grbAudio.Controls.Add(Me.cmbAudSampleRate)
        Me.grbAudio.Controls.Add(Me.cmbNormLevel)
        Me.grbAudio.Controls.Add(Me.cmbAudBit)
        Me.grbAudio.Controls.Add(Me.Label3)
        Me.grbAudio.Controls.Add(Me.Label2)
        Me.grbAudio.Controls.Add(Me.Label1)
        Me.grbAudio.Location = New System.Drawing.Point(6, 62)
        Me.grbAudio.Name = "grbAudio"
        Me.grbAudio.Size = New System.Drawing.Size(230, 282)
        Me.grbAudio.TabIndex = 2
        Me.grbAudio.TabStop = False
        Me.grbAudio.Text = "Audio Properties"
        '
        'cmbAudSampleRate
        '
        Me.cmbAudSampleRate.FormattingEnabled = True
        Me.cmbAudSampleRate.Items.AddRange(New Object() {"44.1 KHz", "48 KHz"})
        Me.cmbAudSampleRate.Location = New System.Drawing.Point(31, 173)
        Me.cmbAudSampleRate.Name = "cmbAudSampleRate"
        Me.cmbAudSampleRate.Size = New System.Drawing.Size(173, 21)
        Me.cmbAudSampleRate.TabIndex = 5
        '
        'cmbNormLevel
        '
        Me.cmbNormLevel.FormattingEnabled = True
        Me.cmbNormLevel.Items.AddRange(New Object() {"-3 dB", "-6 dB", "-12 dB", "-18 dB"})
        Me.cmbNormLevel.Location = New System.Drawing.Point(31, 121)
        Me.cmbNormLevel.Name = "cmbNormLevel"
        Me.cmbNormLevel.Size = New System.Drawing.Size(173, 21)
        Me.cmbNormLevel.TabIndex = 4
        '
        'cmbAudBit
        '
        Me.cmbAudBit.FormattingEnabled = True
        Me.cmbAudBit.Items.AddRange(New Object() {"192 Kbps", "224 Kbps", "384 Kbps"})
        Me.cmbAudBit.Location = New System.Drawing.Point(31, 59)
        Me.cmbAudBit.Name = "cmbAudBit"
        Me.cmbAudBit.Size = New System.Drawing.Size(173, 21)
        Me.cmbAudBit.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(28, 157)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(102, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Audio sampling rate:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(28, 105)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Normalization level:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(28, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Audio bitrate:"
        '
        'chkCompressAud
        '
        Me.chkCompressAud.AutoSize = True
        Me.chkCompressAud.Location = New System.Drawing.Point(24, 39)
        Me.chkCompressAud.Name = "chkCompressAud"
        Me.chkCompressAud.Size = New System.Drawing.Size(101, 17)
        Me.chkCompressAud.TabIndex = 1
        Me.chkCompressAud.Text = "Compress audio"
        Me.chkCompressAud.UseVisualStyleBackColor = True
        '
        'chkNormalizeAud
        '
        Me.chkNormalizeAud.AutoSize = True
        Me.chkNormalizeAud.Location = New System.Drawing.Point(24, 16)
        Me.chkNormalizeAud.Name = "chkNormalizeAud"
        Me.chkNormalizeAud.Size = New System.Drawing.Size(101, 17)
        Me.chkNormalizeAud.TabIndex = 0
        Me.chkNormalizeAud.Text = "Normalize audio"
        Me.chkNormalizeAud.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.btnLog)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.txtboxLogfolder)
        Me.TabPage2.Controls.Add(Me.btnError)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.txtboxErrorFolder)
        Me.TabPage2.Controls.Add(Me.btnArchive)
        Me.TabPage2.Controls.Add(Me.btnOutput)
        Me.TabPage2.Controls.Add(Me.btnWatch)
        Me.TabPage2.Controls.Add(Me.lblArchive)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.txtboxOutput)
        Me.TabPage2.Controls.Add(Me.txtboxArchive)
        Me.TabPage2.Controls.Add(Me.txtboxWatch)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(480, 549)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Folders"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(29, 10)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(349, 130)
        Me.Label16.TabIndex = 16
        Me.Label16.Text = resources.GetString("Label16.Text")
        '
        'btnLog
        '
        Me.btnLog.Location = New System.Drawing.Point(383, 508)
        Me.btnLog.Name = "btnLog"
        Me.btnLog.Size = New System.Drawing.Size(59, 23)
        Me.btnLog.TabIndex = 15
        Me.btnLog.Text = "..."
        Me.btnLog.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(29, 494)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(57, 13)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "Log folder:"
        '
        'txtboxLogfolder
        '
        Me.txtboxLogfolder.Location = New System.Drawing.Point(32, 510)
        Me.txtboxLogfolder.Name = "txtboxLogfolder"
        Me.txtboxLogfolder.Size = New System.Drawing.Size(345, 20)
        Me.txtboxLogfolder.TabIndex = 13
        '
        'btnError
        '
        Me.btnError.Location = New System.Drawing.Point(383, 420)
        Me.btnError.Name = "btnError"
        Me.btnError.Size = New System.Drawing.Size(59, 23)
        Me.btnError.TabIndex = 12
        Me.btnError.Text = "..."
        Me.btnError.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(29, 406)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(61, 13)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "Error folder:"
        '
        'txtboxErrorFolder
        '
        Me.txtboxErrorFolder.Location = New System.Drawing.Point(32, 422)
        Me.txtboxErrorFolder.Name = "txtboxErrorFolder"
        Me.txtboxErrorFolder.Size = New System.Drawing.Size(345, 20)
        Me.txtboxErrorFolder.TabIndex = 10
        '
        'btnArchive
        '
        Me.btnArchive.Location = New System.Drawing.Point(383, 335)
        Me.btnArchive.Name = "btnArchive"
        Me.btnArchive.Size = New System.Drawing.Size(59, 23)
        Me.btnArchive.TabIndex = 9
        Me.btnArchive.Text = "..."
        Me.btnArchive.UseVisualStyleBackColor = True
        '
        'btnOutput
        '
        Me.btnOutput.Location = New System.Drawing.Point(383, 253)
        Me.btnOutput.Name = "btnOutput"
        Me.btnOutput.Size = New System.Drawing.Size(59, 23)
        Me.btnOutput.TabIndex = 8
        Me.btnOutput.Text = "..."
        Me.btnOutput.UseVisualStyleBackColor = True
        '
        'btnWatch
        '
        Me.btnWatch.Location = New System.Drawing.Point(383, 168)
        Me.btnWatch.Name = "btnWatch"
        Me.btnWatch.Size = New System.Drawing.Size(59, 23)
        Me.btnWatch.TabIndex = 7
        Me.btnWatch.Text = "..."
        Me.btnWatch.UseVisualStyleBackColor = True
        '
        'lblArchive
        '
        Me.lblArchive.AutoSize = True
        Me.lblArchive.Location = New System.Drawing.Point(29, 321)
        Me.lblArchive.Name = "lblArchive"
        Me.lblArchive.Size = New System.Drawing.Size(75, 13)
        Me.lblArchive.TabIndex = 6
        Me.lblArchive.Text = "Archive folder:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(29, 239)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(71, 13)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "Output folder:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(29, 154)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(71, 13)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Watch folder:"
        '
        'txtboxOutput
        '
        Me.txtboxOutput.Location = New System.Drawing.Point(32, 255)
        Me.txtboxOutput.Name = "txtboxOutput"
        Me.txtboxOutput.Size = New System.Drawing.Size(345, 20)
        Me.txtboxOutput.TabIndex = 3
        '
        'txtboxArchive
        '
        Me.txtboxArchive.Location = New System.Drawing.Point(32, 337)
        Me.txtboxArchive.Name = "txtboxArchive"
        Me.txtboxArchive.Size = New System.Drawing.Size(345, 20)
        Me.txtboxArchive.TabIndex = 1
        '
        'txtboxWatch
        '
        Me.txtboxWatch.Location = New System.Drawing.Point(32, 170)
        Me.txtboxWatch.Name = "txtboxWatch"
        Me.txtboxWatch.Size = New System.Drawing.Size(345, 20)
        Me.txtboxWatch.TabIndex = 0
        '
        'DialogOptions
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(512, 631)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.numUpDownTimeToDelete, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpbVideo.ResumeLayout(False)
        Me.gpbVideo.PerformLayout()
        Me.grbAudio.ResumeLayout(False)
        Me.grbAudio.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents gpbVideo As System.Windows.Forms.GroupBox
    Friend WithEvents grbAudio As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkCompressAud As System.Windows.Forms.CheckBox
    Friend WithEvents chkNormalizeAud As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents cmbProcessPriority As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnRestore As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbTimeToDelete As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbGOP As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAspectRatio As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFileStru As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVidBit As System.Windows.Forms.ComboBox
    Friend WithEvents chkTransCode As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbAudSampleRate As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNormLevel As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAudBit As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents numUpDownTimeToDelete As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnArchive As System.Windows.Forms.Button
    Friend WithEvents btnOutput As System.Windows.Forms.Button
    Friend WithEvents btnWatch As System.Windows.Forms.Button
    Friend WithEvents lblArchive As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtboxOutput As System.Windows.Forms.TextBox
    Friend WithEvents txtboxArchive As System.Windows.Forms.TextBox
    Friend WithEvents txtboxWatch As System.Windows.Forms.TextBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents chkCodec As System.Windows.Forms.ComboBox
    Friend WithEvents btnLog As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtboxLogfolder As System.Windows.Forms.TextBox
    Friend WithEvents btnError As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtboxErrorFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label

End Class
