/*
 * Handler signature for ZipMessageCallback; edits to e's fields are returned.
 */
namespace AxDZACTXLib
{
    public delegate void _dzactxEvents_ZipMessageCallbackEventHandler(object sender, _dzactxEvents_ZipMessageCallbackEvent e);
}
