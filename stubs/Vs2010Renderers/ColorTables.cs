// Stand-in for the outside Vs2010Renderers library: its default colour tables, a light blue
// scheme for tool strips and menus.
using System.Drawing;
using System.Windows.Forms;

namespace Vs2010Renderers.ColorTables
{
    /// <summary>
    /// Supplies fixed RGB colours for tool strip gradients, borders, drop-downs, the image margin
    /// and selected menu items; the menu table overrides only the gradient and border colours.
    /// </summary>
    public class Vs2010DefaultToolStripColorTable : ProfessionalColorTable
    {
        public override Color ToolStripGradientBegin { get { return Color.FromArgb(188, 199, 216); } }
        public override Color ToolStripGradientEnd { get { return Color.FromArgb(174, 185, 205); } }
        public override Color ToolStripBorder { get { return Color.FromArgb(142, 155, 188); } }
        public override Color ToolStripDropDownBackground { get { return Color.FromArgb(233, 236, 238); } }
        public override Color ImageMarginGradientBegin { get { return Color.FromArgb(233, 236, 238); } }
        public override Color MenuItemSelected { get { return Color.FromArgb(255, 243, 205); } }
        public override Color MenuItemBorder { get { return Color.FromArgb(229, 195, 101); } }
    }

    public class Vs2010DefaultMenuStripColorTable : Vs2010DefaultToolStripColorTable
    {
        public override Color ToolStripGradientBegin { get { return Color.FromArgb(202, 211, 226); } }
        public override Color ToolStripGradientEnd { get { return Color.FromArgb(174, 185, 205); } }
        public override Color ToolStripBorder { get { return Color.FromArgb(155, 167, 183); } }
    }
}
