/*
 * Handler signature for UnZipMajorStatus; changes to e reach the component.
 */
namespace AxDUZACTXLib
{
    public delegate void _duzactxEvents_UnZipMajorStatusEventHandler(object sender, _duzactxEvents_UnZipMajorStatusEvent e);
}
