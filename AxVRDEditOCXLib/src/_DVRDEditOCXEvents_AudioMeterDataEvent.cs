/*
 * Holds one audio meter reading: the stream and channel indexes, the level and peak values, and
 * the frame timestamp, all as public writable fields.
 */
namespace AxVRDEditOCXLib
{
    public class _DVRDEditOCXEvents_AudioMeterDataEvent
    {
        public float fLeveDB;
        public float fPeakDB;
        public ulong framePTS;
        public uint iChannelIndex;
        public uint iStreamIndex;

        /// <summary>
        /// Arguments run stream, channel, level, peak, timestamp, which is not the field
        /// declaration order, so callers must follow this order.
        /// </summary>
        public _DVRDEditOCXEvents_AudioMeterDataEvent(uint iStreamIndex, uint iChannelIndex, float fLeveDB, float fPeakDB, ulong framePTS)
        {
            this.iStreamIndex = iStreamIndex;
            this.iChannelIndex = iChannelIndex;
            this.fLeveDB = fLeveDB;
            this.fPeakDB = fPeakDB;
            this.framePTS = framePTS;
        }
    }
}
