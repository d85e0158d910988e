// Stand-in for the outside Visual Basic Power Packs: a shape container control that paints the
// shapes it holds, and an oval shape filled solid or with a two-colour gradient.
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.PowerPacks
{
    /// <summary>
    /// Only two fill styles exist in this stub; the Power Packs FillStyle also has the hatch
    /// patterns, which this stub cannot draw.
    /// </summary>
    public enum FillStyle
    {
        Transparent,
        Solid
    }

    public enum FillGradientStyle
    {
        None,
        Horizontal,
        Vertical,
        ForwardDiagonal,
        BackwardDiagonal
    }

    public abstract class Shape : Component
    {
        private Point location;
        private Size size = new Size(75, 23);
        private Color fillColor = Color.White;
        private Color fillGradientColor = Color.LightGray;
        private FillStyle fillStyle = FillStyle.Transparent;
        private FillGradientStyle fillGradientStyle = FillGradientStyle.None;

        public string Name { get; set; }
        public ShapeContainer Parent { get; internal set; }
        public Color BorderColor { get; set; } = SystemColors.WindowText;

        public Point Location { get { return location; } set { location = value; Repaint(); } }
        public Size Size { get { return size; } set { size = value; Repaint(); } }
        public Color FillColor { get { return fillColor; } set { fillColor = value; Repaint(); } }
        public Color FillGradientColor { get { return fillGradientColor; } set { fillGradientColor = value; Repaint(); } }
        public FillStyle FillStyle { get { return fillStyle; } set { fillStyle = value; Repaint(); } }
        public FillGradientStyle FillGradientStyle { get { return fillGradientStyle; } set { fillGradientStyle = value; Repaint(); } }

        protected Rectangle Bounds { get { return new Rectangle(location, size); } }

        private void Repaint()
        {
            if (Parent != null) Parent.Invalidate();
        }

        /// <summary>The fill brush, or null when the shape is not filled.</summary>
        protected Brush CreateFillBrush()
        {
            if (fillStyle == FillStyle.Transparent || size.Width <= 0 || size.Height <= 0) return null;
            switch (fillGradientStyle)
            {
                case FillGradientStyle.Horizontal: return new LinearGradientBrush(Bounds, fillColor, fillGradientColor, LinearGradientMode.Horizontal);
                case FillGradientStyle.Vertical: return new LinearGradientBrush(Bounds, fillColor, fillGradientColor, LinearGradientMode.Vertical);
                case FillGradientStyle.ForwardDiagonal: return new LinearGradientBrush(Bounds, fillColor, fillGradientColor, LinearGradientMode.ForwardDiagonal);
                case FillGradientStyle.BackwardDiagonal: return new LinearGradientBrush(Bounds, fillColor, fillGradientColor, LinearGradientMode.BackwardDiagonal);
                default: return new SolidBrush(fillColor);
            }
        }

        protected internal abstract void Draw(Graphics g);
    }

    public class OvalShape : Shape
    {
        protected internal override void Draw(Graphics g)
        {
            g.SmoothingMode = SmoothingMode.AntiAlias;
            using (var brush = CreateFillBrush())
                if (brush != null) g.FillEllipse(brush, Bounds);
            // The border is drawn here with a one-pixel solid pen of BorderColor; Power Packs also
            // applies the shape's BorderWidth and BorderStyle, which this stub does not have.
            using (var pen = new Pen(BorderColor))
                g.DrawEllipse(pen, Bounds);
        }
    }

    public class ShapeCollection : Collection<Shape>
    {
        private readonly ShapeContainer owner;

        internal ShapeCollection(ShapeContainer owner)
        {
            this.owner = owner;
        }

        public void AddRange(Shape[] shapes)
        {
            foreach (var shape in shapes) Add(shape);
        }

        protected override void InsertItem(int index, Shape item)
        {
            base.InsertItem(index, item);
            item.Parent = owner;
            owner.Invalidate();
        }

        protected override void RemoveItem(int index)
        {
            this[index].Parent = null;
            base.RemoveItem(index);
            owner.Invalidate();
        }
    }

    /// <summary>A transparent control, filling its parent, on which the shapes are painted.</summary>
    public class ShapeContainer : UserControl
    {
        public ShapeContainer()
        {
            Shapes = new ShapeCollection(this);
            Dock = DockStyle.Fill;
            SetStyle(ControlStyles.SupportsTransparentBackColor | ControlStyles.OptimizedDoubleBuffer |
                     ControlStyles.ResizeRedraw, true);
            BackColor = Color.Transparent;
        }

        public ShapeCollection Shapes { get; private set; }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            foreach (var shape in Shapes) shape.Draw(e.Graphics);
        }
    }
}
