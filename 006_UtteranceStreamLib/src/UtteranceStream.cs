/*
 * The stream's coclass interface (UtteranceStream), which the program declares its streams with,
 * the .NET event form of _IUtteranceStreamEvents, and what the program reads and sets on a stream
 * beyond IUtteranceStream. `New UtteranceStream` makes the class that the CoClass attribute names:
 * ManagedUtteranceStream, the stream written in .NET, since there is no COM server here.
 */
namespace UtteranceStreamLib
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// With ComImport and CoClass on this interface, C# compiles `new UtteranceStream()` into
    /// construction of ManagedUtteranceStream, cast to this interface; that is how the tests make
    /// their streams. The Guid is the id this interface is queried by.
    /// </summary>
    [ComImport]
    [Guid("773C1A7D-A9BF-4908-9BEC-C8EE630BBD8B")]
    [CoClass(typeof(ManagedUtteranceStream))]
    public interface UtteranceStream : IUtteranceStream, _IUtteranceStreamEvents_Event
    {
        /// <summary>
        /// Character positions run from 0 to Length - 1, and the tests rebuild the whole text by
        /// reading each of them. Modify and AppendFromDictation also accept Length itself, to add
        /// text at the end.
        /// </summary>
        int Length { get; }
        bool EndsInNewLine { get; }
        bool IsCorrectableFlag { get; }
        /// <summary>
        /// For dictation with times of day 1430 and 1431, the tests expect 2 here.
        /// </summary>
        int DurationInMinutes { get; }
        bool LogState { get; set; }
        bool IsDragon { get; set; }
        bool TimeStampsAllowsBadStreams { get; set; }
        bool UseLastHighlightedUtterance { get; set; }
        /// <summary>
        /// The correction test sets this before it removes "witness" and inserts "defendant" in its
        /// place. It then expects one correction that covers that word's whole utterance.
        /// </summary>
        bool UseLastDeletedUtterance { get; set; }
        /// <summary>Sets the state of the utterance (or, outside one, the text) at iPosition.</summary>
        [IndexerName("State")]
        state_t this[int iPosition] { set; }
    }

    /// <summary>
    /// ComEventInterface ties these .NET events to the COM source interface _IUtteranceStreamEvents
    /// and names the provider class the runtime uses to implement them on a COM object.
    /// ComVisible(false) keeps this .NET-only interface out of what COM sees.
    /// </summary>
    [ComEventInterface(typeof(_IUtteranceStreamEvents), typeof(_IUtteranceStreamEvents_EventProvider))]
    [ComVisible(false)]
    public interface _IUtteranceStreamEvents_Event
    {
        /// <summary>
        /// Each event stands for one callback of _IUtteranceStreamEvents. Request callbacks carry a
        /// ref parameter that the handler fills in, as the tests do for OriginalTextRequest (the
        /// text) and PageNumberRequest (the page).
        /// </summary>
        event _IUtteranceStreamEvents_ToKeyboardColorEventHandler ToKeyboardColor;
        event _IUtteranceStreamEvents_ToCorrectionColorEventHandler ToCorrectionColor;
        event _IUtteranceStreamEvents_TimeStampEventHandler TimeStamp;
        event _IUtteranceStreamEvents_OriginalTextRequestEventHandler OriginalTextRequest;
        event _IUtteranceStreamEvents_QEventHandler Q;
        /// <summary>The callback ResolveConflict, named apart from the method that raises it.</summary>
        event _IUtteranceStreamEvents_ResolveConflictEventHandler ResolveConflict_Event;
        event _IUtteranceStreamEvents_ReplaceTextEventHandler ReplaceText;
        event _IUtteranceStreamEvents_PageNumberRequestEventHandler PageNumberRequest;
        event _IUtteranceStreamEvents_UpdatePageNumberEventHandler UpdatePageNumber;
    }

    /// <summary>
    /// What the server's declaration lacks: the members above, which no call reaches without COM.
    /// </summary>
    public partial class UtteranceStreamClass
    {
        /// <summary>
        /// Every accessor here is extern with InternalCall, so none has a managed body in this
        /// class. The members mirror the UtteranceStream interface one for one: the properties, the
        /// State indexer and the events.
        /// </summary>
        public virtual extern int Length { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        public virtual extern bool EndsInNewLine { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        public virtual extern bool IsCorrectableFlag { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        public virtual extern int DurationInMinutes { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        public virtual extern bool LogState { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        public virtual extern bool IsDragon { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        public virtual extern bool TimeStampsAllowsBadStreams { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        public virtual extern bool UseLastHighlightedUtterance { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        public virtual extern bool UseLastDeletedUtterance { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// The IndexerName must match the interface's, so that the setter is set_State on both.
        /// </summary>
        [IndexerName("State")]
        public virtual extern state_t this[int iPosition] { [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// The method: target puts InternalCall on the event's add and remove accessors rather than
        /// on the event itself.
        /// </summary>
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _IUtteranceStreamEvents_ToKeyboardColorEventHandler ToKeyboardColor;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _IUtteranceStreamEvents_ToCorrectionColorEventHandler ToCorrectionColor;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _IUtteranceStreamEvents_TimeStampEventHandler TimeStamp;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _IUtteranceStreamEvents_OriginalTextRequestEventHandler OriginalTextRequest;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _IUtteranceStreamEvents_QEventHandler Q;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _IUtteranceStreamEvents_ResolveConflictEventHandler ResolveConflict_Event;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _IUtteranceStreamEvents_ReplaceTextEventHandler ReplaceText;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _IUtteranceStreamEvents_PageNumberRequestEventHandler PageNumberRequest;
        [method: MethodImpl(MethodImplOptions.InternalCall)] public virtual extern event _IUtteranceStreamEvents_UpdatePageNumberEventHandler UpdatePageNumber;
    }

    sealed partial class _IUtteranceStreamEvents_EventProvider
    {
        /// <summary>
        /// Each explicit implementation passes subscribing and unsubscribing on to the provider's
        /// add_ and remove_ methods for the callback of the same name.
        /// </summary>
        event _IUtteranceStreamEvents_ToKeyboardColorEventHandler _IUtteranceStreamEvents_Event.ToKeyboardColor { add { add_ToKeyboardColor(value); } remove { remove_ToKeyboardColor(value); } }
        event _IUtteranceStreamEvents_ToCorrectionColorEventHandler _IUtteranceStreamEvents_Event.ToCorrectionColor { add { add_ToCorrectionColor(value); } remove { remove_ToCorrectionColor(value); } }
        event _IUtteranceStreamEvents_TimeStampEventHandler _IUtteranceStreamEvents_Event.TimeStamp { add { add_TimeStamp(value); } remove { remove_TimeStamp(value); } }
        event _IUtteranceStreamEvents_OriginalTextRequestEventHandler _IUtteranceStreamEvents_Event.OriginalTextRequest { add { add_OriginalTextRequest(value); } remove { remove_OriginalTextRequest(value); } }
        event _IUtteranceStreamEvents_QEventHandler _IUtteranceStreamEvents_Event.Q { add { add_Q(value); } remove { remove_Q(value); } }
        /// <summary>
        /// The suffixed event maps to add_ResolveConflict and remove_ResolveConflict, which carry
        /// the callback's own name.
        /// </summary>
        event _IUtteranceStreamEvents_ResolveConflictEventHandler _IUtteranceStreamEvents_Event.ResolveConflict_Event { add { add_ResolveConflict(value); } remove { remove_ResolveConflict(value); } }
        event _IUtteranceStreamEvents_ReplaceTextEventHandler _IUtteranceStreamEvents_Event.ReplaceText { add { add_ReplaceText(value); } remove { remove_ReplaceText(value); } }
        event _IUtteranceStreamEvents_PageNumberRequestEventHandler _IUtteranceStreamEvents_Event.PageNumberRequest { add { add_PageNumberRequest(value); } remove { remove_PageNumberRequest(value); } }
        event _IUtteranceStreamEvents_UpdatePageNumberEventHandler _IUtteranceStreamEvents_Event.UpdatePageNumber { add { add_UpdatePageNumber(value); } remove { remove_UpdatePageNumber(value); } }

#pragma warning disable 0465 // the name Dispose calls; no destructor is meant
        /// <summary>
        /// Drops every sink still advised and releases the connection point; Dispose calls it.
        /// </summary>
        public void Finalize()
        {
            // Holding the provider's lock keeps the sink list and the connection point from
            // changing while they are torn down, against any other code that locks the same
            // object.
            lock (this)
            {
                // Null means an earlier call already released everything, or nothing was ever
                // connected, so a repeated call does nothing.
                if (m_ConnectionPoint == null)
                    return;
                // Each sink is unadvised by the cookie it got when it was advised. This has to
                // happen before the release below, while the connection point is still held.
                foreach (_IUtteranceStreamEvents_SinkHelper oSink in m_aEventSinkHelpers)
                    m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                // Drops the runtime callable wrapper's reference to the connection point.
                Marshal.ReleaseComObject(m_ConnectionPoint);
                // Clearing both fields makes any later call return at the null check above.
                m_ConnectionPoint = null;
                m_aEventSinkHelpers = null;
            }
        }
#pragma warning restore 0465
    }
}
