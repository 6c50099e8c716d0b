/*
 * Connects managed handlers to a COM component's outgoing event interface through the standard
 * connection point mechanism, and gives each subscribed handler its own sink object and its own
 * advise cookie. The constructor only stores the component as a connection point container. The
 * first add accessor calls Init, which looks up the connection point and creates the shared list
 * of sinks. Every add accessor advises a new sink, records the returned cookie and the handler in
 * it, and appends it to the list, all under a lock on the provider. Every remove accessor finds
 * the first sink whose slot for that event holds an equal handler and unadvises it; when that sink
 * was the last one, it also releases the connection point and drops the list, so a later add
 * starts over.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace SpchGateLib
{
    internal sealed partial class _ISpchGateEvents_EventProvider
        : _ISpchGateEvents_Event, IDisposable
    {
        /// <summary>
        /// The component passed to the constructor, viewed as a connection point container; Init
        /// asks it for the event connection point each time the connection point field is null.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// One sink helper per successful add call, across all events, in the order they were
        /// added. It is null before the first add and again after the last sink has been removed,
        /// and the remove accessors treat null as having nothing to remove.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;

        /// <summary>
        /// Null means there is no live connection. The add accessors test this field, not the list,
        /// to decide whether Init must run, and the remove accessors set it back to null after
        /// releasing it.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Lazily obtains the connection point and a fresh sink list. The add accessors call it
        /// inside their lock, so two threads cannot both run it, and it relies on the constructor
        /// having stored the container.
        /// </summary>
        private void Init()
        {
            IConnectionPoint pCP = null;
            // The Guid(byte[]) constructor takes exactly 16 bytes. This value is the interface
            // identifier of the outgoing event interface requested from the container, so it must
            // match what the component exposes for the lookup to succeed.
            Guid GUID = new Guid(new byte[] {
                        Convert.ToByte(0x39),
                        Convert.ToByte(0x48),
                        Convert.ToByte(0x71),
                        Convert.ToByte(0xee),
                        Convert.ToByte(0x69),
                        Convert.ToByte(0x59),
                        Convert.ToByte(0x26),
                        Convert.ToByte(0x43),
                        Convert.ToByte(0xb7),
                        Convert.ToByte(0xc2),
                        Convert.ToByte(0xfc),
                        Convert.ToByte(0x0a),
                        Convert.ToByte(0x03),
                        Convert.ToByte(0x8c),
                        Convert.ToByte(0x7a),
                        Convert.ToByte(0xdc)});

            // The identifier is passed by reference because the interop signature declares it that
            // way; the connection point comes back through the out parameter.
            m_ConnectionPointContainer.FindConnectionPoint(ref GUID, out pCP);
            // Assigned only after the lookup returns, so if FindConnectionPoint throws, the field
            // stays null and the next add accessor calls Init again.
            m_ConnectionPoint = pCP;
            // A new empty list replaces whatever was there, which is null on a first call and null
            // after the last sink was removed.
            m_aEventSinkHelpers = new ArrayList();
        }

        /// <summary>
        /// Subscribes a handler to OpenSuccess by opening a separate connection for it. Adding the
        /// same handler twice therefore creates two sinks with two cookies and needs two removes.
        /// </summary>
        public void add_OpenSuccess(_ISpchGateEvents_OpenSuccessEventHandler eventSink)
        {
            // The lock covers initialization, advising and the list update, so a concurrent remove
            // cannot release the connection point between the null check and Advise.
            lock (this)
            {
                // True on the very first add and again after the last sink was removed; in both
                // cases a connection point and a new list are obtained.
                if (m_ConnectionPoint == null)
                    Init();

                // A new sink for each call; it carries both the cookie and the handler for this
                // one subscription.
                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                // Advise hands the sink to the component and returns the cookie that identifies
                // this connection. If it throws, nothing below runs and the list is unchanged.
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                // The cookie is the only way to undo this connection later, through Unadvise in
                // the matching remove accessor.
                oSink.m_dwCookie = dwCookie;
                // Only the OpenSuccess slot is filled here, which is how remove_OpenSuccess later
                // recognises this sink among sinks advised for other events.
                oSink.m_OpenSuccessDelegate = eventSink;
                // Appended last, so the list holds only sinks whose Advise succeeded.
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Unsubscribes one OpenSuccess subscription whose handler equals the argument. Example:
        /// with the list [A: OpenSuccess h, B: MicOn g, C: OpenSuccess h], the first call removes
        /// and unadvises A and stops, leaving [B, C]. A second call removes C, leaving [B], and the
        /// connection point is still held.
        /// </summary>
        public void remove_OpenSuccess(_ISpchGateEvents_OpenSuccessEventHandler eventSink)
        {
            lock (this)
            {
                // Null before any add or after the last sink went away; the call then does
                // nothing.
                if (m_aEventSinkHelpers != null)
                {
                    // Captured before the loop and compared after RemoveAt, to tell whether the
                    // removed sink was the only one.
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        // Delegate equality compares target and method. A handler that was never
                        // added, or was added only for another event, matches nothing, and the
                        // call has no effect.
                        if (oSink.m_OpenSuccessDelegate != null && oSink.m_OpenSuccessDelegate.Equals(eventSink))
                        {
                            // Taken out of the list before unadvising, while the lock is still
                            // held.
                            m_aEventSinkHelpers.RemoveAt(i);
                            // Ends this sink's connection using the cookie stored when it was
                            // advised; other sinks keep their own connections.
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            // Stops at the first match, so only one subscription is removed per
                            // call. With a count of 3, one sink is removed and two stay connected.
                            if (count > 1)
                                break;
                            // Reached only when this sink was the sole entry (count 1), so no
                            // subscription remains; ReleaseComObject drops the runtime's reference
                            // to the connection point.
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            // Both fields go back to null so the next add accessor reruns Init.
                            // The loop then ends because the index passes the snapshot count of 1.
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Runs the same sequence as the other add accessors but stores the handler in the OpenFail
        /// slot. The list is shared by all events, so an OpenFail sink sits alongside sinks for
        /// other events.
        /// </summary>
        public void add_OpenFail(_ISpchGateEvents_OpenFailEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_OpenFailDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Only the OpenFail slot is compared, so a sink added through another add accessor is
        /// never matched here. This holds even if that sink is the only one in the list, and the
        /// connection point then stays held.
        /// </summary>
        public void remove_OpenFail(_ISpchGateEvents_OpenFailEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_OpenFailDelegate != null && oSink.m_OpenFailDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Example: two add_CloseSuccess calls with the same handler produce a list of length 2
        /// with two separate cookies, and only two remove_CloseSuccess calls bring it back to
        /// empty.
        /// </summary>
        public void add_CloseSuccess(_ISpchGateEvents_CloseSuccessEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_CloseSuccessDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Tracing the example above: the first call sees count 2, removes the first sink and
        /// breaks. The second call sees count 1, removes the other sink, releases the connection
        /// point and nulls both fields.
        /// </summary>
        public void remove_CloseSuccess(_ISpchGateEvents_CloseSuccessEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_CloseSuccessDelegate != null && oSink.m_CloseSuccessDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// If the component refuses the connection, Advise throws before the handler is stored or
        /// listed, so a failed add leaves no sink to remove. A connection point that Init obtained
        /// in that call stays held.
        /// </summary>
        public void add_CloseFail(_ISpchGateEvents_CloseFailEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_CloseFailDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Runs entirely under the same lock as the add accessors, so the count snapshot and the
        /// indices stay valid while the list is scanned and changed.
        /// </summary>
        public void remove_CloseFail(_ISpchGateEvents_CloseFailEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_CloseFailDelegate != null && oSink.m_CloseFailDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// The Init check uses the connection point field. After a remove has released it, this add
        /// obtains a new connection point and starts an empty list before advising.
        /// </summary>
        public void add_MicOn(_ISpchGateEvents_MicOnEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_MicOnDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// With count 1 and no match, the loop finishes without touching anything. The connection
        /// point is released only when the removed sink was the last one listed.
        /// </summary>
        public void remove_MicOn(_ISpchGateEvents_MicOnEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_MicOnDelegate != null && oSink.m_MicOnDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// The order Advise, then cookie, then handler, then append is the same in every add
        /// accessor; the remove accessors rely on each listed sink having both its cookie and its
        /// slot set.
        /// </summary>
        public void add_MicOff(_ISpchGateEvents_MicOffEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_MicOffDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// The search runs from index 0 upward, so among several equal MicOff subscriptions the
        /// earliest one added is removed first.
        /// </summary>
        public void remove_MicOff(_ISpchGateEvents_MicOffEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_MicOffDelegate != null && oSink.m_MicOffDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Each call costs one Advise and one list entry. Ten TextNew handlers mean ten sinks and
        /// ten cookies, not one shared sink.
        /// </summary>
        public void add_TextNew(_ISpchGateEvents_TextNewEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_TextNewDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Example: with the list [X: TextNew h, Y: TextNew h2], removing h2 sees count 2, skips X,
        /// removes Y at index 1, unadvises it and breaks, so X and the connection point remain.
        /// </summary>
        public void remove_TextNew(_ISpchGateEvents_TextNewEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_TextNewDelegate != null && oSink.m_TextNewDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Stores the handler in the TextDeletion slot of a new sink; remove_TextDeletion later
        /// finds the sink through that slot alone.
        /// </summary>
        public void add_TextDeletion(_ISpchGateEvents_TextDeletionEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_TextDeletionDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// After the matching sink leaves the list, Unadvise ends its connection. When more sinks
        /// existed, the method returns at once through the break.
        /// </summary>
        public void remove_TextDeletion(_ISpchGateEvents_TextDeletionEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_TextDeletionDelegate != null && oSink.m_TextDeletionDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Because initialization happens inside the lock, a second thread calling any add accessor
        /// at the same moment waits and then finds the connection point already set.
        /// </summary>
        public void add_TextCorrection(_ISpchGateEvents_TextCorrectionEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_TextCorrectionDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Uses delegate Equals rather than reference identity, so a separately created delegate
        /// for the same method and target still matches the subscription.
        /// </summary>
        public void remove_TextCorrection(_ISpchGateEvents_TextCorrectionEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_TextCorrectionDelegate != null && oSink.m_TextCorrectionDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// The sink receives the cookie before the handler, and the handler before the list entry,
        /// so no sink is ever listed without a cookie to unadvise.
        /// </summary>
        public void add_PlaybackBeginning(_ISpchGateEvents_PlaybackBeginningEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_PlaybackBeginningDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// A null argument matches nothing: the slot must be non-null, and Equals(null) on a
        /// delegate returns false.
        /// </summary>
        public void remove_PlaybackBeginning(_ISpchGateEvents_PlaybackBeginningEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_PlaybackBeginningDelegate != null && oSink.m_PlaybackBeginningDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Adds one PlaybackStopped subscription. The list grows by exactly one on success, for
        /// example from 4 entries to 5, whatever events the existing entries serve.
        /// </summary>
        public void add_PlaybackStopped(_ISpchGateEvents_PlaybackStoppedEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_PlaybackStoppedDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// The count test uses the size before removal. A list of 2 keeps its connection point
        /// after this call, and a list of 1 gives it up.
        /// </summary>
        public void remove_PlaybackStopped(_ISpchGateEvents_PlaybackStoppedEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_PlaybackStoppedDelegate != null && oSink.m_PlaybackStoppedDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Every event shares one connection point. Subscribing PlaybackNoSpeech after other events
        /// reuses the connection point found by the first add and only advises a new sink on it.
        /// </summary>
        public void add_PlaybackNoSpeech(_ISpchGateEvents_PlaybackNoSpeechEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_PlaybackNoSpeechDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Removing a PlaybackNoSpeech subscription leaves sinks for other events alone. Only when
        /// it was the last sink is the shared connection point released, at which point no
        /// subscription of any event remains.
        /// </summary>
        public void remove_PlaybackNoSpeech(_ISpchGateEvents_PlaybackNoSpeechEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_PlaybackNoSpeechDelegate != null && oSink.m_PlaybackNoSpeechDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// The cookie returned by Advise is kept only inside the sink, not elsewhere in the
        /// provider, so the list entry is the only route back to this connection.
        /// </summary>
        public void add_SpeakerChanged(_ISpchGateEvents_SpeakerChangedEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_SpeakerChangedDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Example: after add_SpeakerChanged(h) on a fresh provider, the list is [S].
        /// remove_SpeakerChanged(h) sees count 1, removes S, unadvises its cookie, releases the
        /// connection point and sets both fields to null.
        /// </summary>
        public void remove_SpeakerChanged(_ISpchGateEvents_SpeakerChangedEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_SpeakerChangedDelegate != null && oSink.m_SpeakerChangedDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// On a provider that has never been subscribed, this call is what triggers the connection
        /// point lookup before the sink is advised.
        /// </summary>
        public void add_TopicChanged(_ISpchGateEvents_TopicChangedEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_TopicChangedDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// A second remove of a handler that was added once finds nothing, either because the list
        /// is null or because no TopicChanged slot still holds it, and returns without change.
        /// </summary>
        public void remove_TopicChanged(_ISpchGateEvents_TopicChangedEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_TopicChangedDelegate != null && oSink.m_TopicChangedDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Holding the lock means a concurrent remove that empties the list cannot interleave. This
        /// add either sees the released state and reinitialises, or sees the live connection point.
        /// </summary>
        public void add_RecognitionError(_ISpchGateEvents_RecognitionErrorEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_RecognitionErrorDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// The index is never used again after RemoveAt, because of the break or the end of the
        /// loop, so the shift of later entries never causes a skipped or repeated sink.
        /// </summary>
        public void remove_RecognitionError(_ISpchGateEvents_RecognitionErrorEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_RecognitionErrorDelegate != null && oSink.m_RecognitionErrorDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// The delegate object itself is kept in the listed sink, so the handler and its target
        /// stay referenced by the provider until the matching remove takes the sink out of the
        /// list.
        /// </summary>
        public void add_RecognitionStart(_ISpchGateEvents_RecognitionStartEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_RecognitionStartDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Taking the sink out of the list and unadvising it drops the references this provider
        /// holds to the handler.
        /// </summary>
        public void remove_RecognitionStart(_ISpchGateEvents_RecognitionStartEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_RecognitionStartDelegate != null && oSink.m_RecognitionStartDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Example: with RecognitionStart and RecognitionEnd each subscribed once, the list holds
        /// two sinks on one connection point, each with its own cookie.
        /// </summary>
        public void add_RecognitionEnd(_ISpchGateEvents_RecognitionEndEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_RecognitionEndDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Continuing that example, removing the RecognitionEnd handler sees count 2, so the
        /// RecognitionStart sink and the connection point stay. Removing that one next sees count 1
        /// and releases.
        /// </summary>
        public void remove_RecognitionEnd(_ISpchGateEvents_RecognitionEndEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_RecognitionEndDelegate != null && oSink.m_RecognitionEndDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// No check for an existing equal subscription is made, so repeated adds stack up as
        /// separate sinks.
        /// </summary>
        public void add_TranscriptionStart(_ISpchGateEvents_TranscriptionStartEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_TranscriptionStartDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Stops after the first equal TranscriptionStart sink. To drop every stacked copy, the
        /// caller must remove as many times as it added.
        /// </summary>
        public void remove_TranscriptionStart(_ISpchGateEvents_TranscriptionStartEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_TranscriptionStartDelegate != null && oSink.m_TranscriptionStartDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Init is reached only when the connection point field is null, so the list is never
        /// replaced while sinks are still advised on a live connection point.
        /// </summary>
        public void add_TranscriptionEnd(_ISpchGateEvents_TranscriptionEndEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_TranscriptionEndDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Checks only the list for null and then uses the connection point, relying on the two
        /// fields being set and cleared together.
        /// </summary>
        public void remove_TranscriptionEnd(_ISpchGateEvents_TranscriptionEndEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_TranscriptionEndDelegate != null && oSink.m_TranscriptionEndDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Uses a sink of the same helper type as every other event; the filled DeleteSession slot
        /// alone marks which event this sink serves.
        /// </summary>
        public void add_DeleteSession(_ISpchGateEvents_DeleteSessionEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_DeleteSessionDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Example: with the list [A: TextNew, B: DeleteSession h, C: MicOn], count is 3, index 0
        /// is skipped and index 1 matches. B is removed and unadvised, and the break leaves [A, C]
        /// with the connection point held.
        /// </summary>
        public void remove_DeleteSession(_ISpchGateEvents_DeleteSessionEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_DeleteSessionDelegate != null && oSink.m_DeleteSessionDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// When Init has already run, this call only advises and appends, adding one new connection
        /// on the component per subscription.
        /// </summary>
        public void add_CorrectionStart(_ISpchGateEvents_CorrectionStartEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_CorrectionStartDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// The null test on the CorrectionStart slot comes before Equals is called, so sinks added
        /// for other events are skipped without invoking a method on a null slot.
        /// </summary>
        public void remove_CorrectionStart(_ISpchGateEvents_CorrectionStartEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_CorrectionStartDelegate != null && oSink.m_CorrectionStartDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Pairs with remove_CorrectionEnd, which needs the cookie stored here to end the
        /// connection and compares against the handler stored here.
        /// </summary>
        public void add_CorrectionEnd(_ISpchGateEvents_CorrectionEndEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_CorrectionEndDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// For the last sink, the release comes after its Unadvise, so the component is told to
        /// drop the sink before the connection point wrapper is let go.
        /// </summary>
        public void remove_CorrectionEnd(_ISpchGateEvents_CorrectionEndEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_CorrectionEndDelegate != null && oSink.m_CorrectionEndDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// The TextArrayNew slot is separate from the slots used by the accessors with VB5 or Flags
        /// in their names, so subscribing one of them does not subscribe the others.
        /// </summary>
        public void add_TextArrayNew(_ISpchGateEvents_TextArrayNewEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_TextArrayNewDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Matches only the TextArrayNew slot. A handler subscribed through the VB5 or Flags
        /// variant must be removed through that variant's own accessor.
        /// </summary>
        public void remove_TextArrayNew(_ISpchGateEvents_TextArrayNewEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_TextArrayNewDelegate != null && oSink.m_TextArrayNewDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Example: on a provider whose last sink was just removed, this call runs Init again, gets
        /// a new connection point and an empty list, advises, and leaves a list of length 1.
        /// </summary>
        public void add_TextArrayDeletion(_ISpchGateEvents_TextArrayDeletionEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_TextArrayDeletionDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Removing the sink created in that example sees count 1, so the connection point obtained
        /// by that Init is released and the provider returns to its initial state.
        /// </summary>
        public void remove_TextArrayDeletion(_ISpchGateEvents_TextArrayDeletionEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_TextArrayDeletionDelegate != null && oSink.m_TextArrayDeletionDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Advises before storing anything, so if the component rejects the sink, the handler is
        /// never referenced by the provider.
        /// </summary>
        public void add_TextArrayCorrection(_ISpchGateEvents_TextArrayCorrectionEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_TextArrayCorrectionDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Returns without change when the list is null, so on a provider that was never subscribed
        /// or was fully unsubscribed it does nothing.
        /// </summary>
        public void remove_TextArrayCorrection(_ISpchGateEvents_TextArrayCorrectionEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_TextArrayCorrectionDelegate != null && oSink.m_TextArrayCorrectionDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Stores the handler in the TextArrayNewVB5 slot, separate from the TextArrayNew slot, so
        /// each of the two add accessors pairs only with its own remove.
        /// </summary>
        public void add_TextArrayNewVB5(_ISpchGateEvents_TextArrayNewVB5EventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_TextArrayNewVB5Delegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Scans with the count taken at entry. With 5 sinks and the match at index 4, four
        /// comparisons fail, the fifth removes the sink, and four sinks stay connected.
        /// </summary>
        public void remove_TextArrayNewVB5(_ISpchGateEvents_TextArrayNewVB5EventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_TextArrayNewVB5Delegate != null && oSink.m_TextArrayNewVB5Delegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Like every add accessor, holds the lock on the provider across the COM calls, so other
        /// accessors on this provider wait until Advise returns.
        /// </summary>
        public void add_TextArrayDeletionVB5(_ISpchGateEvents_TextArrayDeletionVB5EventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_TextArrayDeletionVB5Delegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Also holds the lock across Unadvise and, for the last sink, the release, so an add
        /// cannot advise on a connection point that is being released.
        /// </summary>
        public void remove_TextArrayDeletionVB5(_ISpchGateEvents_TextArrayDeletionVB5EventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_TextArrayDeletionVB5Delegate != null && oSink.m_TextArrayDeletionVB5Delegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// The new sink becomes the last entry. Because the remove accessors scan from the front,
        /// the order of adding decides which of several equal subscriptions is removed first.
        /// </summary>
        public void add_TextArrayCorrectionVB5(_ISpchGateEvents_TextArrayCorrectionVB5EventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_TextArrayCorrectionVB5Delegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Example: if two equal TextArrayCorrectionVB5 subscriptions sit at indices 1 and 3 of
        /// four sinks, this call removes index 1 and breaks; the other one, now at index 2, stays.
        /// </summary>
        public void remove_TextArrayCorrectionVB5(_ISpchGateEvents_TextArrayCorrectionVB5EventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_TextArrayCorrectionVB5Delegate != null && oSink.m_TextArrayCorrectionVB5Delegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// The cookie and handler are written to the sink before it is listed, so a remove that
        /// runs after this lock is released always sees both.
        /// </summary>
        public void add_LoadSessionSuccess(_ISpchGateEvents_LoadSessionSuccessEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_LoadSessionSuccessDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Unadvises with the cookie of the matching sink only, so only the connection made for
        /// this subscription is ended.
        /// </summary>
        public void remove_LoadSessionSuccess(_ISpchGateEvents_LoadSessionSuccessEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_LoadSessionSuccessDelegate != null && oSink.m_LoadSessionSuccessDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// A LoadSessionFail subscription made while others exist only extends the list, for
        /// example from 2 entries to 3, on the same connection point.
        /// </summary>
        public void add_LoadSessionFail(_ISpchGateEvents_LoadSessionFailEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_LoadSessionFailDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// If the matching sink is at index 0 of a single-entry list, the loop sets the list field
        /// to null. It then exits because the next index equals the snapshot count, so the nulled
        /// list is never read.
        /// </summary>
        public void remove_LoadSessionFail(_ISpchGateEvents_LoadSessionFailEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_LoadSessionFailDelegate != null && oSink.m_LoadSessionFailDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Nothing is returned to the caller. The cookie stays inside the sink, and the only way
        /// back to this subscription is a call to remove_SaveSessionSuccess with an equal handler.
        /// </summary>
        public void add_SaveSessionSuccess(_ISpchGateEvents_SaveSessionSuccessEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_SaveSessionSuccessDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Unadvise goes to the same connection point the sink was advised on, because the
        /// connection point is not replaced while any sink remains listed.
        /// </summary>
        public void remove_SaveSessionSuccess(_ISpchGateEvents_SaveSessionSuccessEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_SaveSessionSuccessDelegate != null && oSink.m_SaveSessionSuccessDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// If an earlier lookup threw, the connection point field is still null, and this call
        /// tries Init again before advising.
        /// </summary>
        public void add_SaveSessionFail(_ISpchGateEvents_SaveSessionFailEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_SaveSessionFailDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Only the first equal SaveSessionFail sink is removed per call. Calling this once for
        /// each add returns the list to its earlier size: for example, 3 adds followed by 3
        /// removes.
        /// </summary>
        public void remove_SaveSessionFail(_ISpchGateEvents_SaveSessionFailEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_SaveSessionFailDelegate != null && oSink.m_SaveSessionFailDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Opens its own connection for the AddWordAsyncDone handler, independent of other
        /// subscriptions, including ones for the same target on other events.
        /// </summary>
        public void add_AddWordAsyncDone(_ISpchGateEvents_AddWordAsyncDoneEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_AddWordAsyncDoneDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// The RemoveAt index is the position found in this scan. It stays valid because the lock
        /// stops other accessors from changing the list during the scan.
        /// </summary>
        public void remove_AddWordAsyncDone(_ISpchGateEvents_AddWordAsyncDoneEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_AddWordAsyncDoneDelegate != null && oSink.m_AddWordAsyncDoneDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Fills the TextArrayNewFlags slot, kept apart from the TextArrayNew and TextArrayNewVB5
        /// slots, so this sink is removed only through remove_TextArrayNewFlags.
        /// </summary>
        public void add_TextArrayNewFlags(_ISpchGateEvents_TextArrayNewFlagsEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_TextArrayNewFlagsDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Example: with the list [A: TextArrayNew h, B: TextArrayNewFlags k],
        /// remove_TextArrayNewFlags(k) does not match A, which was not given a TextArrayNewFlags
        /// handler. It removes B and keeps the connection point because count was 2.
        /// </summary>
        public void remove_TextArrayNewFlags(_ISpchGateEvents_TextArrayNewFlagsEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_TextArrayNewFlagsDelegate != null && oSink.m_TextArrayNewFlagsDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Reruns Init only if every earlier sink was removed; otherwise the existing connection
        /// point and list are kept.
        /// </summary>
        public void add_TextArrayDeletionFlags(_ISpchGateEvents_TextArrayDeletionFlagsEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_TextArrayDeletionFlagsDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Between RemoveAt and the release, no other accessor can see the list, since the lock is
        /// held for the whole scan.
        /// </summary>
        public void remove_TextArrayDeletionFlags(_ISpchGateEvents_TextArrayDeletionFlagsEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_TextArrayDeletionFlagsDelegate != null && oSink.m_TextArrayDeletionFlagsDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Each subscription adds one entry to a list shared by all events, so the list size counts
        /// subscriptions, not events: three events with two handlers each give 6 entries.
        /// </summary>
        public void add_TextArrayCorrectionFlags(_ISpchGateEvents_TextArrayCorrectionFlagsEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_TextArrayCorrectionFlagsDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Release depends on the total count of sinks for all events. Removing the last
        /// TextArrayCorrectionFlags handler keeps the connection point when sinks for any other
        /// event remain.
        /// </summary>
        public void remove_TextArrayCorrectionFlags(_ISpchGateEvents_TextArrayCorrectionFlagsEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_TextArrayCorrectionFlagsDelegate != null && oSink.m_TextArrayCorrectionFlagsDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Uses the same lock, lazy lookup, Advise and append as the other add accessors; among the
        /// accessors here, only the matching remove reads the slot it fills.
        /// </summary>
        public void add_AfterDragonOpenUserCreate(_ISpchGateEvents_AfterDragonOpenUserCreateEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_AfterDragonOpenUserCreateDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// A handler with no equal subscription leaves the list untouched. There is no return
        /// value, so callers cannot tell whether anything was removed.
        /// </summary>
        public void remove_AfterDragonOpenUserCreate(_ISpchGateEvents_AfterDragonOpenUserCreateEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_AfterDragonOpenUserCreateDelegate != null && oSink.m_AfterDragonOpenUserCreateDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Works in any order relative to other events: StartingEngine can be added before or after
        /// them, since whichever add comes first performs the lookup.
        /// </summary>
        public void add_StartingEngine(_ISpchGateEvents_StartingEngineEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_StartingEngineDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Example: with the list [S: StartingEngine h] only, the call removes S, unadvises it and,
        /// since count was 1, releases the connection point, so a later add must look it up again.
        /// </summary>
        public void remove_StartingEngine(_ISpchGateEvents_StartingEngineEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_StartingEngineDelegate != null && oSink.m_StartingEngineDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Advise is a call into the component made while the lock is held. The PhraseHypothesis
        /// handler is recorded only once that call has returned a cookie.
        /// </summary>
        public void add_PhraseHypothesis(_ISpchGateEvents_PhraseHypothesisEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_PhraseHypothesisDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Removes the first PhraseHypothesis subscription equal to the argument; subscriptions
        /// with other handlers for the same event stay connected.
        /// </summary>
        public void remove_PhraseHypothesis(_ISpchGateEvents_PhraseHypothesisEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_PhraseHypothesisDelegate != null && oSink.m_PhraseHypothesisDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Like the OpenSuccess and OpenFail accessors, keeps its own slot, so each of these open
        /// events is subscribed and removed separately.
        /// </summary>
        public void add_OpenCancel(_ISpchGateEvents_OpenCancelEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_OpenCancelDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// Example: with the list [A: OpenSuccess, B: OpenCancel h], count is 2, A is skipped, B is
        /// removed and unadvised, and the break leaves A on the connection point.
        /// </summary>
        public void remove_OpenCancel(_ISpchGateEvents_OpenCancelEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_OpenCancelDelegate != null && oSink.m_OpenCancelDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Follows the same order as the other add accessors. Any further event accessor must
        /// likewise set the cookie, its own slot and the list entry in that order, so the remove
        /// side can find and unadvise it.
        /// </summary>
        public void add_OpenDialog(_ISpchGateEvents_OpenDialogEventHandler eventSink)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _ISpchGateEvents_SinkHelper oSink = new _ISpchGateEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(oSink, out dwCookie);
                oSink.m_dwCookie = dwCookie;
                oSink.m_OpenDialogDelegate = eventSink;
                m_aEventSinkHelpers.Add(oSink);
            }
        }

        /// <summary>
        /// When this removes the provider's final sink, both fields become null, which matches the
        /// state right after construction.
        /// </summary>
        public void remove_OpenDialog(_ISpchGateEvents_OpenDialogEventHandler eventSink)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; ++i)
                    {
                        _ISpchGateEvents_SinkHelper oSink = (_ISpchGateEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (oSink.m_OpenDialogDelegate != null && oSink.m_OpenDialogDelegate.Equals(eventSink))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                            if (count > 1)
                                break;
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Only stores the container; no connection point is looked up until the first add accessor
        /// runs. The cast throws InvalidCastException if the object does not implement
        /// IConnectionPointContainer.
        /// </summary>
        public _ISpchGateEvents_EventProvider(Object container)
        {
            m_ConnectionPointContainer = (IConnectionPointContainer)container;
        }

        /// <summary>
        /// Runs the finalization logic at once, then tells the runtime through SuppressFinalize not
        /// to run the finalizer again for this instance during garbage collection.
        /// </summary>
        public void Dispose()
        {
            this.Finalize();
            GC.SuppressFinalize(this);
        }

    }
}
