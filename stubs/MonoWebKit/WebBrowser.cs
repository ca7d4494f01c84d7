// STAND-IN for a browser engine behind System.Windows.Forms.WebBrowser, which has none under Mono
// here. Mono.WebBrowser loads this assembly (mono-webkit) when MONO_BROWSER_ENGINE=webkit. It is no
// renderer: it navigates (about:blank at once; http pages fetched on a worker thread, following
// redirects by hand and keeping a #fragment from a Location header), keeps the document's HTML
// (Write, DocumentText), paints the page's text into its window and, when MONO_WEBKIT_LOG names a
// file, appends each navigated address and each document's HTML to it. Members that
// System.Windows.Forms does not call throw NotImplementedException.
using System;
using System.Drawing;
using System.IO;
using System.Net;
using System.Reflection;
using System.Text.RegularExpressions;
using System.Threading;
using System.Windows.Forms;
using Mono.WebBrowser;
using Mono.WebBrowser.DOM;

namespace Mono.WebKit
{
    public class WebBrowser : IWebBrowser, INavigation
    {
        Control control;
        readonly Document document;
        int navigation;

        public WebBrowser()
        {
            document = new Document(this);
        }

        public bool Load(IntPtr handle, int width, int height)
        {
            control = Control.FromHandle(handle);
            control.Paint += Paint;
            control.ParentChanged += delegate { Reparent(); };
            return true;
        }

        // A browser control created hidden is never shown by Mono unless its window is put under
        // its parent's window again once that exists.
        void Reparent()
        {
            Control parent = control.Parent;
            if (parent == null)
                return;
            if (!parent.IsHandleCreated)
            {
                parent.HandleCreated += delegate { Reparent(); };
                return;
            }
            Type xplat = typeof(Control).Assembly.GetType("System.Windows.Forms.XplatUI");
            xplat.GetMethod("SetParent", BindingFlags.Static | BindingFlags.NonPublic | BindingFlags.Public)
                 .Invoke(null, new object[] { control.Handle, parent.Handle });
        }

        void Paint(object sender, PaintEventArgs e)
        {
            // Stands in for rendering. Script and style blocks are removed, br, p, li, tr and div
            // tags become line breaks, other tags are dropped, entities are decoded and blanks
            // collapsed, so "<p>Tom &amp; Jerry</p>" paints as "Tom & Jerry" in black on white.
            // There is none of the layout, images or links a browser engine would draw.
            string text = Regex.Replace(document.Html, "<(script|style)[^>]*>.*?</\\1>", " ", RegexOptions.Singleline | RegexOptions.IgnoreCase);
            text = Regex.Replace(text, "<(br|p|li|tr|div)\\b[^>]*>", "\n", RegexOptions.IgnoreCase);
            text = WebUtility.HtmlDecode(Regex.Replace(text, "<[^>]*>", ""));
            text = Regex.Replace(Regex.Replace(text, "[ \t\r]+", " "), " ?\n[ \n]*", "\n").Trim();
            e.Graphics.Clear(Color.White);
            e.Graphics.DrawString(text, control.Font, Brushes.Black, new RectangleF(4, 4, control.Width - 8, control.Height - 8));
        }

        internal static void Log(string text)
        {
            string file = Environment.GetEnvironmentVariable("MONO_WEBKIT_LOG");
            if (!string.IsNullOrEmpty(file))
                File.AppendAllText(file, text + "\n");
        }

        internal void DocumentChanged()
        {
            Log("DOCUMENT " + document.Url + "\n" + document.Html);
            if (control != null && control.IsHandleCreated)
                control.Invalidate();
        }

        void Loaded(string uri, string html)
        {
            document.Url = uri;
            Log("NAVIGATED " + uri);
            document.SetHtml(html);
            LoadCommited?.Invoke(this, new LoadCommitedEventArgs(uri));
            LoadFinished?.Invoke(this, new LoadFinishedEventArgs(uri));
        }

        public void Go(string url)
        {
            int current = ++navigation;
            LoadStarted?.Invoke(this, new LoadStartedEventArgs(url, ""));
            // Any address not starting with "http" gives an empty document at once, while https is
            // fetched as well. A browser engine would load a file: or other local address instead.
            if (!url.StartsWith("http", StringComparison.OrdinalIgnoreCase))
            {
                Loaded(url, "");
                return;
            }
            ThreadPool.QueueUserWorkItem(delegate
            {
                string uri = url, html;
                try
                {
                    html = Fetch(ref uri);
                }
                catch (System.Exception ex)
                {
                    html = "<html><body><p>The page cannot be displayed</p><p>" + WebUtility.HtmlEncode(ex.Message) + "</p></body></html>";
                }
                try
                {
                    control.BeginInvoke((MethodInvoker)delegate
                    {
                        if (current == navigation)
                            Loaded(uri, html);
                    });
                }
                catch (InvalidOperationException)
                {
                    // The window was closed while the page was on its way.
                }
            });
        }

        // Follows redirects by hand, so that a #fragment given in a Location header is kept.
        static string Fetch(ref string uri)
        {
            for (int hop = 0; ; hop++)
            {
                var request = (HttpWebRequest)WebRequest.Create(uri);
                request.AllowAutoRedirect = false;
                using (var response = (HttpWebResponse)request.GetResponse())
                {
                    string location = response.Headers["Location"];
                    if ((int)response.StatusCode / 100 == 3 && location != null && hop < 10)
                    {
                        uri = new Uri(new Uri(uri), location).ToString();
                        continue;
                    }
                    using (var reader = new StreamReader(response.GetResponseStream()))
                        return reader.ReadToEnd();
                }
            }
        }

        public void Go(string url, LoadFlags flags) { Go(url); }
        // Mono asks for a reload on every change of the control's visibility: the page stays as it is.
        public void Reload() { }
        /// <summary>
        /// Also ignored, so a reload never fetches the page again, unlike an engine's reload.
        /// </summary>
        public void Reload(ReloadOption option) { }
        public void Stop() { navigation++; }
        public void Activate() { }
        public void Deactivate() { }
        /// <summary>
        /// The size is ignored; Paint reads the control's own size instead.
        /// </summary>
        public void Resize(int width, int height) { }
        public void FocusIn(FocusOption focus) { }
        public void FocusOut() { }
        public void Shutdown() { }
        /// <summary>
        /// Replaces the HTML without changing Url or raising load events, unlike the path that Go
        /// takes through Loaded.
        /// </summary>
        public void Render(string html) { document.SetHtml(html); }
        public void Render(byte[] data) { Render(System.Text.Encoding.UTF8.GetString(data)); }
        public void Render(string html, string uri, string contentType) { Render(html); }
        /// <summary>
        /// The script is ignored, where an engine would run it in the page.
        /// </summary>
        public void ExecuteScript(string script) { }
        public IDocument Document { get { return document; } }
        public INavigation Navigation { get { return this; } }
        public bool Initialized { get { return true; } }
        public bool Offline { get; set; }
        public IWindow Window { get { throw new NotImplementedException(); } }
        /// <summary>
        /// No history is kept, so back and forward are never possible and HistoryCount stays 0
        /// whatever has been navigated, unlike an engine.
        /// </summary>
        public bool CanGoBack { get { return false; } }
        public bool CanGoForward { get { return false; } }
        public int HistoryCount { get { return 0; } }
        public bool Back() { return false; }
        public bool Forward() { return false; }
        public void Go(int index) { throw new NotImplementedException(); }
        public void Go(int index, bool relative) { throw new NotImplementedException(); }
        public void Home() { throw new NotImplementedException(); }

        /// <summary>
        /// Of these events, only LoadStarted, LoadCommited and LoadFinished are ever raised.
        /// Progress, status, security, DOM and the others stay silent, where an engine raises them
        /// as pages load and the user acts.
        /// </summary>
        public event AlertEventHandler Alert;
        public event ContextMenuEventHandler ContextMenuShown;
        public event CreateNewWindowEventHandler CreateNewWindow;
        public event EventHandler Focus;
        public event NodeEventHandler KeyDown, KeyPress, KeyUp, MouseClick, MouseDoubleClick, MouseDown, MouseEnter, MouseLeave, MouseMove, MouseUp;
        public event LoadCommitedEventHandler LoadCommited;
        public event LoadFinishedEventHandler LoadFinished;
        public event LoadStartedEventHandler LoadStarted;
        public event NavigationRequestedEventHandler NavigationRequested;
        public event ProgressChangedEventHandler ProgressChanged;
        public event SecurityChangedEventHandler SecurityChanged;
        public event StatusChangedEventHandler StatusChanged;
    }

    /// <summary>A DOM node with none of its members: Document and its root element build on it.</summary>
    public abstract class Node : INode
    {
        public event NodeEventHandler Click, DoubleClick, KeyDown, KeyPress, KeyUp, MouseDown, MouseEnter, MouseLeave, MouseMove, MouseOver, MouseUp, OnBlur, OnFocus;
        public INode AppendChild(INode child) { throw new NotImplementedException(); }
        public void AttachEventHandler(string eventName, Delegate handler) { throw new NotImplementedException(); }
        public void AttachEventHandler(string eventName, EventHandler handler) { throw new NotImplementedException(); }
        public void DetachEventHandler(string eventName, Delegate handler) { throw new NotImplementedException(); }
        public void DetachEventHandler(string eventName, EventHandler handler) { throw new NotImplementedException(); }
        public void FireEvent(string eventName) { throw new NotImplementedException(); }
        public INode InsertBefore(INode newChild, INode refChild) { throw new NotImplementedException(); }
        public INode RemoveChild(INode child) { throw new NotImplementedException(); }
        public INode ReplaceChild(INode newChild, INode oldChild) { throw new NotImplementedException(); }
        public IntPtr AccessibleObject { get { throw new NotImplementedException(); } }
        public IAttributeCollection Attributes { get { throw new NotImplementedException(); } }
        public INodeList ChildNodes { get { throw new NotImplementedException(); } }
        public INode FirstChild { get { throw new NotImplementedException(); } }
        public INode LastChild { get { throw new NotImplementedException(); } }
        public string LocalName { get { throw new NotImplementedException(); } }
        public INode Next { get { throw new NotImplementedException(); } }
        public IDocument Owner { get { throw new NotImplementedException(); } }
        public INode Parent { get { throw new NotImplementedException(); } }
        public INode Previous { get { throw new NotImplementedException(); } }
        public NodeType Type { get { throw new NotImplementedException(); } }
        public string Value { get { throw new NotImplementedException(); } set { throw new NotImplementedException(); } }
    }

    public class Document : Node, IDocument
    {
        readonly WebBrowser browser;
        readonly Element root;

        internal Document(WebBrowser browser)
        {
            this.browser = browser;
            root = new Element(this);
        }

        internal string Html = "";
        public string Url { get; internal set; }

        public void Write(string text)
        {
            Html += text;
            browser.DocumentChanged();
        }

        internal void SetHtml(string html)
        {
            Html = html;
            browser.DocumentChanged();
        }

        public IElement DocumentElement { get { return root; } }
        /// <summary>
        /// Title is the text of the first title tag, found by pattern and empty when there is none;
        /// setting it throws.
        /// </summary>
        public string Title { get { return Regex.Match(Html, "<title>(.*?)</title>", RegexOptions.IgnoreCase).Groups[1].Value; } set { throw new NotImplementedException(); } }
        public event EventHandler LoadStopped;
        public IAttribute CreateAttribute(string name) { throw new NotImplementedException(); }
        public IElement CreateElement(string tagName) { throw new NotImplementedException(); }
        public IElement GetElement(int x, int y) { throw new NotImplementedException(); }
        public IElement GetElementById(string id) { throw new NotImplementedException(); }
        public IElementCollection GetElementsByTagName(string id) { throw new NotImplementedException(); }
        public string InvokeScript(string script) { throw new NotImplementedException(); }
        public IElement Active { get { throw new NotImplementedException(); } }
        public string ActiveLinkColor { get { throw new NotImplementedException(); } set { throw new NotImplementedException(); } }
        public IElementCollection Anchors { get { throw new NotImplementedException(); } }
        public IElementCollection Applets { get { throw new NotImplementedException(); } }
        public string BackColor { get { throw new NotImplementedException(); } set { throw new NotImplementedException(); } }
        public string Background { get { throw new NotImplementedException(); } set { throw new NotImplementedException(); } }
        public IElement Body { get { throw new NotImplementedException(); } }
        public string Charset { get { throw new NotImplementedException(); } set { throw new NotImplementedException(); } }
        public string Cookie { get { throw new NotImplementedException(); } set { throw new NotImplementedException(); } }
        /// <summary>
        /// No doctype is reported: this gives null whatever the HTML declares.
        /// </summary>
        public IDocumentType DocType { get { return null; } }
        public string Domain { get { throw new NotImplementedException(); } }
        public string ForeColor { get { throw new NotImplementedException(); } set { throw new NotImplementedException(); } }
        public IElementCollection Forms { get { throw new NotImplementedException(); } }
        public IElementCollection Images { get { throw new NotImplementedException(); } }
        public IDOMImplementation Implementation { get { throw new NotImplementedException(); } }
        public string LinkColor { get { throw new NotImplementedException(); } set { throw new NotImplementedException(); } }
        public IElementCollection Links { get { throw new NotImplementedException(); } }
        public IStylesheetList Stylesheets { get { throw new NotImplementedException(); } }
        public string VisitedLinkColor { get { throw new NotImplementedException(); } set { throw new NotImplementedException(); } }
        public IWindow Window { get { throw new NotImplementedException(); } }
    }

    /// <summary>The document's root element: its OuterHTML is the whole document (DocumentText).</summary>
    public class Element : Node, IElement
    {
        readonly Document document;

        internal Element(Document document)
        {
            this.document = document;
        }

        public string OuterHTML { get { return document.Html; } set { document.SetHtml(value); } }
        public IElement AppendChild(IElement child) { throw new NotImplementedException(); }
        public void Blur() { throw new NotImplementedException(); }
        void IElement.Focus() { throw new NotImplementedException(); }
        public string GetAttribute(string name) { throw new NotImplementedException(); }
        public IElementCollection GetElementsByTagName(string id) { throw new NotImplementedException(); }
        public bool HasAttribute(string name) { throw new NotImplementedException(); }
        public void ScrollIntoView(bool alignWithTop) { throw new NotImplementedException(); }
        public void SetAttribute(string name, string value) { throw new NotImplementedException(); }
        public IElementCollection All { get { throw new NotImplementedException(); } }
        public IElementCollection Children { get { throw new NotImplementedException(); } }
        public int ClientHeight { get { throw new NotImplementedException(); } }
        public int ClientWidth { get { throw new NotImplementedException(); } }
        public Stream ContentStream { get { throw new NotImplementedException(); } }
        public bool Disabled { get { throw new NotImplementedException(); } set { throw new NotImplementedException(); } }
        public string InnerHTML { get { throw new NotImplementedException(); } set { throw new NotImplementedException(); } }
        public string InnerText { get { throw new NotImplementedException(); } set { throw new NotImplementedException(); } }
        public int OffsetHeight { get { throw new NotImplementedException(); } }
        public int OffsetLeft { get { throw new NotImplementedException(); } }
        public IElement OffsetParent { get { throw new NotImplementedException(); } }
        public int OffsetTop { get { throw new NotImplementedException(); } }
        public int OffsetWidth { get { throw new NotImplementedException(); } }
        public string OuterText { get { throw new NotImplementedException(); } set { throw new NotImplementedException(); } }
        public int ScrollHeight { get { throw new NotImplementedException(); } }
        public int ScrollLeft { get { throw new NotImplementedException(); } set { throw new NotImplementedException(); } }
        public int ScrollTop { get { throw new NotImplementedException(); } set { throw new NotImplementedException(); } }
        public int ScrollWidth { get { throw new NotImplementedException(); } }
        public string Style { get { throw new NotImplementedException(); } set { throw new NotImplementedException(); } }
        public int TabIndex { get { throw new NotImplementedException(); } set { throw new NotImplementedException(); } }
        public string TagName { get { throw new NotImplementedException(); } }
    }
}
