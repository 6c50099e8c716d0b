/*
 * Holds one rename callback's arguments in writable fields, so a handler can replace itemName or
 * any other value before the multicaster copies them back.
 */
namespace AxDZACTXLib
{
    public class _dzactxEvents_ZipRenameCallbackEvent
    {
        public string itemName;
        public int iDate;
        public int iTime;
        public int lAttrib;
        public string origItemName;
        /// <summary>
        /// rc goes back to the component along with the other fields.
        /// </summary>
        public int rc;

        public _dzactxEvents_ZipRenameCallbackEvent(

      string itemName, int iDate, int iTime, int lAttrib, string origItemName, int rc) 
        {
            this.itemName = itemName;
            this.iDate = iDate;
            this.iTime = iTime;
            this.lAttrib = lAttrib;
            this.origItemName = origItemName;
            this.rc = rc;
        }
    }
}
