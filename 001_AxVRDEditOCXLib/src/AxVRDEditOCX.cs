namespace AxVRDEditOCXLib
{
    using System;
    using System.ComponentModel;
    using System.Windows.Forms;
    using VRDEditOCXLib;
   

    /// <summary>
    /// The default event is the one the Windows Forms designer wires up when the control is
    /// double-clicked.
    /// </summary>
    [DefaultEvent("VideoPositionChanged")]
    [DesignTimeVisible(true), AxHost.ClsidAttribute("{cf2cdda6-de7e-4362-9e6e-a462e559d9f3}")]
    public class AxVRDEditOCX : AxHost
    {
        /// <summary>
        /// Typed interface to the hosted control. It is null until AttachInterfaces succeeds, and
        /// every method guards against that case.
        /// </summary>
        private _DVRDEditOCX ocx;
        /// <summary>
        /// Holds the object that receives COM events. It is kept alive for as long as the
        /// connection exists.
        /// </summary>
        private AxVRDEditOCXEventMulticaster eventMulticaster;
        /// <summary>
        /// Connection handle from CreateSink. It is null if the sink could not be created.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;


        /// <summary>
        /// The CLSID passed to AxHost must equal the one in ClsidAttribute on the class. AxHost
        /// creates the COM control from this value, so a mismatch would load a different control or
        /// none.
        /// </summary>
        public AxVRDEditOCX()
            : base("cf2cdda6-de7e-4362-9e6e-a462e559d9f3")
        {

        }

        public event _DVRDEditOCXEvents_VideoPositionChangedEventHandler VideoPositionChanged;

        public event _DVRDEditOCXEvents_VideoStateChangedEventHandler VideoStateChanged;

        public event _DVRDEditOCXEvents_OutputStatusUpdateEventHandler OutputStatusUpdate;

        public event _DVRDEditOCXEvents_OutputCompleteEventHandler OutputComplete;

        public event _DVRDEditOCXEvents_VideoPositionChangedPreciseEventHandler VideoPositionChangedPrecise;

        /// <summary>
        /// Declared with the plain EventHandler type. Unlike the other events, it carries only
        /// EventArgs and no payload from the control.
        /// </summary>
        public event EventHandler ControlPositionChanged;

        public event _DVRDEditOCXEvents_DragAndDropFilesEventHandler DragAndDropFiles;

        public event _DVRDEditOCXEvents_AudioMeterDataEventHandler AudioMeterData;


    
        public virtual void UIShowThumbnailParamsDialog()
        {
            // This guard pattern repeats in every method. Calling before the control is attached,
            // or after attaching failed, throws InvalidActiveXStateException naming the method.
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowThumbnailParamsDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowThumbnailParamsDialog();
            return;
        }
        

        /// <summary>
        /// The five values are forwarded as they are. This wrapper applies no range checks to the
        /// mode or the timecode fields.
        /// </summary>
        public virtual void UISetFirstFrameTimecode(System.UInt16/*UInt16*/ nOffsetMode, System.UInt16/*UInt16*/ iHours, System.UInt16/*UInt16*/ iMinutes, System.UInt16/*UInt16*/ iSeconds, System.UInt16/*UInt16*/ iFrame)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UISetFirstFrameTimecode", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UISetFirstFrameTimecode(nOffsetMode, iHours, iMinutes, iSeconds, iFrame);
            return;
        }
        

        public virtual void UITogglePreviewMode()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UITogglePreviewMode", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UITogglePreviewMode();
            return;
        }
        

        public virtual System.Boolean UIIsPreviewModeActive()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIIsPreviewModeActive", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Boolean ret = (System.Boolean)ocx.UIIsPreviewModeActive();
            return ret;
        }
        

        public virtual void UIToggleNavigationSlider()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIToggleNavigationSlider", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIToggleNavigationSlider();
            return;
        }
        

        public virtual System.Boolean UIIsNavigationSliderVisible()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIIsNavigationSliderVisible", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Boolean ret = (System.Boolean)ocx.UIIsNavigationSliderVisible();
            return ret;
        }
        

        public virtual void UIToggleClosedCaptions()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIToggleClosedCaptions", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIToggleClosedCaptions();
            return;
        }
        

        public virtual System.Boolean UIIsClosedCaptionsActive()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIIsClosedCaptionsActive", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Boolean ret = (System.Boolean)ocx.UIIsClosedCaptionsActive();
            return ret;
        }
        

        public virtual void UIShowRegisterDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowRegisterDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowRegisterDialog();
            return;
        }
        

        public virtual void UISetVolume(System.UInt16/*UInt16*/ iLevel)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UISetVolume", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UISetVolume(iLevel);
            return;
        }
        

        public virtual System.UInt32/*UInt32*/ UIGetVideoWindowLeft()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIGetVideoWindowLeft", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt32/*UInt32*/ ret = (System.UInt32/*UInt32*/)ocx.UIGetVideoWindowLeft();
            return ret;
        }
        

        public virtual System.UInt32/*UInt32*/ UIGetVideoWindowTop()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIGetVideoWindowTop", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt32/*UInt32*/ ret = (System.UInt32/*UInt32*/)ocx.UIGetVideoWindowTop();
            return ret;
        }
        

        public virtual System.UInt32/*UInt32*/ UIGetVideoWindowWidth()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIGetVideoWindowWidth", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt32/*UInt32*/ ret = (System.UInt32/*UInt32*/)ocx.UIGetVideoWindowWidth();
            return ret;
        }
        

        public virtual System.UInt32/*UInt32*/ UIGetVideoWindowHeight()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIGetVideoWindowHeight", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt32/*UInt32*/ ret = (System.UInt32/*UInt32*/)ocx.UIGetVideoWindowHeight();
            return ret;
        }
        

        public virtual System.UInt32/*UInt32*/ UIGetNavbarLeft()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIGetNavbarLeft", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt32/*UInt32*/ ret = (System.UInt32/*UInt32*/)ocx.UIGetNavbarLeft();
            return ret;
        }
        

        public virtual System.UInt32/*UInt32*/ UIGetNavbarTop()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIGetNavbarTop", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt32/*UInt32*/ ret = (System.UInt32/*UInt32*/)ocx.UIGetNavbarTop();
            return ret;
        }
        

        public virtual System.UInt32/*UInt32*/ UIGetNavbarWidth()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIGetNavbarWidth", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt32/*UInt32*/ ret = (System.UInt32/*UInt32*/)ocx.UIGetNavbarWidth();
            return ret;
        }
        

        public virtual System.UInt32/*UInt32*/ UIGetNavbarHeight()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIGetNavbarHeight", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt32/*UInt32*/ ret = (System.UInt32/*UInt32*/)ocx.UIGetNavbarHeight();
            return ret;
        }
        

        public virtual System.UInt64/*UInt64*/ UIGetFirstFrameTimecode()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIGetFirstFrameTimecode", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt64/*UInt64*/ ret = (System.UInt64/*UInt64*/)ocx.UIGetFirstFrameTimecode();
            return ret;
        }
        

        public virtual void UIShowStreamInternals()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowStreamInternals", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowStreamInternals();
            return;
        }
        

        public virtual void UIToggleAudioMeters()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIToggleAudioMeters", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIToggleAudioMeters();
            return;
        }
        

        public virtual void UIShowEditProfilesDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowEditProfilesDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowEditProfilesDialog();
            return;
        }
        

        public virtual System.String HelperGetFormattedTime(System.UInt64/*UInt64*/ dsTime)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("HelperGetFormattedTime", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.String ret =  (System.String)ocx.HelperGetFormattedTime(dsTime);
            return ret;
        }
        

        /// <summary>
        /// Takes signed ints, unlike UISetFirstFrameTimecode, which takes UInt16 for the same kind
        /// of fields. Callers must supply the type each method declares.
        /// </summary>
        public virtual System.UInt64/*UInt64*/ HelperGetDSFromTimecode(System.Int32 iHours, System.Int32 iMinutes, System.Int32 iSeconds, System.Int32 iFrame)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("HelperGetDSFromTimecode", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt64/*UInt64*/ ret = (System.UInt64/*UInt64*/)ocx.HelperGetDSFromTimecode(iHours, iMinutes, iSeconds, iFrame);
            return ret;
        }
        

        /// <summary>
        /// Forwards the name and key strings as given and returns the control's Boolean result.
        /// </summary>
        public virtual System.Boolean HelperRegisterKey(System.String szName, System.String szKey)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("HelperRegisterKey", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Boolean ret = (System.Boolean)ocx.HelperRegisterKey(szName, szKey);
            return ret;
        }
        

        public virtual System.String HelperGetLogPath()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("HelperGetLogPath", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.String ret =  (System.String)ocx.HelperGetLogPath();
            return ret;
        }
        

        public virtual void HelperDisplayLog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("HelperDisplayLog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.HelperDisplayLog();
            return;
        }
        

        public virtual System.String HelperCreateSafeSaveName(System.String szFilename)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("HelperCreateSafeSaveName", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.String ret =  (System.String)ocx.HelperCreateSafeSaveName(szFilename);
            return ret;
        }
        

        public virtual System.UInt16/*UInt16*/ HelperGetCurrentBuildNumber()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("HelperGetCurrentBuildNumber", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt16/*UInt16*/ ret = (System.UInt16/*UInt16*/)ocx.HelperGetCurrentBuildNumber();
            return ret;
        }
        

        public virtual System.UInt32/*UInt32*/ HelperGetFrameNumberFromDS(System.UInt64/*UInt64*/ dsTime)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("HelperGetFrameNumberFromDS", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt32/*UInt32*/ ret = (System.UInt32/*UInt32*/)ocx.HelperGetFrameNumberFromDS(dsTime);
            return ret;
        }
        

        public virtual System.String HelperGetFormattedTimeWithoutOffset(System.UInt64/*UInt64*/ dsTime)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("HelperGetFormattedTimeWithoutOffset", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.String ret =  (System.String)ocx.HelperGetFormattedTimeWithoutOffset(dsTime);
            return ret;
        }
        

        public virtual System.UInt64/*UInt64*/ HelperGetDSFromFrameNumber(System.Int32 iFrame)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("HelperGetDSFromFrameNumber", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt64/*UInt64*/ ret = (System.UInt64/*UInt64*/)ocx.HelperGetDSFromFrameNumber(iFrame);
            return ret;
        }
        

        public virtual System.Boolean HelperIsRegistered()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("HelperIsRegistered", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Boolean ret = (System.Boolean)ocx.HelperIsRegistered();
            return ret;
        }
        

        public virtual System.UInt64/*UInt64*/ HelperGetDSFromTimecodeString(System.String szTimecode)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("HelperGetDSFromTimecodeString", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt64/*UInt64*/ ret = (System.UInt64/*UInt64*/)ocx.HelperGetDSFromTimecodeString(szTimecode);
            return ret;
        }
        

        public virtual VRDEditOCXLib.LICENSE_STATUS HelperGetLicenseModuleStatus(System.String szModuleName)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("HelperGetLicenseModuleStatus", AxHost.ActiveXInvokeKind.MethodInvoke);
            VRDEditOCXLib.LICENSE_STATUS ret = (VRDEditOCXLib.LICENSE_STATUS)ocx.HelperGetLicenseModuleStatus(szModuleName);
            return ret;
        }
        

        public virtual System.UInt32/*UInt32*/ HelperGetLicenseModuleDaysRemaining(System.String szModuleName)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("HelperGetLicenseModuleDaysRemaining", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt32/*UInt32*/ ret = (System.UInt32/*UInt32*/)ocx.HelperGetLicenseModuleDaysRemaining(szModuleName);
            return ret;
        }
        

        /// <summary>
        /// Returns the control's UInt16 result unchanged.
        /// </summary>
        public virtual System.UInt16/*UInt16*/ Undo()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("Undo", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt16/*UInt16*/ ret = (System.UInt16/*UInt16*/)ocx.Undo();
            return ret;
        }
        

        public virtual System.Boolean IsUndoAvailable()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("IsUndoAvailable", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Boolean ret = (System.Boolean)ocx.IsUndoAvailable();
            return ret;
        }
        

        public virtual System.UInt16/*UInt16*/ Redo()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("Redo", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt16/*UInt16*/ ret = (System.UInt16/*UInt16*/)ocx.Redo();
            return ret;
        }
        

        public virtual System.Boolean IsRedoAvailable()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("IsRedoAvailable", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Boolean ret = (System.Boolean)ocx.IsRedoAvailable();
            return ret;
        }
        

        public virtual System.Boolean SetOption(System.String szOptionName, System.String szOptionValue)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("SetOption", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Boolean ret = (System.Boolean)ocx.SetOption(szOptionName, szOptionValue);
            return ret;
        }
        

        public virtual System.String GetOption(System.String szOptionName)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("GetOption", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.String ret =  (System.String)ocx.GetOption(szOptionName);
            return ret;
        }
        

        public virtual void AudioSetAdjustedVolume(System.Single fAdjustedVolume)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("AudioSetAdjustedVolume", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.AudioSetAdjustedVolume(fAdjustedVolume);
            return;
        }
        

        public virtual System.Int32 AudioSetMeterOptions(System.String szAlgorithm, System.UInt32/*UInt32*/ iAttackMS, System.UInt32/*UInt32*/ iDecayMS, System.UInt32/*UInt32*/ iPeakDecayMS)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("AudioSetMeterOptions", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Int32 ret = (System.Int32)ocx.AudioSetMeterOptions(szAlgorithm, iAttackMS, iDecayMS, iPeakDecayMS);
            return ret;
        }
        

        /// <summary>
        /// The flag is an Int32 rather than a Boolean and is passed through unchanged.
        /// </summary>
        public virtual void AudioEnableMetering(System.Int32 bEnable)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("AudioEnableMetering", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.AudioEnableMetering(bEnable);
            return;
        }
        

        public virtual void AudioSelectStream(System.UInt16/*UInt16*/ iStreamIndex)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("AudioSelectStream", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.AudioSelectStream(iStreamIndex);
            return;
        }
        

        public virtual System.UInt16/*UInt16*/ AudioGetStreamCount()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("AudioGetStreamCount", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt16/*UInt16*/ ret = (System.UInt16/*UInt16*/)ocx.AudioGetStreamCount();
            return ret;
        }
        

        public virtual System.String AudioGetStreamName(System.UInt16/*UInt16*/ iStreamIndex)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("AudioGetStreamName", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.String ret =  (System.String)ocx.AudioGetStreamName(iStreamIndex);
            return ret;
        }
        

        public virtual System.UInt16/*UInt16*/ AudioGetSelectedStreamIndex()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("AudioGetSelectedStreamIndex", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt16/*UInt16*/ ret = (System.UInt16/*UInt16*/)ocx.AudioGetSelectedStreamIndex();
            return ret;
        }
        

        /// <summary>
        /// The output structure handle is passed as a UInt32. Its meaning and lifetime belong to
        /// the control.
        /// </summary>
        public virtual System.UInt32/*UInt32*/ OutputGetVideoFrame(System.UInt32/*UInt32*/ hOutputStruct)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("OutputGetVideoFrame", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt32/*UInt32*/ ret = (System.UInt32/*UInt32*/)ocx.OutputGetVideoFrame(hOutputStruct);
            return ret;
        }
        

        /// <summary>
        /// The stream number is signed Int16, while the other stream indexes in this class are
        /// UInt16.
        /// </summary>
        public virtual System.UInt32/*UInt32*/ OutputGetAudioFrame(System.UInt32/*UInt32*/ hOutputStruct, System.Int16 iStreamNum)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("OutputGetAudioFrame", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt32/*UInt32*/ ret = (System.UInt32/*UInt32*/)ocx.OutputGetAudioFrame(hOutputStruct, iStreamNum);
            return ret;
        }
        

        public virtual System.UInt32/*UInt32*/ OutputGetClassContext()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("OutputGetClassContext", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt32/*UInt32*/ ret = (System.UInt32/*UInt32*/)ocx.OutputGetClassContext();
            return ret;
        }
        

        public virtual System.Int32 RWFileOpen(System.String szName)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("RWFileOpen", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Int32 ret = (System.Int32)ocx.RWFileOpen(szName);
            return ret;
        }
        

        public virtual System.Int32 RWWriteMetadata()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("RWWriteMetadata", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Int32 ret = (System.Int32)ocx.RWWriteMetadata();
            return ret;
        }
        

        public virtual System.String RWGetMetadataString()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("RWGetMetadataString", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.String ret =  (System.String)ocx.RWGetMetadataString();
            return ret;
        }
        

        /// <summary>
        /// The name is used exactly as the control's interface spells it, so it must not be renamed
        /// without changing the interface too.
        /// </summary>
        public virtual System.Int32 RWClearMetatadata()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("RWClearMetatadata", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Int32 ret = (System.Int32)ocx.RWClearMetatadata();
            return ret;
        }
        

        public virtual System.Boolean FileOpen(System.String szFilename)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileOpen", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Boolean ret = (System.Boolean)ocx.FileOpen(szFilename);
            return ret;
        }
        

        public virtual System.Boolean FileSaveAs(System.String szFilename, System.String szProfile)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileSaveAs", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Boolean ret = (System.Boolean)ocx.FileSaveAs(szFilename, szProfile);
            return ret;
        }
        

        public virtual System.Boolean FileSaveProjectAs(System.String szFilename)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileSaveProjectAs", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Boolean ret = (System.Boolean)ocx.FileSaveProjectAs(szFilename);
            return ret;
        }
        

        public virtual void FileClose()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileClose", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.FileClose();
            return;
        }
        

        public virtual System.String FileGetOpenFilePath()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileGetOpenFilePath", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.String ret =  (System.String)ocx.FileGetOpenFilePath();
            return ret;
        }
        

        public virtual System.String FileGetOpenProjectPath()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileGetOpenProjectPath", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.String ret =  (System.String)ocx.FileGetOpenProjectPath();
            return ret;
        }
        

        /// <summary>
        /// The mux rate, type and flags are forwarded without validation.
        /// </summary>
        public virtual void FileSetTSOutputMuxRate(System.UInt32/*UInt32*/ iMuxRateBPS, System.Boolean bOmitNullPackets, System.UInt16/*UInt16*/ iMuxType, System.Boolean bAbortOnUnderflow)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileSetTSOutputMuxRate", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.FileSetTSOutputMuxRate(iMuxRateBPS, bOmitNullPackets, iMuxType, bAbortOnUnderflow);
            return;
        }
        

        public virtual System.Boolean FileHasUnsavedEdits()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileHasUnsavedEdits", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Boolean ret = (System.Boolean)ocx.FileHasUnsavedEdits();
            return ret;
        }
        

        public virtual void FileAbortOutput()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileAbortOutput", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.FileAbortOutput();
            return;
        }
        

        public virtual System.String FileGetProgramInfoXML()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileGetProgramInfoXML", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.String ret =  (System.String)ocx.FileGetProgramInfoXML();
            return ret;
        }
        

        public virtual void FileSetOutputTimecodeStart(System.UInt16/*UInt16*/ nMode, System.UInt16/*UInt16*/ iHours, System.UInt16/*UInt16*/ iMinutes, System.UInt16/*UInt16*/ iSeconds, System.UInt16/*UInt16*/ iFrame)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileSetOutputTimecodeStart", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.FileSetOutputTimecodeStart(nMode, iHours, iMinutes, iSeconds, iFrame);
            return;
        }
        

        public virtual System.UInt32/*UInt32*/ FileGetCurrentPID(System.UInt16/*UInt16*/ nStream)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileGetCurrentPID", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt32/*UInt32*/ ret = (System.UInt32/*UInt32*/)ocx.FileGetCurrentPID(nStream);
            return ret;
        }
        

        public virtual System.String FileGetProjectXML()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileGetProjectXML", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.String ret =  (System.String)ocx.FileGetProjectXML();
            return ret;
        }
        

        public virtual System.Boolean FileLoadProjectXML(System.String szXML)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileLoadProjectXML", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Boolean ret = (System.Boolean)ocx.FileLoadProjectXML(szXML);
            return ret;
        }
        

        public virtual void FileRefresh()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileRefresh", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.FileRefresh();
            return;
        }
        

        public virtual System.UInt64/*UInt64*/ NavigationGetVideoLength()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationGetVideoLength", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt64/*UInt64*/ ret = (System.UInt64/*UInt64*/)ocx.NavigationGetVideoLength();
            return ret;
        }
        

        public virtual System.UInt64/*UInt64*/ NavigationGetPosition()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationGetPosition", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt64/*UInt64*/ ret = (System.UInt64/*UInt64*/)ocx.NavigationGetPosition();
            return ret;
        }
        

        public virtual System.UInt64/*UInt64*/ NavigationGetStartPos()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationGetStartPos", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt64/*UInt64*/ ret = (System.UInt64/*UInt64*/)ocx.NavigationGetStartPos();
            return ret;
        }
        

        public virtual System.UInt64/*UInt64*/ NavigationGetStartByte()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationGetStartByte", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt64/*UInt64*/ ret = (System.UInt64/*UInt64*/)ocx.NavigationGetStartByte();
            return ret;
        }
        

        public virtual System.UInt64/*UInt64*/ NavigationGetEndPos()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationGetEndPos", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt64/*UInt64*/ ret = (System.UInt64/*UInt64*/)ocx.NavigationGetEndPos();
            return ret;
        }
        

        public virtual System.UInt64/*UInt64*/ NavigationGetEndByte()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationGetEndByte", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt64/*UInt64*/ ret = (System.UInt64/*UInt64*/)ocx.NavigationGetEndByte();
            return ret;
        }
        

        public virtual System.UInt64/*UInt64*/ NavigationGetVideoBytes()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationGetVideoBytes", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt64/*UInt64*/ ret = (System.UInt64/*UInt64*/)ocx.NavigationGetVideoBytes();
            return ret;
        }
        

        /// <summary>
        /// Returns the value reported by the control, which callers can use in place of the
        /// requested position.
        /// </summary>
        public virtual System.UInt64/*UInt64*/ NavigationSetPosition(System.UInt64/*UInt64*/ dsPosition)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationSetPosition", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt64/*UInt64*/ ret = (System.UInt64/*UInt64*/)ocx.NavigationSetPosition(dsPosition);
            return ret;
        }
        

        public virtual System.UInt64/*UInt64*/ NavigationSetStartPos(System.UInt64/*UInt64*/ dsPosition)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationSetStartPos", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt64/*UInt64*/ ret = (System.UInt64/*UInt64*/)ocx.NavigationSetStartPos(dsPosition);
            return ret;
        }
        

        public virtual System.UInt64/*UInt64*/ NavigationSetEndPos(System.UInt64/*UInt64*/ dsPosition)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationSetEndPos", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt64/*UInt64*/ ret = (System.UInt64/*UInt64*/)ocx.NavigationSetEndPos(dsPosition);
            return ret;
        }
        

        /// <summary>
        /// Returns the control's resulting value after the step. The frame count and the flag go to
        /// the control unchanged.
        /// </summary>
        public virtual System.UInt64/*UInt64*/ NavigationStepForward(System.UInt32/*UInt32*/ nFrames, System.Boolean bIFrames)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationStepForward", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt64/*UInt64*/ ret = (System.UInt64/*UInt64*/)ocx.NavigationStepForward(nFrames, bIFrames);
            return ret;
        }
        

        public virtual System.UInt64/*UInt64*/ NavigationStepBackward(System.UInt32/*UInt32*/ nFrames, System.Boolean bIFrames)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationStepBackward", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt64/*UInt64*/ ret = (System.UInt64/*UInt64*/)ocx.NavigationStepBackward(nFrames, bIFrames);
            return ret;
        }
        

        public virtual System.UInt64/*UInt64*/ NavigationJumpForward(System.UInt32/*UInt32*/ nSeconds)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationJumpForward", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt64/*UInt64*/ ret = (System.UInt64/*UInt64*/)ocx.NavigationJumpForward(nSeconds);
            return ret;
        }
        

        public virtual System.UInt64/*UInt64*/ NavigationJumpBackward(System.UInt32/*UInt32*/ nSeconds)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationJumpBackward", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt64/*UInt64*/ ret = (System.UInt64/*UInt64*/)ocx.NavigationJumpBackward(nSeconds);
            return ret;
        }
        

        public virtual void NavigationPlayVideo()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationPlayVideo", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.NavigationPlayVideo();
            return;
        }
        

        public virtual void NavigationPauseVideo()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationPauseVideo", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.NavigationPauseVideo();
            return;
        }
        

        public virtual System.Boolean NavigationIsVideoPlaying()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationIsVideoPlaying", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Boolean ret = (System.Boolean)ocx.NavigationIsVideoPlaying();
            return ret;
        }
        

        public virtual System.Boolean NavigationIsVideoLoaded()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationIsVideoLoaded", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Boolean ret = (System.Boolean)ocx.NavigationIsVideoLoaded();
            return ret;
        }
        

        public virtual System.UInt16/*UInt16*/ NavigationGetCurrentFrameType()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationGetCurrentFrameType", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt16/*UInt16*/ ret = (System.UInt16/*UInt16*/)ocx.NavigationGetCurrentFrameType();
            return ret;
        }
        

        public virtual System.Int32 NavigationGetCurrentFrameBitmap()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationGetCurrentFrameBitmap", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Int32 ret = (System.Int32)ocx.NavigationGetCurrentFrameBitmap();
            return ret;
        }
        

        /// <summary>
        /// The device context is passed as an Int32 handle. This wrapper does not own or release
        /// it.
        /// </summary>
        public virtual void NavigationSetOverlayBitmap(System.Int32 hDC, System.UInt32/*UInt32*/ iWidth, System.UInt32/*UInt32*/ iHeight, System.String szTransColor, System.Single fAlpha)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationSetOverlayBitmap", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.NavigationSetOverlayBitmap(hDC, iWidth, iHeight, szTransColor, fAlpha);
            return;
        }
        

        public virtual void NavigationAdjustOverlayBitmapTransparency(System.Single fAlpha)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationAdjustOverlayBitmapTransparency", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.NavigationAdjustOverlayBitmapTransparency(fAlpha);
            return;
        }
        

        public virtual System.UInt64/*UInt64*/ NavigationGetFrameLength()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationGetFrameLength", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt64/*UInt64*/ ret = (System.UInt64/*UInt64*/)ocx.NavigationGetFrameLength();
            return ret;
        }
        

        public virtual void NavigationCaptureFrame(System.String szFilename)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationCaptureFrame", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.NavigationCaptureFrame(szFilename);
            return;
        }
        

        /// <summary>
        /// The handle is an Int32 here, but a UInt32 in the Output methods.
        /// </summary>
        public virtual System.UInt32/*UInt32*/ NavigationGetCurrentFrameYUV(System.Int32 hOutputStruct)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationGetCurrentFrameYUV", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt32/*UInt32*/ ret = (System.UInt32/*UInt32*/)ocx.NavigationGetCurrentFrameYUV(hOutputStruct);
            return ret;
        }
        

        public virtual System.UInt32/*UInt32*/ NavigationGetCurrentFrameVANC(System.Int32 hOutputStruct)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationGetCurrentFrameVANC", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt32/*UInt32*/ ret = (System.UInt32/*UInt32*/)ocx.NavigationGetCurrentFrameVANC(hOutputStruct);
            return ret;
        }
        

        public virtual System.UInt32/*UInt32*/ NavigationGetVancAFD()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationGetVancAFD", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt32/*UInt32*/ ret = (System.UInt32/*UInt32*/)ocx.NavigationGetVancAFD();
            return ret;
        }
        

        public virtual System.UInt32/*UInt32*/ NavigationGetVancCaptionCount()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationGetVancCaptionCount", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt32/*UInt32*/ ret = (System.UInt32/*UInt32*/)ocx.NavigationGetVancCaptionCount();
            return ret;
        }
        

        public virtual System.UInt16/*UInt16*/ CutListGetCount()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("CutListGetCount", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt16/*UInt16*/ ret = (System.UInt16/*UInt16*/)ocx.CutListGetCount();
            return ret;
        }
        

        /// <summary>
        /// Start and end values and byte offsets are passed through. Overlap handling is decided by
        /// the control according to the flag.
        /// </summary>
        public virtual System.Boolean CutListAddCut(System.UInt64/*UInt64*/ dsCutStart, System.UInt64/*UInt64*/ dsCutEnd, System.UInt64/*UInt64*/ llCutStartByte, System.UInt64/*UInt64*/ llCutEndByte, System.Boolean bAutoReplaceOverlap)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("CutListAddCut", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Boolean ret = (System.Boolean)ocx.CutListAddCut(dsCutStart, dsCutEnd, llCutStartByte, llCutEndByte, bAutoReplaceOverlap);
            return ret;
        }
        

        /// <summary>
        /// The index is forwarded without a bounds check against CutListGetCount. Out-of-range
        /// handling is left to the control.
        /// </summary>
        public virtual System.Boolean CutListRemoveCut(System.UInt16/*UInt16*/ iIndex)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("CutListRemoveCut", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Boolean ret = (System.Boolean)ocx.CutListRemoveCut(iIndex);
            return ret;
        }
        

        public virtual void CutListInvertCuts()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("CutListInvertCuts", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.CutListInvertCuts();
            return;
        }
        

        /// <summary>
        /// The index is not checked here. Valid indexes follow from CutListGetCount.
        /// </summary>
        public virtual System.UInt64/*UInt64*/ CutListGetCutStart(System.UInt16/*UInt16*/ iIndex)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("CutListGetCutStart", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt64/*UInt64*/ ret = (System.UInt64/*UInt64*/)ocx.CutListGetCutStart(iIndex);
            return ret;
        }
        

        public virtual System.UInt64/*UInt64*/ CutListGetCutStartByte(System.UInt16/*UInt16*/ iIndex)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("CutListGetCutStartByte", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt64/*UInt64*/ ret = (System.UInt64/*UInt64*/)ocx.CutListGetCutStartByte(iIndex);
            return ret;
        }
        

        public virtual System.UInt64/*UInt64*/ CutListGetCutEnd(System.UInt16/*UInt16*/ iIndex)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("CutListGetCutEnd", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt64/*UInt64*/ ret = (System.UInt64/*UInt64*/)ocx.CutListGetCutEnd(iIndex);
            return ret;
        }
        

        public virtual System.UInt64/*UInt64*/ CutListGetCutEndByte(System.UInt16/*UInt16*/ iIndex)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("CutListGetCutEndByte", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt64/*UInt64*/ ret = (System.UInt64/*UInt64*/)ocx.CutListGetCutEndByte(iIndex);
            return ret;
        }
        

        public virtual void CutListSetCutName(System.UInt16/*UInt16*/ iIndex, System.String szCutname)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("CutListSetCutName", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.CutListSetCutName(iIndex, szCutname);
            return;
        }
        

        public virtual System.String CutListGetCutName(System.UInt16/*UInt16*/ iIndex)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("CutListGetCutName", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.String ret =  (System.String)ocx.CutListGetCutName(iIndex);
            return ret;
        }
        

        public virtual System.Boolean CutListHighlightAndSeekToCut(System.UInt16/*UInt16*/ iIndex, System.Boolean bSeekToEnd)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("CutListHighlightAndSeekToCut", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Boolean ret = (System.Boolean)ocx.CutListHighlightAndSeekToCut(iIndex, bSeekToEnd);
            return ret;
        }
        

        public virtual System.UInt16/*UInt16*/ JoinerListGetCount()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("JoinerListGetCount", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt16/*UInt16*/ ret = (System.UInt16/*UInt16*/)ocx.JoinerListGetCount();
            return ret;
        }
        

        public virtual System.Boolean JoinerListAddCurrentProject()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("JoinerListAddCurrentProject", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Boolean ret = (System.Boolean)ocx.JoinerListAddCurrentProject();
            return ret;
        }
        

        /// <summary>
        /// The index is not checked against JoinerListGetCount before forwarding.
        /// </summary>
        public virtual System.Boolean JoinerListRemoveProject(System.UInt16/*UInt16*/ iIndex)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("JoinerListRemoveProject", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Boolean ret = (System.Boolean)ocx.JoinerListRemoveProject(iIndex);
            return ret;
        }
        

        public virtual System.Boolean JoinerListSaveAs(System.String szFilename, System.String szProfileXML)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("JoinerListSaveAs", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Boolean ret = (System.Boolean)ocx.JoinerListSaveAs(szFilename, szProfileXML);
            return ret;
        }
        

        public virtual System.String JoinerListGetXML()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("JoinerListGetXML", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.String ret =  (System.String)ocx.JoinerListGetXML();
            return ret;
        }
        

        public virtual System.Boolean JoinerListLoadXML(System.String szXML)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("JoinerListLoadXML", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Boolean ret = (System.Boolean)ocx.JoinerListLoadXML(szXML);
            return ret;
        }
        

        public virtual System.UInt16/*UInt16*/ ProfilesGetCount()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("ProfilesGetCount", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.UInt16/*UInt16*/ ret = (System.UInt16/*UInt16*/)ocx.ProfilesGetCount();
            return ret;
        }
        

        /// <summary>
        /// The index is not checked against ProfilesGetCount before forwarding.
        /// </summary>
        public virtual System.String ProfilesGetProfileName(System.UInt16/*UInt16*/ iIndex)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("ProfilesGetProfileName", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.String ret =  (System.String)ocx.ProfilesGetProfileName(iIndex);
            return ret;
        }
        

        public virtual System.String ProfilesGetProfileXML(System.UInt16/*UInt16*/ iIndex)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("ProfilesGetProfileXML", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.String ret =  (System.String)ocx.ProfilesGetProfileXML(iIndex);
            return ret;
        }
        

        public virtual System.Boolean ProfilesIsProfileEnabled(System.UInt16/*UInt16*/ iIndex)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("ProfilesIsProfileEnabled", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Boolean ret = (System.Boolean)ocx.ProfilesIsProfileEnabled(iIndex);
            return ret;
        }
        

        public virtual System.String ProfilesGetProfileExtension(System.UInt16/*UInt16*/ iIndex)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("ProfilesGetProfileExtension", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.String ret =  (System.String)ocx.ProfilesGetProfileExtension(iIndex);
            return ret;
        }
        

        public virtual void ProfilesRefreshProfileList()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("ProfilesRefreshProfileList", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.ProfilesRefreshProfileList();
            return;
        }
        

        public virtual void UISetDialogMode(System.UInt16/*UInt16*/ nDlgMode)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UISetDialogMode", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UISetDialogMode(nDlgMode);
            return;
        }
        

        /// <summary>
        /// Colour components are UInt16 and are forwarded with no clamping in this wrapper.
        /// </summary>
        public virtual void UISetBackgroundColor(System.UInt16/*UInt16*/ nRed, System.UInt16/*UInt16*/ nGreen, System.UInt16/*UInt16*/ nBlue, System.Boolean bUseGradient)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UISetBackgroundColor", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UISetBackgroundColor(nRed, nGreen, nBlue, bUseGradient);
            return;
        }
        

        public virtual void UIShowFileOpenDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowFileOpenDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowFileOpenDialog();
            return;
        }
        

        public virtual void UIShowFileOpenProjectDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowFileOpenProjectDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowFileOpenProjectDialog();
            return;
        }
        

        public virtual void UIShowFileSaveAsDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowFileSaveAsDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowFileSaveAsDialog();
            return;
        }
        

        public virtual void UIShowFileSaveProjectAsDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowFileSaveProjectAsDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowFileSaveProjectAsDialog();
            return;
        }
        

        public virtual void UIShowGotoTimecodeDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowGotoTimecodeDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowGotoTimecodeDialog();
            return;
        }
        

        public virtual void UIShowJoinerDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowJoinerDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowJoinerDialog();
            return;
        }
        

        public virtual void UIShowJoinerSaveAsDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowJoinerSaveAsDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowJoinerSaveAsDialog();
            return;
        }
        

        public virtual void UIShowSelectStreamDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowSelectStreamDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowSelectStreamDialog();
            return;
        }
        

        public virtual void UIShowTrimAndCopyDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowTrimAndCopyDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowTrimAndCopyDialog();
            return;
        }
        

        public virtual void UIShowQSFDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowQSFDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowQSFDialog();
            return;
        }
        

        public virtual void UIShowProgramInfoDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowProgramInfoDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowProgramInfoDialog();
            return;
        }
        

        public virtual void UIShowOptionsDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowOptionsDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowOptionsDialog();
            return;
        }
        

        public virtual void UIToggleOnScreenInfo()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIToggleOnScreenInfo", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIToggleOnScreenInfo();
            return;
        }
        

        public virtual System.Boolean UIIsOnScreenInfoActive()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIIsOnScreenInfoActive", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Boolean ret = (System.Boolean)ocx.UIIsOnScreenInfoActive();
            return ret;
        }
        

        public virtual void UIShowChangeDisplayPropsDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowChangeDisplayPropsDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowChangeDisplayPropsDialog();
            return;
        }
        

        public virtual void UIToggleThumbnails()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIToggleThumbnails", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIToggleThumbnails();
            return;
        }
        

        public virtual System.Boolean UIIsThumbNailsActive()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIIsThumbNailsActive", AxHost.ActiveXInvokeKind.MethodInvoke);
            System.Boolean ret = (System.Boolean)ocx.UIIsThumbNailsActive();
            return ret;
        }
        /// <summary>
        /// AxHost calls this after the control is created, so it can subscribe to the control's
        /// outgoing events.
        /// </summary>
        protected override void CreateSink()
        {
            // Create and hookup the event handler
            try
            {
                // The multicaster receives COM events and calls back into this wrapper's RaiseOn
                // methods, which fire the public .NET events below.
                eventMulticaster = new AxVRDEditOCXEventMulticaster(this);
                // The connection point binds the control's _DVRDEditOCXEvents source interface to
                // the multicaster. The cookie is kept so DetachSink can disconnect exactly this
                // connection.
                cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(VRDEditOCXLib._DVRDEditOCXEvents));
            }
            catch (Exception)
            {
            }
        }
    



        /// <summary>
        /// AxHost calls this when the control is being torn down or recreated. It releases the
        /// event connection made in CreateSink.
        /// </summary>
        protected override void DetachSink()
        {
            // detach event handler
            try
            {
                // If CreateSink failed, cookie is null here. The resulting exception is absorbed
                // by the catch below, so detaching never throws out of AxHost's teardown.
                cookie.Disconnect();
            }
            catch (Exception)
            {
            }
        }



        /// <summary>
        /// AxHost override that obtains the typed interface all wrapper methods use. It has to run
        /// before any method call can succeed.
        /// </summary>
        protected override void AttachInterfaces()
        {
            try
            {
                // GetOcx returns the running control's dispatch object, and AxHost calls this
                // method once that object exists. Until it has run, or if the cast below fails,
                // ocx stays null and every wrapper method throws InvalidActiveXStateException
                // instead of calling into the control.
                ocx = (VRDEditOCXLib._DVRDEditOCX)GetOcx();
            }
            catch (Exception)
            {
            }
        }



        /// <summary>
        /// The sender and arguments come from the multicaster as given. The null check skips
        /// raising the event when nothing is subscribed.
        /// </summary>
        internal void RaiseOnVideoPositionChanged(object sender, _DVRDEditOCXEvents_VideoPositionChangedEvent e)
        {
            if (VideoPositionChanged != null) VideoPositionChanged(sender, e);
        }



        internal void RaiseOnVideoStateChanged(object sender, _DVRDEditOCXEvents_VideoStateChangedEvent e)
        {
            if (VideoStateChanged != null) VideoStateChanged(sender, e);
        }



        internal void RaiseOnOutputStatusUpdate(object sender, _DVRDEditOCXEvents_OutputStatusUpdateEvent e)
        {
            if (OutputStatusUpdate != null) OutputStatusUpdate(sender, e);
        }



        internal void RaiseOnOutputComplete(object sender, _DVRDEditOCXEvents_OutputCompleteEvent e)
        {
            if (OutputComplete != null) OutputComplete(sender, e);
        }



        internal void RaiseOnVideoPositionChangedPrecise(object sender, _DVRDEditOCXEvents_VideoPositionChangedPreciseEvent e)
        {
            if (VideoPositionChangedPrecise != null) VideoPositionChangedPrecise(sender, e);
        }



        /// <summary>
        /// Raised with plain EventArgs, matching the ControlPositionChanged event type.
        /// </summary>
        internal void RaiseOnControlPositionChanged(object sender, EventArgs e)
        {
            if (ControlPositionChanged != null) ControlPositionChanged(sender, e);
        }



        internal void RaiseOnDragAndDropFiles(object sender, _DVRDEditOCXEvents_DragAndDropFilesEvent e)
        {
            if (DragAndDropFiles != null) DragAndDropFiles(sender, e);
        }



        /// <summary>
        /// Fires for every meter update the control sends, so handlers run as often as the control
        /// reports.
        /// </summary>
        internal void RaiseOnAudioMeterData(object sender, _DVRDEditOCXEvents_AudioMeterDataEvent e)
        {
            if (AudioMeterData != null) AudioMeterData(sender, e);
        }



    }
}
