// STAND-IN: the members of the editing control that no program here calls. Each throws
// NotSupportedException naming itself.
namespace AxVRDEditOCXLib
{
    using System;
    using VRDEditOCXLib;

    public sealed partial class VRDEditEngine
    {
        /// <summary>
        /// Each stub here ignores its arguments, touches no engine state and opens no dialog, so a
        /// call fails the same way whatever it is given, where the real editing control would act
        /// on the open file or show its window.
        /// </summary>
        public bool FileSaveProjectAs(string szFilename) {{ throw new NotSupportedException("FileSaveProjectAs"); }}
        public string FileGetOpenProjectPath() {{ throw new NotSupportedException("FileGetOpenProjectPath"); }}
        public void FileSetTSOutputMuxRate(uint iMuxRateBPS, bool bOmitNullPackets, ushort iMuxType, bool bAbortOnUnderflow) {{ throw new NotSupportedException("FileSetTSOutputMuxRate"); }}
        public bool FileHasUnsavedEdits() {{ throw new NotSupportedException("FileHasUnsavedEdits"); }}
        public void FileAbortOutput() {{ throw new NotSupportedException("FileAbortOutput"); }}
        public void FileSetOutputTimecodeStart(ushort nMode, ushort iHours, ushort iMinutes, ushort iSeconds, ushort iFrame) {{ throw new NotSupportedException("FileSetOutputTimecodeStart"); }}
        public uint FileGetCurrentPID(ushort nStream) {{ throw new NotSupportedException("FileGetCurrentPID"); }}
        public void FileRefresh() {{ throw new NotSupportedException("FileRefresh"); }}
        public ulong NavigationGetStartByte() {{ throw new NotSupportedException("NavigationGetStartByte"); }}
        public ulong NavigationGetEndByte() {{ throw new NotSupportedException("NavigationGetEndByte"); }}
        public ulong NavigationGetVideoBytes() {{ throw new NotSupportedException("NavigationGetVideoBytes"); }}
        public ushort NavigationGetCurrentFrameType() {{ throw new NotSupportedException("NavigationGetCurrentFrameType"); }}
        public int NavigationGetCurrentFrameBitmap() {{ throw new NotSupportedException("NavigationGetCurrentFrameBitmap"); }}
        public void NavigationSetOverlayBitmap(int hDC, uint iWidth, uint iHeight, string szTransColor, float fAlpha) {{ throw new NotSupportedException("NavigationSetOverlayBitmap"); }}
        public void NavigationAdjustOverlayBitmapTransparency(float fAlpha) {{ throw new NotSupportedException("NavigationAdjustOverlayBitmapTransparency"); }}
        public void NavigationCaptureFrame(string szFilename) {{ throw new NotSupportedException("NavigationCaptureFrame"); }}
        public uint NavigationGetCurrentFrameYUV(int hOutputStruct) {{ throw new NotSupportedException("NavigationGetCurrentFrameYUV"); }}
        public uint NavigationGetCurrentFrameVANC(int hOutputStruct) {{ throw new NotSupportedException("NavigationGetCurrentFrameVANC"); }}
        public uint NavigationGetVancAFD() {{ throw new NotSupportedException("NavigationGetVancAFD"); }}
        public uint NavigationGetVancCaptionCount() {{ throw new NotSupportedException("NavigationGetVancCaptionCount"); }}
        public void CutListInvertCuts() {{ throw new NotSupportedException("CutListInvertCuts"); }}
        public ulong CutListGetCutStartByte(ushort iIndex) {{ throw new NotSupportedException("CutListGetCutStartByte"); }}
        public ulong CutListGetCutEndByte(ushort iIndex) {{ throw new NotSupportedException("CutListGetCutEndByte"); }}
        public void CutListSetCutName(ushort iIndex, string szCutname) {{ throw new NotSupportedException("CutListSetCutName"); }}
        public string CutListGetCutName(ushort iIndex) {{ throw new NotSupportedException("CutListGetCutName"); }}
        public bool CutListHighlightAndSeekToCut(ushort iIndex, bool bSeekToEnd) {{ throw new NotSupportedException("CutListHighlightAndSeekToCut"); }}
        public string JoinerListGetXML() {{ throw new NotSupportedException("JoinerListGetXML"); }}
        public bool JoinerListLoadXML(string szXML) {{ throw new NotSupportedException("JoinerListLoadXML"); }}
        public void ProfilesRefreshProfileList() {{ throw new NotSupportedException("ProfilesRefreshProfileList"); }}
        public void UISetDialogMode(ushort nDlgMode) {{ throw new NotSupportedException("UISetDialogMode"); }}
        public void UISetBackgroundColor(ushort nRed, ushort nGreen, ushort nBlue, bool bUseGradient) {{ throw new NotSupportedException("UISetBackgroundColor"); }}
        public void UIShowFileOpenDialog() {{ throw new NotSupportedException("UIShowFileOpenDialog"); }}
        public void UIShowFileOpenProjectDialog() {{ throw new NotSupportedException("UIShowFileOpenProjectDialog"); }}
        public void UIShowFileSaveAsDialog() {{ throw new NotSupportedException("UIShowFileSaveAsDialog"); }}
        public void UIShowFileSaveProjectAsDialog() {{ throw new NotSupportedException("UIShowFileSaveProjectAsDialog"); }}
        public void UIShowGotoTimecodeDialog() {{ throw new NotSupportedException("UIShowGotoTimecodeDialog"); }}
        public void UIShowJoinerDialog() {{ throw new NotSupportedException("UIShowJoinerDialog"); }}
        public void UIShowJoinerSaveAsDialog() {{ throw new NotSupportedException("UIShowJoinerSaveAsDialog"); }}
        public void UIShowSelectStreamDialog() {{ throw new NotSupportedException("UIShowSelectStreamDialog"); }}
        public void UIShowTrimAndCopyDialog() {{ throw new NotSupportedException("UIShowTrimAndCopyDialog"); }}
        public void UIShowOptionsDialog() {{ throw new NotSupportedException("UIShowOptionsDialog"); }}
        public void UIToggleOnScreenInfo() {{ throw new NotSupportedException("UIToggleOnScreenInfo"); }}
        public bool UIIsOnScreenInfoActive() {{ throw new NotSupportedException("UIIsOnScreenInfoActive"); }}
        public void UIShowChangeDisplayPropsDialog() {{ throw new NotSupportedException("UIShowChangeDisplayPropsDialog"); }}
        public void UIShowThumbnailParamsDialog() {{ throw new NotSupportedException("UIShowThumbnailParamsDialog"); }}
        public void UISetFirstFrameTimecode(ushort nOffsetMode, ushort iHours, ushort iMinutes, ushort iSeconds, ushort iFrame) {{ throw new NotSupportedException("UISetFirstFrameTimecode"); }}
        public void UITogglePreviewMode() {{ throw new NotSupportedException("UITogglePreviewMode"); }}
        public bool UIIsPreviewModeActive() {{ throw new NotSupportedException("UIIsPreviewModeActive"); }}
        public void UIToggleNavigationSlider() {{ throw new NotSupportedException("UIToggleNavigationSlider"); }}
        public bool UIIsNavigationSliderVisible() {{ throw new NotSupportedException("UIIsNavigationSliderVisible"); }}
        public uint UIGetVideoWindowLeft() {{ throw new NotSupportedException("UIGetVideoWindowLeft"); }}
        public uint UIGetVideoWindowTop() {{ throw new NotSupportedException("UIGetVideoWindowTop"); }}
        public uint UIGetVideoWindowWidth() {{ throw new NotSupportedException("UIGetVideoWindowWidth"); }}
        public uint UIGetVideoWindowHeight() {{ throw new NotSupportedException("UIGetVideoWindowHeight"); }}
        public uint UIGetNavbarLeft() {{ throw new NotSupportedException("UIGetNavbarLeft"); }}
        public uint UIGetNavbarTop() {{ throw new NotSupportedException("UIGetNavbarTop"); }}
        public uint UIGetNavbarWidth() {{ throw new NotSupportedException("UIGetNavbarWidth"); }}
        public uint UIGetNavbarHeight() {{ throw new NotSupportedException("UIGetNavbarHeight"); }}
        public ulong UIGetFirstFrameTimecode() {{ throw new NotSupportedException("UIGetFirstFrameTimecode"); }}
        public void UIShowStreamInternals() {{ throw new NotSupportedException("UIShowStreamInternals"); }}
        public void UIToggleAudioMeters() {{ throw new NotSupportedException("UIToggleAudioMeters"); }}
        public string HelperGetFormattedTime(ulong dsTime) {{ throw new NotSupportedException("HelperGetFormattedTime"); }}
        public bool HelperRegisterKey(string szName, string szKey) {{ throw new NotSupportedException("HelperRegisterKey"); }}
        public void HelperDisplayLog() {{ throw new NotSupportedException("HelperDisplayLog"); }}
        public string HelperCreateSafeSaveName(string szFilename) {{ throw new NotSupportedException("HelperCreateSafeSaveName"); }}
        public ushort HelperGetCurrentBuildNumber() {{ throw new NotSupportedException("HelperGetCurrentBuildNumber"); }}
        public uint HelperGetFrameNumberFromDS(ulong dsTime) {{ throw new NotSupportedException("HelperGetFrameNumberFromDS"); }}
        public string HelperGetFormattedTimeWithoutOffset(ulong dsTime) {{ throw new NotSupportedException("HelperGetFormattedTimeWithoutOffset"); }}
        public bool HelperIsRegistered() {{ throw new NotSupportedException("HelperIsRegistered"); }}
        public ulong HelperGetDSFromTimecodeString(string szTimecode) {{ throw new NotSupportedException("HelperGetDSFromTimecodeString"); }}
        public uint HelperGetLicenseModuleDaysRemaining(string szModuleName) {{ throw new NotSupportedException("HelperGetLicenseModuleDaysRemaining"); }}
        public void AudioSetAdjustedVolume(float fAdjustedVolume) {{ throw new NotSupportedException("AudioSetAdjustedVolume"); }}
        public int AudioSetMeterOptions(string szAlgorithm, uint iAttackMS, uint iDecayMS, uint iPeakDecayMS) {{ throw new NotSupportedException("AudioSetMeterOptions"); }}
        public string AudioGetStreamName(ushort iStreamIndex) {{ throw new NotSupportedException("AudioGetStreamName"); }}
        public ushort AudioGetSelectedStreamIndex() {{ throw new NotSupportedException("AudioGetSelectedStreamIndex"); }}
        public uint OutputGetVideoFrame(uint hOutputStruct) {{ throw new NotSupportedException("OutputGetVideoFrame"); }}
        public uint OutputGetAudioFrame(uint hOutputStruct, short iStreamNum) {{ throw new NotSupportedException("OutputGetAudioFrame"); }}
        public uint OutputGetClassContext() {{ throw new NotSupportedException("OutputGetClassContext"); }}
    }
}
