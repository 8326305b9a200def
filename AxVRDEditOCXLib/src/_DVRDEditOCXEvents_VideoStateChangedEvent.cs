/*
 * Reports a change in video state as one flag that is true while video is playing.
 */
namespace AxVRDEditOCXLib
{
    public class _DVRDEditOCXEvents_VideoStateChangedEvent
    {
        public bool bIsVideoPlaying;

        public _DVRDEditOCXEvents_VideoStateChangedEvent(bool bIsVideoPlaying)
        {
            this.bIsVideoPlaying = bIsVideoPlaying;
        }
    }
}
