/*
 * Holds status arguments in writable fields. A value a handler writes to cancel is passed back to
 * the component by the multicaster.
 */
namespace AxDZACTXLib
{
    public class _dzactxEvents_ZipMinorStatusEvent
    {
        public string itemName;
        public int percent;
        public int cancel;

        public _dzactxEvents_ZipMinorStatusEvent(string itemName, int percent, int cancel) 
        {
            this.itemName = itemName;
            this.percent = percent;
            this.cancel = cancel;
        }
    }
}
