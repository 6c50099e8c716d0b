/*
 * Declares the COM interop surface for a native helper object. It consists of the dual interface
 * ISgUtil, the creatable class SgUtilClass whose extern members the runtime forwards to that
 * object, and the plumbing for its event connection point. Callers create SgUtilClass and call its
 * members directly. Each call is marshaled by COM interop, with strings converted to and from
 * BSTRs. The event provider keeps the object's connection-point container and, after Init, the
 * connection point and a list for sink helpers.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Collections;

namespace SgUtilLib
{
    /// <summary>
    /// Hidden from type-library browsers and exposes no class interface of its own, so it is
    /// reached only through _ISgUtilEvents.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _ISgUtilEvents_SinkHelper : _ISgUtilEvents
    {
        public int m_dwCookie;

        internal _ISgUtilEvents_SinkHelper()
        {
            this.m_dwCookie = 0;
        }
    }

    /// <summary>
    /// The constructor must run before Init, because Init reads the container that the constructor
    /// stores.
    /// </summary>
    internal sealed class _ISgUtilEvents_EventProvider : _ISgUtilEvents_Event, IDisposable
    {
        private IConnectionPointContainer m_ConnectionPointContainer;
        private ArrayList m_aEventSinkHelpers;
        private IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Looks up the connection point whose interface identifier is built from the byte array,
        /// then creates an empty list for sink helpers.
        /// </summary>
        private void Init()
        {
            IConnectionPoint connectionPoint = null;
            Guid guid = new Guid(new byte[]
            {
                53,
                156,
                222,
                177,
                227,
                170,
                168,
                72,
                168,
                63,
                186,
                239,
                155,
                29,
                199,
                147
            });
            // The interop signature does not preserve the result code, so a failed lookup is
            // raised as an exception and the field assignment below does not run.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref guid, out connectionPoint);
            this.m_ConnectionPoint = connectionPoint;
            this.m_aEventSinkHelpers = new ArrayList();
        }

        public _ISgUtilEvents_EventProvider(object RCWIn)
        {
            // The cast throws InvalidCastException if the wrapped object does not implement
            // IConnectionPointContainer.
            this.m_ConnectionPointContainer = (IConnectionPointContainer)RCWIn;
        }

        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }
    }

    /// <summary>
    /// Member order sets the vtable layout for early-bound calls, and the DispId values serve
    /// late-bound calls. Both must match the native type library.
    /// </summary>
    [Guid("5342F5B8-50D1-45C0-9440-F19666088F8F")]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [ComImport]
    public interface ISgUtil
    {
        [DispId(1)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool HookOpenUser();

        [DispId(2)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void UnhookOpenUser();

        /// <summary>
        /// Because the string is In and Out, the native side may return a different string, which
        /// replaces the caller's variable.
        /// </summary>
        [DispId(3)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void LogMessage([In, Out, MarshalAs(UnmanagedType.BStr)] ref string sMessage);

        [DispId(4)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool ResultsBoxShowsReady([In, MarshalAs(UnmanagedType.BStr)] string sLastUtterance);

        /// <summary>
        /// The window handle crosses as a 32-bit integer.
        /// </summary>
        [DispId(5)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void TabStops([In] int hWnd);

        [DispId(6)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool PreviousInstance();

        [DispId(7)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool IsProcessRunning([In, MarshalAs(UnmanagedType.BStr)] string sProcess);

        /// <summary>
        /// Both version parts come back through out parameters alongside the bool result.
        /// </summary>
        [DispId(8)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool GetDragonVersion(out int plVersionMajor, out int plVersionMinor);

        [DispId(9)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void KillProcesses([In, MarshalAs(UnmanagedType.BStr)] string sProcess1, [In, MarshalAs(UnmanagedType.BStr)] string sProcess2, [In, MarshalAs(UnmanagedType.BStr)] string sProcess3);
    }

    /// <summary>
    /// Its Guid is the class identifier the runtime uses to create the native object. The
    /// source-interface list is null-separated and ends with an extra null.
    /// </summary>
    [ComImport]
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("D92AD60F-7885-43D8-8888-74CB6B40BE24")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ComSourceInterfaces("SgUtilLib._ISgUtilEvents\0\0")]
    public class SgUtilClass : ISgUtil, SgUtil, _ISgUtilEvents_Event
    {
        /// <summary>
        /// Extern members have no managed body; each call is dispatched to the matching native
        /// method.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        public virtual extern bool HookOpenUser();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2)]
        public virtual extern void UnhookOpenUser();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        public virtual extern void LogMessage([In, Out, MarshalAs(UnmanagedType.BStr)] ref string sMessage);

        [DispId(4)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool ResultsBoxShowsReady([In, MarshalAs(UnmanagedType.BStr)] string sLastUtterance);

        [DispId(5)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void TabStops([In] int hWnd);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(6)]
        public virtual extern bool PreviousInstance();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(7)]
        public virtual extern bool IsProcessRunning([In, MarshalAs(UnmanagedType.BStr)] string sProcess);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(8)]
        public virtual extern bool GetDragonVersion(out int plVersionMajor, out int plVersionMinor);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(9)]
        public virtual extern void KillProcesses([In, MarshalAs(UnmanagedType.BStr)] string sProcess1, [In, MarshalAs(UnmanagedType.BStr)] string sProcess2, [In, MarshalAs(UnmanagedType.BStr)] string sProcess3);
    }
}
