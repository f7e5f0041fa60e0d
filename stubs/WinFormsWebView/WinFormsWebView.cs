// Stand-in for WinFormsWebView2.WinFormsWebView, the sign-in browser window (WebView2) that the
// program hands to IdentityModel.OidcClient. Here a window with the Windows Forms WebBrowser shows
// the sign-in page and ends when the browser reaches the redirect address.
using System;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Forms;
using IdentityModel.OidcClient.Browser;

namespace WinFormsWebView2
{
    public class WinFormsWebView : IBrowser
    {
        private readonly string _title;
        private readonly int _width;
        private readonly int _height;

        public WinFormsWebView(string title, int width, int height)
        {
            _title = title;
            _width = width;
            _height = height;
        }

        public Task<BrowserResult> InvokeAsync(BrowserOptions options, CancellationToken cancellationToken = default)
        {
            var result = new BrowserResult { ResultType = BrowserResultType.UserCancel };
            using (var form = new Form { Text = _title, Width = _width, Height = _height })
            using (var browser = new WebBrowser { Dock = DockStyle.Fill })
            {
                browser.Navigating += (s, e) =>
                {
                    if (e.Url.AbsoluteUri.StartsWith(options.EndUrl, StringComparison.OrdinalIgnoreCase))
                    {
                        e.Cancel = true;
                        result = new BrowserResult { ResultType = BrowserResultType.Success, Response = e.Url.AbsoluteUri };
                        form.Close();
                    }
                };
                form.Controls.Add(browser);
                form.Shown += (s, e) => browser.Navigate(options.StartUrl);
                form.ShowDialog();
            }
            return Task.FromResult(result);
        }
    }
}
