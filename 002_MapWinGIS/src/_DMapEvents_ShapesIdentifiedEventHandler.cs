/*
 * Declares a handler type that receives a SelectionList marshaled as a COM interface, plus two
 * double coordinates.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace MapWinGIS
{
    /// <summary>
    /// Hides this delegate from COM clients.
    /// </summary>
    [global::System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DMapEvents_ShapesIdentifiedEventHandler([MarshalAs(UnmanagedType.Interface)] SelectionList selectedShapes, double ProjX, double ProjY);
}
