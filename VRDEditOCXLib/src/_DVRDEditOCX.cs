/*
 * Declares a late-bound COM dispatch interface through which managed code drives an external
 * video-editing control. The control covers opening and saving files and projects, moving a
 * playback position, building cut and joiner lists, reading output profiles, driving the control's
 * own dialogs and display, converting times, and reading frames, audio streams and metadata. No
 * member has a managed body: the runtime sends each call through the object's IDispatch using the
 * member's DispId, so DispIds, parameter types and marshaling attributes must match what the
 * object answers to. DispIds are grouped by hundreds per area: 100 file, 200 navigation, 400 cut
 * list, 500 joiner, 600 profiles, 700 UI, 800 helpers, 900 undo and options, 1000 audio, 1100
 * output, 2000 metadata. The interface holds no state, so counts, positions and paths read back
 * always come from the COM object and depend on earlier calls on that object.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace VRDEditOCXLib {
	/// <summary>
	/// ComImport with this Guid binds the interface to the object's existing dispatch interface
	/// instead of defining a new one. InterfaceIsIDispatch and FDispatchable make every call
	/// late-bound through IDispatch, so member order here forms no vtable and can be rearranged,
	/// while a changed DispId would call a different member or none.
	/// </summary>
	[
		Guid("2BA6A350-D208-42F1-B96E-DC84B08D73B7"), 
		ComImport, 
		TypeLibType(TypeLibTypeFlags.FDispatchable), 
		InterfaceType(ComInterfaceType.InterfaceIsIDispatch)
	]
	public interface _DVRDEditOCX {
		/// <summary>
		/// Every member uses this attribute pattern: InternalCall with MethodCodeType.Runtime
		/// leaves the body to the runtime's COM call path, and PreserveSig keeps the declared
		/// return type as the method's result. The path goes out as a BSTR, and the bool result is
		/// marshaled as VARIANT_BOOL.
		/// </summary>
		[DispId(100), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool FileOpen([MarshalAs(UnmanagedType.BStr)] string szFilename);

		/// <summary>
		/// Both the path and szProfile go out as BSTRs; ProfilesGetProfileName and
		/// ProfilesGetProfileXML are the members in this interface that produce profile strings.
		/// </summary>
		[DispId(101), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool FileSaveAs(
			[MarshalAs(UnmanagedType.BStr)] string szFilename, 
			[MarshalAs(UnmanagedType.BStr)] string szProfile);

		[DispId(102), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool FileSaveProjectAs([MarshalAs(UnmanagedType.BStr)] string szFilename);

		/// <summary>
		/// Returns nothing, so there is no result to check; FileHasUnsavedEdits (DispId 107) is the
		/// member that reports pending edits and can be read before this call.
		/// </summary>
		[DispId(103), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void FileClose();

		[DispId(104), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string FileGetOpenFilePath();

		[DispId(105), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string FileGetOpenProjectPath();

		/// <summary>
		/// iMuxRateBPS is a 32-bit unsigned value, so it accepts 0 to 4,294,967,295; a rate such as
		/// 20,000,000 fits, but a long must be range-checked before the cast. iMuxType is a ushort,
		/// and both flags travel as VARIANT_BOOL.
		/// </summary>
		[DispId(106), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void FileSetTSOutputMuxRate(uint iMuxRateBPS, bool bOmitNullPackets, ushort iMuxType, bool bAbortOnUnderflow);

		[DispId(107), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool FileHasUnsavedEdits();

		[DispId(108), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void FileAbortOutput();

		[DispId(109), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string FileGetProgramInfoXML();

		/// <summary>
		/// All five arguments are ushort, so each part accepts 0 to 65,535 at the interop layer.
		/// This signature does not restrict hours, minutes, seconds or frame to clock ranges; any
		/// such limits belong to the object.
		/// </summary>
		[DispId(110), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void FileSetOutputTimecodeStart(ushort nMode, ushort iHours, ushort iMinutes, ushort iSeconds, ushort iFrame);

		[DispId(111), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		uint FileGetCurrentPID(ushort nStream);

		/// <summary>
		/// The project XML comes back as a BSTR that the marshaler turns into a managed string;
		/// FileLoadProjectXML (DispId 113) is the member that takes project XML in and returns a
		/// bool.
		/// </summary>
		[DispId(112), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string FileGetProjectXML();

		[DispId(113), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool FileLoadProjectXML([MarshalAs(UnmanagedType.BStr)] string szXML);

		[DispId(114), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void FileRefresh();

		/// <summary>
		/// Navigation getters take no arguments and return unsigned 64-bit values read from the
		/// object's currently loaded video.
		/// </summary>
		[DispId(200), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ulong NavigationGetVideoLength();

		[DispId(201), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ulong NavigationGetPosition();

		[DispId(202), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ulong NavigationGetStartPos();

		[DispId(203), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ulong NavigationGetStartByte();

		[DispId(204), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ulong NavigationGetEndPos();

		[DispId(205), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ulong NavigationGetEndByte();

		[DispId(206), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ulong NavigationGetVideoBytes();

		/// <summary>
		/// Takes and returns ulong. A position computed in signed arithmetic must be clamped at
		/// zero before the cast, because (ulong)(-1L) becomes 18,446,744,073,709,551,615. The same
		/// applies to the start and end setters below.
		/// </summary>
		[DispId(207), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ulong NavigationSetPosition(ulong dsPosition);

		[DispId(208), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ulong NavigationSetStartPos(ulong dsPosition);

		[DispId(209), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ulong NavigationSetEndPos(ulong dsPosition);

		/// <summary>
		/// nFrames is a uint count and bIFrames a VARIANT_BOOL flag; NavigationStepBackward (DispId
		/// 211) takes the same pair of parameters.
		/// </summary>
		[DispId(210), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ulong NavigationStepForward(uint nFrames, bool bIFrames);

		[DispId(211), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ulong NavigationStepBackward(uint nFrames, bool bIFrames);

		/// <summary>
		/// The jump members take a single uint and no flag, unlike the step members above.
		/// </summary>
		[DispId(212), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ulong NavigationJumpForward(uint nSeconds);

		[DispId(213), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ulong NavigationJumpBackward(uint nSeconds);

		[DispId(214), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void NavigationPlayVideo();

		[DispId(215), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void NavigationPauseVideo();

		/// <summary>
		/// Play and pause return nothing; these bool queries are how a caller reads playback and
		/// load state. NavigationIsVideoLoaded lets code check for a loaded video before using the
		/// position members.
		/// </summary>
		[DispId(216), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool NavigationIsVideoPlaying();

		[DispId(217), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool NavigationIsVideoLoaded();

		[DispId(218), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ushort NavigationGetCurrentFrameType();

		/// <summary>
		/// The handle is typed int and tagged stdole.OLE_HANDLE, so it arrives as a 32-bit integer;
		/// any conversion to IntPtr for use with GDI happens in the caller.
		/// </summary>
		[DispId(219), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: ComAliasName("stdole.OLE_HANDLE")]
		int NavigationGetCurrentFrameBitmap();

		/// <summary>
		/// hDC is an OLE_HANDLE passed as a 32-bit int, width and height are uint, the transparent
		/// colour is a string rather than a numeric colour, and fAlpha is a single-precision float.
		/// NavigationAdjustOverlayBitmapTransparency (DispId 221) takes only a new alpha value.
		/// </summary>
		[DispId(220), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void NavigationSetOverlayBitmap(
			[ComAliasName("stdole.OLE_HANDLE")] int hDC, 
			uint iWidth, 
			uint iHeight, 
			[MarshalAs(UnmanagedType.BStr)] string szTransColor, 
			float fAlpha);

		[DispId(221), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void NavigationAdjustOverlayBitmapTransparency(float fAlpha);

		[DispId(222), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ulong NavigationGetFrameLength();

		[DispId(223), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void NavigationCaptureFrame([MarshalAs(UnmanagedType.BStr)] string szFilename);

		/// <summary>
		/// hOutputStruct is an OLE_HANDLE-aliased int, so the caller passes a 32-bit handle and
		/// receives a uint result directly. NavigationGetCurrentFrameVANC (DispId 225) has the same
		/// shape.
		/// </summary>
		[DispId(224), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		uint NavigationGetCurrentFrameYUV([ComAliasName("stdole.OLE_HANDLE")] int hOutputStruct);

		[DispId(225), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		uint NavigationGetCurrentFrameVANC([ComAliasName("stdole.OLE_HANDLE")] int hOutputStruct);

		[DispId(226), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		uint NavigationGetVancAFD();

		[DispId(227), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		uint NavigationGetVancCaptionCount();

		/// <summary>
		/// Returns a ushort, so the count read through this interface tops out at 65,535. Every cut
		/// list index parameter is also ushort, so an int index must be cast before the call.
		/// </summary>
		[DispId(400), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ushort CutListGetCount();

		/// <summary>
		/// A cut is given twice, as start and end positions and as start and end byte offsets, all
		/// ulong. These match the ulong pairs the navigation getters return: NavigationGetStartPos
		/// with NavigationGetStartByte, and NavigationGetEndPos with NavigationGetEndByte.
		/// bAutoReplaceOverlap travels as VARIANT_BOOL, and a bool comes back.
		/// </summary>
		[DispId(401), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool CutListAddCut(
			ulong dsCutStart, 
			ulong dsCutEnd, 
			ulong llCutStartByte, 
			ulong llCutEndByte, 
			bool bAutoReplaceOverlap);

		[DispId(402), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool CutListRemoveCut(ushort iIndex);

		[DispId(403), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void CutListInvertCuts();

		/// <summary>
		/// Each of the four getters reads one field of one cut by ushort index, so reading a whole
		/// cut takes four separate IDispatch calls.
		/// </summary>
		[DispId(404), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ulong CutListGetCutStart(ushort iIndex);

		[DispId(405), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ulong CutListGetCutStartByte(ushort iIndex);

		[DispId(406), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ulong CutListGetCutEnd(ushort iIndex);

		[DispId(407), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ulong CutListGetCutEndByte(ushort iIndex);

		/// <summary>
		/// Cut names go in and out as BSTRs, keyed by the same ushort index as the other cut list
		/// members.
		/// </summary>
		[DispId(408), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void CutListSetCutName(ushort iIndex, [MarshalAs(UnmanagedType.BStr)] string szCutname);

		[DispId(409), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string CutListGetCutName(ushort iIndex);

		[DispId(410), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool CutListHighlightAndSeekToCut(ushort iIndex, bool bSeekToEnd);

		/// <summary>
		/// Joiner members follow the cut list pattern: a ushort count, ushort indices for removal,
		/// and XML as BSTR for saving and loading. JoinerListAddCurrentProject takes no argument,
		/// so it acts on whatever project the object holds at the time.
		/// </summary>
		[DispId(500), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ushort JoinerListGetCount();

		[DispId(501), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool JoinerListAddCurrentProject();

		[DispId(502), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool JoinerListRemoveProject(ushort iIndex);

		/// <summary>
		/// Unlike FileSaveAs, the second parameter here is named as profile XML; both strings go
		/// out as BSTRs.
		/// </summary>
		[DispId(503), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool JoinerListSaveAs([MarshalAs(UnmanagedType.BStr)] string szFilename, [MarshalAs(UnmanagedType.BStr)] string szProfileXML);

		[DispId(504), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string JoinerListGetXML();

		[DispId(505), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool JoinerListLoadXML([MarshalAs(UnmanagedType.BStr)] string szXML);

		/// <summary>
		/// Profiles are read by ushort index, matching the ushort count returned here.
		/// ProfilesRefreshProfileList (DispId 605) returns nothing, so a caller re-reads the count
		/// and names after it.
		/// </summary>
		[DispId(600), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ushort ProfilesGetCount();

		[DispId(601), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string ProfilesGetProfileName(ushort iIndex);

		[DispId(602), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string ProfilesGetProfileXML(ushort iIndex);

		[DispId(603), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool ProfilesIsProfileEnabled(ushort iIndex);

		[DispId(604), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string ProfilesGetProfileExtension(ushort iIndex);

		[DispId(605), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void ProfilesRefreshProfileList();

		/// <summary>
		/// Members in the 700 range act on the control's own dialogs and display. Every Show member
		/// returns nothing, so any outcome has to be read back through other members.
		/// </summary>
		[DispId(700), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void UISetDialogMode(ushort nDlgMode);

		/// <summary>
		/// Colour channels are ushort, so the interop layer accepts 0 to 65,535 per channel; this
		/// signature does not limit them to 0 to 255.
		/// </summary>
		[DispId(701), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void UISetBackgroundColor(ushort nRed, ushort nGreen, ushort nBlue, bool bUseGradient);

		[DispId(702), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void UIShowFileOpenDialog();

		[DispId(703), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void UIShowFileOpenProjectDialog();

		[DispId(704), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void UIShowFileSaveAsDialog();

		[DispId(705), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void UIShowFileSaveProjectAsDialog();

		[DispId(706), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void UIShowGotoTimecodeDialog();

		[DispId(708), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void UIShowJoinerDialog();

		[DispId(709), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void UIShowJoinerSaveAsDialog();

		[DispId(710), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void UIShowSelectStreamDialog();

		[DispId(711), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void UIShowTrimAndCopyDialog();

		[DispId(712), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void UIShowQSFDialog();

		[DispId(713), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void UIShowProgramInfoDialog();

		[DispId(714), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void UIShowOptionsDialog();

		/// <summary>
		/// Toggle members flip a state and return nothing. Each toggle except UIToggleAudioMeters
		/// has a matching bool query, such as UIIsOnScreenInfoActive here, which is how a caller
		/// learns the state before or after toggling.
		/// </summary>
		[DispId(715), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void UIToggleOnScreenInfo();

		[DispId(716), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool UIIsOnScreenInfoActive();

		[DispId(717), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void UIShowChangeDisplayPropsDialog();

		[DispId(718), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void UIToggleThumbnails();

		[DispId(719), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool UIIsThumbNailsActive();

		[DispId(720), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void UIShowThumbnailParamsDialog();

		/// <summary>
		/// Same five-part ushort shape as FileSetOutputTimecodeStart; UIGetFirstFrameTimecode
		/// (DispId 738) returns a single ulong rather than five parts.
		/// </summary>
		[DispId(721), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void UISetFirstFrameTimecode(ushort nOffsetMode, ushort iHours, ushort iMinutes, ushort iSeconds, ushort iFrame);

		[DispId(722), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void UITogglePreviewMode();

		[DispId(723), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool UIIsPreviewModeActive();

		[DispId(724), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void UIToggleNavigationSlider();

		[DispId(725), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool UIIsNavigationSliderVisible();

		[DispId(726), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void UIToggleClosedCaptions();

		[DispId(727), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool UIIsClosedCaptionsActive();

		[DispId(728), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void UIShowRegisterDialog();

		[DispId(729), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void UISetVolume(ushort iLevel);

		/// <summary>
		/// The eight window and navbar geometry getters return uint. Using them with signed types
		/// such as System.Drawing.Rectangle needs a cast.
		/// </summary>
		[DispId(730), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		uint UIGetVideoWindowLeft();

		[DispId(731), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		uint UIGetVideoWindowTop();

		[DispId(732), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		uint UIGetVideoWindowWidth();

		[DispId(733), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		uint UIGetVideoWindowHeight();

		[DispId(734), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		uint UIGetNavbarLeft();

		[DispId(735), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		uint UIGetNavbarTop();

		[DispId(736), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		uint UIGetNavbarWidth();

		[DispId(737), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		uint UIGetNavbarHeight();

		[DispId(738), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ulong UIGetFirstFrameTimecode();

		[DispId(739), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void UIShowStreamInternals();

		[DispId(740), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void UIToggleAudioMeters();

		[DispId(741), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void UIShowEditProfilesDialog();

		/// <summary>
		/// Helpers convert between the ulong time values used by the navigation and cut list
		/// members and display strings, timecode parts and frame numbers. The Without Offset
		/// variant at DispId 809 takes the same ulong argument.
		/// </summary>
		[DispId(800), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string HelperGetFormattedTime(ulong dsTime);

		/// <summary>
		/// Here the timecode parts are int, not ushort as in the two setters above, so the same
		/// values need different casts depending on the member.
		/// </summary>
		[DispId(801), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ulong HelperGetDSFromTimecode(int iHours, int iMinutes, int iSeconds, int iFrame);

		[DispId(802), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool HelperRegisterKey([MarshalAs(UnmanagedType.BStr)] string szName, [MarshalAs(UnmanagedType.BStr)] string szKey);

		[DispId(803), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string HelperGetLogPath();

		[DispId(804), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void HelperDisplayLog();

		[DispId(805), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string HelperCreateSafeSaveName([MarshalAs(UnmanagedType.BStr)] string szFilename);

		[DispId(807), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ushort HelperGetCurrentBuildNumber();

		/// <summary>
		/// HelperGetFrameNumberFromDS returns uint, while HelperGetDSFromFrameNumber (DispId 810)
		/// takes int, so a round trip needs a cast. Frame numbers above 2,147,483,647 do not fit
		/// the int parameter.
		/// </summary>
		[DispId(808), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		uint HelperGetFrameNumberFromDS(ulong dsTime);

		[DispId(809), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string HelperGetFormattedTimeWithoutOffset(ulong dsTime);

		[DispId(810), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ulong HelperGetDSFromFrameNumber(int iFrame);

		[DispId(811), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool HelperIsRegistered();

		[DispId(812), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ulong HelperGetDSFromTimecodeString([MarshalAs(UnmanagedType.BStr)] string szTimecode);

		/// <summary>
		/// The module name is marshaled as LPWStr, a null-terminated UTF-16 pointer, rather than as
		/// the BSTR used by most strings here; HelperGetLicenseModuleDaysRemaining does the same.
		/// The result is this library's LICENSE_STATUS type, tagged with ComAliasName.
		/// </summary>
		[DispId(813), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: ComAliasName("VRDEditOCXLib.LICENSE_STATUS")]
		LICENSE_STATUS HelperGetLicenseModuleStatus([MarshalAs(UnmanagedType.LPWStr)] string szModuleName);

		[DispId(814), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		uint HelperGetLicenseModuleDaysRemaining([MarshalAs(UnmanagedType.LPWStr)] string szModuleName);

		/// <summary>
		/// Undo and Redo return ushort values, and each has a bool availability query. Those
		/// queries are the only way this interface offers to learn beforehand whether either call
		/// has anything to act on.
		/// </summary>
		[DispId(900), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ushort Undo();

		[DispId(901), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool IsUndoAvailable();

		[DispId(902), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ushort Redo();

		[DispId(903), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool IsRedoAvailable();

		/// <summary>
		/// Options are name and value string pairs with no typed values, so numbers and flags must
		/// be formatted to strings before SetOption and parsed from what GetOption returns.
		/// </summary>
		[DispId(904), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool SetOption([MarshalAs(UnmanagedType.BStr)] string szOptionName, [MarshalAs(UnmanagedType.BStr)] string szOptionValue);

		[DispId(905), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string GetOption([MarshalAs(UnmanagedType.BStr)] string szOptionName);

		/// <summary>
		/// fAdjustedVolume is a float, while UISetVolume takes a ushort level.
		/// </summary>
		[DispId(1000), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void AudioSetAdjustedVolume(float fAdjustedVolume);

		/// <summary>
		/// szAlgorithm is marshaled as LPWStr, and the result is a raw int rather than a bool.
		/// </summary>
		[DispId(1001), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		int AudioSetMeterOptions([MarshalAs(UnmanagedType.LPWStr)] string szAlgorithm, uint iAttackMS, uint iDecayMS, uint iPeakDecayMS);

		/// <summary>
		/// bEnable is an int, not a bool, so it is not marshaled as VARIANT_BOOL; the caller passes
		/// an integer such as 0 or 1.
		/// </summary>
		[DispId(1002), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void AudioEnableMetering(int bEnable);

		/// <summary>
		/// Stream indices are ushort, matching AudioGetStreamCount and AudioGetSelectedStreamIndex.
		/// </summary>
		[DispId(1003), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void AudioSelectStream(ushort iStreamIndex);

		[DispId(1004), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ushort AudioGetStreamCount();

		[DispId(1005), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string AudioGetStreamName(ushort iStreamIndex);

		[DispId(1006), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		ushort AudioGetSelectedStreamIndex();

		/// <summary>
		/// hOutputStruct is a plain uint here, not the OLE_HANDLE-aliased int used by
		/// NavigationGetCurrentFrameYUV, so the two handle parameters need different managed types.
		/// </summary>
		[DispId(1100), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		uint OutputGetVideoFrame(uint hOutputStruct);

		/// <summary>
		/// iStreamNum is a signed short, unlike the ushort stream indices of the audio members, so
		/// values above 32,767 cannot be passed.
		/// </summary>
		[DispId(1101), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		uint OutputGetAudioFrame(uint hOutputStruct, short iStreamNum);

		[DispId(1102), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		uint OutputGetClassContext();

		/// <summary>
		/// Members in the 2000 range return int instead of bool, so the caller has to read the
		/// outcome from the integer the object returns; RWFileOpen takes the name as a BSTR.
		/// </summary>
		[DispId(2000), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		int RWFileOpen([MarshalAs(UnmanagedType.BStr)] string szName);

		[DispId(2001), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		int RWWriteMetadata();

		/// <summary>
		/// The metadata string comes back as a BSTR, while RWClearMetatadata takes no arguments and
		/// returns an int like the other members in this range.
		/// </summary>
		[DispId(2002), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string RWGetMetadataString();

		[DispId(2003), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		int RWClearMetatadata();
	}
}
