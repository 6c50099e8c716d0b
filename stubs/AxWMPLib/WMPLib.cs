// Stand-in for the Windows Media Player type library (WMPLib): the play states and the player's
// controls, settings and media objects as the programs use them.
namespace WMPLib
{
    public enum WMPPlayState
    {
        wmppsUndefined,
        wmppsStopped,
        wmppsPaused,
        wmppsPlaying,
        wmppsMediaEnded,
        wmppsTransitioning,
        wmppsReady,
    }

    public interface IWMPControls
    {
        double currentPosition { get; set; }
        void play();
        void pause();
    }

    public interface IWMPSettings
    {
        bool autoStart { get; set; }
        /// <summary>-100 (left only) to 100 (right only).</summary>
        int balance { get; set; }
        bool mute { get; set; }
        double rate { get; set; }
        /// <summary>0 to 100.</summary>
        int volume { get; set; }
    }

    public interface IWMPMedia
    {
        /// <summary>Length in seconds.</summary>
        double duration { get; }
    }
}
