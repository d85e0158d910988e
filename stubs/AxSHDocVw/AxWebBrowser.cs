// Stand-in for the AxSHDocVw interop of the Windows web browser ActiveX control, which no package
// serves and Mono cannot host: a panel that keeps the address it is sent to and shows it with a
// link that opens it in the system's browser.
using System.ComponentModel;
using System.Diagnostics;
using System.Windows.Forms;

namespace AxSHDocVw
{
    public class AxWebBrowser : Panel, ISupportInitialize
    {
        private readonly LinkLabel address = new LinkLabel { Dock = DockStyle.Top, AutoSize = false, Height = 24, UseMnemonic = false };

        public AxWebBrowser()
        {
            address.LinkClicked += (s, e) => { if (!string.IsNullOrEmpty(LocationURL)) Process.Start(LocationURL); };
            Controls.Add(address);
        }

        /// <summary>The saved state of the ActiveX control; kept, not used.</summary>
        public AxHost.State OcxState { get; set; }

        /// <summary>The address last navigated to.</summary>
        public string LocationURL { get; private set; }

        public void Navigate(string URL)
        {
            LocationURL = URL;
            address.Text = URL;
        }

        public void Navigate(string URL, ref object Flags, ref object TargetFrameName, ref object PostData, ref object Headers)
        {
            Navigate(URL);
        }

        public void BeginInit() { }

        public void EndInit() { }
    }
}
