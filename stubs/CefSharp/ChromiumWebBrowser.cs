// Stand-in for CefSharp.WinForms.ChromiumWebBrowser: a plain Windows Forms control. Loading a URL fetches and renders
// nothing; it raises AddressChanged and then FrameLoadEnd for the main frame of the (empty) page, from a worker thread
// as the browser engine does. No JavaScript is run: a script evaluated on the empty page answers as a statement there
// does, successfully with no value (null), so the code's waits end; keys and mouse events go nowhere.
using System;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace CefSharp.WinForms
{
    public class ChromiumWebBrowser : Control, IWebBrowser
    {
        public const string NoScriptMessage = "JavaScript is not run by the CefSharp stand-in (the page is empty)";

        private readonly StubBrowser _browser = new StubBrowser();
        private int _loads;

        public ChromiumWebBrowser() : this("about:blank")
        {
        }

        public ChromiumWebBrowser(string address)
        {
            Address = address;
        }

        public event EventHandler<AddressChangedEventArgs> AddressChanged;
        public event EventHandler<FrameLoadEndEventArgs> FrameLoadEnd;

        public string Address { get; private set; }
        /// <summary>
        /// This turns true as soon as the control's window handle exists. In CefSharp it turns true
        /// only later, once the engine has created its browser.
        /// </summary>
        public bool IsBrowserInitialized => IsHandleCreated;
        public bool IsLoading { get; private set; }
        public IJavascriptObjectRepository JavascriptObjectRepository { get; } = new ObjectRepository();
        public IDialogHandler DialogHandler { get; set; }
        public IJsDialogHandler JsDialogHandler { get; set; }

        public IBrowser GetBrowser()
        {
            return _browser;
        }

        public void LoadUrl(string url)
        {
            Address = url;
            IsLoading = true;
            // A newer load replaces one whose events have not been raised yet.
            var load = Interlocked.Increment(ref _loads);
            Task.Run(async () =>
            {
                await Task.Delay(20);
                if (load != Volatile.Read(ref _loads) || IsDisposed)
                    return;
                AddressChanged?.Invoke(this, new AddressChangedEventArgs(_browser, url));
                IsLoading = false;
                FrameLoadEnd?.Invoke(this, new FrameLoadEndEventArgs(_browser, new Frame(url)));
            });
        }

        /// <summary>
        /// The answer comes at once, so the timeout never passes. CefSharp instead fails the task
        /// when the timeout runs out.
        /// </summary>
        public Task<JavascriptResponse> EvaluateScriptAsync(string script, TimeSpan? timeout = null)
        {
            return Task.FromResult(new JavascriptResponse { Success = true, Result = null, Message = NoScriptMessage });
        }

        public Task<JavascriptResponse> EvaluateScriptAsPromiseAsync(string script)
        {
            return EvaluateScriptAsync(script);
        }

        public void ExecuteScriptAsync(string script)
        {
        }

        private class Frame : IFrame
        {
            public Frame(string url)
            {
                Url = url;
            }
            public bool IsValid => true;
            public bool IsMain => true;
            public string Url { get; }
        }

        private class StubBrowser : IBrowser, IBrowserHost
        {
            public IBrowserHost GetHost() => this;
            public void SendKeyEvent(KeyEvent keyEvent) { }
            public void SendMouseMoveEvent(MouseEvent mouseEvent, bool mouseLeave) { }
            public void SendMouseClickEvent(MouseEvent mouseEvent, MouseButtonType mouseButtonType, bool mouseUp, int clickCount) { }
            public void SetFocus(bool focus) { }
        }

        private class ObjectRepository : IJavascriptObjectRepository
        {
            private readonly Dictionary<string, object> _objects = new Dictionary<string, object>();

            public bool IsBound(string name)
            {
                lock (_objects) return _objects.ContainsKey(name);
            }

            public void Register(string name, object objectToBind, bool isAsync = false, BindingOptions options = null)
            {
                lock (_objects)
                {
                    if (_objects.ContainsKey(name))
                        throw new ArgumentException("Object already bound with name: " + name, nameof(name));
                    _objects.Add(name, objectToBind);
                }
            }

            public bool UnRegister(string name)
            {
                lock (_objects) return _objects.Remove(name);
            }

            public void UnRegisterAll()
            {
                lock (_objects) _objects.Clear();
            }
        }
    }
}
