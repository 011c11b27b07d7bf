// Stand-in for CefSharp 1.x (not available here): CefSharp.WinForms.WebView, the Chromium view, as a plain control.
// It keeps the address it is given and loads it when its window exists (as Chromium does): a file, a data: URL with
// HTML, about:blank, or a page of this machine (http://localhost, 127.0.0.1); other hosts are not reached from here
// and end in LoadError. The text read is kept (LoadedHtml), the title taken from its <title>. As in Chromium, the
// events (PropertyChanged for Address / IsLoading / Title, LoadCompleted, LoadError, BrowserKeyEvent) come from a
// thread other than the window's. No script engine: EvaluateScript returns null, ExecuteScript does nothing.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using System.Windows.Forms;

namespace CefSharp.WinForms
{
    public class WebView : Control, IWebBrowser, INotifyPropertyChanged
    {
        private readonly List<string> _History = new List<string>();
        private int _HistoryIndex = -1;
        private int _LoadSeq;
        private string _Address;
        private string _Title;
        private bool _IsLoading;

        public WebView(string address, BrowserSettings settings)
        {
            _Address = address;
            BrowserSettings = settings ?? new BrowserSettings();
        }

        public event PropertyChangedEventHandler PropertyChanged;
        public event EventHandler<ConsoleMessageEventArgs> ConsoleMessage;
        public event EventHandler<BrowserKeyEventArgs> BrowserKeyEvent;
        public event EventHandler<LoadCompletedEventArgs> LoadCompleted;
        public event EventHandler<LoadErrorEventArgs> LoadError;

        public BrowserSettings BrowserSettings { get; }
        public object BoundObject { get; set; }
        public IBeforePopup BeforePopupHandler { get; set; }
        public IBeforeResourceLoad BeforeResourceLoadHandler { get; set; }
        public IAfterResponse AfterResponseHandler { get; set; }

        public bool IsBrowserInitialized { get; private set; }
        public string Address => _Address;
        public string Title => _Title;
        public bool IsLoading => _IsLoading;
        /// <summary>The text the last load read (empty for about:blank or a failed load).</summary>
        public string LoadedHtml { get; private set; }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            if (IsBrowserInitialized) return;
            IsBrowserInitialized = true;
            // The first load starts after the code that created the window has attached its handlers.
            BeginInvoke(new Action(() => Load(_Address)));
        }

        public void Load(string url)
        {
            if (!IsBrowserInitialized) { _Address = url; return; }
            if (_HistoryIndex < _History.Count - 1) _History.RemoveRange(_HistoryIndex + 1, _History.Count - _HistoryIndex - 1);
            _History.Add(url);
            _HistoryIndex = _History.Count - 1;
            StartLoad(url);
        }

        public void Reload() { Reload(false); }
        public void Reload(bool ignoreCache) { if (IsBrowserInitialized) StartLoad(_Address); }

        public void Back()
        {
            if (_HistoryIndex <= 0) return;
            _HistoryIndex--;
            StartLoad(_History[_HistoryIndex]);
        }

        public void Forward()
        {
            if (_HistoryIndex >= _History.Count - 1) return;
            _HistoryIndex++;
            StartLoad(_History[_HistoryIndex]);
        }

        /// <summary>No script engine: nothing runs and the result is null.</summary>
        public object EvaluateScript(string script, TimeSpan timeout) { return null; }
        /// <summary>No script engine: nothing runs.</summary>
        public void ExecuteScript(string script) { }

        // Editing and the developer tools act on the rendered page, which this stand-in does not have.
        public void Undo() { }
        public void Redo() { }
        public void Cut() { }
        public void Copy() { }
        public void Paste() { }
        public void ShowDevTools() { }
        public void CloseDevTools() { }

        // A click gives the view the keyboard, as Chromium's window takes it.
        protected override void OnMouseDown(MouseEventArgs e)
        {
            Focus();
            base.OnMouseDown(e);
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            int modifiers = (e.Shift ? 1 : 0) | (e.Control ? 2 : 0) | (e.Alt ? 4 : 0);
            var args = new BrowserKeyEventArgs(0, (int)e.KeyCode, modifiers);
            ThreadPool.QueueUserWorkItem(_ => { if (!IsDisposed) BrowserKeyEvent?.Invoke(this, args); });
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            TextRenderer.DrawText(e.Graphics, (_Title ?? "") + Environment.NewLine + (_Address ?? ""), Font, ClientRectangle, SystemColors.GrayText,
                TextFormatFlags.Left | TextFormatFlags.Top | TextFormatFlags.WordBreak);
        }

        private void StartLoad(string url)
        {
            int seq = Interlocked.Increment(ref _LoadSeq);
            ThreadPool.QueueUserWorkItem(_ => RunLoad(url, seq));
        }

        private void RunLoad(string url, int seq)
        {
            if (IsDisposed) return;
            SetProperty(ref _Address, url, nameof(Address));
            SetProperty(ref _IsLoading, true, nameof(IsLoading));
            BeforeResourceLoadHandler?.HandleBeforeResourceLoad(this, new Request(url));
            string html = null, error = null;
            List<string> cookies = new List<string>();
            try { html = Fetch(url, cookies); }
            catch (Exception ex) { error = ex.Message; }
            if (seq != _LoadSeq || IsDisposed) return;   // a later load took over
            LoadedHtml = html ?? "";
            foreach (string cookie in cookies) AfterResponseHandler?.HandleSetCookie(cookie);
            SetProperty(ref _Title, error == null ? TitleOf(html, url) : url, nameof(Title));
            SetProperty(ref _IsLoading, false, nameof(IsLoading));
            if (IsHandleCreated) BeginInvoke(new Action(Invalidate));
            if (error == null)
            {
                LoadCompleted?.Invoke(this, new LoadCompletedEventArgs(url));
            }
            else
            {
                CEF.LogError("Load failed: " + url + ": " + error);
                LoadError?.Invoke(this, new LoadErrorEventArgs(url, error));
            }
        }

        private void SetProperty<T>(ref T field, T value, string name)
        {
            if (EqualityComparer<T>.Default.Equals(field, value)) return;
            field = value;
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(name));
        }

        private static string Fetch(string url, List<string> cookies)
        {
            if (string.IsNullOrEmpty(url) || url.Equals("about:blank", StringComparison.OrdinalIgnoreCase)) return "";
            if (url.StartsWith("data:", StringComparison.OrdinalIgnoreCase))
            {
                int comma = url.IndexOf(',');
                if (comma < 0) throw new FormatException("Malformed data URL.");
                string data = url.Substring(comma + 1);
                return url.Substring(0, comma).EndsWith(";base64", StringComparison.OrdinalIgnoreCase)
                    ? Encoding.UTF8.GetString(Convert.FromBase64String(data)) : Uri.UnescapeDataString(data);
            }
            if (url.StartsWith("file:", StringComparison.OrdinalIgnoreCase)) return File.ReadAllText(FilePath(url.Substring(5)));
            if (url.StartsWith("http://", StringComparison.OrdinalIgnoreCase) || url.StartsWith("https://", StringComparison.OrdinalIgnoreCase))
            {
                var uri = new Uri(url);
                if (!uri.IsLoopback) throw new WebException("The host " + uri.Host + " is not reached from here (only pages of this machine load).");
                var request = (HttpWebRequest)WebRequest.Create(uri);
                request.Timeout = 10000;
                using (var response = (HttpWebResponse)request.GetResponse())
                using (var reader = new StreamReader(response.GetResponseStream()))
                {
                    string setCookie = response.Headers[HttpResponseHeader.SetCookie];
                    if (!string.IsNullOrEmpty(setCookie)) cookies.Add(setCookie);
                    return reader.ReadToEnd();
                }
            }
            if (Path.IsPathRooted(url)) return File.ReadAllText(url);
            throw new NotSupportedException("The address " + url + " is not one this view can load.");
        }

        /// <summary>The local path of what follows "file:" (query and fragment dropped, either slash accepted).</summary>
        private static string FilePath(string rest)
        {
            int cut = rest.IndexOfAny(new[] { '?', '#' });
            if (cut >= 0) rest = rest.Substring(0, cut);
            string path = Uri.UnescapeDataString(rest).Replace('\\', '/').TrimStart('/');
            return Path.DirectorySeparatorChar == '\\' ? path.Replace('/', '\\') : "/" + path;
        }

        private static string TitleOf(string html, string url)
        {
            Match m = Regex.Match(html ?? "", @"<title[^>]*>(.*?)</title>", RegexOptions.IgnoreCase | RegexOptions.Singleline);
            return m.Success ? WebUtility.HtmlDecode(m.Groups[1].Value.Trim()) : url;
        }
    }
}
