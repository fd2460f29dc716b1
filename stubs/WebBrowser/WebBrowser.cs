// Stand-in for a browser engine, which Mono does not have here: System.Windows.Forms.WebBrowser
// loads it (MONO_BROWSER_ENGINE=webkit, assembly mono-webkit on MONO_PATH). It renders nothing.
// Navigation.Go(url) fetches the address off the user interface thread, then on that thread sets
// the document and raises LoadFinished(url); Document.Body.InnerHTML is the reply text (the inside
// of <body> for an HTML reply), decoded with the reply's charset. The layout and focus calls of
// WinForms do nothing, and so does Navigation.Reload, which WinForms calls whenever the form's
// Enabled changes (a message box); members that nothing calls throw NotSupportedException.
// C#, not Visual Basic: Visual Basic cannot declare the CreateNewWindow event (BC31084).
using System;
using System.Net;
using System.Runtime.Remoting.Messaging;
using System.Runtime.Remoting.Proxies;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using Mono.WebBrowser;
using Mono.WebBrowser.DOM;

namespace Mono.WebKit
{
    public class WebBrowser : IWebBrowser
    {
        string html = "";
        readonly IDocument document;
        readonly INavigation navigation;

        public WebBrowser()
        {
            var body = Dom<IElement>.Create((name, args) => name == "get_InnerHTML" ? html : Dom<IElement>.Unsupported);
            document = Dom<IDocument>.Create((name, args) => name == "get_Body" ? body : Dom<IElement>.Unsupported);
            navigation = Dom<INavigation>.Create((name, args) =>
            {
                if (name == "Go" && args[0] is string) Go((string)args[0]);
                else if (name != "Reload") return Dom<INavigation>.Unsupported;
                return null;
            });
        }

        void Go(string url)
        {
            var ui = SynchronizationContext.Current;
            ThreadPool.QueueUserWorkItem(_ =>
            {
                string text = Fetch(url);
                ui.Post(__ =>
                {
                    html = text;
                    LoadFinished?.Invoke(this, new LoadFinishedEventArgs(url));
                }, null);
            });
        }

        static string Fetch(string url)
        {
            try
            {
                using (var client = new WebClient())
                {
                    byte[] data = client.DownloadData(url);
                    string type = client.ResponseHeaders[HttpResponseHeader.ContentType] ?? "";
                    Match charset = Regex.Match(type, @"charset=([\w-]+)", RegexOptions.IgnoreCase);
                    string text = Encoding.GetEncoding(charset.Success ? charset.Groups[1].Value : "ISO-8859-1").GetString(data);
                    Match body = Regex.Match(text, @"<body[^>]*>(.*)</body>", RegexOptions.IgnoreCase | RegexOptions.Singleline);
                    return type.StartsWith("text/html") && body.Success ? body.Groups[1].Value : text;
                }
            }
            catch (WebException e)
            {
                return e.Message;
            }
        }

        public bool Load(IntPtr handle, int width, int height) { return true; }
        public void Activate() { }
        public void Deactivate() { }
        public void FocusIn(FocusOption focus) { }
        public void FocusOut() { }
        public void Resize(int width, int height) { }
        public void Shutdown() { }
        public bool Initialized { get { return true; } }
        public IDocument Document { get { return document; } }
        public INavigation Navigation { get { return navigation; } }

        public void ExecuteScript(string script) { throw new NotSupportedException(); }
        public void Render(byte[] data) { throw new NotSupportedException(); }
        public void Render(string html) { throw new NotSupportedException(); }
        public void Render(string html, string uri, string contentType) { throw new NotSupportedException(); }
        public bool Offline { get { throw new NotSupportedException(); } set { throw new NotSupportedException(); } }
        public IWindow Window { get { throw new NotSupportedException(); } }

        public event AlertEventHandler Alert;
        public event ContextMenuEventHandler ContextMenuShown;
        public event CreateNewWindowEventHandler CreateNewWindow;
        public event EventHandler Focus;
        public event NodeEventHandler KeyDown, KeyPress, KeyUp;
        public event LoadCommitedEventHandler LoadCommited;
        public event LoadFinishedEventHandler LoadFinished;
        public event LoadStartedEventHandler LoadStarted;
        public event NodeEventHandler MouseClick, MouseDoubleClick, MouseDown, MouseEnter, MouseLeave, MouseMove, MouseUp;
        public event NavigationRequestedEventHandler NavigationRequested;
        public event ProgressChangedEventHandler ProgressChanged;
        public event SecurityChangedEventHandler SecurityChanged;
        public event StatusChangedEventHandler StatusChanged;
    }

    // One DOM interface (document, element, navigation) whose calls go to a handler by member name;
    // the handler answers Unsupported for the members it does not serve, and those throw.
    class Dom<T> : RealProxy
    {
        public static readonly object Unsupported = new object();
        readonly Func<string, object[], object> handler;

        Dom(Func<string, object[], object> handler) : base(typeof(T)) { this.handler = handler; }

        public static T Create(Func<string, object[], object> handler)
        {
            return (T)new Dom<T>(handler).GetTransparentProxy();
        }

        public override IMessage Invoke(IMessage message)
        {
            var call = (IMethodCallMessage)message;
            object result;
            switch (call.MethodName)
            {
                case "GetHashCode": result = GetHashCode(); break;
                case "Equals": result = ReferenceEquals(call.Args[0], GetTransparentProxy()); break;
                default: result = handler(call.MethodName, call.Args); break;
            }
            if (result == Unsupported)
                return new ReturnMessage(new NotSupportedException(typeof(T).Name + "." + call.MethodName), call);
            return new ReturnMessage(result, null, 0, call.LogicalCallContext, call);
        }
    }
}
