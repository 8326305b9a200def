/*
 * Declares the managed wrapper for a COM ActiveX control, so .NET code can create the control and
 * call its methods through COM. Every method is an extern stub with no managed body, and the
 * runtime forwards each call to the COM object. The DispId on each member, not its name or its
 * place in the source, picks which control method runs. The ids fall into hundred-wide families:
 * file, navigation, cut list, joiner list, profiles, UI, helpers, undo and options, audio, output,
 * and RW. The wrapper keeps no state of its own; every value read or set lives in the COM object.
 */
namespace VRDEditOCXLib {
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// ComImport means the type has no managed implementation, so `new VRDEditOCXClass()` creates
    /// the registered COM object whose class identifier is the Guid. ClassInterfaceType.None stops
    /// the runtime from generating a class interface, so members are reached through the
    /// implemented interfaces. The ComSourceInterfaces string is a null-separated list ending in a
    /// double null. It names the event interface whose connection point the runtime hooks up when
    /// handlers are added through _DVRDEditOCXEvents_Event. FCanCreate and FControl mark the type
    /// as creatable and as a control.
    /// </summary>
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl)]
    [ComSourceInterfaces("VRDEditOCXLib._DVRDEditOCXEvents\0\0")]
    [Guid("CF2CDDA6-DE7E-4362-9E6E-A462E559D9F3")]
    [ClassInterface(ClassInterfaceType.None)]
    public class VRDEditOCXClass : _DVRDEditOCX, VRDEditOCX, _DVRDEditOCXEvents_Event
    {
        // Methods
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(100)]
        public virtual extern bool FileOpen([MarshalAs(UnmanagedType.BStr)] string szFilename);
        /// <summary>
        /// Each managed string is marshalled to a length-prefixed BSTR for the call and freed
        /// afterwards. The wrapper does not inspect the bool result, so callers must test it
        /// themselves to learn whether the save went through.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(101)]
        public virtual extern bool FileSaveAs([MarshalAs(UnmanagedType.BStr)] string szFilename, [MarshalAs(UnmanagedType.BStr)] string szProfile);
        /// <summary>
        /// Unlike FileSaveAs, this takes only a file name and no profile string.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(102)]
        public virtual extern bool FileSaveProjectAs([MarshalAs(UnmanagedType.BStr)] string szFilename);
        /// <summary>
        /// Attribute order has no effect, so DispId written first here binds the same as DispId
        /// written last on the neighbouring members.
        /// </summary>
        [DispId(103), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void FileClose();
        /// <summary>
        /// The returned BSTR is converted to a managed string and the native copy is released by
        /// the marshaller; a null BSTR arrives as a null string.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(104)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string FileGetOpenFilePath();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(105)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string FileGetOpenProjectPath();
        /// <summary>
        /// The rate is a 32-bit unsigned value, so the largest rate that can be passed is
        /// 4,294,967,295. The two bool flags use the default COM marshalling for bool,
        /// VARIANT_BOOL.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(106)]
        public virtual extern void FileSetTSOutputMuxRate(uint iMuxRateBPS, bool bOmitNullPackets, ushort iMuxType, bool bAbortOnUnderflow);
        [DispId(107), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool FileHasUnsavedEdits();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(108)]
        public virtual extern void FileAbortOutput();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(109)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string FileGetProgramInfoXML();
        /// <summary>
        /// All five fields are ushort, so each accepts 0 to 65535 at the type level. Nothing here
        /// checks ranges, so a call with iMinutes = 75 reaches the control unchanged.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(110)]
        public virtual extern void FileSetOutputTimecodeStart(ushort nMode, ushort iHours, ushort iMinutes, ushort iSeconds, ushort iFrame);
        /// <summary>
        /// 0x6f is 111, which continues the file family after 110; hex and decimal ids are
        /// interchangeable. The stream selector is a ushort and the result a uint.
        /// </summary>
        [DispId(0x6f), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern uint FileGetCurrentPID(ushort nStream);
        [DispId(0x70), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string FileGetProjectXML();
        /// <summary>
        /// Takes a BSTR of the same type that FileGetProjectXML (0x70) returns, and reports through
        /// its bool result whether the control accepted it.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x71)]
        public virtual extern bool FileLoadProjectXML([MarshalAs(UnmanagedType.BStr)] string szXML);
        [DispId(0x72), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void FileRefresh();
        /// <summary>
        /// Navigation ids start at 200; lengths, positions and byte counts in this family are all
        /// 64-bit unsigned values.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(200)]
        public virtual extern ulong NavigationGetVideoLength();
        [DispId(0xc9), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern ulong NavigationGetPosition();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0xca)]
        public virtual extern ulong NavigationGetStartPos();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0xcb)]
        public virtual extern ulong NavigationGetStartByte();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0xcc)]
        public virtual extern ulong NavigationGetEndPos();
        [DispId(0xcd), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern ulong NavigationGetEndByte();
        [DispId(0xce), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern ulong NavigationGetVideoBytes();
        /// <summary>
        /// Each of these setters returns a ulong as well as taking one. The wrapper passes both
        /// through untouched, so what the returned value holds is defined by the control alone.
        /// </summary>
        [DispId(0xcf), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern ulong NavigationSetPosition(ulong dsPosition);
        [DispId(0xd0), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern ulong NavigationSetStartPos(ulong dsPosition);
        [DispId(0xd1), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern ulong NavigationSetEndPos(ulong dsPosition);
        /// <summary>
        /// 210 is 0xd2, so this member sits between 0xd1 and 0xd3 even though its id is written in
        /// decimal. The frame count is a uint, and the bool flag is marshalled as VARIANT_BOOL.
        /// </summary>
        [DispId(210), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern ulong NavigationStepForward(uint nFrames, bool bIFrames);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0xd3)]
        public virtual extern ulong NavigationStepBackward(uint nFrames, bool bIFrames);
        /// <summary>
        /// The jump methods take whole seconds as a uint rather than a frame count and, like the
        /// step methods, return a ulong.
        /// </summary>
        [DispId(0xd4), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern ulong NavigationJumpForward(uint nSeconds);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0xd5)]
        public virtual extern ulong NavigationJumpBackward(uint nSeconds);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0xd6)]
        public virtual extern void NavigationPlayVideo();
        [DispId(0xd7), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void NavigationPauseVideo();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0xd8)]
        public virtual extern bool NavigationIsVideoPlaying();
        [DispId(0xd9), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool NavigationIsVideoLoaded();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0xda)]
        public virtual extern ushort NavigationGetCurrentFrameType();
        /// <summary>
        /// The return is a 32-bit int tagged stdole.OLE_HANDLE. The wrapper hands back the raw
        /// handle value without wrapping or releasing what it refers to.
        /// </summary>
        [DispId(0xdb), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: ComAliasName("stdole.OLE_HANDLE")]
        public virtual extern int NavigationGetCurrentFrameBitmap();
        /// <summary>
        /// The device-context handle goes across as a 32-bit int tagged OLE_HANDLE, together with
        /// explicit width and height. The colour is a BSTR and the alpha a 32-bit float;
        /// NavigationAdjustOverlayBitmapTransparency later changes only that alpha.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(220)]
        public virtual extern void NavigationSetOverlayBitmap([ComAliasName("stdole.OLE_HANDLE")] int hDC, uint iWidth, uint iHeight, [MarshalAs(UnmanagedType.BStr)] string szTransColor, float fAlpha);
        [DispId(0xdd), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void NavigationAdjustOverlayBitmapTransparency(float fAlpha);
        [DispId(0xde), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern ulong NavigationGetFrameLength();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0xdf)]
        public virtual extern void NavigationCaptureFrame([MarshalAs(UnmanagedType.BStr)] string szFilename);
        /// <summary>
        /// The caller supplies a handle to an output structure as a 32-bit int, and the control
        /// fills it and returns a uint. The structure's layout is not described by this wrapper.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0xe0)]
        public virtual extern uint NavigationGetCurrentFrameYUV([ComAliasName("stdole.OLE_HANDLE")] int hOutputStruct);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0xe1)]
        public virtual extern uint NavigationGetCurrentFrameVANC([ComAliasName("stdole.OLE_HANDLE")] int hOutputStruct);
        [DispId(0xe2), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern uint NavigationGetVancAFD();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0xe3)]
        public virtual extern uint NavigationGetVancCaptionCount();
        /// <summary>
        /// Cut-list ids start at 400 (0x190). The count and every cut index use ushort, so no more
        /// than 65535 can be expressed. The wrapper does no bounds check, so an out-of-range index
        /// goes to the control as is.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(400)]
        public virtual extern ushort CutListGetCount();
        /// <summary>
        /// The four ulongs are two positions and two byte offsets, of the same type as
        /// NavigationGetStartPos, NavigationGetStartByte and their End counterparts.
        /// bAutoReplaceOverlap is a VARIANT_BOOL flag.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x191)]
        public virtual extern bool CutListAddCut(ulong dsCutStart, ulong dsCutEnd, ulong llCutStartByte, ulong llCutEndByte, bool bAutoReplaceOverlap);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x192)]
        public virtual extern bool CutListRemoveCut(ushort iIndex);
        /// <summary>
        /// Takes no arguments and returns nothing, so any change to the list has to be read back
        /// through CutListGetCount and the per-index getters.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x193)]
        public virtual extern void CutListInvertCuts();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x194)]
        public virtual extern ulong CutListGetCutStart(ushort iIndex);
        [DispId(0x195), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern ulong CutListGetCutStartByte(ushort iIndex);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x196)]
        public virtual extern ulong CutListGetCutEnd(ushort iIndex);
        [DispId(0x197), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern ulong CutListGetCutEndByte(ushort iIndex);
        /// <summary>
        /// The name is sent as a BSTR and can be read back with CutListGetCutName (0x199) using the
        /// same ushort index.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x198)]
        public virtual extern void CutListSetCutName(ushort iIndex, [MarshalAs(UnmanagedType.BStr)] string szCutname);
        [DispId(0x199), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string CutListGetCutName(ushort iIndex);
        /// <summary>
        /// 410 is 0x19a, directly after CutListGetCutName's 0x199. The bool argument selects a seek
        /// target, and the bool result comes from the control.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(410)]
        public virtual extern bool CutListHighlightAndSeekToCut(ushort iIndex, bool bSeekToEnd);
        /// <summary>
        /// Joiner ids start at 500 (0x1f4). Like the cut list, entries are addressed by a ushort
        /// index bounded by this count.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(500)]
        public virtual extern ushort JoinerListGetCount();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x1f5)]
        public virtual extern bool JoinerListAddCurrentProject();
        [DispId(0x1f6), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool JoinerListRemoveProject(ushort iIndex);
        /// <summary>
        /// Both strings are BSTRs. The second is named as profile XML, whereas FileSaveAs names its
        /// second argument szProfile.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x1f7)]
        public virtual extern bool JoinerListSaveAs([MarshalAs(UnmanagedType.BStr)] string szFilename, [MarshalAs(UnmanagedType.BStr)] string szProfileXML);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x1f8)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string JoinerListGetXML();
        /// <summary>
        /// Takes a BSTR of the same type JoinerListGetXML returns and reports acceptance as a bool.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x1f9)]
        public virtual extern bool JoinerListLoadXML([MarshalAs(UnmanagedType.BStr)] string szXML);
        /// <summary>
        /// Profile ids start at 600 (0x258). Name, XML, enabled state and extension are all read
        /// per ushort index, one call each.
        /// </summary>
        [DispId(600), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern ushort ProfilesGetCount();
        [DispId(0x259), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string ProfilesGetProfileName(ushort iIndex);
        [DispId(0x25a), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string ProfilesGetProfileXML(ushort iIndex);
        [DispId(0x25b), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool ProfilesIsProfileEnabled(ushort iIndex);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x25c)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string ProfilesGetProfileExtension(ushort iIndex);
        /// <summary>
        /// Takes no arguments and returns nothing; counts or per-index values read before this call
        /// come from the list as it was then.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x25d)]
        public virtual extern void ProfilesRefreshProfileList();
        /// <summary>
        /// UI ids start at 700 (0x2bc). The dialog mode is a bare ushort whose accepted values are
        /// defined only by the control.
        /// </summary>
        [DispId(700), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void UISetDialogMode(ushort nDlgMode);
        /// <summary>
        /// Each channel is a ushort, so the type allows 0 to 65535 per channel; the wrapper passes
        /// the values on unchecked.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x2bd)]
        public virtual extern void UISetBackgroundColor(ushort nRed, ushort nGreen, ushort nBlue, bool bUseGradient);
        [DispId(0x2be), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void UIShowFileOpenDialog();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x2bf)]
        public virtual extern void UIShowFileOpenProjectDialog();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x2c0)]
        public virtual extern void UIShowFileSaveAsDialog();
        [DispId(0x2c1), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void UIShowFileSaveProjectAsDialog();
        [DispId(0x2c2), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void UIShowGotoTimecodeDialog();
        /// <summary>
        /// DispIds need not be contiguous: 708 is 0x2c4, while 0x2c3 is used by none of the members
        /// here.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(708)]
        public virtual extern void UIShowJoinerDialog();
        [DispId(0x2c5), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void UIShowJoinerSaveAsDialog();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x2c6)]
        public virtual extern void UIShowSelectStreamDialog();
        [DispId(0x2c7), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void UIShowTrimAndCopyDialog();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x2c8)]
        public virtual extern void UIShowQSFDialog();
        [DispId(0x2c9), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void UIShowProgramInfoDialog();
        [DispId(0x2ca), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void UIShowOptionsDialog();
        /// <summary>
        /// The toggle methods take no target state. To reach a specific state, read the matching Is
        /// method first (here UIIsOnScreenInfoActive) and toggle only when it differs.
        /// </summary>
        [DispId(0x2cb), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void UIToggleOnScreenInfo();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x2cc)]
        public virtual extern bool UIIsOnScreenInfoActive();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x2cd)]
        public virtual extern void UIShowChangeDisplayPropsDialog();
        [DispId(0x2ce), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void UIToggleThumbnails();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x2cf)]
        public virtual extern bool UIIsThumbNailsActive();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(720)]
        public virtual extern void UIShowThumbnailParamsDialog();
        /// <summary>
        /// Mirrors FileSetOutputTimecodeStart's five ushort fields. UIGetFirstFrameTimecode (0x2e2)
        /// returns the setting as a single ulong rather than as separate fields.
        /// </summary>
        [DispId(0x2d1), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void UISetFirstFrameTimecode(ushort nOffsetMode, ushort iHours, ushort iMinutes, ushort iSeconds, ushort iFrame);
        [DispId(0x2d2), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void UITogglePreviewMode();
        [DispId(0x2d3), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool UIIsPreviewModeActive();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x2d4)]
        public virtual extern void UIToggleNavigationSlider();
        [DispId(0x2d5), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool UIIsNavigationSliderVisible();
        [DispId(0x2d6), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void UIToggleClosedCaptions();
        [DispId(0x2d7), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool UIIsClosedCaptionsActive();
        [DispId(0x2d8), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void UIShowRegisterDialog();
        /// <summary>
        /// The level is a ushort and reaches the control unchecked; any limit is applied there.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x2d9)]
        public virtual extern void UISetVolume(ushort iLevel);
        /// <summary>
        /// The video window and navbar geometry getters each return one uint. A full rectangle
        /// therefore takes four calls, each made separately against the control.
        /// </summary>
        [DispId(0x2da), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern uint UIGetVideoWindowLeft();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x2db)]
        public virtual extern uint UIGetVideoWindowTop();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x2dc)]
        public virtual extern uint UIGetVideoWindowWidth();
        [DispId(0x2dd), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern uint UIGetVideoWindowHeight();
        [DispId(0x2de), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern uint UIGetNavbarLeft();
        [DispId(0x2df), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern uint UIGetNavbarTop();
        [DispId(0x2e0), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern uint UIGetNavbarWidth();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x2e1)]
        public virtual extern uint UIGetNavbarHeight();
        [DispId(0x2e2), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern ulong UIGetFirstFrameTimecode();
        [DispId(0x2e3), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void UIShowStreamInternals();
        /// <summary>
        /// 740 is 0x2e4, continuing the UI family after 0x2e3.
        /// </summary>
        [DispId(740), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void UIToggleAudioMeters();
        [DispId(0x2e5), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void UIShowEditProfilesDialog();
        /// <summary>
        /// Helper ids start at 800 (0x320). This one turns a 64-bit time value into a BSTR, which
        /// the marshaller converts to a managed string.
        /// </summary>
        [DispId(800), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string HelperGetFormattedTime(ulong dsTime);
        /// <summary>
        /// Unlike the ushort timecode setters, these four fields are signed 32-bit ints, so
        /// negative values can be passed; the result is a ulong.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x321)]
        public virtual extern ulong HelperGetDSFromTimecode(int iHours, int iMinutes, int iSeconds, int iFrame);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x322)]
        public virtual extern bool HelperRegisterKey([MarshalAs(UnmanagedType.BStr)] string szName, [MarshalAs(UnmanagedType.BStr)] string szKey);
        [DispId(0x323), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string HelperGetLogPath();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x324)]
        public virtual extern void HelperDisplayLog();
        [DispId(0x325), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string HelperCreateSafeSaveName([MarshalAs(UnmanagedType.BStr)] string szFilename);
        /// <summary>
        /// 0x327 is 807, and 0x326 is used by none of the members here.
        /// </summary>
        [DispId(0x327), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern ushort HelperGetCurrentBuildNumber();
        /// <summary>
        /// Returns a uint while HelperGetDSFromFrameNumber takes an int. A frame number above
        /// 2,147,483,647 needs an explicit cast to go back, and in an unchecked context that cast
        /// wraps to a negative value.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x328)]
        public virtual extern uint HelperGetFrameNumberFromDS(ulong dsTime);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x329)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string HelperGetFormattedTimeWithoutOffset(ulong dsTime);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(810)]
        public virtual extern ulong HelperGetDSFromFrameNumber(int iFrame);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x32b)]
        public virtual extern bool HelperIsRegistered();
        [DispId(0x32c), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern ulong HelperGetDSFromTimecodeString([MarshalAs(UnmanagedType.BStr)] string szTimecode);
        /// <summary>
        /// The name is marshalled as LPWStr, a pointer to a null-terminated UTF-16 string, not a
        /// BSTR. The result is the LICENSE_STATUS enum named by the ComAliasName.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x32d)]
        [return: ComAliasName("VRDEditOCXLib.LICENSE_STATUS")]
        public virtual extern LICENSE_STATUS HelperGetLicenseModuleStatus([MarshalAs(UnmanagedType.LPWStr)] string szModuleName);
        /// <summary>
        /// Also takes an LPWStr module name and returns the count as a uint.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x32e)]
        public virtual extern uint HelperGetLicenseModuleDaysRemaining([MarshalAs(UnmanagedType.LPWStr)] string szModuleName);
        /// <summary>
        /// Undo and options ids start at 900 (0x384). Undo and Redo return a ushort, and
        /// IsUndoAvailable and IsRedoAvailable can be checked before calling them.
        /// </summary>
        [DispId(900), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern ushort Undo();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x385)]
        public virtual extern bool IsUndoAvailable();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x386)]
        public virtual extern ushort Redo();
        [DispId(0x387), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool IsRedoAvailable();
        /// <summary>
        /// Name and value both travel as BSTRs. The bool result is the only signal of whether the
        /// option was set, and GetOption (0x389) reads a value back as a string.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x388)]
        public virtual extern bool SetOption([MarshalAs(UnmanagedType.BStr)] string szOptionName, [MarshalAs(UnmanagedType.BStr)] string szOptionValue);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x389)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetOption([MarshalAs(UnmanagedType.BStr)] string szOptionName);
        /// <summary>
        /// Audio ids start at 1000 (0x3e8); the adjusted volume is a 32-bit float.
        /// </summary>
        [DispId(0x3e8), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void AudioSetAdjustedVolume(float fAdjustedVolume);
        /// <summary>
        /// The algorithm name is an LPWStr, and the three timing values are uints. The method
        /// returns a plain int rather than a bool.
        /// </summary>
        [DispId(0x3e9), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int AudioSetMeterOptions([MarshalAs(UnmanagedType.LPWStr)] string szAlgorithm, uint iAttackMS, uint iDecayMS, uint iPeakDecayMS);
        /// <summary>
        /// Takes a plain 32-bit int, not a bool, so no VARIANT_BOOL conversion happens; the
        /// caller's integer reaches the control unchanged.
        /// </summary>
        [DispId(0x3ea), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void AudioEnableMetering(int bEnable);
        /// <summary>
        /// Streams are addressed by a ushort index; AudioGetStreamCount and
        /// AudioGetSelectedStreamIndex use the same type.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x3eb)]
        public virtual extern void AudioSelectStream(ushort iStreamIndex);
        [DispId(0x3ec), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern ushort AudioGetStreamCount();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x3ed)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string AudioGetStreamName(ushort iStreamIndex);
        [DispId(0x3ee), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern ushort AudioGetSelectedStreamIndex();
        /// <summary>
        /// Output ids start at 1100 (0x44c). Here the structure handle is a plain uint with no
        /// OLE_HANDLE alias, unlike the int handles of the navigation frame getters.
        /// </summary>
        [DispId(0x44c), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern uint OutputGetVideoFrame(uint hOutputStruct);
        /// <summary>
        /// The stream number is a signed short, whereas the audio stream methods use ushort
        /// indexes.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x44d)]
        public virtual extern uint OutputGetAudioFrame(uint hOutputStruct, short iStreamNum);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x44e)]
        public virtual extern uint OutputGetClassContext();
        /// <summary>
        /// RW ids start at 2000 (0x7d0). The name is a BSTR, and the result is a plain int like the
        /// other RW calls.
        /// </summary>
        [DispId(0x7d0), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int RWFileOpen([MarshalAs(UnmanagedType.BStr)] string szName);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x7d1)]
        public virtual extern int RWWriteMetadata();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x7d2)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string RWGetMetadataString();
        /// <summary>
        /// Takes no arguments and returns an int, matching RWWriteMetadata; the name is kept
        /// exactly as declared.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x7d3)]
        public virtual extern int RWClearMetatadata();

    }
}
