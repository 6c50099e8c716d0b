/*
 * Handler signature for ZipMinorStatus; changes to e reach the component.
 */
namespace AxDZACTXLib
{
    public delegate void _dzactxEvents_ZipMinorStatusEventHandler(object sender, _dzactxEvents_ZipMinorStatusEvent e);
}
