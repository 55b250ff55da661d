// Stand-in for System.Windows.Forms.WebBrowser as frmMain.PostDataProcess uses it (Visible, Navigate(Uri, True)).
// Mono's WebBrowser has no browser engine here and navigates nowhere. A new window is the desktop's
// browser, so the address is handed to xdg-open through the ShellExecute stand-in.
using System;

namespace WindowsApi
{
    public class WebBrowser
    {
        public bool Visible { get; set; }

        public void Navigate(Uri url, bool newWindow)
        {
            if (newWindow)
                Shell32.ShellExecute(0, "", url.AbsoluteUri, "", "", 1);
        }
    }
}
