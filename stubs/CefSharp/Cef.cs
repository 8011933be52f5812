// Stand-in for CefSharp (namespace CefSharp): the settings, events, handler interfaces and script calls the program uses.
// No browser engine runs: pages are empty, nothing is rendered and no JavaScript is run.
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace CefSharp
{
    public enum LogSeverity { Default, Verbose, Info, Warning, Error, Fatal, Disable = 99 }

    public class CefSettings
    {
        public LogSeverity LogSeverity { get; set; }
        public string LogFile { get; set; }
        public bool PersistSessionCookies { get; set; }
        public string CachePath { get; set; }
    }

    public static class Cef
    {
        public static bool IsInitialized { get; private set; }

        /// <summary>
        /// Settings are ignored and no browser engine starts: only the flag is set and true
        /// returned. A second call throws, as CefSharp does.
        /// </summary>
        public static bool Initialize(CefSettings settings)
        {
            if (IsInitialized)
                throw new Exception("Cef.Initialize can only be called once per process");
            IsInitialized = true;
            return true;
        }

        public static void Shutdown()
        {
            // This only clears the flag, so Initialize may be called again afterwards. CefSharp
            // allows a single initialization per process, even after Shutdown.
            IsInitialized = false;
        }
    }

    public interface IWebBrowser : IDisposable
    {
        string Address { get; }
        IJavascriptObjectRepository JavascriptObjectRepository { get; }
        IDialogHandler DialogHandler { get; set; }
        IJsDialogHandler JsDialogHandler { get; set; }
        void LoadUrl(string url);
        IBrowser GetBrowser();
        Task<JavascriptResponse> EvaluateScriptAsync(string script, TimeSpan? timeout = null);
        Task<JavascriptResponse> EvaluateScriptAsPromiseAsync(string script);
        void ExecuteScriptAsync(string script);
    }

    public interface IBrowser
    {
        IBrowserHost GetHost();
    }

    public interface IBrowserHost
    {
        void SendKeyEvent(KeyEvent keyEvent);
        void SendMouseMoveEvent(MouseEvent mouseEvent, bool mouseLeave);
        void SendMouseClickEvent(MouseEvent mouseEvent, MouseButtonType mouseButtonType, bool mouseUp, int clickCount);
        void SetFocus(bool focus);
    }

    public interface IFrame
    {
        bool IsValid { get; }
        bool IsMain { get; }
        string Url { get; }
    }

    public enum KeyEventType { RawKeyDown, KeyDown, KeyUp, Char }

    [Flags]
    public enum CefEventFlags { None = 0, ShiftDown = 2, ControlDown = 4, AltDown = 8 }

    public enum MouseButtonType { Left, Middle, Right }

    public struct KeyEvent
    {
        public KeyEventType Type { get; set; }
        public CefEventFlags Modifiers { get; set; }
        public int WindowsKeyCode { get; set; }
    }

    public struct MouseEvent
    {
        public MouseEvent(int x, int y, CefEventFlags modifiers)
        {
            X = x;
            Y = y;
            Modifiers = modifiers;
        }
        public int X { get; }
        public int Y { get; }
        public CefEventFlags Modifiers { get; }
    }

    public class FrameLoadEndEventArgs : EventArgs
    {
        public FrameLoadEndEventArgs(IBrowser browser, IFrame frame)
        {
            Browser = browser;
            Frame = frame;
            Url = frame.Url;
        }
        public IBrowser Browser { get; }
        public IFrame Frame { get; }
        public string Url { get; }
    }

    public class AddressChangedEventArgs : EventArgs
    {
        public AddressChangedEventArgs(IBrowser browser, string address)
        {
            Browser = browser;
            Address = address;
        }
        public IBrowser Browser { get; }
        public string Address { get; }
    }

    public class JavascriptResponse
    {
        public bool Success { get; set; }
        public object Result { get; set; }
        public string Message { get; set; }
    }

    public class BindingOptions
    {
    }

    public interface IJavascriptObjectRepository
    {
        bool IsBound(string name);
        void Register(string name, object objectToBind, bool isAsync = false, BindingOptions options = null);
        bool UnRegister(string name);
        void UnRegisterAll();
    }

    public enum CefFileDialogMode { Open, OpenMultiple, OpenFolder, Save }

    public interface IFileDialogCallback : IDisposable
    {
        void Continue(List<string> filePaths);
        void Cancel();
    }

    public interface IDialogHandler
    {
        bool OnFileDialog(IWebBrowser chromiumWebBrowser, IBrowser browser, CefFileDialogMode mode, string title, string defaultFilePath, List<string> acceptFilters, IFileDialogCallback callback);
    }

    public enum CefJsDialogType { Alert, Confirm, Prompt }

    public interface IJsDialogCallback : IDisposable
    {
        void Continue(bool success, string userInput = "");
    }

    public interface IJsDialogHandler
    {
        bool OnJSDialog(IWebBrowser chromiumWebBrowser, IBrowser browser, string originUrl, CefJsDialogType dialogType, string messageText, string defaultPromptText, IJsDialogCallback callback, ref bool suppressMessage);
        bool OnBeforeUnloadDialog(IWebBrowser chromiumWebBrowser, IBrowser browser, string messageText, bool isReload, IJsDialogCallback callback);
        void OnResetDialogState(IWebBrowser chromiumWebBrowser, IBrowser browser);
        void OnDialogClosed(IWebBrowser chromiumWebBrowser, IBrowser browser);
    }

    public static class WebBrowserExtensions
    {
        public static void ShowDevTools(this IWebBrowser browser)
        {
            // Renders nothing: there are no developer tools to show.
        }
    }
}
