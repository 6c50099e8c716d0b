/*
 * Handler signature for ZipRenameCallback; a changed itemName is passed back.
 */
namespace AxDZACTXLib
{
    public delegate void _dzactxEvents_ZipRenameCallbackEventHandler(object sender, _dzactxEvents_ZipRenameCallbackEvent e);
}
