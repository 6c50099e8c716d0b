/*
 * Receives the zip component's events through the _dzactxEvents interface and forwards each one
 * to the hosting Axdzactxctrl. Every method follows the same steps: copy the by-ref arguments
 * into a new event object, call the matching parent raise method, then write each field back into
 * its ref parameter. That final copy is what lets a handler's changes, such as a new item name or
 * a cancel value, reach the component, so it must come after the raise call.
 */
using AxDZACTXLib;
using System.Windows.Forms;
using Microsoft.Win32;
using DZACTXLib;
namespace AxDZACTXLib
{
    public class AxdzactxctrlEventMulticaster :
      DZACTXLib._dzactxEvents
    {
        /// <summary>
        /// Set once by the constructor and used on every callback; a null parent would throw on the
        /// first event.
        /// </summary>
        Axdzactxctrl parent;

        public AxdzactxctrlEventMulticaster(Axdzactxctrl parent)
        {
            this.parent = parent;
        }

        public virtual void ZipMemToMemCallback(
      ref int lAction, ref string lpMemBuf, ref int pdwSize, ref int dwTotalReadL, ref int dwTotalReadH, ref int dwTotalWrittenL, ref int dwTotalWrittenH, ref int plRet) 
        {
            _dzactxEvents_ZipMemToMemCallbackEvent e = new _dzactxEvents_ZipMemToMemCallbackEvent(
        lAction, lpMemBuf, pdwSize, dwTotalReadL, dwTotalReadH, dwTotalWrittenL, dwTotalWrittenH, plRet);
            // This call must return before the copy-back below, because any changes made to e
            // during it are what the component receives.
            parent.RaiseOnZipMemToMemCallback(parent, e);
            // Every field is written back even if unchanged, so a handler that does nothing leaves
            // the component's values as they were.
            lAction = e.lAction;
            lpMemBuf = e.lpMemBuf;
            pdwSize = e.pdwSize;
            dwTotalReadL = e.dwTotalReadL;
            dwTotalReadH = e.dwTotalReadH;
            dwTotalWrittenL = e.dwTotalWrittenL;
            dwTotalWrittenH = e.dwTotalWrittenH;
            plRet = e.plRet;
        }
        public virtual void ZipRenameCallback(
        ref string itemName, ref int iDate, ref int iTime, ref int lAttrib, ref string origItemName, ref int rc) 
        {
            _dzactxEvents_ZipRenameCallbackEvent e = new _dzactxEvents_ZipRenameCallbackEvent(
          itemName, iDate, iTime, lAttrib, origItemName, rc);
            // Follows the same pattern: a handler may replace itemName here, and the new name is
            // returned through the ref parameter.
            parent.RaiseOnZipRenameCallback(parent, e);
            itemName = e.itemName;
            iDate = e.iDate;
            iTime = e.iTime;
            lAttrib = e.lAttrib;
            origItemName = e.origItemName;
            rc = e.rc;
        }
        public virtual void ZipMessageCallback(
        ref int msgID, ref int mbType, ref int p1, ref int p2, ref string sz1, ref string sz2, ref int rc) 
        {
            _dzactxEvents_ZipMessageCallbackEvent e = new _dzactxEvents_ZipMessageCallbackEvent(
         msgID, mbType, p1, p2, sz1, sz2, rc);
            parent.RaiseOnZipMessageCallback(parent, e);
            msgID = e.msgID;
            mbType = e.mbType;
            p1 = e.p1;
            p2 = e.p2;
            sz1 = e.sz1;
            sz2 = e.sz2;
            rc = e.rc;
        }
        public virtual void ZipMinorStatus(
      ref string itemName, ref int percent, ref int cancel) 
        {
            _dzactxEvents_ZipMinorStatusEvent e = new _dzactxEvents_ZipMinorStatusEvent(
    itemName, percent, cancel);
            parent.RaiseOnZipMinorStatus(parent, e);
            itemName = e.itemName;
            percent = e.percent;
            cancel = e.cancel;
        }
        public virtual void ZipMajorStatus(
      ref string itemName, ref int percent, ref int cancel)
        {
            _dzactxEvents_ZipMajorStatusEvent e = new _dzactxEvents_ZipMajorStatusEvent(
            itemName, percent, cancel);
            parent.RaiseOnZipMajorStatus(parent, e);
            itemName = e.itemName;
            percent = e.percent;
            cancel = e.cancel;
        }
    }
}
