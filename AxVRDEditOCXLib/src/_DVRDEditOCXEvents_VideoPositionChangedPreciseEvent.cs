/*
 * Has the same shape as the plain position event, one unsigned 64-bit position, but is a separate
 * type with its own handler.
 */
namespace AxVRDEditOCXLib
{
    public class _DVRDEditOCXEvents_VideoPositionChangedPreciseEvent
    {
        public ulong dsNewPosition;

        public _DVRDEditOCXEvents_VideoPositionChangedPreciseEvent(ulong dsNewPosition)
        {
            this.dsNewPosition = dsNewPosition;
        }
    }
}
