// Stand-in web engine, not a real one: Mono's own (Gecko through libgluezilla) is not to be had on Debian.
// Mono.WebBrowser's Manager loads it when MONO_BROWSER_ENGINE=webkit and MONO_PATH points here.
// It fetches pages over HTTP, keeps the history, reports each load on the form's message loop
// and shows the page's text in a label; it runs no script and draws no page.
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Text.RegularExpressions;
using System.Threading;
using System.Windows.Forms;
using Mono.WebBrowser;
using Mono.WebBrowser.DOM;

namespace Mono.WebKit
{
    public class WebBrowser : IWebBrowser, INavigation, IDocument, IElement
    {
        Control control;
        readonly Label text = new Label { Dock = DockStyle.Fill };
        readonly List<KeyValuePair<string, string>> pages = new List<KeyValuePair<string, string>>();
        int index = -1;

        public bool Load(IntPtr handle, int width, int height)
        {
            control = Control.FromHandle(handle);
            control.Controls.Add(text);
            // Mono's WebBrowser.DocumentTitle reads only a document already handed out: hand it out
            // before the form's own handler runs (this one is added first, as the control is made).
            ((System.Windows.Forms.WebBrowser)control).DocumentCompleted += (s, e) => { var handedOut = ((System.Windows.Forms.WebBrowser)s).Document; };
            return true;
        }

        public void Go(string url)
        {
            ThreadPool.QueueUserWorkItem(_ => {
                string html;
                try { html = new WebClient { Encoding = System.Text.Encoding.UTF8 }.DownloadString(url); }
                catch (System.Exception e) { html = "<html><head><title>" + url + "</title></head><body>" + e.Message + "</body></html>"; }
                Show(url, html);
            });
        }

        public string OuterHTML { get { return pages[index].Value; } set { Show("about:blank", value); } }

        void Show(string url, string html)
        {
            control.BeginInvoke((MethodInvoker)delegate {
                pages.RemoveRange(index + 1, pages.Count - index - 1);
                pages.Add(new KeyValuePair<string, string>(url, html));
                Report(index + 1);
            });
        }

        void Report(int shown)
        {
            index = shown;
            text.Text = WebUtility.HtmlDecode(Regex.Replace(Regex.Replace(OuterHTML, "<(head|script|style)[^>]*>.*?</\\1>", "", RegexOptions.Singleline | RegexOptions.IgnoreCase), "<[^>]*>", " ")).Trim();
            if (LoadStarted != null) LoadStarted(this, new LoadStartedEventArgs(Url, ""));
            if (LoadCommited != null) LoadCommited(this, new LoadCommitedEventArgs(Url));
            if (LoadFinished != null) LoadFinished(this, new LoadFinishedEventArgs(Url));
        }

        public bool CanGoBack => index > 0;
        public bool Back()
        {
            if (!CanGoBack) return false;
            control.BeginInvoke((MethodInvoker)delegate { Report(index - 1); });
            return true;
        }

        public string Url => index < 0 ? null : pages[index].Key;
        public string Title
        {
            get { return WebUtility.HtmlDecode(Regex.Match(OuterHTML, "<title>(.*?)</title>", RegexOptions.Singleline | RegexOptions.IgnoreCase).Groups[1].Value.Trim()); }
            set { }
        }
        public IDocument Document => this;
        public INavigation Navigation => this;
        public IElement DocumentElement => this;
        public bool Initialized => control != null;

        // What no caller uses does nothing.
        public event AlertEventHandler Alert;
        public event ContextMenuEventHandler ContextMenuShown;
        public event CreateNewWindowEventHandler CreateNewWindow;
        public event EventHandler Focus, LoadStopped;
        public event NodeEventHandler KeyDown, KeyPress, KeyUp, MouseClick, MouseDoubleClick, MouseDown, MouseEnter, MouseLeave,
            MouseMove, MouseUp, Click, DoubleClick, MouseOver, OnBlur, OnFocus;
        public event LoadCommitedEventHandler LoadCommited;
        public event LoadFinishedEventHandler LoadFinished;
        public event LoadStartedEventHandler LoadStarted;
        public event NavigationRequestedEventHandler NavigationRequested;
        public event ProgressChangedEventHandler ProgressChanged;
        public event SecurityChangedEventHandler SecurityChanged;
        public event StatusChangedEventHandler StatusChanged;
        public void Activate() { }
        public void Deactivate() { }
        /// <summary>
        /// ExecuteScript ignores the script here, whereas a real engine runs it in the loaded page;
        /// InvokeScript likewise always returns null.
        /// </summary>
        public void ExecuteScript(string script) { }
        public void FocusIn(FocusOption focus) { }
        public void FocusOut() { }
        public void Render(byte[] data) { }
        /// <summary>
        /// Both Render overloads here ignore the HTML: they neither display it nor add it to the
        /// history, unlike a real engine, which loads and shows the given markup. Setting OuterHTML
        /// is what loads markup in this stub.
        /// </summary>
        public void Render(string html) { }
        public void Render(string html, string uri, string contentType) { }
        public void Resize(int width, int height) { }
        public void Shutdown() { }
        public bool Offline { get; set; }
        public IWindow Window => null;
        /// <summary>
        /// Forward always returns false and CanGoForward is always false, even after Back. A real
        /// engine moves forward through the history kept after going back.
        /// </summary>
        public bool Forward() => false;
        /// <summary>
        /// Both Go(int) overloads do nothing here; a real engine moves to that history entry.
        /// </summary>
        public void Go(int index) { }
        public void Go(int index, bool relative) { }
        public void Go(string url, LoadFlags flags) => Go(url);
        public void Home() { }
        /// <summary>
        /// Both Reload overloads do nothing here, whereas a real engine fetches the current page
        /// again.
        /// </summary>
        public void Reload() { }
        public void Reload(ReloadOption option) { }
        public void Stop() { }
        public bool CanGoForward => false;
        public int HistoryCount => pages.Count;
        public IAttribute CreateAttribute(string name) => null;
        public IElement CreateElement(string tagName) => null;
        public IElement GetElement(int x, int y) => null;
        /// <summary>
        /// Element lookups here always give null and build no DOM, unlike a real engine, which
        /// returns the matching elements of the loaded document.
        /// </summary>
        public IElement GetElementById(string id) => null;
        public IElementCollection GetElementsByTagName(string id) => null;
        public string InvokeScript(string script) => null;
        public void Write(string text) { }
        public IElement Active => null;
        public IElementCollection Anchors => null;
        public IElementCollection Applets => null;
        public IElementCollection Forms => null;
        public IElementCollection Images => null;
        public IElementCollection Links => null;
        public IElementCollection All => null;
        public IElementCollection Children => null;
        public string ActiveLinkColor { get; set; }
        public string BackColor { get; set; }
        public string Background { get; set; }
        public string Charset { get; set; }
        public string Cookie { get; set; }
        public string ForeColor { get; set; }
        public string LinkColor { get; set; }
        public string VisitedLinkColor { get; set; }
        public IElement Body => null;
        public IDocumentType DocType => null;
        public string Domain => null;
        public IDOMImplementation Implementation => null;
        public IStylesheetList Stylesheets => null;
        public IElement AppendChild(IElement child) => null;
        public void Blur() { }
        void IElement.Focus() { }
        public string GetAttribute(string name) => null;
        public bool HasAttribute(string name) => false;
        public void ScrollIntoView(bool alignWithTop) { }
        public void SetAttribute(string name, string value) { }
        public int ClientHeight => 0;
        public int ClientWidth => 0;
        public Stream ContentStream => null;
        public bool Disabled { get; set; }
        public string InnerHTML { get; set; }
        public string InnerText { get; set; }
        public string OuterText { get; set; }
        public string Style { get; set; }
        public int OffsetHeight => 0;
        public int OffsetLeft => 0;
        public int OffsetTop => 0;
        public int OffsetWidth => 0;
        public IElement OffsetParent => null;
        public int ScrollHeight => 0;
        public int ScrollWidth => 0;
        public int ScrollLeft { get; set; }
        public int ScrollTop { get; set; }
        public int TabIndex { get; set; }
        public string TagName => "HTML";
        public INode AppendChild(INode child) => null;
        public void AttachEventHandler(string eventName, Delegate handler) { }
        public void AttachEventHandler(string eventName, EventHandler handler) { }
        public void DetachEventHandler(string eventName, Delegate handler) { }
        public void DetachEventHandler(string eventName, EventHandler handler) { }
        public void FireEvent(string eventName) { }
        public INode InsertBefore(INode newChild, INode refChild) => null;
        public INode RemoveChild(INode child) => null;
        public INode ReplaceChild(INode newChild, INode oldChild) => null;
        public IntPtr AccessibleObject => IntPtr.Zero;
        public IAttributeCollection Attributes => null;
        public INodeList ChildNodes => null;
        public INode FirstChild => null;
        public INode LastChild => null;
        public string LocalName => "html";
        public INode Next => null;
        public IDocument Owner => this;
        public INode Parent => null;
        public INode Previous => null;
        public NodeType Type => NodeType.Element;
        public string Value { get; set; }
    }
}
