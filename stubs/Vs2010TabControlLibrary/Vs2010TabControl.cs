// Stand-in for the outside Vs2010TabControlLibrary: a tab control that paints its own headers,
// highlights the selected and hot-tracked tab, and closes a page from the close glyph of its header.
using System.Drawing;
using System.Windows.Forms;

namespace Vs2010TabControlLibrary.Controls
{
    /// <summary>
    /// Paints every header itself: the selected tab in window colours while Active, the hot tab
    /// lighter and the others slightly darker, with the text narrowed to leave room for the close
    /// glyph of any cmpTabPage that shows one. A mouse move repaints only when the hot tab changes,
    /// and leaving resets it to -1. A left-button release on a close glyph raises TabClosing and
    /// removes the page unless the handler cancels.
    /// </summary>
    public class Vs2010TabControl : TabControl
    {
        private const int CloseGlyphSize = 8;

        /// <summary>Index of the tab under the mouse, -1 when none.</summary>
        protected int _HotTrackIndex = -1;

        public Vs2010TabControl()
        {
            SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint |
                     ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw, true);
        }

        /// <summary>Raised before a page is closed from its close glyph; Cancel keeps it.</summary>
        public event TabControlCancelEventHandler TabClosing;

        private bool active = true;
        /// <summary>While active, the selected tab is drawn highlighted.</summary>
        public virtual bool Active
        {
            get { return active; }
            set { active = value; Invalidate(); }
        }

        private StringAlignment tabTextAlignment = StringAlignment.Center;
        public virtual StringAlignment TabTextAlignment
        {
            get { return tabTextAlignment; }
            set { tabTextAlignment = value; Invalidate(); }
        }

        private Rectangle CloseGlyph(int index)
        {
            Rectangle tab = GetTabRect(index);
            return new Rectangle(tab.Right - CloseGlyphSize - 5, tab.Top + (tab.Height - CloseGlyphSize) / 2,
                                 CloseGlyphSize, CloseGlyphSize);
        }

        private static bool HasCloseButton(TabPage page)
        {
            return page is cmpTabPage && ((cmpTabPage)page).ShowCloseButton;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            using (var back = new SolidBrush(BackColor))
                e.Graphics.FillRectangle(back, ClientRectangle);
            for (int i = 0; i < TabCount; i++)
            {
                Rectangle tab = GetTabRect(i);
                Color fill = i == SelectedIndex && active ? SystemColors.Window
                           : i == _HotTrackIndex ? ControlPaint.Light(BackColor) : ControlPaint.Dark(BackColor, 0.05f);
                using (var brush = new SolidBrush(fill))
                    e.Graphics.FillRectangle(brush, tab);
                e.Graphics.DrawRectangle(SystemPens.ControlDark, tab);
                Rectangle text = tab;
                if (HasCloseButton(TabPages[i])) text.Width -= CloseGlyphSize + 6;
                using (var format = new StringFormat { Alignment = tabTextAlignment, LineAlignment = StringAlignment.Center,
                                                       Trimming = StringTrimming.EllipsisCharacter, FormatFlags = StringFormatFlags.NoWrap })
                using (var brush = new SolidBrush(i == SelectedIndex && active ? SystemColors.WindowText : ForeColor))
                    e.Graphics.DrawString(TabPages[i].Text, Font, brush, text, format);
                if (HasCloseButton(TabPages[i]))
                {
                    Rectangle glyph = CloseGlyph(i);
                    e.Graphics.DrawLine(SystemPens.ControlText, glyph.Left, glyph.Top, glyph.Right, glyph.Bottom);
                    e.Graphics.DrawLine(SystemPens.ControlText, glyph.Left, glyph.Bottom, glyph.Right, glyph.Top);
                }
            }
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            int hot = -1;
            for (int i = 0; i < TabCount; i++)
                if (GetTabRect(i).Contains(e.Location)) hot = i;
            if (hot != _HotTrackIndex) { _HotTrackIndex = hot; Invalidate(); }
        }

        protected override void OnMouseLeave(System.EventArgs e)
        {
            base.OnMouseLeave(e);
            _HotTrackIndex = -1;
            Invalidate();
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (e.Button != MouseButtons.Left) return;
            for (int i = 0; i < TabCount; i++)
            {
                if (!HasCloseButton(TabPages[i]) || !CloseGlyph(i).Contains(e.Location)) continue;
                TabPage page = TabPages[i];
                var args = new TabControlCancelEventArgs(page, i, false, TabControlAction.Deselecting);
                TabClosing?.Invoke(this, args);
                if (!args.Cancel) TabPages.Remove(page);
                return;
            }
        }
    }
}
