/*
 * Has the same fields as the ZipMinorStatus event. A cancel value set by a handler is returned
 * to the component.
 */
namespace AxDZACTXLib
{
    public class _dzactxEvents_ZipMajorStatusEvent
    {
        public string itemName;
        public int percent;
        public int cancel;

        public _dzactxEvents_ZipMajorStatusEvent(string itemName, int percent, int cancel) 
        {
            this.itemName = itemName;
            this.percent = percent;
            this.cancel = cancel;
        }
    }
}
