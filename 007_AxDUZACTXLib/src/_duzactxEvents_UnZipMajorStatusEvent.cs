/*
 * Has the same fields as the UnZipMinorStatus event. A cancel value set by a handler is returned
 * to the component.
 */
namespace AxDUZACTXLib
{
    public class _duzactxEvents_UnZipMajorStatusEvent
    {
        public string itemName;
        public int percent;
        public int cancel;

        public _duzactxEvents_UnZipMajorStatusEvent(string itemName, int percent, int cancel) 
        {
            this.itemName = itemName;
            this.percent = percent;
            this.cancel = cancel;
        }
    }
}
