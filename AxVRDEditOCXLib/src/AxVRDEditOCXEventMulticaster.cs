/*
 * Forwards COM event callbacks from the editing control's _DVRDEditOCXEvents interface to the
 * owning AxVRDEditOCX wrapper. Each callback packs its arguments, unchanged, into a matching
 * event-args object and calls the parent's matching Raise method, passing the parent as sender.
 * The only state is the parent reference, so the parent must be supplied at construction before
 * any callback arrives.
 */
using System;
using System.Runtime.InteropServices;

namespace AxVRDEditOCXLib
{
	/// <summary>
	/// ClassInterfaceType.None keeps COM from generating a class interface, so COM clients see only
	/// the implemented event interface.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	public class AxVRDEditOCXEventMulticaster : VRDEditOCXLib._DVRDEditOCXEvents
	{
		/// <summary>
		/// Used as both the target and the sender for every raised event; if it is null, each
		/// callback throws NullReferenceException.
		/// </summary>
		private AxVRDEditOCX parent;

		public AxVRDEditOCXEventMulticaster(AxVRDEditOCX parent)
		{
			this.parent = parent;
		}

		public virtual void VideoPositionChanged(ulong dsNewPosition)
		{

			_DVRDEditOCXEvents_VideoPositionChangedEvent e = new _DVRDEditOCXEvents_VideoPositionChangedEvent(dsNewPosition);
			parent.RaiseOnVideoPositionChanged(parent, e);

		}

		public virtual void VideoStateChanged(bool bIsVideoPlaying)
		{

			_DVRDEditOCXEvents_VideoStateChangedEvent e = new _DVRDEditOCXEvents_VideoStateChangedEvent(bIsVideoPlaying);
			parent.RaiseOnVideoStateChanged(parent, e);

		}

		public virtual void OutputStatusUpdate(ushort iPercent, uint iSecondsRemaining, ushort iSceneNum, ushort iTotalScenes, ushort iFileNum, ushort iTotalFiles)
		{

			_DVRDEditOCXEvents_OutputStatusUpdateEvent e = new _DVRDEditOCXEvents_OutputStatusUpdateEvent(iPercent, iSecondsRemaining, iSceneNum, iTotalScenes, iFileNum, iTotalFiles);
			parent.RaiseOnOutputStatusUpdate(parent, e);

		}

		public virtual void OutputComplete(string szOutputInfoXML, bool bAborted)
		{

			_DVRDEditOCXEvents_OutputCompleteEvent e = new _DVRDEditOCXEvents_OutputCompleteEvent(szOutputInfoXML, bAborted);
			parent.RaiseOnOutputComplete(parent, e);

		}

		public virtual void VideoPositionChangedPrecise(ulong dsNewPosition)
		{

			_DVRDEditOCXEvents_VideoPositionChangedPreciseEvent e = new _DVRDEditOCXEvents_VideoPositionChangedPreciseEvent(dsNewPosition);
			parent.RaiseOnVideoPositionChangedPrecise(parent, e);

		}

		public virtual void ControlPositionChanged()
		{

			EventArgs e = new EventArgs();
			// This event carries no data, so a plain EventArgs is sent rather than a dedicated
			// event-args type.
			parent.RaiseOnControlPositionChanged(parent, e);

		}

		public virtual void DragAndDropFiles(string szFileList)
		{

			_DVRDEditOCXEvents_DragAndDropFilesEvent e = new _DVRDEditOCXEvents_DragAndDropFilesEvent(szFileList);
			parent.RaiseOnDragAndDropFiles(parent, e);

		}

		public virtual void AudioMeterData(uint iStreamIndex, uint iChannelIndex, float fLeveDB, float fPeakDB, ulong framePTS)
		{

			_DVRDEditOCXEvents_AudioMeterDataEvent e = new _DVRDEditOCXEvents_AudioMeterDataEvent(iStreamIndex, iChannelIndex, fLeveDB, fPeakDB, framePTS);
			parent.RaiseOnAudioMeterData(parent, e);

		}

	}
}
