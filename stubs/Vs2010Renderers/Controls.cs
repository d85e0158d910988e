// Stand-in for the outside Vs2010Renderers library: its context menu and status strip controls,
// plain Windows Forms strips with the members that the project sets.
using System;
using System.Windows.Forms;

namespace Vs2010Renderers.Controls
{
    public class Vs2010ContextMenu : ContextMenuStrip
    {
        public Vs2010ContextMenu()
        {
            Renderer = new Renderers.Vs2010MenuStripRenderer();
        }
    }

    public class Vs2010StatusStrip : StatusStrip
    {
        private bool autoParentBackColor = true;

        public Vs2010StatusStrip()
        {
            Renderer = new Renderers.Vs2010ToolStripRenderer();
        }

        /// <summary>When set, the strip takes its parent's back colour.</summary>
        public bool AutoParentBackColor
        {
            get { return autoParentBackColor; }
            set
            {
                autoParentBackColor = value;
                if (value && Parent != null) BackColor = Parent.BackColor;
            }
        }

        protected override void OnParentChanged(EventArgs e)
        {
            base.OnParentChanged(e);
            if (autoParentBackColor && Parent != null) BackColor = Parent.BackColor;
        }

        protected override void OnParentBackColorChanged(EventArgs e)
        {
            base.OnParentBackColorChanged(e);
            if (autoParentBackColor && Parent != null) BackColor = Parent.BackColor;
        }
    }
}
