/*
 * Wraps one message callback's arguments in writable fields. Handlers may change any of them, rc
 * included, and the multicaster returns the new values to the component.
 */
namespace AxDZACTXLib
{
    public class _dzactxEvents_ZipMessageCallbackEvent
    {
        public int msgID;
        public int mbType;
        public int p1;
        public int p2;
        public string sz1;
        public string sz2;
        public int rc;

        public _dzactxEvents_ZipMessageCallbackEvent(

     int msgID, int mbType, int p1, int p2, string sz1, string sz2, int rc) 
        {
            this.msgID = msgID;
            this.mbType = mbType;
            this.p1 = p1;
            this.p2 = p2;
            this.sz1 = sz1;
            this.sz2 = sz2;
            this.rc = rc;
        }
    }
}
