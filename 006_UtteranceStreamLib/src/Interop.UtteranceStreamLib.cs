/*
 * Connects .NET delegates to a COM component's outgoing event interface through the standard
 * connection-point mechanism. The event provider is built around the component's
 * IConnectionPointContainer and looks up the connection point only when the first handler is
 * added. Each added handler gets its own sink helper, which is advised on that connection point
 * and keeps the cookie it returned. When the component raises an event, every advised sink
 * receives the call and passes it on only if it holds a delegate for that event. Removing a
 * handler finds its sink, unadvises it, and releases the connection point once no sinks remain;
 * all add and remove calls are serialized by locking on the provider instance.
 */
namespace UtteranceStreamLib {
    /// <summary>
    /// Sink object handed to IConnectionPoint.Advise. The component calls its interface methods
    /// directly. Each instance created by the provider gets exactly one of the delegate fields set,
    /// so one sink stands for one subscribed handler of one event kind.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    public sealed class _IUtteranceStreamEvents_SinkHelper : UtteranceStreamLib._IUtteranceStreamEvents {
        /// <summary>
        /// Delegate fields start as null. Across all instances, an add method assigns only one of
        /// them per helper, right after Advise. The remove methods compare against these fields to
        /// find which helper belongs to a handler.
        /// </summary>
        public UtteranceStreamLib._IUtteranceStreamEvents_ToKeyboardColorEventHandler m_ToKeyboardColorDelegate;

        public UtteranceStreamLib._IUtteranceStreamEvents_ToCorrectionColorEventHandler m_ToCorrectionColorDelegate;

        public UtteranceStreamLib._IUtteranceStreamEvents_TimeStampEventHandler m_TimeStampDelegate;

        public UtteranceStreamLib._IUtteranceStreamEvents_OriginalTextRequestEventHandler m_OriginalTextRequestDelegate;

        public UtteranceStreamLib._IUtteranceStreamEvents_QEventHandler m_QDelegate;

        public UtteranceStreamLib._IUtteranceStreamEvents_ResolveConflictEventHandler m_ResolveConflictDelegate;

        public UtteranceStreamLib._IUtteranceStreamEvents_ReplaceTextEventHandler m_ReplaceTextDelegate;

        public UtteranceStreamLib._IUtteranceStreamEvents_PageNumberRequestEventHandler m_PageNumberRequestDelegate;

        public UtteranceStreamLib._IUtteranceStreamEvents_UpdatePageNumberEventHandler m_UpdatePageNumberDelegate;

        /// <summary>
        /// Cookie returned by IConnectionPoint.Advise for this sink. Remove passes it back to
        /// Unadvise, so it must stay unchanged while the sink is registered. It is zero until
        /// Advise succeeds.
        /// </summary>
        public int m_dwCookie;

        /// <summary>
        /// Every sink receives every event, so the null check is what makes a sink that serves some
        /// other event, or one whose delegate is not yet assigned, ignore the call. The early
        /// return only ends the method.
        /// </summary>
        public void ToKeyboardColor(int start, int end) {
            if (m_ToKeyboardColorDelegate != null) {
                m_ToKeyboardColorDelegate(start, end);
                return;
            }
        }

        /// <summary>
        /// The array is passed by reference. If the handler assigns a new array to the parameter,
        /// that new array is what this method's caller sees after the call returns.
        /// </summary>
        public void ToCorrectionColor(ref System.Array ranges) {
            if (m_ToCorrectionColorDelegate != null) {
                m_ToCorrectionColorDelegate(ref ranges);
                return;
            }
        }

        /// <summary>
        /// Forwards all four arguments to the handler unchanged, including a null text. Nothing
        /// happens when this sink holds no TimeStamp handler.
        /// </summary>
        public void TimeStamp(int start, int end, bool flag, string text) {
            if (m_TimeStampDelegate != null) {
                m_TimeStampDelegate(start, end, flag, text);
                return;
            }
        }

        /// <summary>
        /// The text is passed by reference, so a handler answers the request by assigning to it.
        /// When no handler is set here, the text is left exactly as the caller passed it.
        /// </summary>
        public void OriginalTextRequest(int start, int end, ref string text) {
            if (m_OriginalTextRequestDelegate != null) {
                m_OriginalTextRequestDelegate(start, end, ref text);
                return;
            }
        }

        /// <summary>
        /// Passes start and end unchanged to m_QDelegate when this sink holds one. Otherwise the
        /// call does nothing.
        /// </summary>
        public void Q(int start, int end) {
            if (m_QDelegate != null) {
                m_QDelegate(start, end);
                return;
            }
        }

        /// <summary>
        /// Pure forward to the handler. No range checking is done here, so start and end reach the
        /// handler exactly as the component sent them.
        /// </summary>
        public void ResolveConflict(int start, int end, string text) {
            if (m_ResolveConflictDelegate != null) {
                m_ResolveConflictDelegate(start, end, text);
                return;
            }
        }

        /// <summary>
        /// Same dispatch pattern: the handler receives the range and text unchanged, and a sink
        /// without this delegate ignores the call.
        /// </summary>
        public void ReplaceText(int start, int end, string text) {
            if (m_ReplaceTextDelegate != null) {
                m_ReplaceTextDelegate(start, end, text);
                return;
            }
        }

        /// <summary>
        /// The handler supplies its answer by assigning pageNumber. Without a handler the value the
        /// caller passed in is returned unchanged.
        /// </summary>
        public void PageNumberRequest(int position, ref int pageNumber) {
            if (m_PageNumberRequestDelegate != null) {
                m_PageNumberRequestDelegate(position, ref pageNumber);
                return;
            }
        }

        /// <summary>
        /// Forwards the range and page number unchanged. A sink that has no handler for this event
        /// does nothing.
        /// </summary>
        public void UpdatePageNumber(int start, int end, int pageNumber) {
            if (m_UpdatePageNumberDelegate != null) {
                m_UpdatePageNumberDelegate(start, end, pageNumber);
                return;
            }
        }
        /// <summary>
        /// Internal, so outside this assembly the helpers are only obtained through the provider's
        /// add methods. Every delegate starts null and the cookie starts at zero until Advise
        /// assigns one.
        /// </summary>
        internal _IUtteranceStreamEvents_SinkHelper() :
                base() {
            this.m_dwCookie = 0;
            this.m_ToKeyboardColorDelegate = null;
            this.m_ToCorrectionColorDelegate = null;
            this.m_TimeStampDelegate = null;
            this.m_OriginalTextRequestDelegate = null;
            this.m_QDelegate = null;
            this.m_ResolveConflictDelegate = null;
            this.m_ReplaceTextDelegate = null;
            this.m_PageNumberRequestDelegate = null;
            this.m_UpdatePageNumberDelegate = null;
        }
    }
    sealed partial class _IUtteranceStreamEvents_EventProvider : UtteranceStreamLib._IUtteranceStreamEvents_Event, System.IDisposable {
        /// <summary>
        /// The container passed to the constructor. Init asks it for the event connection point.
        /// </summary>
        System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// One entry per added handler, in the order the handlers were added. Init creates it and
        /// the last successful remove sets it to null, so it is null exactly when m_ConnectionPoint
        /// is null.
        /// </summary>
        System.Collections.ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Lazily looked up by Init. Every add advises on it and every remove unadvises on it. It
        /// is released and cleared when the last sink is removed.
        /// </summary>
        System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Looks up the connection point for the event interface and creates an empty helper list.
        /// Only an add method calls it, and only while m_ConnectionPoint is null, so it always runs
        /// under the provider lock.
        /// </summary>
        void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint connectionPoint = null;
            System.Guid eventsGuid;
            // The sixteen bytes are the interface identifier passed to FindConnectionPoint, built
            // with Guid(byte[]), which reads them in its own field order. Changing any byte makes
            // the lookup target a different interface.
            unchecked {
                byte[] guidBytes =     new byte[16];
                guidBytes[0] = 44;
                guidBytes[1] = 75;
                guidBytes[2] = 84;
                guidBytes[3] = 206;
                guidBytes[4] = 187;
                guidBytes[5] = 17;
                guidBytes[6] = 199;
                guidBytes[7] = 78;
                guidBytes[8] = 142;
                guidBytes[9] = 174;
                guidBytes[10] = 94;
                guidBytes[11] = 51;
                guidBytes[12] = 167;
                guidBytes[13] = 88;
                guidBytes[14] = 91;
                guidBytes[15] = 55;
                eventsGuid =     new System.Guid(guidBytes);
            }
            // If the container does not support this interface, FindConnectionPoint fails with an
            // exception before either field is assigned. The provider then stays uninitialised and
            // the next add tries again.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref eventsGuid, out connectionPoint);
            this.m_ConnectionPoint = connectionPoint;
            // Assigned last, so a failed lookup never leaves the list set while the connection
            // point is null.
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        /// <summary>
        /// Subscribes a handler: initialise if needed, create a fresh sink, Advise it, store the
        /// cookie and handler, then record the sink for later removal. Adding the same handler
        /// twice makes two sinks, so it is called twice per event.
        /// </summary>
        public void add_ToKeyboardColor(UtteranceStreamLib._IUtteranceStreamEvents_ToKeyboardColorEventHandler handler) {
            UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper sinkHelper;
            int cookie;
            bool lockTaken = false;
            try {
                // lockTaken becomes true only once the monitor is actually held, so the finally
                // block never exits a lock it does not own.
                System.Threading.Monitor.Enter(this, ref lockTaken);
                // A null connection point means either no add has happened yet or the last remove
                // released it. In both cases Init rebuilds the connection point and the list.
                if (this.m_ConnectionPoint == null) {
                    this.Init();
                }
                sinkHelper = new UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper();
                cookie = 0;
                // Advise must succeed before the sink is recorded. If it throws, the exception
                // leaves the method, nothing is added to the list, and the lock is still released
                // by finally.
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // The delegate is set after Advise. An event arriving on this sink before this
                // line finds the field null and is ignored by the null check.
                sinkHelper.m_ToKeyboardColorDelegate = handler;
                // The list is how remove later finds both the sink and its cookie. A sink advised
                // but not listed could never be unadvised through the remove methods.
                this.m_aEventSinkHelpers.Add(sinkHelper);
                return;
            } finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Finds the first sink whose ToKeyboardColor delegate equals the handler, removes and
        /// unadvises it, and stops. Only one matching sink is removed per call, so a handler added
        /// twice must be removed twice. An unknown handler changes nothing.
        /// </summary>
        public void remove_ToKeyboardColor(UtteranceStreamLib._IUtteranceStreamEvents_ToKeyboardColorEventHandler handler) {
            int count;
            int index;
            UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper sinkHelper;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                // A null list means nothing is subscribed, so removal returns immediately without
                // touching the connection point.
                if (this.m_aEventSinkHelpers != null) {
                    // count is taken before any removal, so count equal to 1 later means the sink
                    // being removed was the only one left.
                    count = this.m_aEventSinkHelpers.Count;
                    index = 0;
                    if (0 < count) {
                        do {
                            sinkHelper = ((UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper)this.m_aEventSinkHelpers[index]);
                            // Delegate.Equals compares target and method, so a new delegate built
                            // from the same method on the same object matches the stored one.
                            if (sinkHelper.m_ToKeyboardColorDelegate != null && sinkHelper.m_ToKeyboardColorDelegate.Equals(handler)) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                // The sink leaves the list before Unadvise. If Unadvise throws,
                                // the sink is already unlisted and the exception passes out of the
                                // method after the lock is released.
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                // Other sinks remain, so the connection point must stay alive. For
                                // example, with [KeyboardColor sink, TimeStamp sink], count is 2
                                // and the loop breaks here, keeping the TimeStamp subscription
                                // working.
                                if (count > 1) {
                                    break;
                                }
                                // Last sink gone: release the connection point and clear both
                                // fields. For example, after the TimeStamp sink alone is removed,
                                // count is 1 and the provider returns to its uninitialised state,
                                // so the next add calls Init again.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            // The increment cannot overflow because index never exceeds the list
                            // count.
                            unchecked {
                                ++index;
                            }
                        } while (index < count);
                    }
                }
                return;
            } finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Same subscribe sequence as add_ToKeyboardColor, storing the handler in
        /// m_ToCorrectionColorDelegate so only this sink forwards the ranges.
        /// </summary>
        public void add_ToCorrectionColor(UtteranceStreamLib._IUtteranceStreamEvents_ToCorrectionColorEventHandler handler) {
            UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper sinkHelper;
            int cookie;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null) {
                    this.Init();
                }
                sinkHelper = new UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper();
                cookie = 0;
                // The cookie comes from this Advise call. It must be stored before the sink is
                // listed, so a later remove can unadvise exactly this sink.
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_ToCorrectionColorDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
                return;
            } finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Removes the first sink whose ToCorrectionColor delegate equals the handler. Sinks for
        /// other events are skipped even when they were added first.
        /// </summary>
        public void remove_ToCorrectionColor(UtteranceStreamLib._IUtteranceStreamEvents_ToCorrectionColorEventHandler handler) {
            int count;
            int index;
            UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper sinkHelper;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null) {
                    count = this.m_aEventSinkHelpers.Count;
                    index = 0;
                    if (0 < count) {
                        do {
                            sinkHelper = ((UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper)this.m_aEventSinkHelpers[index]);
                            if (sinkHelper.m_ToCorrectionColorDelegate != null && sinkHelper.m_ToCorrectionColorDelegate.Equals(handler)) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                // Only when this was the sole listed sink, of any event kind, is
                                // the connection point released and both fields cleared.
                                if (count > 1) {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            unchecked {
                                ++index;
                            }
                        } while (index < count);
                    }
                }
                return;
            } finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a TimeStamp handler through its own sink and cookie. Sinks already advised
        /// for other events are left untouched.
        /// </summary>
        public void add_TimeStamp(UtteranceStreamLib._IUtteranceStreamEvents_TimeStampEventHandler handler) {
            UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper sinkHelper;
            int cookie;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null) {
                    this.Init();
                }
                sinkHelper = new UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper();
                cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_TimeStampDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
                return;
            } finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Removal for TimeStamp handlers. The search stops at the first match, and a null list or
        /// an unmatched handler leaves every field as it was.
        /// </summary>
        public void remove_TimeStamp(UtteranceStreamLib._IUtteranceStreamEvents_TimeStampEventHandler handler) {
            int count;
            int index;
            UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper sinkHelper;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null) {
                    count = this.m_aEventSinkHelpers.Count;
                    index = 0;
                    if (0 < count) {
                        do {
                            sinkHelper = ((UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper)this.m_aEventSinkHelpers[index]);
                            if (sinkHelper.m_TimeStampDelegate != null && sinkHelper.m_TimeStampDelegate.Equals(handler)) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                if (count > 1) {
                                    break;
                                }
                                // Reached only when count was 1. Both fields are nulled together
                                // so the next add sees the uninitialised state and calls Init.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            unchecked {
                                ++index;
                            }
                        } while (index < count);
                    }
                }
                return;
            } finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes an OriginalTextRequest handler. Because the event returns text through a
        /// reference parameter, each added handler gets its own sink and receives its own call from
        /// the component.
        /// </summary>
        public void add_OriginalTextRequest(UtteranceStreamLib._IUtteranceStreamEvents_OriginalTextRequestEventHandler handler) {
            UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper sinkHelper;
            int cookie;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null) {
                    this.Init();
                }
                sinkHelper = new UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper();
                cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // Stored after Advise, like the other add methods, so a request arriving in
                // between leaves the text unchanged.
                sinkHelper.m_OriginalTextRequestDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
                return;
            } finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Removal for OriginalTextRequest handlers. It uses the same snapshot of count, so
        /// removing one of three sinks keeps the connection point alive.
        /// </summary>
        public void remove_OriginalTextRequest(UtteranceStreamLib._IUtteranceStreamEvents_OriginalTextRequestEventHandler handler) {
            int count;
            int index;
            UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper sinkHelper;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null) {
                    count = this.m_aEventSinkHelpers.Count;
                    index = 0;
                    if (0 < count) {
                        do {
                            sinkHelper = ((UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper)this.m_aEventSinkHelpers[index]);
                            // The null check skips sinks created for other events before Equals is
                            // called on their delegate.
                            if (sinkHelper.m_OriginalTextRequestDelegate != null && sinkHelper.m_OriginalTextRequestDelegate.Equals(handler)) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                if (count > 1) {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            unchecked {
                                ++index;
                            }
                        } while (index < count);
                    }
                }
                return;
            } finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a handler for Q using the same Advise-then-record sequence as the other
        /// events.
        /// </summary>
        public void add_Q(UtteranceStreamLib._IUtteranceStreamEvents_QEventHandler handler) {
            UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper sinkHelper;
            int cookie;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null) {
                    this.Init();
                }
                sinkHelper = new UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper();
                cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_QDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
                return;
            } finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Removes the first sink whose m_QDelegate equals the handler and unadvises its cookie.
        /// The connection point is released only if that sink was the last one.
        /// </summary>
        public void remove_Q(UtteranceStreamLib._IUtteranceStreamEvents_QEventHandler handler) {
            int count;
            int index;
            UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper sinkHelper;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null) {
                    count = this.m_aEventSinkHelpers.Count;
                    index = 0;
                    if (0 < count) {
                        do {
                            sinkHelper = ((UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper)this.m_aEventSinkHelpers[index]);
                            if (sinkHelper.m_QDelegate != null && sinkHelper.m_QDelegate.Equals(handler)) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                if (count > 1) {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            unchecked {
                                ++index;
                            }
                        } while (index < count);
                    }
                }
                return;
            } finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a ResolveConflict handler. If Init or Advise throws, the handler is not
        /// recorded and the provider lock is still released.
        /// </summary>
        public void add_ResolveConflict(UtteranceStreamLib._IUtteranceStreamEvents_ResolveConflictEventHandler handler) {
            UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper sinkHelper;
            int cookie;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null) {
                    this.Init();
                }
                sinkHelper = new UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper();
                cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_ResolveConflictDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
                return;
            } finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Removal for ResolveConflict handlers. The first sink with an equal delegate is removed
        /// and unadvised. For an unknown handler the loop ends with index equal to count and
        /// nothing changes.
        /// </summary>
        public void remove_ResolveConflict(UtteranceStreamLib._IUtteranceStreamEvents_ResolveConflictEventHandler handler) {
            int count;
            int index;
            UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper sinkHelper;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null) {
                    count = this.m_aEventSinkHelpers.Count;
                    index = 0;
                    if (0 < count) {
                        do {
                            sinkHelper = ((UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper)this.m_aEventSinkHelpers[index]);
                            if (sinkHelper.m_ResolveConflictDelegate != null && sinkHelper.m_ResolveConflictDelegate.Equals(handler)) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                if (count > 1) {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            unchecked {
                                ++index;
                            }
                        } while (index < count);
                    }
                }
                return;
            } finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a ReplaceText handler through a new sink. Earlier sinks and their cookies are
        /// unaffected.
        /// </summary>
        public void add_ReplaceText(UtteranceStreamLib._IUtteranceStreamEvents_ReplaceTextEventHandler handler) {
            UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper sinkHelper;
            int cookie;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null) {
                    this.Init();
                }
                sinkHelper = new UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper();
                cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_ReplaceTextDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
                return;
            } finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Removes one ReplaceText subscription. Other sinks keep their positions in the list
        /// because the loop stops right after RemoveAt.
        /// </summary>
        public void remove_ReplaceText(UtteranceStreamLib._IUtteranceStreamEvents_ReplaceTextEventHandler handler) {
            int count;
            int index;
            UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper sinkHelper;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null) {
                    count = this.m_aEventSinkHelpers.Count;
                    index = 0;
                    if (0 < count) {
                        do {
                            sinkHelper = ((UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper)this.m_aEventSinkHelpers[index]);
                            if (sinkHelper.m_ReplaceTextDelegate != null && sinkHelper.m_ReplaceTextDelegate.Equals(handler)) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                if (count > 1) {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            unchecked {
                                ++index;
                            }
                        } while (index < count);
                    }
                }
                return;
            } finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a PageNumberRequest handler. That handler answers through the reference
        /// parameter on its own sink.
        /// </summary>
        public void add_PageNumberRequest(UtteranceStreamLib._IUtteranceStreamEvents_PageNumberRequestEventHandler handler) {
            UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper sinkHelper;
            int cookie;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null) {
                    this.Init();
                }
                sinkHelper = new UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper();
                cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // A sink holding this field is the only kind that changes pageNumber. Every other
                // sink leaves the value untouched.
                sinkHelper.m_PageNumberRequestDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
                return;
            } finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Removal for PageNumberRequest handlers, following the same find, unlist, unadvise and
        /// maybe release sequence as the other events.
        /// </summary>
        public void remove_PageNumberRequest(UtteranceStreamLib._IUtteranceStreamEvents_PageNumberRequestEventHandler handler) {
            int count;
            int index;
            UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper sinkHelper;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null) {
                    count = this.m_aEventSinkHelpers.Count;
                    index = 0;
                    if (0 < count) {
                        do {
                            sinkHelper = ((UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper)this.m_aEventSinkHelpers[index]);
                            if (sinkHelper.m_PageNumberRequestDelegate != null && sinkHelper.m_PageNumberRequestDelegate.Equals(handler)) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                if (count > 1) {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            unchecked {
                                ++index;
                            }
                        } while (index < count);
                    }
                }
                return;
            } finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes an UpdatePageNumber handler. This shares the single lazily created connection
        /// point with every other event kind.
        /// </summary>
        public void add_UpdatePageNumber(UtteranceStreamLib._IUtteranceStreamEvents_UpdatePageNumberEventHandler handler) {
            UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper sinkHelper;
            int cookie;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null) {
                    this.Init();
                }
                sinkHelper = new UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper();
                cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_UpdatePageNumberDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
                return;
            } finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Removal for UpdatePageNumber handlers. It stops at the first equal delegate and releases
        /// the connection point only when the listed count was 1.
        /// </summary>
        public void remove_UpdatePageNumber(UtteranceStreamLib._IUtteranceStreamEvents_UpdatePageNumberEventHandler handler) {
            int count;
            int index;
            UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper sinkHelper;
            bool lockTaken = false;
            try {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null) {
                    count = this.m_aEventSinkHelpers.Count;
                    index = 0;
                    if (0 < count) {
                        do {
                            sinkHelper = ((UtteranceStreamLib._IUtteranceStreamEvents_SinkHelper)this.m_aEventSinkHelpers[index]);
                            if (sinkHelper.m_UpdatePageNumberDelegate != null && sinkHelper.m_UpdatePageNumberDelegate.Equals(handler)) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                if (count > 1) {
                                    break;
                                }
                                // Release happens under the lock, so no add can advise on the
                                // released connection point. The next add finds it null and calls
                                // Init again.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            unchecked {
                                ++index;
                            }
                        } while (index < count);
                    }
                }
                return;
            } finally {
                if (lockTaken) {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Only stores the container. No connection point is looked up until the first add.
        /// </summary>
        public _IUtteranceStreamEvents_EventProvider(object container) :
            base() {
            // The cast needs the container to implement IConnectionPointContainer. Any other
            // object makes construction fail with InvalidCastException.
            this.m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)container;
        }

        /// <summary>
        /// Runs Finalize and then tells the garbage collector not to call the finalizer again for
        /// this instance.
        /// </summary>
        public void Dispose() {
            this.Finalize();
            System.GC.SuppressFinalize(this);
        }
    }
}
