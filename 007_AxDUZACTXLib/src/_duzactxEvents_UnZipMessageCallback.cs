/*
 * Handler signature for UnZipMessageCallback; edits to e's fields are returned.
 */
namespace AxDUZACTXLib
{
    public delegate void _duzactxEvents_UnZipMessageCallbackEventHandler(object sender, _duzactxEvents_UnZipMessageCallbackEvent e);
}
