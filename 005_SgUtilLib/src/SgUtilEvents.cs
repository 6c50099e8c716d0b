/*
 * The three types SgUtilLib.cs names but didn't hold: the event (source) interface of the SgUtil
 * object, its managed event interface, and the coclass interface SgUtil. The sink helper declares
 * no event methods, so the object raises no events and both event interfaces are empty. The event
 * interface's identifier is the one _ISgUtilEvents_EventProvider.Init builds from its bytes.
 */
using System.Runtime.InteropServices;

namespace SgUtilLib
{
    /// <summary>The object's source interface, implemented by _ISgUtilEvents_SinkHelper.</summary>
    [ComImport]
    [Guid("B1DE9C35-AAE3-48A8-A83F-BAEF9B1DC793")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface _ISgUtilEvents
    {
    }

    /// <summary>The managed face of _ISgUtilEvents, served by _ISgUtilEvents_EventProvider.</summary>
    [ComVisible(false)]
    [ComEventInterface(typeof(_ISgUtilEvents), typeof(_ISgUtilEvents_EventProvider))]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface _ISgUtilEvents_Event
    {
    }

    /// <summary>
    /// The coclass interface: `New SgUtil` in Visual Basic (`new SgUtil()` in C#) makes a
    /// SgUtilClass.
    /// </summary>
    [ComImport]
    [Guid("5342F5B8-50D1-45C0-9440-F19666088F8F")]
    [CoClass(typeof(SgUtilClass))]
    public interface SgUtil : ISgUtil, _ISgUtilEvents_Event
    {
    }
}
