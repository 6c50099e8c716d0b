// Stand-in for what the DynaZip zip and unzip ActiveX controls have in common: the stock and
// status settings, the connection point for the event interface T, and ActionDZ, which runs an
// action before it returns and leaves its result in ErrorCode (numbered as CDZipNET.ZIPRESPONSE).
using System;
using System.Runtime.InteropServices.ComTypes;

namespace DynaZip
{
    public abstract class ControlBase<T> : IConnectionPointContainer where T : class
    {
        internal readonly EventSinks<T> Sinks;
        private bool mfRunning;
        private short mAction;

        protected ControlBase() { Sinks = new EventSinks<T>(this); }

        public bool AutoSize { get; set; }
        public bool Enabled { get; set; } = true;
        /// <summary>The stand-in has no window.</summary>
        public int Window => 0;
        public bool Valid { get; set; } = true;
        public short ErrorCode { get; set; }
        public bool MajorStatusFlag { get; set; }
        public bool MinorStatusFlag { get; set; }
        public bool MessageCallbackFlag { get; set; }
        public bool RenameCallbackFlag { get; set; }
        public bool QuietFlag { get; set; }
        public bool AllQuiet { get; set; }

        /// <summary>Setting it runs the action; 0 runs nothing, and a second action while one runs gives busy.</summary>
        public short ActionDZ
        {
            get => mAction;
            set
            {
                if (mfRunning) { ErrorCode = (short)Response.Busy; return; }
                mAction = value;
                if (value == 0) return;
                mfRunning = true;
                try { ErrorCode = (short)Run(value); }
                finally { mfRunning = false; }
            }
        }

        internal abstract Response Run(short iAction);

        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP) { ppCP = Sinks.Find(riid); }

        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum) { throw new NotImplementedException(); }

        internal static int DosDate(DateTime dt) => ((dt.Year - 1980) << 9) | (dt.Month << 5) | dt.Day;

        internal static int DosTime(DateTime dt) => (dt.Hour << 11) | (dt.Minute << 5) | (dt.Second / 2);
    }
}
