Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenVideoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveVideoWMetadataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveVideoWMetadataAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveSegmentsAsFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemClearMetadata = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.CloseVideoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreferencesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsNewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.JumpToInPointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JumpToOutPointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.GoToTimecodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuickFixToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowVideoProgramInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdDetectiveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowThumbnailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayClosedCaptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActivationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowUserGuideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowKeyboardShortcutsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutSegmentRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BuySegmentRNowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBoxSeg = New System.Windows.Forms.GroupBox()
        Me.panelSegs = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.pnlSegDuration = New System.Windows.Forms.Panel()
        Me.meterSegDur = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.rolDeleteSeg = New Jaltelin.RolloverControl()
        Me.rolSaveSeg = New Jaltelin.RolloverControl()
        Me.OpenFileDialogMediaFile = New System.Windows.Forms.OpenFileDialog()
        Me.TimerMeterUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.labCurrent = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SaveFileDialogMediaFile = New System.Windows.Forms.SaveFileDialog()
        Me.pnlControl = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.rolCueOut = New Jaltelin.RolloverControl()
        Me.rolSegEnd = New Jaltelin.RolloverControl()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.tmOut = New modControls.TimecodeTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rolSegBegin = New Jaltelin.RolloverControl()
        Me.rolCueIn = New Jaltelin.RolloverControl()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.tmIn = New modControls.TimecodeTextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.tmDuration = New modControls.TimecodeTextBox()
        Me.rolForward3 = New Jaltelin.RolloverControl()
        Me.rolForward2 = New Jaltelin.RolloverControl()
        Me.rolPlay = New Jaltelin.RolloverControl()
        Me.rolForward1 = New Jaltelin.RolloverControl()
        Me.rolForward0 = New Jaltelin.RolloverControl()
        Me.rolBack0 = New Jaltelin.RolloverControl()
        Me.rolBack1 = New Jaltelin.RolloverControl()
        Me.rolBack2 = New Jaltelin.RolloverControl()
        Me.rolBack3 = New Jaltelin.RolloverControl()
        Me.picSegPro = New System.Windows.Forms.PictureBox()
        Me.TimerSaveSeg = New System.Windows.Forms.Timer(Me.components)
        Me.TimerOpenFile = New System.Windows.Forms.Timer(Me.components)
        Me.PanelBlack = New System.Windows.Forms.Panel()
        Me.AxVRDEditOCX1 = New AxVRDEditOCXLib.AxVRDEditOCX()
        Me.pnlTDUR = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tmTotal = New modControls.TimecodeTextBox()
        Me.pnlCurrent = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tmCurrent = New modControls.TimecodeTextBox()
        Me.EmbedButtonDescription = New System.Windows.Forms.Label()
        Me.ExportButtonDescription = New System.Windows.Forms.Label()
        Me.SaveFileDialogTxtFile = New System.Windows.Forms.SaveFileDialog()
        Me.timerFast = New System.Windows.Forms.Timer(Me.components)
        Me.rolExportList = New Jaltelin.RolloverControl()
        Me.rolRedo = New Jaltelin.RolloverControl()
        Me.rolUndo = New Jaltelin.RolloverControl()
        Me.rolMute = New Jaltelin.RolloverControl()
        Me.SliderVum = New Jaltelin.SliderVL()
        Me.VumControlRight = New Jaltelin.VumControl()
        Me.VumControlLeft = New Jaltelin.VumControl()
        Me.rolExportSeg = New Jaltelin.RolloverControl()
        Me.rolSaveFile = New Jaltelin.RolloverControl()
        Me.rolOpenFile = New Jaltelin.RolloverControl()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.rolFileRX = New Jaltelin.RolloverControl()
        Me.timerUpdateAudio = New System.Windows.Forms.Timer(Me.components)
        Me.timerSlow = New System.Windows.Forms.Timer(Me.components)
        Me.pnlAudioMeter = New System.Windows.Forms.Panel()
        Me.lblVumL = New System.Windows.Forms.Label()
        Me.lblVumR = New System.Windows.Forms.Label()
        Me.picVumScale = New System.Windows.Forms.PictureBox()
        Me.VumControlR = New Jaltelin.VumControl()
        Me.VumControlL = New Jaltelin.VumControl()
        Me.rolAutoSegment = New Jaltelin.RolloverControl()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBoxSeg.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.pnlSegDuration.SuspendLayout()
        Me.pnlControl.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.picSegPro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBlack.SuspendLayout()
        CType(Me.AxVRDEditOCX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTDUR.SuspendLayout()
        Me.pnlCurrent.SuspendLayout()
        Me.pnlAudioMeter.SuspendLayout()
        CType(Me.picVumScale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.ViewToolStripMenuItem, Me.AdDetectiveToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1191, 24)
        Me.MenuStrip1.TabIndex = 18
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenVideoToolStripMenuItem, Me.SaveVideoWMetadataToolStripMenuItem, Me.SaveVideoWMetadataAsToolStripMenuItem, Me.SaveSegmentsAsFilesToolStripMenuItem, Me.ToolStripSeparator3, Me.ToolStripMenuItemClearMetadata, Me.ToolStripSeparator4, Me.CloseVideoToolStripMenuItem, Me.CloseToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'OpenVideoToolStripMenuItem
        '
        Me.OpenVideoToolStripMenuItem.Name = "OpenVideoToolStripMenuItem"
        Me.OpenVideoToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.OpenVideoToolStripMenuItem.Text = "Open Video"
        '
        'SaveVideoWMetadataToolStripMenuItem
        '
        Me.SaveVideoWMetadataToolStripMenuItem.Name = "SaveVideoWMetadataToolStripMenuItem"
        Me.SaveVideoWMetadataToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.SaveVideoWMetadataToolStripMenuItem.Text = "SaveVideo w/Metadata"
        '
        'SaveVideoWMetadataAsToolStripMenuItem
        '
        Me.SaveVideoWMetadataAsToolStripMenuItem.Name = "SaveVideoWMetadataAsToolStripMenuItem"
        Me.SaveVideoWMetadataAsToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.SaveVideoWMetadataAsToolStripMenuItem.Text = "SaveVideo w/Metadata As..."
        '
        'SaveSegmentsAsFilesToolStripMenuItem
        '
        Me.SaveSegmentsAsFilesToolStripMenuItem.Name = "SaveSegmentsAsFilesToolStripMenuItem"
        Me.SaveSegmentsAsFilesToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.SaveSegmentsAsFilesToolStripMenuItem.Text = "Save Segments As Files..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(217, 6)
        '
        'ToolStripMenuItemClearMetadata
        '
        Me.ToolStripMenuItemClearMetadata.Name = "ToolStripMenuItemClearMetadata"
        Me.ToolStripMenuItemClearMetadata.Size = New System.Drawing.Size(220, 22)
        Me.ToolStripMenuItemClearMetadata.Text = "Clear Metadata"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(217, 6)
        '
        'CloseVideoToolStripMenuItem
        '
        Me.CloseVideoToolStripMenuItem.Name = "CloseVideoToolStripMenuItem"
        Me.CloseVideoToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.CloseVideoToolStripMenuItem.Text = "Close Video"
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.CloseToolStripMenuItem.Text = "Quit"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoToolStripMenuItem, Me.RedoToolStripMenuItem, Me.PreferencesToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.UndoToolStripMenuItem.Text = "Undo"
        '
        'RedoToolStripMenuItem
        '
        Me.RedoToolStripMenuItem.Name = "RedoToolStripMenuItem"
        Me.RedoToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.RedoToolStripMenuItem.Text = "Redo"
        '
        'PreferencesToolStripMenuItem
        '
        Me.PreferencesToolStripMenuItem.Name = "PreferencesToolStripMenuItem"
        Me.PreferencesToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.PreferencesToolStripMenuItem.Text = "Preferences"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.SaveToolStripMenuItem, Me.SaveAsNewToolStripMenuItem, Me.ToolStripSeparator1, Me.JumpToInPointToolStripMenuItem, Me.JumpToOutPointToolStripMenuItem, Me.ToolStripSeparator2, Me.GoToTimecodeToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(66, 20)
        Me.ToolsToolStripMenuItem.Text = "Segment"
        '
        'AddToolStripMenuItem
        '
        Me.AddToolStripMenuItem.Name = "AddToolStripMenuItem"
        Me.AddToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.AddToolStripMenuItem.Text = "Save segment                     Enter"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.DeleteToolStripMenuItem.ShowShortcutKeys = False
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete segment                  Del"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.SaveToolStripMenuItem.Text = "Save [ ]"
        Me.SaveToolStripMenuItem.Visible = False
        '
        'SaveAsNewToolStripMenuItem
        '
        Me.SaveAsNewToolStripMenuItem.Name = "SaveAsNewToolStripMenuItem"
        Me.SaveAsNewToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.SaveAsNewToolStripMenuItem.Text = "Save As New [ ]"
        Me.SaveAsNewToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(234, 6)
        '
        'JumpToInPointToolStripMenuItem
        '
        Me.JumpToInPointToolStripMenuItem.Name = "JumpToInPointToolStripMenuItem"
        Me.JumpToInPointToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.JumpToInPointToolStripMenuItem.Text = "Go To In                              " & Global.Microsoft.VisualBasic.ChrW(8593)
        '
        'JumpToOutPointToolStripMenuItem
        '
        Me.JumpToOutPointToolStripMenuItem.Name = "JumpToOutPointToolStripMenuItem"
        Me.JumpToOutPointToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.JumpToOutPointToolStripMenuItem.Text = "Go To Out                           " & Global.Microsoft.VisualBasic.ChrW(8595)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(234, 6)
        '
        'GoToTimecodeToolStripMenuItem
        '
        Me.GoToTimecodeToolStripMenuItem.Name = "GoToTimecodeToolStripMenuItem"
        Me.GoToTimecodeToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.GoToTimecodeToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.GoToTimecodeToolStripMenuItem.Text = "Go to Timecode"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.QuickFixToolStripMenuItem, Me.ShowVideoProgramInfoToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.ViewToolStripMenuItem.Text = "Tools"
        '
        'QuickFixToolStripMenuItem
        '
        Me.QuickFixToolStripMenuItem.Name = "QuickFixToolStripMenuItem"
        Me.QuickFixToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.QuickFixToolStripMenuItem.Text = "QuickFix"
        '
        'ShowVideoProgramInfoToolStripMenuItem
        '
        Me.ShowVideoProgramInfoToolStripMenuItem.Name = "ShowVideoProgramInfoToolStripMenuItem"
        Me.ShowVideoProgramInfoToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.ShowVideoProgramInfoToolStripMenuItem.Text = "Show Video Program Info"
        '
        'AdDetectiveToolStripMenuItem
        '
        Me.AdDetectiveToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowThumbnailsToolStripMenuItem, Me.DisplayClosedCaptionsToolStripMenuItem})
        Me.AdDetectiveToolStripMenuItem.Name = "AdDetectiveToolStripMenuItem"
        Me.AdDetectiveToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.AdDetectiveToolStripMenuItem.Text = "View"
        '
        'ShowThumbnailsToolStripMenuItem
        '
        Me.ShowThumbnailsToolStripMenuItem.Name = "ShowThumbnailsToolStripMenuItem"
        Me.ShowThumbnailsToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ShowThumbnailsToolStripMenuItem.Text = "Show Thumbnails"
        '
        'DisplayClosedCaptionsToolStripMenuItem
        '
        Me.DisplayClosedCaptionsToolStripMenuItem.Name = "DisplayClosedCaptionsToolStripMenuItem"
        Me.DisplayClosedCaptionsToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.DisplayClosedCaptionsToolStripMenuItem.Text = "Display Closed Captions"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ActivationToolStripMenuItem, Me.ShowUserGuideToolStripMenuItem, Me.ShowKeyboardShortcutsToolStripMenuItem, Me.AboutSegmentRToolStripMenuItem, Me.BuySegmentRNowToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'ActivationToolStripMenuItem
        '
        Me.ActivationToolStripMenuItem.Name = "ActivationToolStripMenuItem"
        Me.ActivationToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.ActivationToolStripMenuItem.Text = "License Manager"
        '
        'ShowUserGuideToolStripMenuItem
        '
        Me.ShowUserGuideToolStripMenuItem.Name = "ShowUserGuideToolStripMenuItem"
        Me.ShowUserGuideToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.ShowUserGuideToolStripMenuItem.Text = "Show User Guide"
        '
        'ShowKeyboardShortcutsToolStripMenuItem
        '
        Me.ShowKeyboardShortcutsToolStripMenuItem.Name = "ShowKeyboardShortcutsToolStripMenuItem"
        Me.ShowKeyboardShortcutsToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.ShowKeyboardShortcutsToolStripMenuItem.Text = "Show Keyboard Shortcuts"
        '
        'AboutSegmentRToolStripMenuItem
        '
        Me.AboutSegmentRToolStripMenuItem.Name = "AboutSegmentRToolStripMenuItem"
        Me.AboutSegmentRToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.AboutSegmentRToolStripMenuItem.Text = "About SEGMENTR PRO"
        '
        'BuySegmentRNowToolStripMenuItem
        '
        Me.BuySegmentRNowToolStripMenuItem.Name = "BuySegmentRNowToolStripMenuItem"
        Me.BuySegmentRNowToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.BuySegmentRNowToolStripMenuItem.Text = "Buy SEGMENTR PRO Now"
        '
        'GroupBoxSeg
        '
        Me.GroupBoxSeg.Controls.Add(Me.panelSegs)
        Me.GroupBoxSeg.Controls.Add(Me.Panel6)
        Me.GroupBoxSeg.Controls.Add(Me.pnlSegDuration)
        Me.GroupBoxSeg.Controls.Add(Me.rolDeleteSeg)
        Me.GroupBoxSeg.Controls.Add(Me.rolSaveSeg)
        Me.GroupBoxSeg.Location = New System.Drawing.Point(942, 27)
        Me.GroupBoxSeg.Name = "GroupBoxSeg"
        Me.GroupBoxSeg.Size = New System.Drawing.Size(218, 603)
        Me.GroupBoxSeg.TabIndex = 5
        Me.GroupBoxSeg.TabStop = False
        '
        'panelSegs
        '
        Me.panelSegs.AutoScroll = True
        Me.panelSegs.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelSegs.Location = New System.Drawing.Point(3, 67)
        Me.panelSegs.Name = "panelSegs"
        Me.panelSegs.Size = New System.Drawing.Size(212, 410)
        Me.panelSegs.TabIndex = 197
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer))
        Me.Panel6.Controls.Add(Me.Label15)
        Me.Panel6.Controls.Add(Me.Label17)
        Me.Panel6.Controls.Add(Me.Label16)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(3, 16)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(212, 51)
        Me.Panel6.TabIndex = 196
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer))
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Snow
        Me.Label15.Location = New System.Drawing.Point(51, MAX_SEG)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(106, 13)
        Me.Label15.TabIndex = 36
        Me.Label15.Text = "Deselect: Right Click"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer))
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Snow
        Me.Label17.Location = New System.Drawing.Point(63, 16)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(87, 13)
        Me.Label17.TabIndex = 35
        Me.Label17.Text = "Select: Left Click"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer))
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Snow
        Me.Label16.Location = New System.Drawing.Point(27, -2)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(155, 15)
        Me.Label16.TabIndex = 29
        Me.Label16.Text = "SEGMENT INVENTORY"
        '
        'pnlSegDuration
        '
        Me.pnlSegDuration.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer))
        Me.pnlSegDuration.Controls.Add(Me.meterSegDur)
        Me.pnlSegDuration.Controls.Add(Me.Label5)
        Me.pnlSegDuration.Location = New System.Drawing.Point(6, 498)
        Me.pnlSegDuration.Name = "pnlSegDuration"
        Me.pnlSegDuration.Size = New System.Drawing.Size(205, 43)
        Me.pnlSegDuration.TabIndex = 195
        '
        'meterSegDur
        '
        Me.meterSegDur.AutoSize = True
        Me.meterSegDur.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer))
        Me.meterSegDur.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.meterSegDur.ForeColor = System.Drawing.Color.Yellow
        Me.meterSegDur.Location = New System.Drawing.Point(51, 21)
        Me.meterSegDur.Name = "meterSegDur"
        Me.meterSegDur.Size = New System.Drawing.Size(104, 20)
        Me.meterSegDur.TabIndex = 34
        Me.meterSegDur.Text = "00:00:00;00"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer))
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Snow
        Me.Label5.Location = New System.Drawing.Point(6, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(194, 15)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "TOTAL SEGMENT DURATION"
        '
        'rolDeleteSeg
        '
        Me.rolDeleteSeg.Disabled = 0
        Me.rolDeleteSeg.Down = 0
        Me.rolDeleteSeg.Flags = 0
        Me.rolDeleteSeg.Image = Nothing
        Me.rolDeleteSeg.Index = -1
        Me.rolDeleteSeg.Location = New System.Drawing.Point(111, 545)
        Me.rolDeleteSeg.Name = "rolDeleteSeg"
        Me.rolDeleteSeg.Over = 0
        Me.rolDeleteSeg.RwDownOffsetX = 1
        Me.rolDeleteSeg.RwDownOffsetY = 1
        Me.rolDeleteSeg.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rolDeleteSeg.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
        Me.rolDeleteSeg.RwIconState = 0
        Me.rolDeleteSeg.RwPath = ""
        Me.rolDeleteSeg.RwTextAlignment = System.Drawing.StringAlignment.Center
        Me.rolDeleteSeg.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rolDeleteSeg.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rolDeleteSeg.RwTextMarginX = 3
        Me.rolDeleteSeg.RwTextMarginY = 3
        Me.rolDeleteSeg.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolDeleteSeg.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolDeleteSeg.Size = New System.Drawing.Size(89, 49)
        Me.rolDeleteSeg.TabIndex = 9
        Me.rolDeleteSeg.TabStop = False
        Me.rolDeleteSeg.Title = ""
        Me.rolDeleteSeg.TitleBottom = ""
        Me.rolDeleteSeg.TitleTop = ""
        Me.rolDeleteSeg.Value = 0
        '
        'rolSaveSeg
        '
        Me.rolSaveSeg.Disabled = 0
        Me.rolSaveSeg.Down = 0
        Me.rolSaveSeg.Flags = 0
        Me.rolSaveSeg.Image = Nothing
        Me.rolSaveSeg.Index = -1
        Me.rolSaveSeg.Location = New System.Drawing.Point(16, 545)
        Me.rolSaveSeg.Name = "rolSaveSeg"
        Me.rolSaveSeg.Over = 0
        Me.rolSaveSeg.RwDownOffsetX = 1
        Me.rolSaveSeg.RwDownOffsetY = 1
        Me.rolSaveSeg.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rolSaveSeg.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
        Me.rolSaveSeg.RwIconState = 0
        Me.rolSaveSeg.RwPath = ""
        Me.rolSaveSeg.RwTextAlignment = System.Drawing.StringAlignment.Center
        Me.rolSaveSeg.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rolSaveSeg.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rolSaveSeg.RwTextMarginX = 3
        Me.rolSaveSeg.RwTextMarginY = 3
        Me.rolSaveSeg.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolSaveSeg.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolSaveSeg.Size = New System.Drawing.Size(89, 49)
        Me.rolSaveSeg.TabIndex = 8
        Me.rolSaveSeg.TabStop = False
        Me.rolSaveSeg.Title = ""
        Me.rolSaveSeg.TitleBottom = ""
        Me.rolSaveSeg.TitleTop = ""
        Me.rolSaveSeg.Value = 0
        '
        'OpenFileDialogMediaFile
        '
        '
        'TimerMeterUpdate
        '
        Me.TimerMeterUpdate.Interval = 200
        '
        'labCurrent
        '
        Me.labCurrent.AutoSize = True
        Me.labCurrent.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labCurrent.ForeColor = System.Drawing.Color.Snow
        Me.labCurrent.Location = New System.Drawing.Point(6, 2)
        Me.labCurrent.Name = "labCurrent"
        Me.labCurrent.Size = New System.Drawing.Size(70, 15)
        Me.labCurrent.TabIndex = 24
        Me.labCurrent.Text = "CURRENT"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Snow
        Me.Label1.Location = New System.Drawing.Point(4, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(133, 15)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "TOTAL DURATION"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Snow
        Me.Label2.Location = New System.Drawing.Point(11, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 15)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "SEGMENT IN"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Snow
        Me.Label3.Location = New System.Drawing.Point(20, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 15)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "DURATION"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Snow
        Me.Label4.Location = New System.Drawing.Point(8, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(106, 15)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "SEGMENT OUT"
        '
        'SaveFileDialogMediaFile
        '
        Me.SaveFileDialogMediaFile.AddExtension = True
        '
        'pnlControl
        '
        Me.pnlControl.Controls.Add(Me.Panel2)
        Me.pnlControl.Controls.Add(Me.Panel1)
        Me.pnlControl.Controls.Add(Me.Panel4)
        Me.pnlControl.Controls.Add(Me.rolForward3)
        Me.pnlControl.Controls.Add(Me.rolForward2)
        Me.pnlControl.Controls.Add(Me.rolPlay)
        Me.pnlControl.Controls.Add(Me.rolForward1)
        Me.pnlControl.Controls.Add(Me.rolForward0)
        Me.pnlControl.Controls.Add(Me.rolBack0)
        Me.pnlControl.Controls.Add(Me.rolBack1)
        Me.pnlControl.Controls.Add(Me.rolBack2)
        Me.pnlControl.Controls.Add(Me.rolBack3)
        Me.pnlControl.Location = New System.Drawing.Point(11, 626)
        Me.pnlControl.Name = "pnlControl"
        Me.pnlControl.Size = New System.Drawing.Size(942, 113)
        Me.pnlControl.TabIndex = 35
        '
        'Panel2
        '
        Me.Panel2.BackgroundImage = CType(resources.GetObject("Panel2.BackgroundImage"), System.Drawing.Image)
        Me.Panel2.Controls.Add(Me.rolCueOut)
        Me.Panel2.Controls.Add(Me.rolSegEnd)
        Me.Panel2.Controls.Add(Me.Panel5)
        Me.Panel2.Location = New System.Drawing.Point(521, 7)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(260, 46)
        Me.Panel2.TabIndex = 197
        '
        'rolCueOut
        '
        Me.rolCueOut.Disabled = 0
        Me.rolCueOut.Down = 0
        Me.rolCueOut.Flags = 0
        Me.rolCueOut.Image = Nothing
        Me.rolCueOut.Index = -1
        Me.rolCueOut.Location = New System.Drawing.Point(5, 3)
        Me.rolCueOut.Name = "rolCueOut"
        Me.rolCueOut.Over = 0
        Me.rolCueOut.RwDownOffsetX = 1
        Me.rolCueOut.RwDownOffsetY = 1
        Me.rolCueOut.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rolCueOut.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
        Me.rolCueOut.RwIconState = 0
        Me.rolCueOut.RwPath = ""
        Me.rolCueOut.RwTextAlignment = System.Drawing.StringAlignment.Center
        Me.rolCueOut.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rolCueOut.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rolCueOut.RwTextMarginX = 3
        Me.rolCueOut.RwTextMarginY = 3
        Me.rolCueOut.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolCueOut.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolCueOut.Size = New System.Drawing.Size(64, 39)
        Me.rolCueOut.TabIndex = 6
        Me.rolCueOut.TabStop = False
        Me.rolCueOut.Title = ""
        Me.rolCueOut.TitleBottom = ""
        Me.rolCueOut.TitleTop = ""
        Me.rolCueOut.Value = 0
        '
        'rolSegEnd
        '
        Me.rolSegEnd.Disabled = 0
        Me.rolSegEnd.Down = 0
        Me.rolSegEnd.Flags = 0
        Me.rolSegEnd.Image = Nothing
        Me.rolSegEnd.Index = -1
        Me.rolSegEnd.Location = New System.Drawing.Point(70, 3)
        Me.rolSegEnd.Name = "rolSegEnd"
        Me.rolSegEnd.Over = 0
        Me.rolSegEnd.RwDownOffsetX = 1
        Me.rolSegEnd.RwDownOffsetY = 1
        Me.rolSegEnd.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rolSegEnd.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
        Me.rolSegEnd.RwIconState = 0
        Me.rolSegEnd.RwPath = ""
        Me.rolSegEnd.RwTextAlignment = System.Drawing.StringAlignment.Center
        Me.rolSegEnd.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rolSegEnd.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rolSegEnd.RwTextMarginX = 3
        Me.rolSegEnd.RwTextMarginY = 3
        Me.rolSegEnd.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolSegEnd.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolSegEnd.Size = New System.Drawing.Size(64, 39)
        Me.rolSegEnd.TabIndex = 17
        Me.rolSegEnd.TabStop = False
        Me.rolSegEnd.Title = ""
        Me.rolSegEnd.TitleBottom = ""
        Me.rolSegEnd.TitleTop = ""
        Me.rolSegEnd.Value = 0
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.Label11)
        Me.Panel5.Controls.Add(Me.tmOut)
        Me.Panel5.Location = New System.Drawing.Point(137, 4)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(120, 40)
        Me.Panel5.TabIndex = 194
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer))
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Snow
        Me.Label11.Location = New System.Drawing.Point(14, 4)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(106, 15)
        Me.Label11.TabIndex = 31
        Me.Label11.Text = "SEGMENT OUT"
        '
        'tmOut
        '
        Me.tmOut.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer))
        Me.tmOut.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tmOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tmOut.ForeColor = System.Drawing.Color.Yellow
        Me.tmOut.HasFrames = True
        Me.tmOut.Location = New System.Drawing.Point(11, 22)
        Me.tmOut.Name = "tmOut"
        Me.tmOut.Size = New System.Drawing.Size(100, 14)
        Me.tmOut.TabIndex = 4
        Me.tmOut.Text = "––:––:––;––"
        Me.tmOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.Controls.Add(Me.rolSegBegin)
        Me.Panel1.Controls.Add(Me.rolCueIn)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Location = New System.Drawing.Point(132, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(238, 45)
        Me.Panel1.TabIndex = 196
        '
        'rolSegBegin
        '
        Me.rolSegBegin.Disabled = 0
        Me.rolSegBegin.Down = 0
        Me.rolSegBegin.Flags = 0
        Me.rolSegBegin.Image = Nothing
        Me.rolSegBegin.Index = -1
        Me.rolSegBegin.Location = New System.Drawing.Point(106, 3)
        Me.rolSegBegin.Name = "rolSegBegin"
        Me.rolSegBegin.Over = 0
        Me.rolSegBegin.RwDownOffsetX = 1
        Me.rolSegBegin.RwDownOffsetY = 1
        Me.rolSegBegin.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rolSegBegin.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
        Me.rolSegBegin.RwIconState = 0
        Me.rolSegBegin.RwPath = ""
        Me.rolSegBegin.RwTextAlignment = System.Drawing.StringAlignment.Center
        Me.rolSegBegin.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rolSegBegin.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rolSegBegin.RwTextMarginX = 3
        Me.rolSegBegin.RwTextMarginY = 3
        Me.rolSegBegin.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolSegBegin.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolSegBegin.Size = New System.Drawing.Size(64, 39)
        Me.rolSegBegin.TabIndex = 7
        Me.rolSegBegin.TabStop = False
        Me.rolSegBegin.Title = ""
        Me.rolSegBegin.TitleBottom = ""
        Me.rolSegBegin.TitleTop = ""
        Me.rolSegBegin.Value = 0
        '
        'rolCueIn
        '
        Me.rolCueIn.Disabled = 0
        Me.rolCueIn.Down = 0
        Me.rolCueIn.Flags = 0
        Me.rolCueIn.Image = Nothing
        Me.rolCueIn.Index = -1
        Me.rolCueIn.Location = New System.Drawing.Point(171, 3)
        Me.rolCueIn.Name = "rolCueIn"
        Me.rolCueIn.Over = 0
        Me.rolCueIn.RwDownOffsetX = 1
        Me.rolCueIn.RwDownOffsetY = 1
        Me.rolCueIn.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rolCueIn.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
        Me.rolCueIn.RwIconState = 0
        Me.rolCueIn.RwPath = ""
        Me.rolCueIn.RwTextAlignment = System.Drawing.StringAlignment.Center
        Me.rolCueIn.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rolCueIn.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rolCueIn.RwTextMarginX = 3
        Me.rolCueIn.RwTextMarginY = 3
        Me.rolCueIn.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolCueIn.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolCueIn.Size = New System.Drawing.Size(64, 39)
        Me.rolCueIn.TabIndex = 5
        Me.rolCueIn.TabStop = False
        Me.rolCueIn.Title = ""
        Me.rolCueIn.TitleBottom = ""
        Me.rolCueIn.TitleTop = ""
        Me.rolCueIn.Value = 0
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.tmIn)
        Me.Panel3.Location = New System.Drawing.Point(1, 1)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(111, 40)
        Me.Panel3.TabIndex = 192
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer))
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Snow
        Me.Label13.Location = New System.Drawing.Point(11, 4)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(92, 15)
        Me.Label13.TabIndex = 31
        Me.Label13.Text = "SEGMENT IN"
        '
        'tmIn
        '
        Me.tmIn.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer))
        Me.tmIn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tmIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tmIn.ForeColor = System.Drawing.Color.Yellow
        Me.tmIn.HasFrames = True
        Me.tmIn.Location = New System.Drawing.Point(5, 22)
        Me.tmIn.Name = "tmIn"
        Me.tmIn.Size = New System.Drawing.Size(100, 14)
        Me.tmIn.TabIndex = 2
        Me.tmIn.Text = "––:––:––;––"
        Me.tmIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer))
        Me.Panel4.Controls.Add(Me.Label12)
        Me.Panel4.Controls.Add(Me.tmDuration)
        Me.Panel4.Location = New System.Drawing.Point(384, 8)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(120, 40)
        Me.Panel4.TabIndex = 193
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer))
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Snow
        Me.Label12.Location = New System.Drawing.Point(24, 4)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(77, 15)
        Me.Label12.TabIndex = 31
        Me.Label12.Text = "DURATION"
        '
        'tmDuration
        '
        Me.tmDuration.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer))
        Me.tmDuration.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tmDuration.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tmDuration.ForeColor = System.Drawing.Color.Yellow
        Me.tmDuration.HasFrames = True
        Me.tmDuration.Location = New System.Drawing.Point(10, 22)
        Me.tmDuration.Name = "tmDuration"
        Me.tmDuration.Size = New System.Drawing.Size(100, 14)
        Me.tmDuration.TabIndex = 3
        Me.tmDuration.Text = "––:––:––;––"
        Me.tmDuration.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'rolForward3
        '
        Me.rolForward3.Disabled = 0
        Me.rolForward3.Down = 0
        Me.rolForward3.Flags = 0
        Me.rolForward3.Image = Nothing
        Me.rolForward3.Index = -1
        Me.rolForward3.Location = New System.Drawing.Point(689, 58)
        Me.rolForward3.Name = "rolForward3"
        Me.rolForward3.Over = 0
        Me.rolForward3.RwDownOffsetX = 1
        Me.rolForward3.RwDownOffsetY = 1
        Me.rolForward3.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rolForward3.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
        Me.rolForward3.RwIconState = 0
        Me.rolForward3.RwPath = ""
        Me.rolForward3.RwTextAlignment = System.Drawing.StringAlignment.Center
        Me.rolForward3.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rolForward3.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rolForward3.RwTextMarginX = 3
        Me.rolForward3.RwTextMarginY = 3
        Me.rolForward3.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolForward3.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolForward3.Size = New System.Drawing.Size(64, 39)
        Me.rolForward3.TabIndex = 16
        Me.rolForward3.TabStop = False
        Me.rolForward3.Title = "+2:00"
        Me.rolForward3.TitleBottom = ""
        Me.rolForward3.TitleTop = ""
        Me.rolForward3.Value = 0
        '
        'rolForward2
        '
        Me.rolForward2.Disabled = 0
        Me.rolForward2.Down = 0
        Me.rolForward2.Flags = 0
        Me.rolForward2.Image = Nothing
        Me.rolForward2.Index = -1
        Me.rolForward2.Location = New System.Drawing.Point(619, 58)
        Me.rolForward2.Name = "rolForward2"
        Me.rolForward2.Over = 0
        Me.rolForward2.RwDownOffsetX = 1
        Me.rolForward2.RwDownOffsetY = 1
        Me.rolForward2.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rolForward2.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
        Me.rolForward2.RwIconState = 0
        Me.rolForward2.RwPath = ""
        Me.rolForward2.RwTextAlignment = System.Drawing.StringAlignment.Center
        Me.rolForward2.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rolForward2.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rolForward2.RwTextMarginX = 3
        Me.rolForward2.RwTextMarginY = 3
        Me.rolForward2.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolForward2.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolForward2.Size = New System.Drawing.Size(64, 39)
        Me.rolForward2.TabIndex = 15
        Me.rolForward2.TabStop = False
        Me.rolForward2.Title = "+:30"
        Me.rolForward2.TitleBottom = ""
        Me.rolForward2.TitleTop = ""
        Me.rolForward2.Value = 0
        '
        'rolPlay
        '
        Me.rolPlay.Disabled = 0
        Me.rolPlay.Down = 0
        Me.rolPlay.Flags = 0
        Me.rolPlay.Image = Nothing
        Me.rolPlay.Index = -1
        Me.rolPlay.Location = New System.Drawing.Point(414, 46)
        Me.rolPlay.Name = "rolPlay"
        Me.rolPlay.Over = 0
        Me.rolPlay.RwDownOffsetX = 1
        Me.rolPlay.RwDownOffsetY = 1
        Me.rolPlay.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rolPlay.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
        Me.rolPlay.RwIconState = 0
        Me.rolPlay.RwPath = ""
        Me.rolPlay.RwTextAlignment = System.Drawing.StringAlignment.Center
        Me.rolPlay.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rolPlay.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rolPlay.RwTextMarginX = 3
        Me.rolPlay.RwTextMarginY = 3
        Me.rolPlay.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolPlay.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolPlay.Size = New System.Drawing.Size(59, 59)
        Me.rolPlay.TabIndex = 0
        Me.rolPlay.Title = ""
        Me.rolPlay.TitleBottom = ""
        Me.rolPlay.TitleTop = ""
        Me.rolPlay.Value = 0
        '
        'rolForward1
        '
        Me.rolForward1.Disabled = 0
        Me.rolForward1.Down = 0
        Me.rolForward1.Flags = 0
        Me.rolForward1.Image = Nothing
        Me.rolForward1.Index = -1
        Me.rolForward1.Location = New System.Drawing.Point(549, 58)
        Me.rolForward1.Name = "rolForward1"
        Me.rolForward1.Over = 0
        Me.rolForward1.RwDownOffsetX = 1
        Me.rolForward1.RwDownOffsetY = 1
        Me.rolForward1.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rolForward1.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
        Me.rolForward1.RwIconState = 0
        Me.rolForward1.RwPath = ""
        Me.rolForward1.RwTextAlignment = System.Drawing.StringAlignment.Center
        Me.rolForward1.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rolForward1.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rolForward1.RwTextMarginX = 3
        Me.rolForward1.RwTextMarginY = 3
        Me.rolForward1.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolForward1.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolForward1.Size = New System.Drawing.Size(64, 39)
        Me.rolForward1.TabIndex = 14
        Me.rolForward1.TabStop = False
        Me.rolForward1.Title = "+:01"
        Me.rolForward1.TitleBottom = ""
        Me.rolForward1.TitleTop = ""
        Me.rolForward1.Value = 0
        '
        'rolForward0
        '
        Me.rolForward0.Disabled = 0
        Me.rolForward0.Down = 0
        Me.rolForward0.Flags = 0
        Me.rolForward0.Image = Nothing
        Me.rolForward0.Index = -1
        Me.rolForward0.Location = New System.Drawing.Point(479, 58)
        Me.rolForward0.Name = "rolForward0"
        Me.rolForward0.Over = 0
        Me.rolForward0.RwDownOffsetX = 1
        Me.rolForward0.RwDownOffsetY = 1
        Me.rolForward0.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rolForward0.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
        Me.rolForward0.RwIconState = 0
        Me.rolForward0.RwPath = ""
        Me.rolForward0.RwTextAlignment = System.Drawing.StringAlignment.Center
        Me.rolForward0.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rolForward0.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rolForward0.RwTextMarginX = 3
        Me.rolForward0.RwTextMarginY = 3
        Me.rolForward0.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolForward0.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolForward0.Size = New System.Drawing.Size(64, 39)
        Me.rolForward0.TabIndex = 13
        Me.rolForward0.TabStop = False
        Me.rolForward0.Title = ""
        Me.rolForward0.TitleBottom = ""
        Me.rolForward0.TitleTop = ""
        Me.rolForward0.Value = 0
        '
        'rolBack0
        '
        Me.rolBack0.Disabled = 0
        Me.rolBack0.Down = 0
        Me.rolBack0.Flags = 0
        Me.rolBack0.Image = Nothing
        Me.rolBack0.Index = -1
        Me.rolBack0.Location = New System.Drawing.Point(344, 58)
        Me.rolBack0.Name = "rolBack0"
        Me.rolBack0.Over = 0
        Me.rolBack0.RwDownOffsetX = 1
        Me.rolBack0.RwDownOffsetY = 1
        Me.rolBack0.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rolBack0.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
        Me.rolBack0.RwIconState = 0
        Me.rolBack0.RwPath = ""
        Me.rolBack0.RwTextAlignment = System.Drawing.StringAlignment.Center
        Me.rolBack0.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rolBack0.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rolBack0.RwTextMarginX = 3
        Me.rolBack0.RwTextMarginY = 3
        Me.rolBack0.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolBack0.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolBack0.Size = New System.Drawing.Size(64, 39)
        Me.rolBack0.TabIndex = 11
        Me.rolBack0.TabStop = False
        Me.rolBack0.Title = ""
        Me.rolBack0.TitleBottom = ""
        Me.rolBack0.TitleTop = ""
        Me.rolBack0.Value = 0
        '
        'rolBack1
        '
        Me.rolBack1.Disabled = 0
        Me.rolBack1.Down = 0
        Me.rolBack1.Flags = 0
        Me.rolBack1.Image = Nothing
        Me.rolBack1.Index = -1
        Me.rolBack1.Location = New System.Drawing.Point(274, 58)
        Me.rolBack1.Name = "rolBack1"
        Me.rolBack1.Over = 0
        Me.rolBack1.RwDownOffsetX = 1
        Me.rolBack1.RwDownOffsetY = 1
        Me.rolBack1.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rolBack1.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
        Me.rolBack1.RwIconState = 0
        Me.rolBack1.RwPath = ""
        Me.rolBack1.RwTextAlignment = System.Drawing.StringAlignment.Center
        Me.rolBack1.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rolBack1.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rolBack1.RwTextMarginX = 3
        Me.rolBack1.RwTextMarginY = 3
        Me.rolBack1.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolBack1.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolBack1.Size = New System.Drawing.Size(64, 39)
        Me.rolBack1.TabIndex = 10
        Me.rolBack1.TabStop = False
        Me.rolBack1.Title = "-:01"
        Me.rolBack1.TitleBottom = ""
        Me.rolBack1.TitleTop = ""
        Me.rolBack1.Value = 0
        '
        'rolBack2
        '
        Me.rolBack2.Disabled = 0
        Me.rolBack2.Down = 0
        Me.rolBack2.Flags = 0
        Me.rolBack2.Image = Nothing
        Me.rolBack2.Index = -1
        Me.rolBack2.Location = New System.Drawing.Point(204, 58)
        Me.rolBack2.Name = "rolBack2"
        Me.rolBack2.Over = 0
        Me.rolBack2.RwDownOffsetX = 1
        Me.rolBack2.RwDownOffsetY = 1
        Me.rolBack2.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rolBack2.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
        Me.rolBack2.RwIconState = 0
        Me.rolBack2.RwPath = ""
        Me.rolBack2.RwTextAlignment = System.Drawing.StringAlignment.Center
        Me.rolBack2.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rolBack2.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rolBack2.RwTextMarginX = 3
        Me.rolBack2.RwTextMarginY = 3
        Me.rolBack2.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolBack2.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolBack2.Size = New System.Drawing.Size(64, 39)
        Me.rolBack2.TabIndex = 9
        Me.rolBack2.TabStop = False
        Me.rolBack2.Title = "-:30"
        Me.rolBack2.TitleBottom = ""
        Me.rolBack2.TitleTop = ""
        Me.rolBack2.Value = 0
        '
        'rolBack3
        '
        Me.rolBack3.Disabled = 0
        Me.rolBack3.Down = 0
        Me.rolBack3.Flags = 0
        Me.rolBack3.Image = Nothing
        Me.rolBack3.Index = -1
        Me.rolBack3.Location = New System.Drawing.Point(134, 58)
        Me.rolBack3.Name = "rolBack3"
        Me.rolBack3.Over = 0
        Me.rolBack3.RwDownOffsetX = 1
        Me.rolBack3.RwDownOffsetY = 1
        Me.rolBack3.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rolBack3.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
        Me.rolBack3.RwIconState = 0
        Me.rolBack3.RwPath = ""
        Me.rolBack3.RwTextAlignment = System.Drawing.StringAlignment.Center
        Me.rolBack3.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rolBack3.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rolBack3.RwTextMarginX = 3
        Me.rolBack3.RwTextMarginY = 3
        Me.rolBack3.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolBack3.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolBack3.Size = New System.Drawing.Size(64, 39)
        Me.rolBack3.TabIndex = 8
        Me.rolBack3.TabStop = False
        Me.rolBack3.Title = "-2:00"
        Me.rolBack3.TitleBottom = ""
        Me.rolBack3.TitleTop = ""
        Me.rolBack3.Value = 0
        '
        'picSegPro
        '
        Me.picSegPro.Image = CType(resources.GetObject("picSegPro.Image"), System.Drawing.Image)
        Me.picSegPro.Location = New System.Drawing.Point(782, 678)
        Me.picSegPro.Name = "picSegPro"
        Me.picSegPro.Size = New System.Drawing.Size(165, 50)
        Me.picSegPro.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picSegPro.TabIndex = 195
        Me.picSegPro.TabStop = False
        '
        'TimerSaveSeg
        '
        Me.TimerSaveSeg.Interval = 1000
        '
        'TimerOpenFile
        '
        Me.TimerOpenFile.Interval = 5000
        '
        'PanelBlack
        '
        Me.PanelBlack.BackColor = System.Drawing.Color.Black
        Me.PanelBlack.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelBlack.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelBlack.ForeColor = System.Drawing.Color.DarkGreen
        Me.PanelBlack.Location = New System.Drawing.Point(89, 46)
        Me.PanelBlack.Name = "PanelBlack"
        Me.PanelBlack.Size = New System.Drawing.Size(740, 512)
        Me.PanelBlack.TabIndex = 36
        '
        'AxVRDEditOCX1
        '
        Me.AxVRDEditOCX1.Enabled = True
        Me.AxVRDEditOCX1.Location = New System.Drawing.Point(86, 31)
        Me.AxVRDEditOCX1.Name = "AxVRDEditOCX1"
        Me.AxVRDEditOCX1.OcxState = CType(resources.GetObject("AxVRDEditOCX1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxVRDEditOCX1.Size = New System.Drawing.Size(448, 355)
        Me.AxVRDEditOCX1.TabIndex = 0
        '
        'pnlTDUR
        '
        Me.pnlTDUR.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer))
        Me.pnlTDUR.Controls.Add(Me.Label10)
        Me.pnlTDUR.Controls.Add(Me.tmTotal)
        Me.pnlTDUR.Location = New System.Drawing.Point(567, 561)
        Me.pnlTDUR.Name = "pnlTDUR"
        Me.pnlTDUR.Size = New System.Drawing.Size(238, 20)
        Me.pnlTDUR.TabIndex = 37
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer))
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Snow
        Me.Label10.Location = New System.Drawing.Point(6, 3)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(123, 15)
        Me.Label10.TabIndex = 31
        Me.Label10.Text = "TOTAL DURATION"
        '
        'tmTotal
        '
        Me.tmTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer))
        Me.tmTotal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tmTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tmTotal.ForeColor = System.Drawing.Color.Yellow
        Me.tmTotal.HasFrames = True
        Me.tmTotal.Location = New System.Drawing.Point(131, 3)
        Me.tmTotal.Name = "tmTotal"
        Me.tmTotal.Size = New System.Drawing.Size(100, 14)
        Me.tmTotal.TabIndex = 7
        Me.tmTotal.TabStop = False
        Me.tmTotal.Text = "––:––:––;––"
        Me.tmTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pnlCurrent
        '
        Me.pnlCurrent.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer))
        Me.pnlCurrent.Controls.Add(Me.Label9)
        Me.pnlCurrent.Controls.Add(Me.tmCurrent)
        Me.pnlCurrent.Location = New System.Drawing.Point(103, 561)
        Me.pnlCurrent.Name = "pnlCurrent"
        Me.pnlCurrent.Size = New System.Drawing.Size(176, 20)
        Me.pnlCurrent.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer))
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Snow
        Me.Label9.Location = New System.Drawing.Point(4, 3)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(73, 15)
        Me.Label9.TabIndex = MAX_SEG
        Me.Label9.Text = "CURRENT"
        '
        'tmCurrent
        '
        Me.tmCurrent.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer))
        Me.tmCurrent.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tmCurrent.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tmCurrent.ForeColor = System.Drawing.Color.Yellow
        Me.tmCurrent.HasFrames = True
        Me.tmCurrent.Location = New System.Drawing.Point(73, 3)
        Me.tmCurrent.Name = "tmCurrent"
        Me.tmCurrent.Size = New System.Drawing.Size(100, 14)
        Me.tmCurrent.TabIndex = 1
        Me.tmCurrent.Text = "––:––:––;––"
        Me.tmCurrent.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'EmbedButtonDescription
        '
        Me.EmbedButtonDescription.AutoSize = True
        Me.EmbedButtonDescription.BackColor = System.Drawing.Color.Transparent
        Me.EmbedButtonDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmbedButtonDescription.ForeColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.EmbedButtonDescription.Location = New System.Drawing.Point(12, 180)
        Me.EmbedButtonDescription.MaximumSize = New System.Drawing.Size(75, 0)
        Me.EmbedButtonDescription.Name = "EmbedButtonDescription"
        Me.EmbedButtonDescription.Size = New System.Drawing.Size(64, 39)
        Me.EmbedButtonDescription.TabIndex = 192
        Me.EmbedButtonDescription.Text = "Embed segmenting data into file"
        Me.EmbedButtonDescription.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ExportButtonDescription
        '
        Me.ExportButtonDescription.AutoSize = True
        Me.ExportButtonDescription.BackColor = System.Drawing.Color.Transparent
        Me.ExportButtonDescription.ForeColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.ExportButtonDescription.Location = New System.Drawing.Point(8, 280)
        Me.ExportButtonDescription.MaximumSize = New System.Drawing.Size(75, 0)
        Me.ExportButtonDescription.Name = "ExportButtonDescription"
        Me.ExportButtonDescription.Size = New System.Drawing.Size(72, 39)
        Me.ExportButtonDescription.TabIndex = 193
        Me.ExportButtonDescription.Text = "Export segments as individual files"
        Me.ExportButtonDescription.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'SaveFileDialogTxtFile
        '
        Me.SaveFileDialogTxtFile.AddExtension = True
        Me.SaveFileDialogTxtFile.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        '
        'timerFast
        '
        Me.timerFast.Interval = 50
        '
        'rolExportList
        '
        Me.rolExportList.Disabled = 0
        Me.rolExportList.Down = 0
        Me.rolExportList.Flags = 0
        Me.rolExportList.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rolExportList.Image = Nothing
        Me.rolExportList.Index = -1
        Me.rolExportList.Location = New System.Drawing.Point(12, 343)
        Me.rolExportList.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.rolExportList.Name = "rolExportList"
        Me.rolExportList.Over = 0
        Me.rolExportList.RwDownOffsetX = 0
        Me.rolExportList.RwDownOffsetY = 1
        Me.rolExportList.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rolExportList.RwFontTitleSmall = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rolExportList.RwIconState = 0
        Me.rolExportList.RwPath = ""
        Me.rolExportList.RwTextAlignment = System.Drawing.StringAlignment.Center
        Me.rolExportList.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rolExportList.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rolExportList.RwTextMarginX = 5
        Me.rolExportList.RwTextMarginY = 2
        Me.rolExportList.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolExportList.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolExportList.Size = New System.Drawing.Size(64, 39)
        Me.rolExportList.TabIndex = 198
        Me.rolExportList.TabStop = False
        Me.rolExportList.Title = ""
        Me.rolExportList.TitleBottom = ""
        Me.rolExportList.TitleTop = ""
        Me.rolExportList.Value = 0
        '
        'rolRedo
        '
        Me.rolRedo.Disabled = 0
        Me.rolRedo.Down = 0
        Me.rolRedo.Flags = 0
        Me.rolRedo.Image = Nothing
        Me.rolRedo.Index = -1
        Me.rolRedo.Location = New System.Drawing.Point(12, 501)
        Me.rolRedo.Name = "rolRedo"
        Me.rolRedo.Over = 0
        Me.rolRedo.RwDownOffsetX = 1
        Me.rolRedo.RwDownOffsetY = 1
        Me.rolRedo.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rolRedo.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
        Me.rolRedo.RwIconState = 0
        Me.rolRedo.RwPath = ""
        Me.rolRedo.RwTextAlignment = System.Drawing.StringAlignment.Center
        Me.rolRedo.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rolRedo.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rolRedo.RwTextMarginX = 3
        Me.rolRedo.RwTextMarginY = 3
        Me.rolRedo.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolRedo.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolRedo.Size = New System.Drawing.Size(64, 39)
        Me.rolRedo.TabIndex = 196
        Me.rolRedo.TabStop = False
        Me.rolRedo.Title = ""
        Me.rolRedo.TitleBottom = ""
        Me.rolRedo.TitleTop = ""
        Me.rolRedo.Value = 0
        '
        'rolUndo
        '
        Me.rolUndo.Disabled = 0
        Me.rolUndo.Down = 0
        Me.rolUndo.Flags = 0
        Me.rolUndo.Image = Nothing
        Me.rolUndo.Index = -1
        Me.rolUndo.Location = New System.Drawing.Point(12, 457)
        Me.rolUndo.Name = "rolUndo"
        Me.rolUndo.Over = 0
        Me.rolUndo.RwDownOffsetX = 1
        Me.rolUndo.RwDownOffsetY = 1
        Me.rolUndo.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rolUndo.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
        Me.rolUndo.RwIconState = 0
        Me.rolUndo.RwPath = ""
        Me.rolUndo.RwTextAlignment = System.Drawing.StringAlignment.Center
        Me.rolUndo.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rolUndo.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rolUndo.RwTextMarginX = 3
        Me.rolUndo.RwTextMarginY = 3
        Me.rolUndo.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolUndo.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolUndo.Size = New System.Drawing.Size(64, 39)
        Me.rolUndo.TabIndex = 195
        Me.rolUndo.TabStop = False
        Me.rolUndo.Title = ""
        Me.rolUndo.TitleBottom = ""
        Me.rolUndo.TitleTop = ""
        Me.rolUndo.Value = 0
        '
        'rolMute
        '
        Me.rolMute.Disabled = 0
        Me.rolMute.Down = 0
        Me.rolMute.Flags = 0
        Me.rolMute.Image = Nothing
        Me.rolMute.Index = -1
        Me.rolMute.Location = New System.Drawing.Point(835, 330)
        Me.rolMute.Name = "rolMute"
        Me.rolMute.Over = 0
        Me.rolMute.RwDownOffsetX = 1
        Me.rolMute.RwDownOffsetY = 1
        Me.rolMute.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rolMute.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
        Me.rolMute.RwIconState = 0
        Me.rolMute.RwPath = ""
        Me.rolMute.RwTextAlignment = System.Drawing.StringAlignment.Center
        Me.rolMute.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rolMute.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rolMute.RwTextMarginX = 3
        Me.rolMute.RwTextMarginY = 3
        Me.rolMute.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolMute.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolMute.Size = New System.Drawing.Size(43, 49)
        Me.rolMute.TabIndex = 22
        Me.rolMute.TabStop = False
        Me.rolMute.Title = ""
        Me.rolMute.TitleBottom = ""
        Me.rolMute.TitleTop = ""
        Me.rolMute.Value = 0
        Me.rolMute.Visible = False
        '
        'SliderVum
        '
        Me.SliderVum.Location = New System.Drawing.Point(835, 43)
        Me.SliderVum.Name = "SliderVum"
        Me.SliderVum.RwPath = ""
        Me.SliderVum.RwScrollEnabled = True
        Me.SliderVum.RwScrollLargeChange = CType(0, Long)
        Me.SliderVum.RwScrollMax = CType(100, Long)
        Me.SliderVum.RwScrollMin = CType(0, Long)
        Me.SliderVum.RwScrollSmallChange = CType(0, Long)
        Me.SliderVum.RwScrollValue = CType(100, Long)
        Me.SliderVum.Size = New System.Drawing.Size(42, 286)
        Me.SliderVum.TabIndex = 21
        Me.SliderVum.TabStop = False
        Me.SliderVum.Visible = False
        '
        'VumControlRight
        '
        Me.VumControlRight.Location = New System.Drawing.Point(982, 33)
        Me.VumControlRight.Name = "VumControlRight"
        Me.VumControlRight.RwAverage = -66.0!
        Me.VumControlRight.RwOver = False
        Me.VumControlRight.RwPath = ""
        Me.VumControlRight.RwPeak = -66.0!
        Me.VumControlRight.Size = New System.Drawing.Size(10, 287)
        Me.VumControlRight.TabIndex = 20
        Me.VumControlRight.Visible = False
        '
        'VumControlLeft
        '
        Me.VumControlLeft.Location = New System.Drawing.Point(966, 33)
        Me.VumControlLeft.Name = "VumControlLeft"
        Me.VumControlLeft.RwAverage = -66.0!
        Me.VumControlLeft.RwOver = False
        Me.VumControlLeft.RwPath = ""
        Me.VumControlLeft.RwPeak = -66.0!
        Me.VumControlLeft.Size = New System.Drawing.Size(10, 287)
        Me.VumControlLeft.TabIndex = 19
        Me.VumControlLeft.Visible = False
        '
        'rolExportSeg
        '
        Me.rolExportSeg.Disabled = 0
        Me.rolExportSeg.Down = 0
        Me.rolExportSeg.Flags = 0
        Me.rolExportSeg.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rolExportSeg.Image = Nothing
        Me.rolExportSeg.Index = -1
        Me.rolExportSeg.Location = New System.Drawing.Point(12, 241)
        Me.rolExportSeg.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.rolExportSeg.Name = "rolExportSeg"
        Me.rolExportSeg.Over = 0
        Me.rolExportSeg.RwDownOffsetX = 0
        Me.rolExportSeg.RwDownOffsetY = 1
        Me.rolExportSeg.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rolExportSeg.RwFontTitleSmall = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rolExportSeg.RwIconState = 0
        Me.rolExportSeg.RwPath = ""
        Me.rolExportSeg.RwTextAlignment = System.Drawing.StringAlignment.Center
        Me.rolExportSeg.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rolExportSeg.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rolExportSeg.RwTextMarginX = 5
        Me.rolExportSeg.RwTextMarginY = 2
        Me.rolExportSeg.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolExportSeg.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolExportSeg.Size = New System.Drawing.Size(64, 39)
        Me.rolExportSeg.TabIndex = 3
        Me.rolExportSeg.TabStop = False
        Me.rolExportSeg.Title = ""
        Me.rolExportSeg.TitleBottom = ""
        Me.rolExportSeg.TitleTop = ""
        Me.rolExportSeg.Value = 0
        '
        'rolSaveFile
        '
        Me.rolSaveFile.Disabled = 0
        Me.rolSaveFile.Down = 0
        Me.rolSaveFile.Flags = 0
        Me.rolSaveFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rolSaveFile.Image = Nothing
        Me.rolSaveFile.Index = -1
        Me.rolSaveFile.Location = New System.Drawing.Point(12, 141)
        Me.rolSaveFile.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.rolSaveFile.Name = "rolSaveFile"
        Me.rolSaveFile.Over = 0
        Me.rolSaveFile.RwDownOffsetX = 0
        Me.rolSaveFile.RwDownOffsetY = 2
        Me.rolSaveFile.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rolSaveFile.RwFontTitleSmall = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rolSaveFile.RwIconState = 0
        Me.rolSaveFile.RwPath = ""
        Me.rolSaveFile.RwTextAlignment = System.Drawing.StringAlignment.Center
        Me.rolSaveFile.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rolSaveFile.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rolSaveFile.RwTextMarginX = 0
        Me.rolSaveFile.RwTextMarginY = 1
        Me.rolSaveFile.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolSaveFile.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolSaveFile.Size = New System.Drawing.Size(64, 39)
        Me.rolSaveFile.TabIndex = 2
        Me.rolSaveFile.TabStop = False
        Me.rolSaveFile.Title = ""
        Me.rolSaveFile.TitleBottom = ""
        Me.rolSaveFile.TitleTop = ""
        Me.rolSaveFile.Value = 0
        '
        'rolOpenFile
        '
        Me.rolOpenFile.Disabled = 0
        Me.rolOpenFile.Down = 0
        Me.rolOpenFile.Flags = 0
        Me.rolOpenFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rolOpenFile.Image = Nothing
        Me.rolOpenFile.Index = -1
        Me.rolOpenFile.Location = New System.Drawing.Point(12, 46)
        Me.rolOpenFile.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.rolOpenFile.Name = "rolOpenFile"
        Me.rolOpenFile.Over = 0
        Me.rolOpenFile.RwDownOffsetX = 0
        Me.rolOpenFile.RwDownOffsetY = 3
        Me.rolOpenFile.RwFontTitleLarge = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rolOpenFile.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rolOpenFile.RwIconState = 0
        Me.rolOpenFile.RwPath = ""
        Me.rolOpenFile.RwTextAlignment = System.Drawing.StringAlignment.Center
        Me.rolOpenFile.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rolOpenFile.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rolOpenFile.RwTextMarginX = 1
        Me.rolOpenFile.RwTextMarginY = 1
        Me.rolOpenFile.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolOpenFile.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolOpenFile.Size = New System.Drawing.Size(64, 39)
        Me.rolOpenFile.TabIndex = 1
        Me.rolOpenFile.TabStop = False
        Me.rolOpenFile.Title = ""
        Me.rolOpenFile.TitleBottom = ""
        Me.rolOpenFile.TitleTop = ""
        Me.rolOpenFile.Value = 0
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(839, 506)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(65, 60)
        Me.Button1.TabIndex = 200
        Me.Button1.Text = "FIle RX"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(839, 470)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 200
        Me.Button2.Text = "Button1"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'rolFileRX
        '
        Me.rolFileRX.Disabled = 0
        Me.rolFileRX.Down = 0
        Me.rolFileRX.Flags = 0
        Me.rolFileRX.Image = Nothing
        Me.rolFileRX.Index = -1
        Me.rolFileRX.Location = New System.Drawing.Point(12, 573)
        Me.rolFileRX.Name = "rolFileRX"
        Me.rolFileRX.Over = 0
        Me.rolFileRX.RwDownOffsetX = 1
        Me.rolFileRX.RwDownOffsetY = 1
        Me.rolFileRX.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rolFileRX.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
        Me.rolFileRX.RwIconState = 0
        Me.rolFileRX.RwPath = ""
        Me.rolFileRX.RwTextAlignment = System.Drawing.StringAlignment.Center
        Me.rolFileRX.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rolFileRX.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rolFileRX.RwTextMarginX = 3
        Me.rolFileRX.RwTextMarginY = 3
        Me.rolFileRX.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolFileRX.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolFileRX.Size = New System.Drawing.Size(64, 39)
        Me.rolFileRX.TabIndex = 202
        Me.rolFileRX.TabStop = False
        Me.rolFileRX.Title = ""
        Me.rolFileRX.TitleBottom = ""
        Me.rolFileRX.TitleTop = ""
        Me.rolFileRX.Value = 0
        '
        'timerUpdateAudio
        '
        Me.timerUpdateAudio.Enabled = True
        Me.timerUpdateAudio.Interval = 1000
        '
        'timerSlow
        '
        Me.timerSlow.Interval = 120000
        '
        'pnlAudioMeter
        '
        Me.pnlAudioMeter.Controls.Add(Me.lblVumL)
        Me.pnlAudioMeter.Controls.Add(Me.lblVumR)
        Me.pnlAudioMeter.Controls.Add(Me.picVumScale)
        Me.pnlAudioMeter.Controls.Add(Me.VumControlR)
        Me.pnlAudioMeter.Controls.Add(Me.VumControlL)
        Me.pnlAudioMeter.Location = New System.Drawing.Point(882, 136)
        Me.pnlAudioMeter.Name = "pnlAudioMeter"
        Me.pnlAudioMeter.Size = New System.Drawing.Size(53, 330)
        Me.pnlAudioMeter.TabIndex = 199
        '
        'lblVumL
        '
        Me.lblVumL.AutoSize = True
        Me.lblVumL.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVumL.ForeColor = System.Drawing.Color.White
        Me.lblVumL.Location = New System.Drawing.Point(-4, 294)
        Me.lblVumL.Name = "lblVumL"
        Me.lblVumL.Size = New System.Drawing.Size(27, 29)
        Me.lblVumL.TabIndex = 203
        Me.lblVumL.Text = "L"
        '
        'lblVumR
        '
        Me.lblVumR.AutoSize = True
        Me.lblVumR.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVumR.ForeColor = System.Drawing.Color.White
        Me.lblVumR.Location = New System.Drawing.Point(29, 294)
        Me.lblVumR.Name = "lblVumR"
        Me.lblVumR.Size = New System.Drawing.Size(31, 29)
        Me.lblVumR.TabIndex = 204
        Me.lblVumR.Text = "R"
        '
        'picVumScale
        '
        Me.picVumScale.Image = CType(resources.GetObject("picVumScale.Image"), System.Drawing.Image)
        Me.picVumScale.Location = New System.Drawing.Point(9, 9)
        Me.picVumScale.Name = "picVumScale"
        Me.picVumScale.Size = New System.Drawing.Size(33, 280)
        Me.picVumScale.TabIndex = 122
        Me.picVumScale.TabStop = False
        '
        'VumControlR
        '
        Me.VumControlR.Location = New System.Drawing.Point(42, 3)
        Me.VumControlR.Name = "VumControlR"
        Me.VumControlR.RwAverage = -72.0!
        Me.VumControlR.RwOver = False
        Me.VumControlR.RwPath = ""
        Me.VumControlR.RwPeak = -72.0!
        Me.VumControlR.Size = New System.Drawing.Size(10, 287)
        Me.VumControlR.TabIndex = 121
        '
        'VumControlL
        '
        Me.VumControlL.Location = New System.Drawing.Point(-1, 3)
        Me.VumControlL.Name = "VumControlL"
        Me.VumControlL.RwAverage = -72.0!
        Me.VumControlL.RwOver = False
        Me.VumControlL.RwPath = ""
        Me.VumControlL.RwPeak = -72.0!
        Me.VumControlL.Size = New System.Drawing.Size(10, 287)
        Me.VumControlL.TabIndex = 120
        '
        'rolAutoSegment
        '
        Me.rolAutoSegment.Disabled = 0
        Me.rolAutoSegment.Down = 0
        Me.rolAutoSegment.Flags = 0
        Me.rolAutoSegment.Image = Nothing
        Me.rolAutoSegment.Index = -1
        Me.rolAutoSegment.Location = New System.Drawing.Point(860, 519)
        Me.rolAutoSegment.Name = "rolAutoSegment"
        Me.rolAutoSegment.Over = 0
        Me.rolAutoSegment.RwDownOffsetX = 1
        Me.rolAutoSegment.RwDownOffsetY = 1
        Me.rolAutoSegment.RwFontTitleLarge = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.rolAutoSegment.RwFontTitleSmall = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
        Me.rolAutoSegment.RwIconState = 0
        Me.rolAutoSegment.RwPath = ""
        Me.rolAutoSegment.RwTextAlignment = System.Drawing.StringAlignment.Center
        Me.rolAutoSegment.RwTextBottomColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rolAutoSegment.RwTextDisabledColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rolAutoSegment.RwTextMarginX = 3
        Me.rolAutoSegment.RwTextMarginY = 3
        Me.rolAutoSegment.RwTextOffColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolAutoSegment.RwTextOnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rolAutoSegment.Size = New System.Drawing.Size(65, 39)
        Me.rolAutoSegment.TabIndex = 203
        Me.rolAutoSegment.TabStop = False
        Me.rolAutoSegment.Title = "AUTO SEGMENT"
        Me.rolAutoSegment.TitleBottom = ""
        Me.rolAutoSegment.TitleTop = ""
        Me.rolAutoSegment.Value = 0
        '
        'picLogo
        '
        Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
        Me.picLogo.Location = New System.Drawing.Point(864, 46)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(77, 66)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLogo.TabIndex = 204
        Me.picLogo.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(13, 86)
        Me.Label6.MaximumSize = New System.Drawing.Size(75, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 36)
        Me.Label6.TabIndex = 205
        Me.Label6.Text = "MPG • MPEG" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "MP4 (H.264)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "MXF"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(9, 381)
        Me.Label7.MaximumSize = New System.Drawing.Size(75, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(71, 39)
        Me.Label7.TabIndex = 206
        Me.Label7.Text = "Create a text file with segment data"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(16, 540)
        Me.Label8.MaximumSize = New System.Drawing.Size(75, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 13)
        Me.Label8.TabIndex = 207
        Me.Label8.Text = "Last Action"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(28, 611)
        Me.Label14.MaximumSize = New System.Drawing.Size(75, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(33, 13)
        Me.Label14.TabIndex = 208
        Me.Label14.Text = "Open"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FormMain
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer), CType(CType(23, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1191, 749)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.rolAutoSegment)
        Me.Controls.Add(Me.picSegPro)
        Me.Controls.Add(Me.GroupBoxSeg)
        Me.Controls.Add(Me.rolFileRX)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.pnlAudioMeter)
        Me.Controls.Add(Me.rolExportList)
        Me.Controls.Add(Me.rolRedo)
        Me.Controls.Add(Me.rolUndo)
        Me.Controls.Add(Me.ExportButtonDescription)
        Me.Controls.Add(Me.EmbedButtonDescription)
        Me.Controls.Add(Me.pnlCurrent)
        Me.Controls.Add(Me.pnlTDUR)
        Me.Controls.Add(Me.PanelBlack)
        Me.Controls.Add(Me.pnlControl)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.rolMute)
        Me.Controls.Add(Me.SliderVum)
        Me.Controls.Add(Me.VumControlRight)
        Me.Controls.Add(Me.VumControlLeft)
        Me.Controls.Add(Me.rolExportSeg)
        Me.Controls.Add(Me.rolSaveFile)
        Me.Controls.Add(Me.rolOpenFile)
        Me.Controls.Add(Me.AxVRDEditOCX1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(1185, 680)
        Me.Name = "FormMain"
        Me.Text = "CONTOSO SEGMENTR PRO"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBoxSeg.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.pnlSegDuration.ResumeLayout(False)
        Me.pnlSegDuration.PerformLayout()
        Me.pnlControl.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.picSegPro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBlack.ResumeLayout(False)
        CType(Me.AxVRDEditOCX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTDUR.ResumeLayout(False)
        Me.pnlTDUR.PerformLayout()
        Me.pnlCurrent.ResumeLayout(False)
        Me.pnlCurrent.PerformLayout()
        Me.pnlAudioMeter.ResumeLayout(False)
        Me.pnlAudioMeter.PerformLayout()
        CType(Me.picVumScale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
