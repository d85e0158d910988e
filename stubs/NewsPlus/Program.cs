// Stand-in for the news program (NewsPlus.exe, an outside program that the terminal starts with a
// scrip's key, modMDI.OpenNewsWindow): a window that shows what it was started for.
using System;
using System.Drawing;
using System.Windows.Forms;

namespace NewsPlus
{
    public static class Program
    {
        [STAThread]
        public static void Main(string[] args)
        {
            string lstrKey = string.Join(" ", args).Trim();
            Form lobjWindow = new Form { Text = "News" + (lstrKey.Length > 0 ? " - " + lstrKey : ""), Size = new Size(480, 200) };
            lobjWindow.Controls.Add(new Label
            {
                Dock = DockStyle.Fill,
                TextAlign = ContentAlignment.MiddleCenter,
                Text = lstrKey.Length > 0 ? "News for scrip " + lstrKey : "News: no scrip chosen"
            });
            Application.Run(lobjWindow);
        }
    }
}
