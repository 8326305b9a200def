' Defines the program's main window: the controls it declares with WithEvents, the state it keeps
' about segments, playback, the audio meters and licensing, and the handler that prepares the
' window when it loads. Dispose releases the designer's component container. The Load handler runs
' in a set order: it registers this instance in module fields, applies the stored size and
' resource paths, reads settings, sets the demo period, starts the timers, and then calls
' setupCtrl and checkLicense. Segment bounds are kept in parallel ULong arrays, and the segment
' buttons sit in a fixed-size array.
Imports Jaltelin
Imports System.Windows
Imports System.Security.AccessControl
Imports System.Threading
Imports System.Math
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base Form is disposed even if disposing the container throws.
        Try
            ' components stays Nothing when the designer has created no components, so the check
            ' is needed. When disposing is False the call comes from finalization, and managed
            ' objects are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls through Handles clauses. If a field is
    ''' given a new object, the handlers move to that new object.
    ''' </summary>
    Friend WithEvents ShowThumbnailsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisplayClosedCaptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowUserGuideToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutSegmentRToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialogMediaFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents pnlControl As System.Windows.Forms.Panel
    Friend WithEvents TimerSaveSeg As System.Windows.Forms.Timer
    Friend WithEvents TimerOpenFile As System.Windows.Forms.Timer
    Friend WithEvents PanelBlack As System.Windows.Forms.Panel
    Friend WithEvents pnlTDUR As System.Windows.Forms.Panel
    Friend WithEvents pnlCurrent As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents pnlSegDuration As System.Windows.Forms.Panel
    Friend WithEvents EmbedButtonDescription As System.Windows.Forms.Label
    Friend WithEvents ExportButtonDescription As System.Windows.Forms.Label
    Friend WithEvents rolUndo As Jaltelin.RolloverControl
    Friend WithEvents rolRedo As Jaltelin.RolloverControl
    Friend WithEvents rolExportList As Jaltelin.RolloverControl
    Friend WithEvents SaveFileDialogTxtFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemClearMetadata As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents timerFast As System.Windows.Forms.Timer
    Friend WithEvents tmOut As TimecodeTextBox
    Friend WithEvents tmDuration As TimecodeTextBox
    Friend WithEvents tmIn As TimecodeTextBox
    Friend WithEvents tmTotal As TimecodeTextBox
    Friend WithEvents tmCurrent As TimecodeTextBox
    Friend WithEvents picSegPro As System.Windows.Forms.PictureBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CloseVideoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlAudioMeter As System.Windows.Forms.Panel
    Friend WithEvents VumControlR As Jaltelin.VumControl
    Friend WithEvents VumControlL As Jaltelin.VumControl
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents rolFileRX As Jaltelin.RolloverControl
    Friend WithEvents timerUpdateAudio As System.Windows.Forms.Timer
    Friend WithEvents ShowKeyboardShortcutsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents timerSlow As System.Windows.Forms.Timer
    Friend WithEvents BuySegmentRNowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents picVumScale As System.Windows.Forms.PictureBox
    Friend WithEvents lblVumL As System.Windows.Forms.Label
    Friend WithEvents lblVumR As System.Windows.Forms.Label
    Friend WithEvents rolAutoSegment As Jaltelin.RolloverControl
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents panelSegs As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label

    ''' <summary>
    ''' Starts at -1, which is not a valid index into any array, so no segment counts as selected at
    ''' startup.
    ''' </summary>
    Private selectedSegIndex As Integer = -1
    Private oldSelectedSegIndex As Integer = -1

    Private currentVum As Integer = 100 ' from 0(min) to SliderVum.Maximum
    Private mute As Integer = 0
    Private bDirty As Integer = 0
    Private bSegDirty As Integer = 0
    Public timeCode As String = ""
    Private fastSpeed As Integer = 0
    Public audioMeterUpdateCount As Integer = 0
    Private fileFormat As Integer = 0

    ''' <summary>
    ''' VB array bounds are upper bounds, so this array has three slots, indices 0 to 2.
    ''' </summary>
    Private VumControls As VumControl() = New VumControl(2) {}

    Public frmFileRX As FormFileRX
    Private objMutex As Mutex
    Public Const MAX_SEG As Integer = 30
    Public aboutBox As DialogSaving
    ''' <summary>
    ''' With MAX_SEG = 30 the array has 31 slots, indices 0 to 30, one more than MAX_SEG.
    ''' </summary>
    Private rolSeg As RolloverControl() = New RolloverControl(MAX_SEG) {}

    Public licenseMode As Integer = 0 ' 0 = FREE. 1 = PRO

    Public adminMode As Integer = 0 ' 0 = normal. 1 = admin mode


    ''' <summary>
    ''' These arrays are declared without a size and stay Nothing until they are allocated. A
    ''' segment's start and end share the same index across the two arrays.
    ''' </summary>
    Private intSegStart() As ULong
    Private intSegEnd() As ULong
    Private proNum As Integer = 0

    Private strXml As String()
    Private numOfSeg As Integer = 0

    Private quickFix As Integer = 0

    ''' <summary>
    ''' Set when the form is constructed, so the first time comparison is measured from that moment.
    ''' </summary>
    Private lastTime As DateTime = DateTime.Now
    Private lastKeyData As Keys = Keys.None

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Makes this window the one the modules save and show, restores its saved size, reads the
    ''' stored demo state and starts the timecode display and the licence check.
    ''' </summary>
    Private Sub FormMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' These module fields are set before the later calls in this handler, so any of those
        ' calls that reads them gets this instance.
        modLoadSave.form1 = Me
        modFunction.frmMain = Me
        Me.Width = formWidth
        Me.Height = formHeight

        ' The path is built by plain concatenation, so appFolder must end with a path separator.
        ' Otherwise "Resource" is joined straight onto the folder name.
        ResourcePath = appFolder & "Resource"
        VumControlL.RwPath = appFolder & "Resource\AudioMeter"
        VumControlR.RwPath = appFolder & "Resource\AudioMeter"
        GetTSSettings()
        ' FilterTS is assigned after GetTSSettings, so at this point it holds the constant's
        ' period. For example, a value of 30 gives a TimeSpan of 00:30:00.
        FilterTS = TimeSpan.FromMinutes(DEMO_PERIOD_MINUTES)

        ' Forms timers raise Tick through the message loop, so none of these handlers can run
        ' until Load has returned.
        TimerMeterUpdate.Enabled = True
        timerSlow.Enabled = True
        setupCtrl()
        ' checkLicense runs last, after the controls have been set up by setupCtrl.
        checkLicense()
    End Sub

End Class
