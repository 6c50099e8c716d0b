/*
 * Handler signature for ZipMajorStatus; changes to e reach the component.
 */
namespace AxDZACTXLib
{
    public delegate void _dzactxEvents_ZipMajorStatusEventHandler(object sender, _dzactxEvents_ZipMajorStatusEvent e);
}
