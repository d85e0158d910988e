// Stand-in for the outside Crownwood.Magic library: the popup menu that the docking manager offers
// on a right-click of a window's caption; it shows its items and raises each item's Click.
using System.Windows.Forms;

namespace Crownwood.Magic.Menus
{
    public class PopupMenu : ContextMenuStrip
    {
    }
}
