/*
 * Handler signature for UnZipMemToMemCallback; edits to e's fields are returned.
 */
namespace AxDUZACTXLib
{
    public delegate void _duzactxEvents_UnZipMemToMemCallbackEventHandler(object sender, _duzactxEvents_UnZipMemToMemCallbackEvent e);
}
