// Stand-in for the Microsoft Comm Control's type library (MSCommLib): the handshaking and
// communication-event constants.
namespace MSCommLib
{
    /// <summary>In the order of System.IO.Ports.Handshake, which the stand-in casts them to.</summary>
    public enum HandshakeConstants
    {
        comNone,
        comXOnXoff,
        comRTS,
        comRTSXOnXOff,
    }

    /// <summary>The values of AxMSComm.CommEvent when OnComm fires.</summary>
    public enum CommEventConstants : short
    {
        comEvReceive = 1,
        comEvCTS,
        comEvDSR,
        comEvCD,
    }
}
