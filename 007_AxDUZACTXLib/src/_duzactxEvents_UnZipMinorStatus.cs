/*
 * Handler signature for UnZipMinorStatus; changes to e reach the component.
 */
namespace AxDUZACTXLib
{
    public delegate void _duzactxEvents_UnZipMinorStatusEventHandler(object sender, _duzactxEvents_UnZipMinorStatusEvent e);
}
