/*
 * Signature for handlers that receive the sender and the output-complete details.
 */
namespace AxVRDEditOCXLib
{
    public delegate void _DVRDEditOCXEvents_OutputCompleteEventHandler(object sender, _DVRDEditOCXEvents_OutputCompleteEvent e);
}
