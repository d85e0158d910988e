// Stand-in for the outside Crownwood.Magic library: a docking manager that docks each content's
// control on a side of its container (or in a floating window), under a caption that can hide it,
// pin it to an auto-hide strip, and offer a popup menu.
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Crownwood.Magic.Common;
using Crownwood.Magic.Menus;

namespace Crownwood.Magic.Docking
{
    /// <summary>Where a content is placed; the values follow the integers the callers pass.</summary>
    public enum State
    {
        Floating,
        DockTop,
        DockBottom,
        DockLeft,
        DockRight
    }

    public class Content
    {
        public Content(DockingManager manager)
        {
            DockingManager = manager;
        }

        public DockingManager DockingManager { get; private set; }
        public Control Control { get; set; }
        public string Title { get; set; }
        public string FullTitle { get; set; }
        public bool CloseButton { get; set; } = true;
        public Size AutoHideSize { get; set; } = new Size(150, 150);
        public Size DisplaySize { get; set; } = new Size(150, 150);
        public Size FloatingSize { get; set; } = new Size(150, 150);
        public bool Docked { get; set; } = true;
        /// <summary>The strip that holds the content while it is pinned to auto-hide, else null.</summary>
        public AutoHidePanel AutoHidePanel { get; internal set; }
        internal WindowContent Window { get; set; }
        internal State State { get; set; }
    }

    public class ContentCollection : Collection<Content>
    {
    }

    /// <summary>A docked window: a caption with hide and pin buttons above the contents' controls.</summary>
    public class WindowContent : Panel
    {
        internal readonly Panel Caption = new Panel();
        private readonly Label title = new Label();
        private readonly Button pin = new Button();
        private readonly Button close = new Button();
        internal readonly ContentCollection Contents = new ContentCollection();

        internal WindowContent(DockingManager manager)
        {
            Caption.Dock = DockStyle.Top;
            Caption.Height = 20;
            foreach (var button in new[] { close, pin })
            {
                button.Dock = DockStyle.Right;
                button.Width = 20;
                button.FlatStyle = FlatStyle.Flat;
                button.FlatAppearance.BorderSize = 0;
                Caption.Controls.Add(button);
            }
            title.Dock = DockStyle.Fill;
            title.TextAlign = ContentAlignment.MiddleLeft;
            Caption.Controls.Add(title);
            title.BringToFront();
            close.Text = "x";
            pin.Text = "-";
            close.Click += (s, e) => { foreach (var c in Contents) manager.HideContent(c); };
            pin.Click += (s, e) => { foreach (var c in Contents) manager.AutoHide(c); };
            title.MouseUp += (s, e) => { if (e.Button == MouseButtons.Right) manager.ShowContextMenu(Caption, e.Location); };
            Controls.Add(Caption);
        }

        internal void Add(Content content)
        {
            if (Contents.Contains(content)) return;
            Contents.Add(content);
            content.Window = this;
            title.Text = content.FullTitle ?? content.Title;
            close.Visible = content.CloseButton;
            if (content.Control != null)
            {
                content.Control.Dock = DockStyle.Fill;
                Controls.Add(content.Control);
                content.Control.BringToFront();
            }
        }
    }

    /// <summary>The strip left on the container's side while a content is pinned to auto-hide.</summary>
    public class AutoHidePanel : Panel
    {
        private readonly Content content;

        internal AutoHidePanel(Content content)
        {
            this.content = content;
            var tab = new Button { Text = content.Title, Dock = DockStyle.Fill, FlatStyle = FlatStyle.Flat };
            tab.Click += (s, e) =>
            {
                if (content.Window.Visible) content.Window.Visible = false;
                else BringContentIntoView(content);
            };
            Controls.Add(tab);
        }

        /// <summary>Shows the auto-hidden content beside its strip.</summary>
        public void BringContentIntoView(Content c)
        {
            if (c.Window != null) c.Window.Visible = true;
        }
    }

    /// <summary>Takes a content off its auto-hide strip and docks it again on the given side.</summary>
    public class RestoreAutoHideState
    {
        private readonly State state;
        private readonly Content content;

        public RestoreAutoHideState(State state, Content content)
        {
            this.state = state;
            this.content = content;
        }

        public void PerformRestore(DockingManager manager)
        {
            if (content.AutoHidePanel == null) return;
            content.AutoHidePanel.Parent?.Controls.Remove(content.AutoHidePanel);
            content.AutoHidePanel.Dispose();
            content.AutoHidePanel = null;
            if (content.Window != null)
            {
                manager.Place(content.Window, content, state);
                content.Window.Visible = true;
            }
        }
    }

    public class DockingManager
    {
        public delegate void ContextMenuHandler(PopupMenu pm, CancelEventArgs cea);
        public delegate void ContentHidingHandler(Content c, CancelEventArgs cea);

        /// <summary>Raised before the caption's popup menu is shown; Cancel suppresses it.</summary>
        public event ContextMenuHandler ContextMenu;
        /// <summary>Raised before a content is hidden; Cancel keeps it shown.</summary>
        public event ContentHidingHandler ContentHiding;

        private Color backColor = SystemColors.Control;
        private Color activeTextColor = SystemColors.ControlText;
        private Color inactiveTextColor = SystemColors.ControlText;

        public DockingManager(ContainerControl container, VisualStyle style)
        {
            Container = container;
            Style = style;
        }

        public ContainerControl Container { get; private set; }
        public VisualStyle Style { get; private set; }
        /// <summary>The docked windows are placed just outside this control of the container.</summary>
        public Control InnerControl { get; set; }
        public ContentCollection Contents { get; } = new ContentCollection();
        /// <summary>Whether docked windows keep their display size when the container resizes.</summary>
        public bool AutoResize { get; set; } = true;

        public Color BackColor
        {
            get { return backColor; }
            set { backColor = value; Restyle(); }
        }

        public Color ActiveTextColor
        {
            get { return activeTextColor; }
            set { activeTextColor = value; Restyle(); }
        }

        public Color InactiveTextColor
        {
            get { return inactiveTextColor; }
            set { inactiveTextColor = value; Restyle(); }
        }

        private void Restyle()
        {
            foreach (var c in Contents)
            {
                if (c.Window == null) continue;
                c.Window.Caption.BackColor = backColor;
                c.Window.Caption.ForeColor = c.Window.IsHandleCreated && c.Window.ContainsFocus ? activeTextColor : inactiveTextColor;
            }
        }

        /// <summary>Puts the content in a new window on the side that the state names.</summary>
        public WindowContent AddContentWithState(Content c, State state)
        {
            if (!Contents.Contains(c)) Contents.Add(c);
            var window = new WindowContent(this);
            window.Add(c);
            Place(window, c, state);
            Restyle();
            return window;
        }

        public void AddContentToWindowContent(Content c, WindowContent wc)
        {
            if (wc == null) return;
            if (!Contents.Contains(c)) Contents.Add(c);
            wc.Add(c);
        }

        internal void Place(WindowContent window, Content c, State state)
        {
            c.State = state;
            if (state == State.Floating || Container == null)
            {
                c.Docked = false;
                var form = window.Parent as Form ?? new Form
                {
                    FormBorderStyle = FormBorderStyle.SizableToolWindow,
                    ShowInTaskbar = false,
                    Text = c.FullTitle ?? c.Title,
                    ClientSize = c.FloatingSize
                };
                window.Dock = DockStyle.Fill;
                form.Controls.Add(window);
                form.FormClosing += (s, e) => { e.Cancel = true; HideContent(c); };
                form.Show();
                return;
            }
            c.Docked = true;
            switch (state)
            {
                case State.DockTop: window.Dock = DockStyle.Top; window.Height = c.DisplaySize.Height; break;
                case State.DockBottom: window.Dock = DockStyle.Bottom; window.Height = c.DisplaySize.Height; break;
                case State.DockRight: window.Dock = DockStyle.Right; window.Width = c.DisplaySize.Width; break;
                default: window.Dock = DockStyle.Left; window.Width = c.DisplaySize.Width; break;
            }
            if (window.Parent != Container) Container.Controls.Add(window);
            PlaceOutsideInner(window);
        }

        private void PlaceOutsideInner(Control control)
        {
            // Controls later in the collection are docked first; one just behind the inner control
            // is docked just before it, so it sits beside it inside any other edge controls.
            if (InnerControl == null || InnerControl.Parent != Container) return;
            Container.Controls.SetChildIndex(control, Container.Controls.GetChildIndex(InnerControl) + 1);
        }

        public void ShowAllContents()
        {
            foreach (var c in Contents)
                if (c.AutoHidePanel != null) new RestoreAutoHideState(c.State, c).PerformRestore(this);
                else if (c.Window != null) Show(c.Window);
        }

        /// <summary>Hides every content; a docked one leaves its tab on the container's side, which shows it again.</summary>
        public void HideAllContents()
        {
            foreach (var c in Contents)
            {
                if (c.Window == null) continue;
                if (c.Window.Parent == Container) AutoHide(c);
                else Hide(c.Window);
            }
        }

        public void BringAutoHideIntoView(Content c)
        {
            if (c.AutoHidePanel != null) c.AutoHidePanel.BringContentIntoView(c);
            else if (c.Window != null) Show(c.Window);
        }

        /// <summary>The floating window that holds a content's window, or null while it is docked.</summary>
        private Form FloatingForm(WindowContent window)
        {
            return window.Parent != Container ? window.Parent as Form : null;
        }

        private void Show(WindowContent window)
        {
            window.Visible = true;
            FloatingForm(window)?.Show();
        }

        private void Hide(WindowContent window)
        {
            window.Visible = false;
            FloatingForm(window)?.Hide();
        }

        internal void HideContent(Content c)
        {
            var cea = new CancelEventArgs();
            ContentHiding?.Invoke(c, cea);
            if (!cea.Cancel && c.Window != null) Hide(c.Window);
        }

        /// <summary>Pins a docked content to a strip on its side; the strip brings it back into view.</summary>
        internal void AutoHide(Content c)
        {
            if (c.AutoHidePanel != null || c.Window == null || c.Window.Parent != Container) return;
            var strip = new AutoHidePanel(c) { Dock = c.Window.Dock };
            if (strip.Dock == DockStyle.Left || strip.Dock == DockStyle.Right) strip.Width = 22; else strip.Height = 22;
            Container.Controls.Add(strip);
            Container.Controls.SetChildIndex(strip, Container.Controls.GetChildIndex(c.Window) + 1);
            c.AutoHidePanel = strip;
            c.Window.Visible = false;
        }

        internal void ShowContextMenu(Control caption, Point location)
        {
            var menu = new PopupMenu();
            foreach (var c in Contents)
            {
                if (c.Window == null || c.Window.Caption != caption) continue;
                var content = c;
                menu.Items.Add("Hide", null, (s, e) => HideContent(content));
                menu.Items.Add("Auto Hide", null, (s, e) => AutoHide(content));
            }
            var cea = new CancelEventArgs();
            ContextMenu?.Invoke(menu, cea);
            if (!cea.Cancel) menu.Show(caption, location);
        }
    }
}
