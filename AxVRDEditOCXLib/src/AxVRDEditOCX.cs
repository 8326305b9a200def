/*
 * Hosts a COM ActiveX video-editing control inside a Windows Forms AxHost, so .NET code can place
 * it on a form, call its methods and receive its events. AxHost creates the control from the
 * CLSID, then AttachInterfaces casts the running object to the typed _DVRDEditOCX interface and
 * stores it in ocx. Every public method checks ocx, forwards its arguments in the same order and
 * returns the control's result unchanged. CreateSink passes ocx and a multicaster built around
 * this wrapper to a connection point, and the multicaster calls the internal RaiseOn methods,
 * which invoke the matching public events. DetachSink disconnects that connection through the
 * stored cookie. Method calls only work once ocx is set, and CreateSink also depends on ocx being
 * set when it runs.
 */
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

        /// <summary>
        /// This event is the one named in the DefaultEvent attribute on the class, so renaming it
        /// means changing that string as well, or the designer cannot find it. Like every event
        /// here, it is a field-like event that stays null until a handler is added. Only
        /// RaiseOnVideoPositionChanged invokes it.
        /// </summary>
        public event _DVRDEditOCXEvents_VideoPositionChangedEventHandler VideoPositionChanged;

        /// <summary>
        /// Raised only from RaiseOnVideoStateChanged. Handlers get the control's event object as
        /// the multicaster passed it, with no translation in this wrapper.
        /// </summary>
        public event _DVRDEditOCXEvents_VideoStateChangedEventHandler VideoStateChanged;

        /// <summary>
        /// Raised only from RaiseOnOutputStatusUpdate, and it may fire many times, once for each
        /// call the multicaster makes.
        /// </summary>
        public event _DVRDEditOCXEvents_OutputStatusUpdateEventHandler OutputStatusUpdate;

        /// <summary>
        /// Raised only from RaiseOnOutputComplete. Its handler list is separate from
        /// OutputStatusUpdate, so a caller that wants both must subscribe to each.
        /// </summary>
        public event _DVRDEditOCXEvents_OutputCompleteEventHandler OutputComplete;

        /// <summary>
        /// A separate event from VideoPositionChanged with its own handler list and argument type.
        /// Subscribing to one does not deliver the other.
        /// </summary>
        public event _DVRDEditOCXEvents_VideoPositionChangedPreciseEventHandler VideoPositionChangedPrecise;

        /// <summary>
        /// Declared with the plain EventHandler type. Unlike the other events, it carries only
        /// EventArgs and no payload from the control.
        /// </summary>
        public event EventHandler ControlPositionChanged;

        /// <summary>
        /// Raised only from RaiseOnDragAndDropFiles, with the control's event object passed through
        /// as it is.
        /// </summary>
        public event _DVRDEditOCXEvents_DragAndDropFilesEventHandler DragAndDropFiles;

        /// <summary>
        /// Raised only from RaiseOnAudioMeterData. Each handler receives the control's meter event
        /// object unchanged.
        /// </summary>
        public event _DVRDEditOCXEvents_AudioMeterDataEventHandler AudioMeterData;


    
        /// <summary>
        /// Every public method here is virtual, so a subclass can override it to add checks or
        /// logging while still calling the base method to reach the control. None of them catches
        /// exceptions, so any error the interop call raises reaches the caller directly.
        /// </summary>
        public virtual void UIShowThumbnailParamsDialog()
        {
            // This guard pattern repeats in every method. Calling before the control is attached,
            // or after attaching failed, throws InvalidActiveXStateException naming the method.
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowThumbnailParamsDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            // The call runs synchronously and returns only after the control's method returns.
            ocx.UIShowThumbnailParamsDialog();
        }
        

        /// <summary>
        /// The five values are forwarded as they are. This wrapper applies no range checks to the
        /// mode or the timecode fields.
        /// </summary>
        public virtual void UISetFirstFrameTimecode(System.UInt16 nOffsetMode, System.UInt16 iHours, System.UInt16 iMinutes, System.UInt16 iSeconds, System.UInt16 iFrame)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UISetFirstFrameTimecode", AxHost.ActiveXInvokeKind.MethodInvoke);
            // The arguments go to the interface in the order declared here: mode first, then
            // hours, minutes, seconds and frame. Swapping two UInt16 arguments compiles without
            // error, because all five share one type.
            ocx.UISetFirstFrameTimecode(nOffsetMode, iHours, iMinutes, iSeconds, iFrame);
        }
        

        /// <summary>
        /// The wrapper keeps no copy of the preview state. To learn the state after toggling, call
        /// UIIsPreviewModeActive, which asks the control again each time.
        /// </summary>
        public virtual void UITogglePreviewMode()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UITogglePreviewMode", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UITogglePreviewMode();
        }
        

        /// <summary>
        /// Returns the control's current answer, with no caching in this class.
        /// </summary>
        public virtual System.Boolean UIIsPreviewModeActive()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIIsPreviewModeActive", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.UIIsPreviewModeActive();
        }
        

        /// <summary>
        /// The toggle has no argument, so calling it twice returns to the starting visibility as
        /// UIIsNavigationSliderVisible reports it.
        /// </summary>
        public virtual void UIToggleNavigationSlider()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIToggleNavigationSlider", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIToggleNavigationSlider();
        }
        

        /// <summary>
        /// Queried live from the control on each call.
        /// </summary>
        public virtual System.Boolean UIIsNavigationSliderVisible()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIIsNavigationSliderVisible", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.UIIsNavigationSliderVisible();
        }
        

        /// <summary>
        /// Pairs with UIIsClosedCaptionsActive, which reads the state the control reports after the
        /// toggle.
        /// </summary>
        public virtual void UIToggleClosedCaptions()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIToggleClosedCaptions", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIToggleClosedCaptions();
        }
        

        public virtual System.Boolean UIIsClosedCaptionsActive()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIIsClosedCaptionsActive", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.UIIsClosedCaptionsActive();
        }
        

        /// <summary>
        /// No return value, so the caller gets no result from the dialog through this method.
        /// </summary>
        public virtual void UIShowRegisterDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowRegisterDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowRegisterDialog();
        }
        

        /// <summary>
        /// The level is a UInt16, from 0 to 65535, and it is forwarded without range checks.
        /// AudioSetAdjustedVolume takes a Single instead, so the two volume setters do not share a
        /// value type.
        /// </summary>
        public virtual void UISetVolume(System.UInt16 iLevel)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UISetVolume", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UISetVolume(iLevel);
        }
        

        /// <summary>
        /// Each of the four video window getters is a separate call into the control, so reading
        /// left, top, width and height gives four values read at slightly different moments, with
        /// no combined snapshot.
        /// </summary>
        public virtual System.UInt32 UIGetVideoWindowLeft()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIGetVideoWindowLeft", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.UIGetVideoWindowLeft();
        }
        

        /// <summary>
        /// Returned as UInt32, so the type cannot hold a negative coordinate.
        /// </summary>
        public virtual System.UInt32 UIGetVideoWindowTop()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIGetVideoWindowTop", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.UIGetVideoWindowTop();
        }
        

        /// <summary>
        /// Width as reported by the control. Left plus width gives the right edge only if both
        /// values are read while the layout stays the same.
        /// </summary>
        public virtual System.UInt32 UIGetVideoWindowWidth()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIGetVideoWindowWidth", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.UIGetVideoWindowWidth();
        }
        

        /// <summary>
        /// Height as reported by the control, with no conversion in this wrapper.
        /// </summary>
        public virtual System.UInt32 UIGetVideoWindowHeight()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIGetVideoWindowHeight", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.UIGetVideoWindowHeight();
        }
        

        /// <summary>
        /// The navbar getters follow the same pattern as the video window getters: one live call
        /// per value, returned unchanged as UInt32.
        /// </summary>
        public virtual System.UInt32 UIGetNavbarLeft()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIGetNavbarLeft", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.UIGetNavbarLeft();
        }
        

        public virtual System.UInt32 UIGetNavbarTop()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIGetNavbarTop", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.UIGetNavbarTop();
        }
        

        /// <summary>
        /// Width of the navbar as reported, with no scaling applied here.
        /// </summary>
        public virtual System.UInt32 UIGetNavbarWidth()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIGetNavbarWidth", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.UIGetNavbarWidth();
        }
        

        public virtual System.UInt32 UIGetNavbarHeight()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIGetNavbarHeight", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.UIGetNavbarHeight();
        }
        

        /// <summary>
        /// The setter UISetFirstFrameTimecode takes five separate UInt16 fields, while this getter
        /// returns a single UInt64. This wrapper does no packing or unpacking between the two
        /// forms.
        /// </summary>
        public virtual System.UInt64 UIGetFirstFrameTimecode()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIGetFirstFrameTimecode", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.UIGetFirstFrameTimecode();
        }
        

        /// <summary>
        /// Takes no argument and returns nothing; any visible result depends on the control alone.
        /// </summary>
        public virtual void UIShowStreamInternals()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowStreamInternals", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowStreamInternals();
        }
        

        /// <summary>
        /// Unlike the other UI toggles, there is no matching query method for the audio meters in
        /// this class.
        /// </summary>
        public virtual void UIToggleAudioMeters()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIToggleAudioMeters", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIToggleAudioMeters();
        }
        

        /// <summary>
        /// A void call, so nothing about the dialog's outcome is passed back to the caller here.
        /// </summary>
        public virtual void UIShowEditProfilesDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowEditProfilesDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowEditProfilesDialog();
        }
        

        /// <summary>
        /// Takes a UInt64, the same type NavigationGetPosition and NavigationGetVideoLength return,
        /// so those results can be passed in directly without a cast.
        /// </summary>
        public virtual System.String HelperGetFormattedTime(System.UInt64 dsTime)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("HelperGetFormattedTime", AxHost.ActiveXInvokeKind.MethodInvoke);
            // The string is returned as the control produced it, with no formatting added here.
            return ocx.HelperGetFormattedTime(dsTime);
        }
        

        /// <summary>
        /// Takes signed ints, unlike UISetFirstFrameTimecode, which takes UInt16 for the same kind
        /// of fields. Callers must supply the type each method declares.
        /// </summary>
        public virtual System.UInt64 HelperGetDSFromTimecode(System.Int32 iHours, System.Int32 iMinutes, System.Int32 iSeconds, System.Int32 iFrame)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("HelperGetDSFromTimecode", AxHost.ActiveXInvokeKind.MethodInvoke);
            // The Int32 values are not checked for sign, so a negative argument such as -1 reaches
            // the control unchanged.
            return ocx.HelperGetDSFromTimecode(iHours, iMinutes, iSeconds, iFrame);
        }
        

        /// <summary>
        /// Forwards the name and key strings as given and returns the control's Boolean result.
        /// </summary>
        public virtual System.Boolean HelperRegisterKey(System.String szName, System.String szKey)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("HelperRegisterKey", AxHost.ActiveXInvokeKind.MethodInvoke);
            // Both strings go to the control exactly as given.
            return ocx.HelperRegisterKey(szName, szKey);
        }
        

        /// <summary>
        /// Returns the path string from the control. This wrapper does not check that it exists.
        /// </summary>
        public virtual System.String HelperGetLogPath()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("HelperGetLogPath", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.HelperGetLogPath();
        }
        

        /// <summary>
        /// A void call with no arguments; anything it shows is decided by the control.
        /// </summary>
        public virtual void HelperDisplayLog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("HelperDisplayLog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.HelperDisplayLog();
        }
        

        public virtual System.String HelperCreateSafeSaveName(System.String szFilename)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("HelperCreateSafeSaveName", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.HelperCreateSafeSaveName(szFilename);
        }
        

        /// <summary>
        /// Returned as a UInt16, so the value lies between 0 and 65535.
        /// </summary>
        public virtual System.UInt16 HelperGetCurrentBuildNumber()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("HelperGetCurrentBuildNumber", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.HelperGetCurrentBuildNumber();
        }
        

        /// <summary>
        /// Returns UInt32 while HelperGetDSFromFrameNumber takes Int32, so a round trip needs a
        /// cast. A frame number above 2,147,483,647 fits the return type but not the parameter of
        /// the reverse method.
        /// </summary>
        public virtual System.UInt32 HelperGetFrameNumberFromDS(System.UInt64 dsTime)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("HelperGetFrameNumberFromDS", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.HelperGetFrameNumberFromDS(dsTime);
        }
        

        /// <summary>
        /// Takes the same UInt64 argument as HelperGetFormattedTime. Any difference between the two
        /// strings comes from the control, not from this wrapper.
        /// </summary>
        public virtual System.String HelperGetFormattedTimeWithoutOffset(System.UInt64 dsTime)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("HelperGetFormattedTimeWithoutOffset", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.HelperGetFormattedTimeWithoutOffset(dsTime);
        }
        

        /// <summary>
        /// A negative frame number is not rejected here and reaches the control as it is.
        /// </summary>
        public virtual System.UInt64 HelperGetDSFromFrameNumber(System.Int32 iFrame)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("HelperGetDSFromFrameNumber", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.HelperGetDSFromFrameNumber(iFrame);
        }
        

        /// <summary>
        /// Returns the control's answer on every call, with nothing stored in this class.
        /// </summary>
        public virtual System.Boolean HelperIsRegistered()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("HelperIsRegistered", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.HelperIsRegistered();
        }
        

        /// <summary>
        /// The text is parsed by the control. This wrapper passes the string through and returns
        /// the UInt64 result unchanged.
        /// </summary>
        public virtual System.UInt64 HelperGetDSFromTimecodeString(System.String szTimecode)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("HelperGetDSFromTimecodeString", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.HelperGetDSFromTimecodeString(szTimecode);
        }
        

        /// <summary>
        /// Returns a value of the LICENSE_STATUS enum defined in the interop library. The wrapper
        /// does no mapping, so any value the control sends comes back as is.
        /// </summary>
        public virtual VRDEditOCXLib.LICENSE_STATUS HelperGetLicenseModuleStatus(System.String szModuleName)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("HelperGetLicenseModuleStatus", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.HelperGetLicenseModuleStatus(szModuleName);
        }
        

        /// <summary>
        /// The module name is forwarded as given, and the UInt32 result cannot be negative.
        /// </summary>
        public virtual System.UInt32 HelperGetLicenseModuleDaysRemaining(System.String szModuleName)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("HelperGetLicenseModuleDaysRemaining", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.HelperGetLicenseModuleDaysRemaining(szModuleName);
        }
        

        /// <summary>
        /// Returns the control's UInt16 result unchanged.
        /// </summary>
        public virtual System.UInt16 Undo()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("Undo", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.Undo();
        }
        

        /// <summary>
        /// The wrapper does not call this before Undo, so the caller decides whether to check
        /// availability first.
        /// </summary>
        public virtual System.Boolean IsUndoAvailable()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("IsUndoAvailable", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.IsUndoAvailable();
        }
        

        /// <summary>
        /// Returns the control's UInt16 result unchanged, as Undo does.
        /// </summary>
        public virtual System.UInt16 Redo()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("Redo", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.Redo();
        }
        

        /// <summary>
        /// Like IsUndoAvailable, this is queried live and never cached.
        /// </summary>
        public virtual System.Boolean IsRedoAvailable()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("IsRedoAvailable", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.IsRedoAvailable();
        }
        

        /// <summary>
        /// Name and value are both strings, and the Boolean result is the only sign of whether the
        /// control accepted them.
        /// </summary>
        public virtual System.Boolean SetOption(System.String szOptionName, System.String szOptionValue)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("SetOption", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.SetOption(szOptionName, szOptionValue);
        }
        

        /// <summary>
        /// Returns the string the control reports for the name, with no default supplied by this
        /// wrapper.
        /// </summary>
        public virtual System.String GetOption(System.String szOptionName)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("GetOption", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.GetOption(szOptionName);
        }
        

        /// <summary>
        /// A Single, unlike the UInt16 level taken by UISetVolume. It is forwarded with no
        /// clamping.
        /// </summary>
        public virtual void AudioSetAdjustedVolume(System.Single fAdjustedVolume)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("AudioSetAdjustedVolume", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.AudioSetAdjustedVolume(fAdjustedVolume);
        }
        

        /// <summary>
        /// Takes an algorithm name and three millisecond durations as UInt32, and returns the
        /// control's Int32 result without interpreting it.
        /// </summary>
        public virtual System.Int32 AudioSetMeterOptions(System.String szAlgorithm, System.UInt32 iAttackMS, System.UInt32 iDecayMS, System.UInt32 iPeakDecayMS)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("AudioSetMeterOptions", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.AudioSetMeterOptions(szAlgorithm, iAttackMS, iDecayMS, iPeakDecayMS);
        }
        

        /// <summary>
        /// The flag is an Int32 rather than a Boolean and is passed through unchanged.
        /// </summary>
        public virtual void AudioEnableMetering(System.Int32 bEnable)
        {
            // Any Int32 value is accepted here, so values other than 0 and 1 also reach the
            // control unchanged.
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("AudioEnableMetering", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.AudioEnableMetering(bEnable);
        }
        

        /// <summary>
        /// The index is not checked against AudioGetStreamCount before forwarding.
        /// </summary>
        public virtual void AudioSelectStream(System.UInt16 iStreamIndex)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("AudioSelectStream", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.AudioSelectStream(iStreamIndex);
        }
        

        /// <summary>
        /// With a count n, stream indexes are usually 0 to n-1. This wrapper does not enforce that
        /// range in AudioSelectStream or AudioGetStreamName.
        /// </summary>
        public virtual System.UInt16 AudioGetStreamCount()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("AudioGetStreamCount", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.AudioGetStreamCount();
        }
        

        /// <summary>
        /// The index is forwarded without a bounds check, and the name string returns unchanged.
        /// </summary>
        public virtual System.String AudioGetStreamName(System.UInt16 iStreamIndex)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("AudioGetStreamName", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.AudioGetStreamName(iStreamIndex);
        }
        

        /// <summary>
        /// Returns the control's current selection as UInt16, with no copy kept here.
        /// </summary>
        public virtual System.UInt16 AudioGetSelectedStreamIndex()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("AudioGetSelectedStreamIndex", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.AudioGetSelectedStreamIndex();
        }
        

        /// <summary>
        /// The output structure handle is passed as a UInt32. Its meaning and lifetime belong to
        /// the control.
        /// </summary>
        public virtual System.UInt32 OutputGetVideoFrame(System.UInt32 hOutputStruct)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("OutputGetVideoFrame", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.OutputGetVideoFrame(hOutputStruct);
        }
        

        /// <summary>
        /// The stream number is signed Int16, while the other stream indexes in this class are
        /// UInt16.
        /// </summary>
        public virtual System.UInt32 OutputGetAudioFrame(System.UInt32 hOutputStruct, System.Int16 iStreamNum)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("OutputGetAudioFrame", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.OutputGetAudioFrame(hOutputStruct, iStreamNum);
        }
        

        /// <summary>
        /// Takes no argument and returns the control's UInt32 value unchanged.
        /// </summary>
        public virtual System.UInt32 OutputGetClassContext()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("OutputGetClassContext", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.OutputGetClassContext();
        }
        

        /// <summary>
        /// Returns an Int32 status from the control. The wrapper does not turn a failure value into
        /// an exception.
        /// </summary>
        public virtual System.Int32 RWFileOpen(System.String szName)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("RWFileOpen", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.RWFileOpen(szName);
        }
        

        /// <summary>
        /// Works on whatever the control has open. This wrapper tracks no file state between
        /// RWFileOpen and this call.
        /// </summary>
        public virtual System.Int32 RWWriteMetadata()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("RWWriteMetadata", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.RWWriteMetadata();
        }
        

        /// <summary>
        /// The metadata string returns exactly as the control reports it.
        /// </summary>
        public virtual System.String RWGetMetadataString()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("RWGetMetadataString", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.RWGetMetadataString();
        }
        

        /// <summary>
        /// The name is used exactly as the control's interface spells it, so it must not be renamed
        /// without changing the interface too.
        /// </summary>
        public virtual System.Int32 RWClearMetatadata()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("RWClearMetatadata", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.RWClearMetatadata();
        }
        

        /// <summary>
        /// The Boolean result is the only failure signal here. A false return throws nothing.
        /// </summary>
        public virtual System.Boolean FileOpen(System.String szFilename)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileOpen", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.FileOpen(szFilename);
        }
        

        /// <summary>
        /// The profile is passed as a string, and ProfilesGetProfileName can supply one for a given
        /// index.
        /// </summary>
        public virtual System.Boolean FileSaveAs(System.String szFilename, System.String szProfile)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileSaveAs", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.FileSaveAs(szFilename, szProfile);
        }
        

        /// <summary>
        /// Returns the control's Boolean with no exception on false.
        /// </summary>
        public virtual System.Boolean FileSaveProjectAs(System.String szFilename)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileSaveProjectAs", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.FileSaveProjectAs(szFilename);
        }
        

        /// <summary>
        /// A void call. Whether unsaved edits are discarded is up to the control; this wrapper does
        /// not call FileHasUnsavedEdits first.
        /// </summary>
        public virtual void FileClose()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileClose", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.FileClose();
        }
        

        /// <summary>
        /// Returns the control's current path string, with nothing cached in this wrapper.
        /// </summary>
        public virtual System.String FileGetOpenFilePath()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileGetOpenFilePath", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.FileGetOpenFilePath();
        }
        

        public virtual System.String FileGetOpenProjectPath()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileGetOpenProjectPath", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.FileGetOpenProjectPath();
        }
        

        /// <summary>
        /// The mux rate, type and flags are forwarded without validation.
        /// </summary>
        public virtual void FileSetTSOutputMuxRate(System.UInt32 iMuxRateBPS, System.Boolean bOmitNullPackets, System.UInt16 iMuxType, System.Boolean bAbortOnUnderflow)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileSetTSOutputMuxRate", AxHost.ActiveXInvokeKind.MethodInvoke);
            // The four values are forwarded in declared order; two of them are Booleans, so
            // swapping them still compiles.
            ocx.FileSetTSOutputMuxRate(iMuxRateBPS, bOmitNullPackets, iMuxType, bAbortOnUnderflow);
        }
        

        /// <summary>
        /// Asked live each time, which lets a caller check it before FileClose or FileOpen.
        /// </summary>
        public virtual System.Boolean FileHasUnsavedEdits()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileHasUnsavedEdits", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.FileHasUnsavedEdits();
        }
        

        /// <summary>
        /// A void call, so whether anything was running to abort is not reported back.
        /// </summary>
        public virtual void FileAbortOutput()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileAbortOutput", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.FileAbortOutput();
        }
        

        public virtual System.String FileGetProgramInfoXML()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileGetProgramInfoXML", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.FileGetProgramInfoXML();
        }
        

        /// <summary>
        /// Same five-argument layout as UISetFirstFrameTimecode: a mode, then hours, minutes,
        /// seconds and frame, all UInt16 and unchecked here.
        /// </summary>
        public virtual void FileSetOutputTimecodeStart(System.UInt16 nMode, System.UInt16 iHours, System.UInt16 iMinutes, System.UInt16 iSeconds, System.UInt16 iFrame)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileSetOutputTimecodeStart", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.FileSetOutputTimecodeStart(nMode, iHours, iMinutes, iSeconds, iFrame);
        }
        

        /// <summary>
        /// The stream number is a UInt16 and is not checked against any count in this class.
        /// </summary>
        public virtual System.UInt32 FileGetCurrentPID(System.UInt16 nStream)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileGetCurrentPID", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.FileGetCurrentPID(nStream);
        }
        

        /// <summary>
        /// Returns the XML as a string. FileLoadProjectXML accepts a string of the same kind, so
        /// the two can be used as a pair.
        /// </summary>
        public virtual System.String FileGetProjectXML()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileGetProjectXML", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.FileGetProjectXML();
        }
        

        /// <summary>
        /// The XML is not parsed or checked in .NET before it goes to the control. The Boolean
        /// reports the control's result.
        /// </summary>
        public virtual System.Boolean FileLoadProjectXML(System.String szXML)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileLoadProjectXML", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.FileLoadProjectXML(szXML);
        }
        

        /// <summary>
        /// Takes no argument and returns nothing.
        /// </summary>
        public virtual void FileRefresh()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("FileRefresh", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.FileRefresh();
        }
        

        /// <summary>
        /// The length shares the UInt64 type with the position getters and setters, so values can
        /// be compared directly.
        /// </summary>
        public virtual System.UInt64 NavigationGetVideoLength()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationGetVideoLength", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.NavigationGetVideoLength();
        }
        

        /// <summary>
        /// Read live on each call, so during playback two calls in a row can return different
        /// values.
        /// </summary>
        public virtual System.UInt64 NavigationGetPosition()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationGetPosition", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.NavigationGetPosition();
        }
        

        /// <summary>
        /// Paired with NavigationGetStartByte. The two are separate calls into the control.
        /// </summary>
        public virtual System.UInt64 NavigationGetStartPos()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationGetStartPos", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.NavigationGetStartPos();
        }
        

        public virtual System.UInt64 NavigationGetStartByte()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationGetStartByte", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.NavigationGetStartByte();
        }
        

        /// <summary>
        /// Paired with NavigationGetEndByte, and read independently of it.
        /// </summary>
        public virtual System.UInt64 NavigationGetEndPos()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationGetEndPos", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.NavigationGetEndPos();
        }
        

        public virtual System.UInt64 NavigationGetEndByte()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationGetEndByte", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.NavigationGetEndByte();
        }
        

        /// <summary>
        /// Returned as UInt64, the same type as the start and end byte getters.
        /// </summary>
        public virtual System.UInt64 NavigationGetVideoBytes()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationGetVideoBytes", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.NavigationGetVideoBytes();
        }
        

        /// <summary>
        /// Returns the value reported by the control, which callers can use in place of the
        /// requested position.
        /// </summary>
        public virtual System.UInt64 NavigationSetPosition(System.UInt64 dsPosition)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationSetPosition", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.NavigationSetPosition(dsPosition);
        }
        

        /// <summary>
        /// Returns the control's UInt64 result, as NavigationSetPosition does, and it can differ
        /// from the requested value.
        /// </summary>
        public virtual System.UInt64 NavigationSetStartPos(System.UInt64 dsPosition)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationSetStartPos", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.NavigationSetStartPos(dsPosition);
        }
        

        /// <summary>
        /// Same pattern as NavigationSetStartPos: the argument goes through unchanged and the
        /// control's result comes back.
        /// </summary>
        public virtual System.UInt64 NavigationSetEndPos(System.UInt64 dsPosition)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationSetEndPos", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.NavigationSetEndPos(dsPosition);
        }
        

        /// <summary>
        /// Returns the control's resulting value after the step. The frame count and the flag go to
        /// the control unchanged.
        /// </summary>
        public virtual System.UInt64 NavigationStepForward(System.UInt32 nFrames, System.Boolean bIFrames)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationStepForward", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.NavigationStepForward(nFrames, bIFrames);
        }
        

        /// <summary>
        /// Mirror of NavigationStepForward. The frame count is a UInt32, so a backward step cannot
        /// be written as a negative forward step.
        /// </summary>
        public virtual System.UInt64 NavigationStepBackward(System.UInt32 nFrames, System.Boolean bIFrames)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationStepBackward", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.NavigationStepBackward(nFrames, bIFrames);
        }
        

        /// <summary>
        /// Seconds are a UInt32 and unchecked here. The UInt64 result is whatever the control
        /// reports after the jump.
        /// </summary>
        public virtual System.UInt64 NavigationJumpForward(System.UInt32 nSeconds)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationJumpForward", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.NavigationJumpForward(nSeconds);
        }
        

        /// <summary>
        /// Mirror of NavigationJumpForward, with the same argument and return types.
        /// </summary>
        public virtual System.UInt64 NavigationJumpBackward(System.UInt32 nSeconds)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationJumpBackward", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.NavigationJumpBackward(nSeconds);
        }
        

        /// <summary>
        /// Returns nothing, so call NavigationIsVideoPlaying to learn the playing state afterwards.
        /// </summary>
        public virtual void NavigationPlayVideo()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationPlayVideo", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.NavigationPlayVideo();
        }
        

        public virtual void NavigationPauseVideo()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationPauseVideo", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.NavigationPauseVideo();
        }
        

        /// <summary>
        /// Read from the control on each call; this class keeps no playing flag.
        /// </summary>
        public virtual System.Boolean NavigationIsVideoPlaying()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationIsVideoPlaying", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.NavigationIsVideoPlaying();
        }
        

        /// <summary>
        /// Lets a caller check whether a video is loaded before using the navigation calls. None of
        /// those calls checks it internally.
        /// </summary>
        public virtual System.Boolean NavigationIsVideoLoaded()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationIsVideoLoaded", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.NavigationIsVideoLoaded();
        }
        

        /// <summary>
        /// Returns the frame type as a UInt16 code. This wrapper does not interpret it.
        /// </summary>
        public virtual System.UInt16 NavigationGetCurrentFrameType()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationGetCurrentFrameType", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.NavigationGetCurrentFrameType();
        }
        

        /// <summary>
        /// Returns the control's Int32 result as is. Whatever it refers to is not managed by this
        /// class.
        /// </summary>
        public virtual System.Int32 NavigationGetCurrentFrameBitmap()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationGetCurrentFrameBitmap", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.NavigationGetCurrentFrameBitmap();
        }
        

        /// <summary>
        /// The device context is passed as an Int32 handle. This wrapper does not own or release
        /// it.
        /// </summary>
        public virtual void NavigationSetOverlayBitmap(System.Int32 hDC, System.UInt32 iWidth, System.UInt32 iHeight, System.String szTransColor, System.Single fAlpha)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationSetOverlayBitmap", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.NavigationSetOverlayBitmap(hDC, iWidth, iHeight, szTransColor, fAlpha);
        }
        

        /// <summary>
        /// The alpha is a Single, forwarded with no range check, as in NavigationSetOverlayBitmap.
        /// </summary>
        public virtual void NavigationAdjustOverlayBitmapTransparency(System.Single fAlpha)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationAdjustOverlayBitmapTransparency", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.NavigationAdjustOverlayBitmapTransparency(fAlpha);
        }
        

        /// <summary>
        /// Returned unchanged as UInt64.
        /// </summary>
        public virtual System.UInt64 NavigationGetFrameLength()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationGetFrameLength", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.NavigationGetFrameLength();
        }
        

        /// <summary>
        /// The filename goes through as given, with no path checks here.
        /// </summary>
        public virtual void NavigationCaptureFrame(System.String szFilename)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationCaptureFrame", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.NavigationCaptureFrame(szFilename);
        }
        

        /// <summary>
        /// The handle is an Int32 here, but a UInt32 in the Output methods.
        /// </summary>
        public virtual System.UInt32 NavigationGetCurrentFrameYUV(System.Int32 hOutputStruct)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationGetCurrentFrameYUV", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.NavigationGetCurrentFrameYUV(hOutputStruct);
        }
        

        /// <summary>
        /// Takes the same Int32 handle type as NavigationGetCurrentFrameYUV and returns a UInt32
        /// result.
        /// </summary>
        public virtual System.UInt32 NavigationGetCurrentFrameVANC(System.Int32 hOutputStruct)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationGetCurrentFrameVANC", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.NavigationGetCurrentFrameVANC(hOutputStruct);
        }
        

        public virtual System.UInt32 NavigationGetVancAFD()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationGetVancAFD", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.NavigationGetVancAFD();
        }
        

        /// <summary>
        /// Returns the control's count unchanged.
        /// </summary>
        public virtual System.UInt32 NavigationGetVancCaptionCount()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("NavigationGetVancCaptionCount", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.NavigationGetVancCaptionCount();
        }
        

        /// <summary>
        /// Returned as UInt16, so the indexes taken by the other cut-list methods (also UInt16) can
        /// cover the full count.
        /// </summary>
        public virtual System.UInt16 CutListGetCount()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("CutListGetCount", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.CutListGetCount();
        }
        

        /// <summary>
        /// Start and end values and byte offsets are passed through. Overlap handling is decided by
        /// the control according to the flag.
        /// </summary>
        public virtual System.Boolean CutListAddCut(System.UInt64 dsCutStart, System.UInt64 dsCutEnd, System.UInt64 llCutStartByte, System.UInt64 llCutEndByte, System.Boolean bAutoReplaceOverlap)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("CutListAddCut", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.CutListAddCut(dsCutStart, dsCutEnd, llCutStartByte, llCutEndByte, bAutoReplaceOverlap);
        }
        

        /// <summary>
        /// The index is forwarded without a bounds check against CutListGetCount. Out-of-range
        /// handling is left to the control.
        /// </summary>
        public virtual System.Boolean CutListRemoveCut(System.UInt16 iIndex)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("CutListRemoveCut", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.CutListRemoveCut(iIndex);
        }
        

        /// <summary>
        /// A void call. Read CutListGetCount again afterwards, since the list may change.
        /// </summary>
        public virtual void CutListInvertCuts()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("CutListInvertCuts", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.CutListInvertCuts();
        }
        

        /// <summary>
        /// The index is not checked here. Valid indexes follow from CutListGetCount.
        /// </summary>
        public virtual System.UInt64 CutListGetCutStart(System.UInt16 iIndex)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("CutListGetCutStart", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.CutListGetCutStart(iIndex);
        }
        

        /// <summary>
        /// The byte offset for the same index as CutListGetCutStart, fetched by a separate call.
        /// </summary>
        public virtual System.UInt64 CutListGetCutStartByte(System.UInt16 iIndex)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("CutListGetCutStartByte", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.CutListGetCutStartByte(iIndex);
        }
        

        /// <summary>
        /// The index is forwarded unchecked, as in CutListGetCutStart.
        /// </summary>
        public virtual System.UInt64 CutListGetCutEnd(System.UInt16 iIndex)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("CutListGetCutEnd", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.CutListGetCutEnd(iIndex);
        }
        

        public virtual System.UInt64 CutListGetCutEndByte(System.UInt16 iIndex)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("CutListGetCutEndByte", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.CutListGetCutEndByte(iIndex);
        }
        

        /// <summary>
        /// The index and name are passed as they are, and nothing reports whether the index was
        /// valid.
        /// </summary>
        public virtual void CutListSetCutName(System.UInt16 iIndex, System.String szCutname)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("CutListSetCutName", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.CutListSetCutName(iIndex, szCutname);
        }
        

        /// <summary>
        /// Returns the name string for the index as the control reports it.
        /// </summary>
        public virtual System.String CutListGetCutName(System.UInt16 iIndex)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("CutListGetCutName", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.CutListGetCutName(iIndex);
        }
        

        /// <summary>
        /// The Boolean selects which end of the cut to seek to and is forwarded unchanged. The
        /// result is the control's success value.
        /// </summary>
        public virtual System.Boolean CutListHighlightAndSeekToCut(System.UInt16 iIndex, System.Boolean bSeekToEnd)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("CutListHighlightAndSeekToCut", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.CutListHighlightAndSeekToCut(iIndex, bSeekToEnd);
        }
        

        /// <summary>
        /// Returned as UInt16, matching the index type of JoinerListRemoveProject.
        /// </summary>
        public virtual System.UInt16 JoinerListGetCount()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("JoinerListGetCount", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.JoinerListGetCount();
        }
        

        /// <summary>
        /// Takes no argument, so it depends on the project currently open in the control.
        /// </summary>
        public virtual System.Boolean JoinerListAddCurrentProject()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("JoinerListAddCurrentProject", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.JoinerListAddCurrentProject();
        }
        

        /// <summary>
        /// The index is not checked against JoinerListGetCount before forwarding.
        /// </summary>
        public virtual System.Boolean JoinerListRemoveProject(System.UInt16 iIndex)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("JoinerListRemoveProject", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.JoinerListRemoveProject(iIndex);
        }
        

        /// <summary>
        /// The second argument is profile XML, unlike FileSaveAs, which takes a profile string
        /// parameter named differently; both are forwarded unchanged.
        /// </summary>
        public virtual System.Boolean JoinerListSaveAs(System.String szFilename, System.String szProfileXML)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("JoinerListSaveAs", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.JoinerListSaveAs(szFilename, szProfileXML);
        }
        

        /// <summary>
        /// Returns XML that JoinerListLoadXML accepts as a string of the same kind.
        /// </summary>
        public virtual System.String JoinerListGetXML()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("JoinerListGetXML", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.JoinerListGetXML();
        }
        

        /// <summary>
        /// The string is not parsed on the .NET side before forwarding.
        /// </summary>
        public virtual System.Boolean JoinerListLoadXML(System.String szXML)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("JoinerListLoadXML", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.JoinerListLoadXML(szXML);
        }
        

        /// <summary>
        /// Read live. After ProfilesRefreshProfileList it may return a different value, so indexes
        /// taken before a refresh may not match afterwards.
        /// </summary>
        public virtual System.UInt16 ProfilesGetCount()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("ProfilesGetCount", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.ProfilesGetCount();
        }
        

        /// <summary>
        /// The index is not checked against ProfilesGetCount before forwarding.
        /// </summary>
        public virtual System.String ProfilesGetProfileName(System.UInt16 iIndex)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("ProfilesGetProfileName", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.ProfilesGetProfileName(iIndex);
        }
        

        /// <summary>
        /// Same unchecked UInt16 index as ProfilesGetProfileName.
        /// </summary>
        public virtual System.String ProfilesGetProfileXML(System.UInt16 iIndex)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("ProfilesGetProfileXML", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.ProfilesGetProfileXML(iIndex);
        }
        

        /// <summary>
        /// Returns the control's flag for that index, with no bounds check here.
        /// </summary>
        public virtual System.Boolean ProfilesIsProfileEnabled(System.UInt16 iIndex)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("ProfilesIsProfileEnabled", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.ProfilesIsProfileEnabled(iIndex);
        }
        

        /// <summary>
        /// Returns the extension string unchanged.
        /// </summary>
        public virtual System.String ProfilesGetProfileExtension(System.UInt16 iIndex)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("ProfilesGetProfileExtension", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.ProfilesGetProfileExtension(iIndex);
        }
        

        /// <summary>
        /// Refreshes the control's list. Earlier results from the Profiles getters are not updated
        /// by this wrapper.
        /// </summary>
        public virtual void ProfilesRefreshProfileList()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("ProfilesRefreshProfileList", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.ProfilesRefreshProfileList();
        }
        

        /// <summary>
        /// The mode is a UInt16 code that is forwarded without mapping or range checks.
        /// </summary>
        public virtual void UISetDialogMode(System.UInt16 nDlgMode)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UISetDialogMode", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UISetDialogMode(nDlgMode);
        }
        

        /// <summary>
        /// Colour components are UInt16 and are forwarded with no clamping in this wrapper.
        /// </summary>
        public virtual void UISetBackgroundColor(System.UInt16 nRed, System.UInt16 nGreen, System.UInt16 nBlue, System.Boolean bUseGradient)
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UISetBackgroundColor", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UISetBackgroundColor(nRed, nGreen, nBlue, bUseGradient);
        }
        

        /// <summary>
        /// The file dialog methods all take no argument and return nothing, so any chosen file has
        /// to be read back later, for example with FileGetOpenFilePath.
        /// </summary>
        public virtual void UIShowFileOpenDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowFileOpenDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowFileOpenDialog();
        }
        

        /// <summary>
        /// After this dialog, FileGetOpenProjectPath gives the project path the control reports.
        /// </summary>
        public virtual void UIShowFileOpenProjectDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowFileOpenProjectDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowFileOpenProjectDialog();
        }
        

        /// <summary>
        /// A void call; FileSaveAs is the variant that takes a filename and returns a result.
        /// </summary>
        public virtual void UIShowFileSaveAsDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowFileSaveAsDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowFileSaveAsDialog();
        }
        

        /// <summary>
        /// The dialog version of FileSaveProjectAs, with no result returned here.
        /// </summary>
        public virtual void UIShowFileSaveProjectAsDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowFileSaveProjectAsDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowFileSaveProjectAsDialog();
        }
        

        /// <summary>
        /// No timecode is passed in. Read NavigationGetPosition afterwards for the resulting
        /// position.
        /// </summary>
        public virtual void UIShowGotoTimecodeDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowGotoTimecodeDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowGotoTimecodeDialog();
        }
        

        /// <summary>
        /// Takes no argument; the joiner list can be read back through JoinerListGetCount.
        /// </summary>
        public virtual void UIShowJoinerDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowJoinerDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowJoinerDialog();
        }
        

        /// <summary>
        /// The dialog version of JoinerListSaveAs, without a return value.
        /// </summary>
        public virtual void UIShowJoinerSaveAsDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowJoinerSaveAsDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowJoinerSaveAsDialog();
        }
        

        /// <summary>
        /// After it closes, AudioGetSelectedStreamIndex reports the selection the control holds.
        /// </summary>
        public virtual void UIShowSelectStreamDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowSelectStreamDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowSelectStreamDialog();
        }
        

        /// <summary>
        /// A void call with no arguments.
        /// </summary>
        public virtual void UIShowTrimAndCopyDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowTrimAndCopyDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowTrimAndCopyDialog();
        }
        

        /// <summary>
        /// Nothing is returned from this dialog through the wrapper.
        /// </summary>
        public virtual void UIShowQSFDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowQSFDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowQSFDialog();
        }
        

        /// <summary>
        /// FileGetProgramInfoXML exposes program information as a string without a dialog.
        /// </summary>
        public virtual void UIShowProgramInfoDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowProgramInfoDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowProgramInfoDialog();
        }
        

        /// <summary>
        /// Settings can also be read and written with GetOption and SetOption, which need no
        /// dialog.
        /// </summary>
        public virtual void UIShowOptionsDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowOptionsDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowOptionsDialog();
        }
        

        /// <summary>
        /// Pairs with UIIsOnScreenInfoActive to read the resulting state.
        /// </summary>
        public virtual void UIToggleOnScreenInfo()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIToggleOnScreenInfo", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIToggleOnScreenInfo();
        }
        

        public virtual System.Boolean UIIsOnScreenInfoActive()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIIsOnScreenInfoActive", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.UIIsOnScreenInfoActive();
        }
        

        /// <summary>
        /// No arguments and no result.
        /// </summary>
        public virtual void UIShowChangeDisplayPropsDialog()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIShowChangeDisplayPropsDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIShowChangeDisplayPropsDialog();
        }
        

        /// <summary>
        /// Pairs with UIIsThumbNailsActive, which reports the state after toggling.
        /// </summary>
        public virtual void UIToggleThumbnails()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIToggleThumbnails", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.UIToggleThumbnails();
        }
        

        /// <summary>
        /// The method name uses a capital N, as the interface spells it, so it differs from
        /// UIToggleThumbnails in case.
        /// </summary>
        public virtual System.Boolean UIIsThumbNailsActive()
        {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("UIIsThumbNailsActive", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.UIIsThumbNailsActive();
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
            // GetOcx returns an object, and the explicit cast asks it for the _DVRDEditOCX
            // interface. Any exception, including a failed cast, is caught here and not passed on
            // to AxHost.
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



        /// <summary>
        /// Invoked synchronously. Each handler runs on the thread the multicaster calls from, and
        /// an exception from a handler propagates back to that caller.
        /// </summary>
        internal void RaiseOnVideoStateChanged(object sender, _DVRDEditOCXEvents_VideoStateChangedEvent e)
        {
            if (VideoStateChanged != null) VideoStateChanged(sender, e);
        }



        /// <summary>
        /// Same pattern as the other RaiseOn methods: the null check skips the call when there are
        /// no subscribers.
        /// </summary>
        internal void RaiseOnOutputStatusUpdate(object sender, _DVRDEditOCXEvents_OutputStatusUpdateEvent e)
        {
            if (OutputStatusUpdate != null) OutputStatusUpdate(sender, e);
        }



        /// <summary>
        /// Passes the sender and event object through unchanged.
        /// </summary>
        internal void RaiseOnOutputComplete(object sender, _DVRDEditOCXEvents_OutputCompleteEvent e)
        {
            if (OutputComplete != null) OutputComplete(sender, e);
        }



        /// <summary>
        /// Kept separate from RaiseOnVideoPositionChanged, so each event reaches only its own
        /// subscribers.
        /// </summary>
        internal void RaiseOnVideoPositionChangedPrecise(object sender, _DVRDEditOCXEvents_VideoPositionChangedPreciseEvent e)
        {
            if (VideoPositionChangedPrecise != null) VideoPositionChangedPrecise(sender, e);
        }



        /// <summary>
        /// Raised with plain EventArgs, matching the ControlPositionChanged event type.
        /// </summary>
        internal void RaiseOnControlPositionChanged(object sender, EventArgs e)
        {
            // The sender and arguments are passed on exactly as received from the multicaster.
            if (ControlPositionChanged != null) ControlPositionChanged(sender, e);
        }



        /// <summary>
        /// Handlers receive the control's event object as it was delivered.
        /// </summary>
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
