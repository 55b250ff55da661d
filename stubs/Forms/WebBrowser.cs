// Stand-in for System.Windows.Forms.WebBrowser as frmMain.PostDataProcess uses it (Visible, Navigate(Uri, "_blank", post data, headers)).
// Mono's WebBrowser has no browser engine here and navigates nowhere. A new window is the desktop's
// browser, which is handed an address only; so the post goes through a page that sends the form data to
// the address as it loads, and that page is handed to xdg-open through the ShellExecute stand-in.
using System;
using System.IO;
using System.Net;
using System.Text;

namespace WindowsApi
{
    public class WebBrowser
    {
        public bool Visible { get; set; }

        // postData is form-urlencoded ("name=value&..."), which a posted HTML form sends with that content
        // type, the one header the program gives.
        public void Navigate(Uri url, string targetFrameName, byte[] postData, string additionalHeaders)
        {
            if (targetFrameName != "_blank")
                return;
            StringBuilder page = new StringBuilder("<html><body onload=\"document.forms[0].submit()\"><form method=\"post\" action=\"" + WebUtility.HtmlEncode(url.AbsoluteUri) + "\">");
            foreach (string field in Encoding.Default.GetString(postData).Split(new[] { '&' }, StringSplitOptions.RemoveEmptyEntries))
            {
                string[] pair = field.Split(new[] { '=' }, 2);
                page.Append("<input type=\"hidden\" name=\"" + WebUtility.HtmlEncode(WebUtility.UrlDecode(pair[0])) + "\" value=\"" + WebUtility.HtmlEncode(WebUtility.UrlDecode(pair.Length > 1 ? pair[1] : "")) + "\">");
            }
            page.Append("</form></body></html>");
            string file = Path.Combine(Path.GetTempPath(), "post-" + Guid.NewGuid().ToString("N") + ".html");
            File.WriteAllText(file, page.ToString());
            Shell32.ShellExecute(0, "", new Uri(file).AbsoluteUri, "", "", 1);
        }
    }
}
