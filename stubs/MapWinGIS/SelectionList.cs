// Stand-in for the MapWinGIS map control's types (the real control is an ActiveX renderer): see README.
namespace MapWinGIS
{
    public class SelectionList
    {
    }
}
