// Stand-in for the outside WPF ribbon library (RibbonControlsLibrary): the ribbon, its tabs, groups,
// buttons and application menu as plain WPF items controls, buttons and menu items.
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Media;

namespace Microsoft.Windows.Controls.Ribbon
{
    /// <summary>The ribbon: its items are the tabs.</summary>
    public class Ribbon : TabControl
    {
        /// <summary>While minimized, only the tab headers show.</summary>
        public bool IsMinimized { get; set; }

        public RibbonApplicationMenu ApplicationMenu { get; set; }
    }

    /// <summary>A ribbon tab: its items are the groups.</summary>
    public class RibbonTab : HeaderedItemsControl
    {
        /// <summary>Whether the ribbon that holds this tab has it selected.</summary>
        public bool IsSelected
        {
            get { var ribbon = Parent as Selector; return ribbon != null && ribbon.SelectedItem == this; }
            set { var ribbon = Parent as Selector; if (value && ribbon != null) ribbon.SelectedItem = this; }
        }
    }

    public class RibbonGroup : HeaderedItemsControl
    {
    }

    public class RibbonButton : Button
    {
        public ImageSource SmallImageSource { get; set; }
    }

    public class RibbonSeparator : Separator
    {
    }

    public class RibbonMenuItem : MenuItem
    {
        public ImageSource ImageSource { get; set; }
    }

    public class RibbonApplicationMenuItem : RibbonMenuItem
    {
    }

    public class RibbonApplicationSplitMenuItem : RibbonApplicationMenuItem
    {
    }

    public class RibbonApplicationMenu : Menu
    {
    }

    public class RibbonQuickAccessToolBar : ToolBar
    {
    }

    public class RibbonContextMenu : ContextMenu
    {
    }
}
