/*
 * Connects the COM connection-point events of the object passed to the constructor to .NET
 * delegates. The constructor keeps that object's IConnectionPointContainer. The first add_ call,
 * and any add_ after the last subscriber was removed, runs Init to look up the connection point
 * and start an empty sink list. Each add_ creates a new sink helper, advises it so it gets its own
 * cookie, stores the one delegate and records the sink. Each remove_ unadvises the first sink
 * holding an equal delegate and, once no sinks remain, releases the connection point and clears
 * the state. Every add_ and remove_ runs under a lock on the provider.
 */
namespace VRDEditOCXLib {
    /// <summary>
    /// Class that provides bound event support for the _DVRDEditOCXEvents_Event interface
    /// </summary>
    internal sealed partial class _DVRDEditOCXEvents_EventProvider : _DVRDEditOCXEvents_Event, System.IDisposable {
        
        /// <summary>
        /// Set once by the constructor and never cleared, so Init can look the connection point up
        /// again after the last subscriber has gone and a new one arrives.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        
        /// <summary>
        /// One sink helper per add_ call, in subscription order. It is null before the first
        /// subscription and again after the last one is removed, and every remove_ treats null as
        /// "nothing subscribed".
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        
        /// <summary>
        /// A null value means no sink is advised. Each add_ tests it to decide whether Init must
        /// run first.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// Runs only from add_ methods, inside their lock, when the connection point is null. At
        /// that point the sink list is also null, so starting a fresh list loses no sinks.
        /// </summary>
        private void Init() {
            // The control's event source interface. FindConnectionPoint looks up exactly that
            // interface, and a failed lookup comes back as an exception from the interop call,
            // leaving both fields null.
            System.Guid iid = typeof(_DVRDEditOCXEvents).GUID;
            m_ConnectionPointContainer.FindConnectionPoint(ref iid, out m_ConnectionPoint);
            // The list is created only after the lookup succeeds. If the lookup throws, the list
            // stays null and the calling add_ stops before reaching its Advise call.
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        // 
        // Support for VideoPositionChanged and the VideoPositionChangedEventHandler delegate
        //
        /// <summary>
        /// Adds a VideoPositionChangedEventHandler delegate to the list of subscribers
        /// </summary>
        public void add_VideoPositionChanged(_DVRDEditOCXEvents_VideoPositionChangedEventHandler value) {
            // The lock on the instance serializes every add_ and remove_, so Init, the list and
            // the connection point change together.
            lock (this) {
                if ((m_ConnectionPoint == null)) {
                    // Example: a first subscription, or one made after all earlier ones were
                    // removed, finds the connection point null and fetches it again from the
                    // stored container.
                    Init();
                }
                // Every subscription gets its own sink even when the same delegate is added twice.
                // Two adds of one handler therefore mean two advises and two cookies, and each
                // needs its own remove.
                _DVRDEditOCXEvents_SinkHelper oSink = new _DVRDEditOCXEvents_SinkHelper();
                // Advise writes the cookie straight into the sink's field. That cookie is the only
                // handle remove_ has for Unadvise. If Advise throws, the sink is never added to
                // the list.
                m_ConnectionPoint.Advise(oSink, out oSink.m_dwCookie);
                // Only this event's field is set on this sink; every other delegate field on it
                // stays null.
                oSink.m_VideoPositionChangedDelegate = value;
                // The sink is recorded only after Advise has returned without an exception.
                m_aEventSinkHelpers.Add(oSink);
            }
        }
        
        /// <summary>
        /// Removes a VideoPositionChangedEventHandler delegate from the list of subscribers
        /// </summary>
        public void remove_VideoPositionChanged(_DVRDEditOCXEvents_VideoPositionChangedEventHandler value) {
            // Uses the same lock as the add_ methods, so the list cannot change while this loop
            // walks it.
            lock (this) {
                // A null list means nothing was ever subscribed, or every subscription has already
                // been removed. In that case removing does nothing.
                if ((m_aEventSinkHelpers != null)) {
                    // The count is read before any removal. That snapshot decides below whether
                    // the sink being removed is the last one.
                    int count = m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < count)) {
                        do {
                            _DVRDEditOCXEvents_SinkHelper oSink = ((_DVRDEditOCXEvents_SinkHelper)(m_aEventSinkHelpers[index]));
                            // Sinks created by other events' add_ methods hold null in this field
                            // and are skipped. Equals compares delegates by target and method, so
                            // a newly built delegate for the same handler still matches.
                            if (((oSink.m_VideoPositionChangedDelegate != null) 
                                        && oSink.m_VideoPositionChangedDelegate.Equals(value))) {
                                // Only the first match is removed. A handler added twice leaves
                                // its second sink in place until a second remove_ call.
                                m_aEventSinkHelpers.RemoveAt(index);
                                // The cookie saved at Advise tells the connection point which sink
                                // to drop.
                                m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                                // Example: with two sinks, count is 2. The first matching remove
                                // breaks here, leaving one sink and the connection point still
                                // held. A later remove then sees count 1 and falls through to the
                                // release below.
                                if ((count > 1)) {
                                    // Breaking right after RemoveAt also means the loop never
                                    // reads an index that the removal has shifted.
                                    break;
                                }
                                // Reached only when the removed sink was the single entry. The
                                // connection point's COM reference is released, and the next add_
                                // will fetch a new one through Init.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // Clearing the list along with the connection point makes later
                                // remove_ calls return early at the null check, and makes the next
                                // add_ build a new list.
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            // No sink matched at this index, so the search moves on. If no sink
                            // matches at all, the loop ends once index reaches the snapshot count
                            // and nothing changes.
                            index = (index + 1);
                        }
                        while ((index < count));
                    }
                }
            }
        }
        
        // 
        // Support for VideoStateChanged and the VideoStateChangedEventHandler delegate
        //
        /// <summary>
        /// Adds a VideoStateChangedEventHandler delegate to the list of subscribers
        /// </summary>
        public void add_VideoStateChanged(_DVRDEditOCXEvents_VideoStateChangedEventHandler value) {
            // Works like add_VideoPositionChanged, but stores the handler in the sink's
            // VideoStateChanged field.
            lock (this) {
                if ((m_ConnectionPoint == null)) {
                    Init();
                }
                _DVRDEditOCXEvents_SinkHelper oSink = new _DVRDEditOCXEvents_SinkHelper();
                // One advise per subscription, and the cookie is kept on the sink for the matching
                // remove.
                m_ConnectionPoint.Advise(oSink, out oSink.m_dwCookie);
                oSink.m_VideoStateChangedDelegate = value;
                m_aEventSinkHelpers.Add(oSink);
            }
        }
        
        /// <summary>
        /// Removes a VideoStateChangedEventHandler delegate from the list of subscribers
        /// </summary>
        public void remove_VideoStateChanged(_DVRDEditOCXEvents_VideoStateChangedEventHandler value) {
            // Works like remove_VideoPositionChanged, but matches only sinks whose
            // VideoStateChanged field equals the handler.
            lock (this) {
                if ((m_aEventSinkHelpers != null)) {
                    int count = m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < count)) {
                        do {
                            _DVRDEditOCXEvents_SinkHelper oSink = ((_DVRDEditOCXEvents_SinkHelper)(m_aEventSinkHelpers[index]));
                            if (((oSink.m_VideoStateChangedDelegate != null) 
                                        && oSink.m_VideoStateChangedDelegate.Equals(value))) {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                                // When other sinks remain, only this sink is unadvised and the
                                // shared connection point stays in use.
                                if ((count > 1)) {
                                    break;
                                }
                                // The last sink has gone, so the connection point is released and
                                // nulled. The next add_ of any event runs Init again.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < count));
                    }
                }
            }
        }
        
        // 
        // Support for OutputStatusUpdate and the OutputStatusUpdateEventHandler delegate
        //
        /// <summary>
        /// Adds a OutputStatusUpdateEventHandler delegate to the list of subscribers
        /// </summary>
        public void add_OutputStatusUpdate(_DVRDEditOCXEvents_OutputStatusUpdateEventHandler value) {
            // Same subscription steps as the other add_ methods, for OutputStatusUpdate.
            lock (this) {
                if ((m_ConnectionPoint == null)) {
                    Init();
                }
                _DVRDEditOCXEvents_SinkHelper oSink = new _DVRDEditOCXEvents_SinkHelper();
                m_ConnectionPoint.Advise(oSink, out oSink.m_dwCookie);
                oSink.m_OutputStatusUpdateDelegate = value;
                m_aEventSinkHelpers.Add(oSink);
            }
        }
        
        /// <summary>
        /// Removes a OutputStatusUpdateEventHandler delegate from the list of subscribers
        /// </summary>
        public void remove_OutputStatusUpdate(_DVRDEditOCXEvents_OutputStatusUpdateEventHandler value) {
            // Same removal as the other remove_ methods, for OutputStatusUpdate.
            lock (this) {
                if ((m_aEventSinkHelpers != null)) {
                    int count = m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < count)) {
                        do {
                            _DVRDEditOCXEvents_SinkHelper oSink = ((_DVRDEditOCXEvents_SinkHelper)(m_aEventSinkHelpers[index]));
                            if (((oSink.m_OutputStatusUpdateDelegate != null) 
                                        && oSink.m_OutputStatusUpdateDelegate.Equals(value))) {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                                // The count is the snapshot from before RemoveAt, so a value of 1
                                // means the list is now empty.
                                if ((count > 1)) {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < count));
                    }
                }
            }
        }
        
        // 
        // Support for OutputComplete and the OutputCompleteEventHandler delegate
        //
        /// <summary>
        /// Adds a OutputCompleteEventHandler delegate to the list of subscribers
        /// </summary>
        public void add_OutputComplete(_DVRDEditOCXEvents_OutputCompleteEventHandler value) {
            // Same subscription steps as the other add_ methods, for OutputComplete.
            lock (this) {
                if ((m_ConnectionPoint == null)) {
                    Init();
                }
                _DVRDEditOCXEvents_SinkHelper oSink = new _DVRDEditOCXEvents_SinkHelper();
                m_ConnectionPoint.Advise(oSink, out oSink.m_dwCookie);
                oSink.m_OutputCompleteDelegate = value;
                m_aEventSinkHelpers.Add(oSink);
            }
        }
        
        /// <summary>
        /// Removes a OutputCompleteEventHandler delegate from the list of subscribers
        /// </summary>
        public void remove_OutputComplete(_DVRDEditOCXEvents_OutputCompleteEventHandler value) {
            // Same removal as the other remove_ methods, for OutputComplete.
            lock (this) {
                if ((m_aEventSinkHelpers != null)) {
                    int count = m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < count)) {
                        do {
                            _DVRDEditOCXEvents_SinkHelper oSink = ((_DVRDEditOCXEvents_SinkHelper)(m_aEventSinkHelpers[index]));
                            if (((oSink.m_OutputCompleteDelegate != null) 
                                        && oSink.m_OutputCompleteDelegate.Equals(value))) {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                                if ((count > 1)) {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < count));
                    }
                }
            }
        }
        
        // 
        // Support for VideoPositionChangedPrecise and the VideoPositionChangedPreciseEventHandler delegate
        //
        /// <summary>
        /// Adds a VideoPositionChangedPreciseEventHandler delegate to the list of subscribers
        /// </summary>
        public void add_VideoPositionChangedPrecise(_DVRDEditOCXEvents_VideoPositionChangedPreciseEventHandler value) {
            // Same subscription steps as the other add_ methods, for VideoPositionChangedPrecise.
            lock (this) {
                if ((m_ConnectionPoint == null)) {
                    Init();
                }
                _DVRDEditOCXEvents_SinkHelper oSink = new _DVRDEditOCXEvents_SinkHelper();
                m_ConnectionPoint.Advise(oSink, out oSink.m_dwCookie);
                oSink.m_VideoPositionChangedPreciseDelegate = value;
                m_aEventSinkHelpers.Add(oSink);
            }
        }
        
        /// <summary>
        /// Removes a VideoPositionChangedPreciseEventHandler delegate from the list of subscribers
        /// </summary>
        public void remove_VideoPositionChangedPrecise(_DVRDEditOCXEvents_VideoPositionChangedPreciseEventHandler value) {
            // Same removal as the other remove_ methods, for VideoPositionChangedPrecise.
            lock (this) {
                if ((m_aEventSinkHelpers != null)) {
                    int count = m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < count)) {
                        do {
                            _DVRDEditOCXEvents_SinkHelper oSink = ((_DVRDEditOCXEvents_SinkHelper)(m_aEventSinkHelpers[index]));
                            if (((oSink.m_VideoPositionChangedPreciseDelegate != null) 
                                        && oSink.m_VideoPositionChangedPreciseDelegate.Equals(value))) {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                                if ((count > 1)) {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < count));
                    }
                }
            }
        }
        
        // 
        // Support for ControlPositionChanged and the ControlPositionChangedEventHandler delegate
        //
        /// <summary>
        /// Adds a ControlPositionChangedEventHandler delegate to the list of subscribers
        /// </summary>
        public void add_ControlPositionChanged(_DVRDEditOCXEvents_ControlPositionChangedEventHandler value) {
            // Same subscription steps as the other add_ methods, for ControlPositionChanged.
            lock (this) {
                if ((m_ConnectionPoint == null)) {
                    Init();
                }
                _DVRDEditOCXEvents_SinkHelper oSink = new _DVRDEditOCXEvents_SinkHelper();
                m_ConnectionPoint.Advise(oSink, out oSink.m_dwCookie);
                oSink.m_ControlPositionChangedDelegate = value;
                m_aEventSinkHelpers.Add(oSink);
            }
        }
        
        /// <summary>
        /// Removes a ControlPositionChangedEventHandler delegate from the list of subscribers
        /// </summary>
        public void remove_ControlPositionChanged(_DVRDEditOCXEvents_ControlPositionChangedEventHandler value) {
            // Same removal as the other remove_ methods, for ControlPositionChanged.
            lock (this) {
                if ((m_aEventSinkHelpers != null)) {
                    int count = m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < count)) {
                        do {
                            _DVRDEditOCXEvents_SinkHelper oSink = ((_DVRDEditOCXEvents_SinkHelper)(m_aEventSinkHelpers[index]));
                            if (((oSink.m_ControlPositionChangedDelegate != null) 
                                        && oSink.m_ControlPositionChangedDelegate.Equals(value))) {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                                if ((count > 1)) {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < count));
                    }
                }
            }
        }
        
        // 
        // Support for DragAndDropFiles and the DragAndDropFilesEventHandler delegate
        //
        /// <summary>
        /// Adds a DragAndDropFilesEventHandler delegate to the list of subscribers
        /// </summary>
        public void add_DragAndDropFiles(_DVRDEditOCXEvents_DragAndDropFilesEventHandler value) {
            // Same subscription steps as the other add_ methods, for DragAndDropFiles.
            lock (this) {
                if ((m_ConnectionPoint == null)) {
                    Init();
                }
                _DVRDEditOCXEvents_SinkHelper oSink = new _DVRDEditOCXEvents_SinkHelper();
                m_ConnectionPoint.Advise(oSink, out oSink.m_dwCookie);
                oSink.m_DragAndDropFilesDelegate = value;
                m_aEventSinkHelpers.Add(oSink);
            }
        }
        
        /// <summary>
        /// Removes a DragAndDropFilesEventHandler delegate from the list of subscribers
        /// </summary>
        public void remove_DragAndDropFiles(_DVRDEditOCXEvents_DragAndDropFilesEventHandler value) {
            // Same removal as the other remove_ methods, for DragAndDropFiles.
            lock (this) {
                if ((m_aEventSinkHelpers != null)) {
                    int count = m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < count)) {
                        do {
                            _DVRDEditOCXEvents_SinkHelper oSink = ((_DVRDEditOCXEvents_SinkHelper)(m_aEventSinkHelpers[index]));
                            if (((oSink.m_DragAndDropFilesDelegate != null) 
                                        && oSink.m_DragAndDropFilesDelegate.Equals(value))) {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                                if ((count > 1)) {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < count));
                    }
                }
            }
        }
        
        // 
        // Support for AudioMeterData and the AudioMeterDataEventHandler delegate
        //
        /// <summary>
        /// Adds a AudioMeterDataEventHandler delegate to the list of subscribers
        /// </summary>
        public void add_AudioMeterData(_DVRDEditOCXEvents_AudioMeterDataEventHandler value) {
            // Same subscription steps as the other add_ methods, for AudioMeterData.
            lock (this) {
                if ((m_ConnectionPoint == null)) {
                    Init();
                }
                _DVRDEditOCXEvents_SinkHelper oSink = new _DVRDEditOCXEvents_SinkHelper();
                m_ConnectionPoint.Advise(oSink, out oSink.m_dwCookie);
                oSink.m_AudioMeterDataDelegate = value;
                m_aEventSinkHelpers.Add(oSink);
            }
        }
        
        /// <summary>
        /// Removes a AudioMeterDataEventHandler delegate from the list of subscribers
        /// </summary>
        public void remove_AudioMeterData(_DVRDEditOCXEvents_AudioMeterDataEventHandler value) {
            // Same removal as the other remove_ methods, for AudioMeterData.
            lock (this) {
                if ((m_aEventSinkHelpers != null)) {
                    int count = m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < count)) {
                        do {
                            _DVRDEditOCXEvents_SinkHelper oSink = ((_DVRDEditOCXEvents_SinkHelper)(m_aEventSinkHelpers[index]));
                            if (((oSink.m_AudioMeterDataDelegate != null) 
                                        && oSink.m_AudioMeterDataDelegate.Equals(value))) {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                                // Sinks for all events share one list, so the connection point is
                                // released only when the last sink of any event is removed.
                                if ((count > 1)) {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < count));
                    }
                }
            }
        }
        
        /// <summary>
        /// The cast is the only work done here. An object that does not expose
        /// IConnectionPointContainer throws InvalidCastException at construction. No connection
        /// point is looked up until the first add_ call.
        /// </summary>
        public _DVRDEditOCXEvents_EventProvider(object obj) {
            m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(obj));
        }
        
        /// <summary>
        /// Runs Finalize directly, then SuppressFinalize stops the garbage collector from running
        /// it a second time for this instance.
        /// </summary>
        public void Dispose() {
            Finalize();
            System.GC.SuppressFinalize(this);
        }
    }
}
