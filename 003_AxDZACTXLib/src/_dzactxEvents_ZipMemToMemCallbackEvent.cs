/*
 * Carries the arguments of one ZipMemToMemCallback to handlers as public, writable fields.
 * Whatever a handler leaves in these fields is copied back to the component by the multicaster
 * after the event returns.
 */
namespace AxDZACTXLib
{
    public class _dzactxEvents_ZipMemToMemCallbackEvent
    {
        public int lAction;
        public string lpMemBuf;
        public int pdwSize;
        public int dwTotalReadL;
        public int dwTotalReadH;
        public int dwTotalWrittenL;
        public int dwTotalWrittenH;
        public int plRet;

        /// <summary>
        /// Stores each argument unchanged and without checks, so a null lpMemBuf stays null.
        /// </summary>
        public _dzactxEvents_ZipMemToMemCallbackEvent(

  int lAction, string lpMemBuf, int pdwSize, int dwTotalReadL, int dwTotalReadH, int dwTotalWrittenL, int dwTotalWrittenH, int plRet) 
        {
            this.lAction = lAction;
            this.lpMemBuf = lpMemBuf;
            this.pdwSize = pdwSize;
            this.dwTotalReadL = dwTotalReadL;
            this.dwTotalReadH = dwTotalReadH;
            this.dwTotalWrittenL = dwTotalWrittenL;
            this.dwTotalWrittenH = dwTotalWrittenH;
            this.plRet = plRet;
        }
    }
}
