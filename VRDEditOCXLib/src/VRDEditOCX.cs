namespace VRDEditOCXLib
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The control's coclass interface: its dispatch interface together with its events. It shares
    /// the dispatch interface's GUID, and CoClass names the class that creates the control.
    /// </summary>
    [ComImport]
    [Guid("2BA6A350-D208-42F1-B96E-DC84B08D73B7")]
    [CoClass(typeof(VRDEditOCXClass))]
    public interface VRDEditOCX : _DVRDEditOCX, _DVRDEditOCXEvents_Event
    {
    }

    /// <summary>
    /// The event interface that _DVRDEditOCXEvents_EventProvider serves. Subscribers reach the
    /// provider's add_ and remove_ methods through it, so it declares no member of its own.
    /// </summary>
    [ComVisible(false)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ComEventInterface(typeof(_DVRDEditOCXEvents), typeof(_DVRDEditOCXEvents_EventProvider))]
    public interface _DVRDEditOCXEvents_Event
    {
    }
}
