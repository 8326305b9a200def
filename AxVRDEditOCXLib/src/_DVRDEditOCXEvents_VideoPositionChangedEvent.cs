/*
 * Carries a new video position as one unsigned 64-bit value, stored exactly as passed.
 */
namespace AxVRDEditOCXLib
{
    public class _DVRDEditOCXEvents_VideoPositionChangedEvent
    {
        public ulong dsNewPosition;

        public _DVRDEditOCXEvents_VideoPositionChangedEvent(ulong dsNewPosition)
        {
            this.dsNewPosition = dsNewPosition;
        }
    }
}
