/*
 * Handler signature for ZipMemToMemCallback; edits to e's fields are returned.
 */
namespace AxDZACTXLib
{
    public delegate void _dzactxEvents_ZipMemToMemCallbackEventHandler(object sender, _dzactxEvents_ZipMemToMemCallbackEvent e);
}
