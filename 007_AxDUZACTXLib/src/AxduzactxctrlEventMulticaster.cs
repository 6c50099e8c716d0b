/*
 * Receives the unzip component's events through the _duzactxEvents interface and forwards each one
 * to the hosting Axduzactxctrl. Every method follows the same steps: copy the by-ref arguments
 * into a new event object, call the matching parent raise method, then write each field back into
 * its ref parameter. That final copy is what lets a handler's changes, such as a new item name or
 * a cancel value, reach the component, so it must come after the raise call.
 */
using AxDUZACTXLib;
using System.Windows.Forms;
using Microsoft.Win32;
using DUZACTXLib;
namespace AxDUZACTXLib
{
    public class AxduzactxctrlEventMulticaster :
      DUZACTXLib._duzactxEvents
    {
        /// <summary>
        /// Set once by the constructor and used on every callback; a null parent would throw on the
        /// first event.
        /// </summary>
        Axduzactxctrl parent;

        public AxduzactxctrlEventMulticaster(Axduzactxctrl parent)
        {
            this.parent = parent;
        }

        public virtual void UnZipMemToMemCallback(
      ref int lAction, ref string lpMemBuf, ref int pdwSize, ref int dwTotalReadL, ref int dwTotalReadH, ref int dwTotalWrittenL, ref int dwTotalWrittenH, ref int plRet) 
        {
            _duzactxEvents_UnZipMemToMemCallbackEvent e = new _duzactxEvents_UnZipMemToMemCallbackEvent(
        lAction, lpMemBuf, pdwSize, dwTotalReadL, dwTotalReadH, dwTotalWrittenL, dwTotalWrittenH, plRet);
            // This call must return before the copy-back below, because any changes made to e
            // during it are what the component receives.
            parent.RaiseOnUnZipMemToMemCallback(parent, e);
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
        public virtual void UnZipRenameCallback(
        ref string itemName, ref int iDate, ref int iTime, ref int lAttrib, ref string origItemName, ref int rc) 
        {
            _duzactxEvents_UnZipRenameCallbackEvent e = new _duzactxEvents_UnZipRenameCallbackEvent(
          itemName, iDate, iTime, lAttrib, origItemName, rc);
            // Follows the same pattern: a handler may replace itemName here, and the new name is
            // returned through the ref parameter.
            parent.RaiseOnUnZipRenameCallback(parent, e);
            itemName = e.itemName;
            iDate = e.iDate;
            iTime = e.iTime;
            lAttrib = e.lAttrib;
            origItemName = e.origItemName;
            rc = e.rc;
        }
        public virtual void UnZipMessageCallback(
        ref int msgID, ref int mbType, ref int p1, ref int p2, ref string sz1, ref string sz2, ref int rc) 
        {
            _duzactxEvents_UnZipMessageCallbackEvent e = new _duzactxEvents_UnZipMessageCallbackEvent(
         msgID, mbType, p1, p2, sz1, sz2, rc);
            parent.RaiseOnUnZipMessageCallback(parent, e);
            msgID = e.msgID;
            mbType = e.mbType;
            p1 = e.p1;
            p2 = e.p2;
            sz1 = e.sz1;
            sz2 = e.sz2;
            rc = e.rc;
        }
        public virtual void UnZipMinorStatus(
      ref string itemName, ref int percent, ref int cancel) 
        {
            _duzactxEvents_UnZipMinorStatusEvent e = new _duzactxEvents_UnZipMinorStatusEvent(
    itemName, percent, cancel);
            parent.RaiseOnUnZipMinorStatus(parent, e);
            itemName = e.itemName;
            percent = e.percent;
            cancel = e.cancel;
        }
        public virtual void UnZipMajorStatus(
      ref string itemName, ref int percent, ref int cancel)
        {
            _duzactxEvents_UnZipMajorStatusEvent e = new _duzactxEvents_UnZipMajorStatusEvent(
            itemName, percent, cancel);
            parent.RaiseOnUnZipMajorStatus(parent, e);
            itemName = e.itemName;
            percent = e.percent;
            cancel = e.cancel;
        }
    }
}
