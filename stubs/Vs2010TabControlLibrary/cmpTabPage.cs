// Stand-in for the outside Vs2010TabControlLibrary: its tab page, which can show a close glyph in
// its header.
using System.Windows.Forms;

namespace Vs2010TabControlLibrary
{
    public class cmpTabPage : TabPage
    {
        private bool showCloseButton;

        public virtual bool ShowCloseButton
        {
            get { return showCloseButton; }
            set
            {
                showCloseButton = value;
                if (Parent != null) Parent.Invalidate();
            }
        }
    }
}
