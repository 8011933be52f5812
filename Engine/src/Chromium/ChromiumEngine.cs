/*
 * Starts the CefSharp Chromium runtime and keeps each browser view it creates in a static
 * dictionary keyed by name. Init sets the working directory and a cache folder before initializing
 * Cef, and Shutdown ends the runtime. CreateView builds a view with JavaScript dialogs suppressed,
 * registers it and mirrors its address into CurrentUrl. DeleteView undoes this, and RecreateView
 * runs both with a callback around them. Names must be unique, and an unknown name throws on
 * lookup.
 */
using CefSharp;
using CefSharp.WinForms;
using NLog;
using PluginFrameWork;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using System.Reflection;
using System.IO;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace Engine.Chromium
{
    public class ChromiumEngine
    {
        private static Logger _log = LogManager.GetCurrentClassLogger();

        /// <summary>
        /// Dictionary.Add throws on a duplicate name, and the indexer throws KeyNotFoundException
        /// for an unknown one.
        /// </summary>
        private static readonly Dictionary<string, CefBrowser> _views = new Dictionary<string, CefBrowser>();

        public static void Init()
        {
            // CodeBase is a URI, so it is turned into a local path before its directory is taken.
            string assemblyFolder = Path.GetDirectoryName(new Uri(Assembly.GetExecutingAssembly().CodeBase).LocalPath);
            Environment.CurrentDirectory = Path.Combine(assemblyFolder, @".\");

            var settings = new CefSettings();
            settings.LogSeverity = LogSeverity.Disable;
            settings.LogFile = null;
            settings.PersistSessionCookies = true;

            var CacheFolder = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Caltetor", "Lorvimex", "cefcache");

            Directory.CreateDirectory(CacheFolder);

            settings.CachePath = CacheFolder;

            Cef.Initialize(settings);
        }

        public static void Shutdown()
        {
            Cef.Shutdown();
        }

        public static void SurpressJavascriptDialog(ChromiumWebBrowser view, bool add = true)
        {
            view.JsDialogHandler = add ? new JavascriptSuppressDialogHandler() : null;
        }

        public static Task<CefBrowser> CreateView(string name)
        {
            _log.Trace("Create view " + name);
            
            CefBrowser view = new CefBrowser();

            SurpressJavascriptDialog(view);

            // A duplicate name throws here, before Name and the address handler are set.
            _views.Add(name, view);
            view.Name = name;

            view.AddressChanged += (sender, e) =>
            {
                view.CurrentUrl = e.Address.ToString();
            };

            return Task.FromResult(view);
        }

        // deletes the view and recreates it under the same name.
        public static async Task<ChromiumWebBrowser> RecreateView(string name, OnBeforeRecreate callback)
        {
            // The old view goes to the callback with deleting set to true. GetView throws first if
            // the name is unknown, so nothing is deleted in that case.
            callback?.Invoke(GetView(name), true);

            DeleteView(name);
            var view = await CreateView(name);

            callback?.Invoke(view, false);

            await Task.Delay(500);

            return view;
        }


        public delegate void OnBeforeRecreate(CefBrowser view, bool deleting);



        public static CefBrowser GetView(string name)
        {
            return _views[name];
        }

        public static void DeleteView(string name)
        {
            _log.Trace("Delete view " + name);
            SurpressJavascriptDialog(_views[name], false);
            try
            {
                _views[name].Dispose();
            }
            catch (Exception ex)
            {
                // The exception is logged and rethrown, so the entry is not removed when Dispose
                // fails.
                Console.WriteLine(ex);
                throw;
            }
            _views.Remove(name);
        }

        public static string GetViewName(IWebView view)
        {
            for (int i = 0; i < _views.Values.Count(); i++)
            {
                var key = _views.Keys.ToList()[i];

                // Views are matched by hash code, not by reference. With no match the result is an
                // empty string.
                if (view.GetHashCode().Equals(_views[key].GetHashCode()))
                    return key;
            }

            return "";
        }

        public static void DeleteAllViews()
        {
            // The keys are copied first because DeleteView removes entries while the loop runs.
            foreach (var view in _views.Keys.ToList())
            {
                DeleteView(view);
            }
            _views.Clear();
        }
    }
}
