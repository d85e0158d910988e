// Stand-in for the outside Vs2010Renderers library: its menu and tool strip renderers, which paint
// backgrounds, borders and selected items from a colour table that can be set after creation.
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace Vs2010Renderers.Renderers
{
    /// <summary>
    /// Paints strip backgrounds, borders, image margins and selected, enabled menu items from
    /// colorTable; drop-downs get a flat fill and other strips a vertical gradient. Setting
    /// ColorTable ignores null and reaches only these overrides, while parts that the base renderer
    /// paints keep the constructor's table.
    /// </summary>
    public class Vs2010ToolStripRenderer : ToolStripProfessionalRenderer
    {
        private ProfessionalColorTable colorTable;

        public Vs2010ToolStripRenderer() : this(new ColorTables.Vs2010DefaultToolStripColorTable()) { }

        protected Vs2010ToolStripRenderer(ProfessionalColorTable table) : base(table)
        {
            colorTable = table;
        }

        public new ProfessionalColorTable ColorTable
        {
            get { return colorTable; }
            set { colorTable = value ?? colorTable; }
        }

        protected override void OnRenderToolStripBackground(ToolStripRenderEventArgs e)
        {
            if (e.ToolStrip is ToolStripDropDown)
            {
                using (var brush = new SolidBrush(colorTable.ToolStripDropDownBackground))
                    e.Graphics.FillRectangle(brush, e.AffectedBounds);
                return;
            }
            if (e.AffectedBounds.Width <= 0 || e.AffectedBounds.Height <= 0) return;
            using (var brush = new LinearGradientBrush(e.AffectedBounds, colorTable.ToolStripGradientBegin,
                                                       colorTable.ToolStripGradientEnd, LinearGradientMode.Vertical))
                e.Graphics.FillRectangle(brush, e.AffectedBounds);
        }

        protected override void OnRenderToolStripBorder(ToolStripRenderEventArgs e)
        {
            var bounds = new Rectangle(Point.Empty, e.ToolStrip.Size - new Size(1, 1));
            using (var pen = new Pen(colorTable.ToolStripBorder))
                e.Graphics.DrawRectangle(pen, bounds);
        }

        protected override void OnRenderImageMargin(ToolStripRenderEventArgs e)
        {
            using (var brush = new SolidBrush(colorTable.ImageMarginGradientBegin))
                e.Graphics.FillRectangle(brush, e.AffectedBounds);
        }

        protected override void OnRenderMenuItemBackground(ToolStripItemRenderEventArgs e)
        {
            if (!e.Item.Selected || !e.Item.Enabled) return;
            var bounds = new Rectangle(1, 0, e.Item.Width - 3, e.Item.Height - 1);
            using (var brush = new SolidBrush(colorTable.MenuItemSelected))
                e.Graphics.FillRectangle(brush, bounds);
            using (var pen = new Pen(colorTable.MenuItemBorder))
                e.Graphics.DrawRectangle(pen, bounds);
        }
    }

    public class Vs2010MenuStripRenderer : Vs2010ToolStripRenderer
    {
        public Vs2010MenuStripRenderer() : base(new ColorTables.Vs2010DefaultMenuStripColorTable()) { }
    }
}
