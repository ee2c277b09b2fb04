// Stands in for EO.WebBrowser (WebView, LoadFailedEventArgs, Runtime), EO.WinForm (WebControl) and EO.Base (Runtime),
// with only the members GameScreen calls. No browser engine: the page is fetched over HTTP and its text shown.
using System;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace EO.WebBrowser
{
    public static class Runtime
    {
        // The licence is accepted as it is; nothing is checked or written.
        public static void AddLicense(string license) { }
    }

    public class LoadFailedEventArgs : EventArgs
    {
        public string ErrorMessage { get; set; }
    }

    public class WebView
    {
        public object ObjectForScripting { get; set; }

        public event EventHandler<LoadFailedEventArgs> LoadFailed;

        // The page (or the load-failed message) as HTML, for the WebControl that shows this view.
        internal event Action<string> Loaded;

        // Waits as a browser window does: the windows keep painting and taking input while the page loads.
        public void LoadUrlAndWait(string url)
        {
            string html;
            Task<string> load = Task.Run(() =>
            {
                using (var client = new WebClient { Encoding = Encoding.UTF8 })
                    return client.DownloadString(url);
            });
            while (!load.IsCompleted)
            {
                Application.DoEvents();
                Thread.Sleep(10);
            }
            if (load.IsFaulted)
            {
                var e = new LoadFailedEventArgs { ErrorMessage = load.Exception.InnerException.Message };
                if (LoadFailed != null) LoadFailed(this, e);
                html = e.ErrorMessage;
            }
            else html = load.Result;
            if (Loaded != null) Loaded(html);
        }
    }
}

namespace EO.WinForm
{
    // Shows the text of its view's page: line breaks kept, tags, scripts and styles left out.
    public class WebControl : Label
    {
        private EO.WebBrowser.WebView fWebView;

        public WebControl() { UseMnemonic = false; }

        public EO.WebBrowser.WebView WebView
        {
            get { return fWebView; }
            set
            {
                fWebView = value;
                fWebView.Loaded += html =>
                {
                    html = Regex.Replace(html, @"(?is)<(head|script|style)\b.*?</\1>", "");
                    html = Regex.Replace(html, @"(?i)<br\s*/?>|</(p|div|h\d|li|tr)>", "\n");
                    Text = WebUtility.HtmlDecode(Regex.Replace(html, "<[^>]*>", "")).Trim();
                };
            }
        }
    }
}

namespace EO.Base
{
    public static class Runtime
    {
        public static bool EnableEOWP { get; set; }
    }
}
