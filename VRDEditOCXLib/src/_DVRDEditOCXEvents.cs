/*
 * Declares the dispatch event interface a COM control raises toward .NET, one .NET delegate per
 * event with the same parameters, and an enum of license states. Event methods are bound by DispId
 * rather than by member order, and each delegate mirrors exactly one interface method.
 */
namespace VRDEditOCXLib
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    /// <summary>
    /// Because the interface is dispatch-only, calls arrive through IDispatch::Invoke keyed by
    /// DispId, so changing a DispId breaks delivery of that event while reordering members does
    /// not.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [Guid("F8E4CD8C-F0B0-4AF1-BE7B-B058C17136B6")]
    [ComImport]
    public interface _DVRDEditOCXEvents
    {
        /// <summary>
        /// The new position arrives as an unsigned 64-bit value, so it cannot be negative.
        /// </summary>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void VideoPositionChanged(ulong dsNewPosition);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(2)]
        void VideoStateChanged(bool bIsVideoPlaying);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(3)]
        void OutputStatusUpdate(ushort iPercent, uint iSecondsRemaining, ushort iSceneNum, ushort iTotalScenes, ushort iFileNum, ushort iTotalFiles);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(4)]
        void OutputComplete([MarshalAs(UnmanagedType.BStr)] string szOutputInfoXML, bool bAborted);
        [DispId(5)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void VideoPositionChangedPrecise(ulong dsNewPosition);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(6)]
        void ControlPositionChanged();
        [DispId(7)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void DragAndDropFiles([MarshalAs(UnmanagedType.BStr)] string szFileList);
        [DispId(8)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void AudioMeterData(uint iStreamIndex, uint iChannelIndex, float fLeveDB, float fPeakDB, ulong framePTS);
    }

    /// <summary>
    /// ComVisible(false) keeps these delegates out of what COM sees; each takes the same parameters
    /// as its interface method so a handler can be attached per event.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DVRDEditOCXEvents_VideoPositionChangedEventHandler(ulong dsNewPosition);
    [ComVisible(false)]
    public delegate void _DVRDEditOCXEvents_VideoStateChangedEventHandler(bool bIsVideoPlaying);
    [ComVisible(false)]
    public delegate void _DVRDEditOCXEvents_OutputStatusUpdateEventHandler(ushort iPercent, uint iSecondsRemaining, ushort iSceneNum, ushort iTotalScenes, ushort iFileNum, ushort iTotalFiles);
    [ComVisible(false)]
    public delegate void _DVRDEditOCXEvents_OutputCompleteEventHandler([MarshalAs(UnmanagedType.BStr)] string szOutputInfoXML, bool bAborted);
    [ComVisible(false)]
    public delegate void _DVRDEditOCXEvents_VideoPositionChangedPreciseEventHandler(ulong dsNewPosition);
    [ComVisible(false)]
    public delegate void _DVRDEditOCXEvents_ControlPositionChangedEventHandler();
    [ComVisible(false)]
    public delegate void _DVRDEditOCXEvents_DragAndDropFilesEventHandler([MarshalAs(UnmanagedType.BStr)] string szFileList);
    [ComVisible(false)]
    public delegate void _DVRDEditOCXEvents_AudioMeterDataEventHandler(uint iStreamIndex, uint iChannelIndex, float fLeveDB, float fPeakDB, ulong framePTS);

    /// <summary>
    /// Values are set explicitly because only the integer crosses the COM boundary, so these
    /// numbers must stay equal to the ones the control reports.
    /// </summary>
    public enum __MIDL___MIDL_itf_VRDEditOCX_0000_0000_0001
    {
        NO_LICENSE = 0,
        LICENSE_OK = 1,
        LICENSE_EXPIRED = 2,
        LICENSE_DEMO = 3,
    }
}
