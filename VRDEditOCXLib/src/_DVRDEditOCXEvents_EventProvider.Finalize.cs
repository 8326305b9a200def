namespace VRDEditOCXLib {
    internal sealed partial class _DVRDEditOCXEvents_EventProvider {
        
        /// <summary>
        /// Called by Dispose: unadvises every sink still held and releases the connection point,
        /// as the remove_ methods do for the last one. Nothing to do when no sink was added.
        /// </summary>
        public void Finalize() {
            lock (this) {
                if ((m_ConnectionPoint == null)) {
                    return;
                }
                foreach (_DVRDEditOCXEvents_SinkHelper oSink in m_aEventSinkHelpers) {
                    m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                }
                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                m_ConnectionPoint = null;
                m_aEventSinkHelpers = null;
            }
        }
    }
}
