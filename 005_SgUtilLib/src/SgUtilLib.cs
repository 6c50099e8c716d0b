/*
 * Declares the surface of the program maker's helper object SgUtil. It consists of the dual
 * interface ISgUtil, the creatable class SgUtilClass, and the plumbing for its event connection
 * point. The native COM server behind SgUtilClass can't be had here (there is no COM), so
 * SgUtilClass does its work in managed code while keeping the interface and event types. Callers
 * create SgUtilClass (or SgUtil, whose CoClass it is) and call its members directly or late bound.
 * The event provider keeps the object's connection-point container and, after Init, the
 * connection point and a list for sink helpers.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Collections;
using System.Drawing;
using System.IO;
using System.Windows.Forms;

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
    /// The helper object in managed code, for its native server can't be had here. Its Guid is
    /// still the class identifier of that server, and the source-interface list (null-separated,
    /// ending with an extra null) still names the event interface. The process members look at
    /// this machine's processes, TabStops sets the stops of a rich-text box of this program, and
    /// LogMessage appends to a log file. The members that spoke to Dragon NaturallySpeaking answer
    /// as on a machine where it isn't installed.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("D92AD60F-7885-43D8-8888-74CB6B40BE24")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ComSourceInterfaces("SgUtilLib._ISgUtilEvents\0\0")]
    public class SgUtilClass : ISgUtil, SgUtil, _ISgUtilEvents_Event
    {
        /// <summary>One stop every half inch, as the program's own transcripts use (720 twips).</summary>
        internal const int TabStopTwips = 720;
        /// <summary>A rich edit paragraph holds at most 32 tab stops.</summary>
        internal const int MaxTabStops = 32;

        private static readonly object logLock = new object();

        /// <summary>
        /// The file LogMessage appends to: SgUtil/SgUtil.log in the user's local application data
        /// (on Linux ~/.local/share).
        /// </summary>
        private string LogFile { get; } = Path.Combine(
            Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "SgUtil", "SgUtil.log");

        /// <summary>The program PreviousInstance looks for: the one this process runs.</summary>
        private string ProgramName { get; } = ProcessNames.CurrentProgram();

        /// <summary>
        /// Dragon's Open User dialog can't be hooked without Dragon, so this reports False.
        /// </summary>
        [DispId(1)]
        public virtual bool HookOpenUser()
        {
            return false;
        }

        /// <summary>Nothing was hooked, so there is nothing to undo.</summary>
        [DispId(2)]
        public virtual void UnhookOpenUser()
        {
        }

        /// <summary>
        /// Appends one line, the time and the message, to LogFile, creating its folder. The
        /// message comes back unchanged (Nothing as an empty string).
        /// </summary>
        [DispId(3)]
        public virtual void LogMessage([In, Out, MarshalAs(UnmanagedType.BStr)] ref string sMessage)
        {
            if (sMessage == null)
                sMessage = "";
            string line = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss.fff") + " " + sMessage + Environment.NewLine;
            lock (logLock)
            {
                Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(LogFile)));
                File.AppendAllText(LogFile, line);
            }
        }

        /// <summary>
        /// Without Dragon there is no results box to show "Ready", so this reports False.
        /// </summary>
        [DispId(4)]
        public virtual bool ResultsBoxShowsReady([In, MarshalAs(UnmanagedType.BStr)] string sLastUtterance)
        {
            return false;
        }

        /// <summary>
        /// Gives every paragraph of the rich-text box whose window handle this is a tab stop every
        /// half inch (32 stops), keeping the selection. A handle that is no rich-text box of this
        /// program is left alone.
        /// </summary>
        [DispId(5)]
        public virtual void TabStops([In] int hWnd)
        {
            RichTextBox box = Control.FromHandle(new IntPtr(hWnd)) as RichTextBox;
            if (box == null || box.IsDisposed)
                return;
            if (box.InvokeRequired)
            {
                box.Invoke(new Action<RichTextBox>(SetTabStops), box);
                return;
            }
            SetTabStops(box);
        }

        private static void SetTabStops(RichTextBox box)
        {
            float dpi;
            using (Graphics g = box.CreateGraphics())
                dpi = g.DpiX;
            int start = box.SelectionStart, length = box.SelectionLength;
            box.SelectAll();
            box.SelectionTabs = TabStopPixels(dpi);
            box.Select(start, length);
        }

        /// <summary>The stops in pixels at the given resolution: at 96 dpi 48, 96, 144 and so on.</summary>
        internal static int[] TabStopPixels(float dpi)
        {
            int[] stops = new int[MaxTabStops];
            for (int i = 0; i < stops.Length; i++)
                stops[i] = (int)Math.Round((i + 1) * TabStopTwips * dpi / 1440.0);
            return stops;
        }

        /// <summary>
        /// True when another process runs the same program as this one (another SpeechCAT, say).
        /// </summary>
        [DispId(6)]
        public virtual bool PreviousInstance()
        {
            return ProcessNames.IsRunning(ProgramName, true);
        }

        /// <summary>
        /// True when a process of this name runs on the machine: "garrozo.exe" and "garrozo" both
        /// find garrozo, whatever the case.
        /// </summary>
        [DispId(7)]
        public virtual bool IsProcessRunning([In, MarshalAs(UnmanagedType.BStr)] string sProcess)
        {
            return ProcessNames.IsRunning(sProcess, false);
        }

        /// <summary>
        /// Dragon isn't installed, so this reports False with version 0.0.
        /// </summary>
        [DispId(8)]
        public virtual bool GetDragonVersion(out int plVersionMajor, out int plVersionMinor)
        {
            plVersionMajor = 0;
            plVersionMinor = 0;
            return false;
        }

        /// <summary>
        /// Ends every process of each of the three names (empty names are skipped), never this
        /// process itself, and waits a little for each to be gone.
        /// </summary>
        [DispId(9)]
        public virtual void KillProcesses([In, MarshalAs(UnmanagedType.BStr)] string sProcess1, [In, MarshalAs(UnmanagedType.BStr)] string sProcess2, [In, MarshalAs(UnmanagedType.BStr)] string sProcess3)
        {
            foreach (string name in new[] { sProcess1, sProcess2, sProcess3 })
                ProcessNames.Kill(name);
        }
    }
}
