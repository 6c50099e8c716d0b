// Stand-in for the XPBurn CD-burning component (XPBurn.XPBurnCD), a device: it finds no CD
// recorder and no disc, so the media reads as unusable with no space, and a burn asked for
// anyway ends at once with a failed BurnComplete.
namespace XPBurn
{
    public delegate void StepsEventHandler(int nCompletedSteps, int nTotalSteps);
    public delegate void SecondsEventHandler(int nEstimatedSeconds);
    public delegate void BurnCompleteEventHandler(uint status);

    public class XPBurnCD
    {
        /// <summary>The status BurnComplete reports when there is no recorder to burn with.</summary>
        private const uint NoRecorder = 1;

        public event StepsEventHandler AddProgress;
        public event StepsEventHandler BlockProgress;
        public event StepsEventHandler TrackProgress;
        public event SecondsEventHandler PreparingBurn;
        public event SecondsEventHandler ClosingDisc;
        public event BurnCompleteEventHandler BurnComplete;

        public int NumberOfDrives => 0;

        /// <summary>The device name of recorder index; "" as there is none.</summary>
        public string RecorderDrives(int index) => "";

        public string BurnerDrive { get; set; } = "";

        public MediaInfo MediaInfo { get; } = new MediaInfo();

        /// <summary>Bytes the disc holds: none without a disc.</summary>
        public long DiscSpace => 0;

        public bool IsBurning => false;

        public bool Cancel { get; set; }

        /// <summary>Queues a file for the disc; with no recorder nothing is kept.</summary>
        public void AddFile(string source, string destination) { }

        public void RecordDisc(bool simulate, bool ejectAfterBurn) => BurnComplete?.Invoke(NoRecorder);
    }

    /// <summary>The disc in the recorder: there is none, so nothing about it holds.</summary>
    public class MediaInfo
    {
        public bool isBlank => false;
        public bool isReadWrite => false;
        public bool isUsable => false;
    }
}
