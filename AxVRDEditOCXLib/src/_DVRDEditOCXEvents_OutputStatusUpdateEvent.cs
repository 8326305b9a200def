/*
 * Carries one progress snapshot of an output run: a percent value, seconds remaining, and the
 * current and total counts for scenes and files.
 */
namespace AxVRDEditOCXLib
{
    public class _DVRDEditOCXEvents_OutputStatusUpdateEvent
    {
        public ushort iFileNum;
        public ushort iPercent;
        public ushort iSceneNum;
        public uint iSecondsRemaining;
        public ushort iTotalFiles;
        public ushort iTotalScenes;

        /// <summary>
        /// Values are stored as given, with no check that the percent is at most 100 or that a
        /// current number is within its total. Only the seconds remaining is a uint; the others are
        /// ushort and cap at 65535.
        /// </summary>
        public _DVRDEditOCXEvents_OutputStatusUpdateEvent(ushort iPercent, uint iSecondsRemaining, ushort iSceneNum, ushort iTotalScenes, ushort iFileNum, ushort iTotalFiles)
        {
            this.iPercent = iPercent;
            this.iSecondsRemaining = iSecondsRemaining;
            this.iSceneNum = iSceneNum;
            this.iTotalScenes = iTotalScenes;
            this.iFileNum = iFileNum;
            this.iTotalFiles = iTotalFiles;
        }
    }
}
