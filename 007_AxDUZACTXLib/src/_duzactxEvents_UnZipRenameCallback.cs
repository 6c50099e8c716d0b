/*
 * Handler signature for UnZipRenameCallback; a changed itemName is passed back.
 */
namespace AxDUZACTXLib
{
    public delegate void _duzactxEvents_UnZipRenameCallbackEventHandler(object sender, _duzactxEvents_UnZipRenameCallbackEvent e);
}
