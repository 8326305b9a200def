/*
 * Receives the control's event callbacks through the _DVRDEditOCXEvents interface and hands each
 * one, with its arguments unchanged, to the matching public delegate field. A callback whose
 * delegate is null is dropped silently. The file also declares the LICENSE_STATUS values.
 */
namespace VRDEditOCXLib
{
	using System.Runtime.InteropServices;
		
	/// <summary>
	/// ClassInterfaceType.None means COM sees this class only through the interfaces it implements,
	/// here the events interface. FHidden marks the type as hidden in the type library.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FHidden)]
	public sealed class _DVRDEditOCXEvents_SinkHelper : _DVRDEditOCXEvents
	{
		/// <summary>
		/// Each delegate field is public and starts null, so the code that holds the helper assigns
		/// them; a null field means that event is ignored.
		/// </summary>
		public _DVRDEditOCXEvents_VideoPositionChangedEventHandler m_VideoPositionChangedDelegate;

		public _DVRDEditOCXEvents_VideoStateChangedEventHandler m_VideoStateChangedDelegate;

		public _DVRDEditOCXEvents_OutputStatusUpdateEventHandler m_OutputStatusUpdateDelegate;

		public _DVRDEditOCXEvents_OutputCompleteEventHandler m_OutputCompleteDelegate;

		public _DVRDEditOCXEvents_VideoPositionChangedPreciseEventHandler m_VideoPositionChangedPreciseDelegate;

		public _DVRDEditOCXEvents_ControlPositionChangedEventHandler m_ControlPositionChangedDelegate;

		public _DVRDEditOCXEvents_DragAndDropFilesEventHandler m_DragAndDropFilesDelegate;

		public _DVRDEditOCXEvents_AudioMeterDataEventHandler m_AudioMeterDataDelegate;

		/// <summary>
		/// Set to 0 in the constructor and not read or changed anywhere else in this class.
		/// </summary>
		public int m_dwCookie;

		public void VideoPositionChanged(ulong dsNewPosition)
		{
			// The null check lets an event arrive before any handler is attached without throwing.
			if (this.m_VideoPositionChangedDelegate != null)
				this.m_VideoPositionChangedDelegate.Invoke(dsNewPosition);
		}

		public void VideoStateChanged(bool bIsVideoPlaying)
		{
			if (this.m_VideoStateChangedDelegate != null)
				this.m_VideoStateChangedDelegate.Invoke(bIsVideoPlaying);
		}

		/// <summary>
		/// Every argument is passed through as is, with no range checks; for example, iPercent is
		/// not clamped to 100.
		/// </summary>
		public void OutputStatusUpdate(ushort iPercent, uint iSecondsRemaining, ushort iSceneNum, ushort iTotalScenes, ushort iFileNum, ushort iTotalFiles)
		{
			if (this.m_OutputStatusUpdateDelegate != null)
				this.m_OutputStatusUpdateDelegate.Invoke(iPercent, iSecondsRemaining, iSceneNum, iTotalScenes, iFileNum, iTotalFiles);
		}

		public void OutputComplete(string szOutputInfoXML, bool bAborted)
		{
			if (this.m_OutputCompleteDelegate != null)
				this.m_OutputCompleteDelegate.Invoke(szOutputInfoXML, bAborted);
		}

		public void VideoPositionChangedPrecise(ulong dsNewPosition)
		{
			if (this.m_VideoPositionChangedPreciseDelegate != null)
				this.m_VideoPositionChangedPreciseDelegate.Invoke(dsNewPosition);
		}

		public void ControlPositionChanged()
		{
			if (this.m_ControlPositionChangedDelegate != null)
				this.m_ControlPositionChangedDelegate.Invoke();
		}

		public void DragAndDropFiles(string szFileList)
		{
			if (this.m_DragAndDropFilesDelegate != null)
				this.m_DragAndDropFilesDelegate.Invoke(szFileList);
		}

		public void AudioMeterData(uint iStreamIndex, uint iChannelIndex, float fLeveDB, float fPeakDB, ulong framePTS)
		{
			if (this.m_AudioMeterDataDelegate != null)
				this.m_AudioMeterDataDelegate.Invoke(iStreamIndex, iChannelIndex, fLeveDB, fPeakDB, framePTS);
		}

		/// <summary>
		/// Being internal, only this assembly can create the helper.
		/// </summary>
		internal _DVRDEditOCXEvents_SinkHelper()
		{
			this.m_dwCookie = 0;
			this.m_VideoPositionChangedDelegate = null;
			this.m_VideoStateChangedDelegate = null;
			this.m_OutputStatusUpdateDelegate = null;
			this.m_OutputCompleteDelegate = null;
			this.m_VideoPositionChangedPreciseDelegate = null;
			this.m_ControlPositionChangedDelegate = null;
			this.m_DragAndDropFilesDelegate = null;
			this.m_AudioMeterDataDelegate = null;
		}
	}

	/// <summary>
	/// With default numbering, NO_LICENSE is 0, LICENSE_OK 1, LICENSE_EXPIRED 2 and LICENSE_DEMO 3.
	/// </summary>
	public enum LICENSE_STATUS
	{
		NO_LICENSE,
		LICENSE_OK,
		LICENSE_EXPIRED,
		LICENSE_DEMO
	}
}
