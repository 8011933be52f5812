/*
 * Finds plugin assemblies in a folder, records which file holds each PluginAttribute, and later
 * creates plugin instances by name for a browser view. DiscoverAndStoreStatic must run first,
 * since every lookup reads the static dictionary it builds. CreateInstance with a view also sets
 * or clears the view's JavaScript dialog handler from the attribute, calls Init with storage named
 * after the plugin, and keeps a live count with TryDestroyInstance for trace logging.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using Engine.Chromium;
using Engine.LiteDb;
using NLog;
using PluginFrameWork;

namespace Engine
{
    public class Plugins
    {
        private static readonly Logger _log = LogManager.GetCurrentClassLogger();
        /// <summary>
        /// Maps each discovered attribute to the DLL path it came from; name lookups take the first
        /// key whose Name matches exactly, case included.
        /// </summary>
        private static Dictionary<PluginAttribute, string> _plugins;
        /// <summary>
        /// Raised on create and lowered on destroy purely for the trace messages; it limits
        /// nothing.
        /// </summary>
        private static int CreateCount = 0;

        public static void DiscoverAndStoreStatic(string path)
        {
            // Each call replaces earlier results rather than adding to them.
            _plugins = new Dictionary<PluginAttribute, string>();

            var files = System.IO.Directory.GetFiles(path, "*.dll");

            foreach (var file in files)
            {
                // A DLL that fails to load or list its types is skipped silently; only the first
                // attributed type in each file is recorded.
                try
                {
                    var assembly = Assembly.LoadFrom(file);

                    foreach (var type in assembly.GetTypes())
                    {
                        PluginAttribute attribute = (PluginAttribute)Attribute.GetCustomAttribute(type, typeof(PluginAttribute));
                        
                        if (attribute != null)
                        {
                            // Attribute equality compares field values, so a second DLL with an
                            // identical attribute throws here and the catch drops that file.
                            _plugins.Add(attribute, file);
                            break;
                        }
                    }
                }
                catch (Exception)
                {
                }
            }
        }

        public static List<string> GetPluginNames()
        {
            var names = new List<string>();

            foreach (var item in _plugins)
            {
                names.Add(item.Key.Name);
            }

            return names;
        }

        public static void TryDestroyInstance(IWebView view)
        {
            CreateCount--;

            _log.Trace(
                $"Plugin destroyed {CreateCount} with name {ChromiumEngine.GetViewName(view)}");
        }

        public static IPluginAsync CreateInstance(string name, IWebView view)
        {
            CreateCount++;

            _log.Trace(
                $"Plugin created {CreateCount} with name {ChromiumEngine.GetViewName(view)}");
            
            var plugin = CreateInstance(name);
            
            // The view must be a CefBrowser or the cast throws; setting null when suppression is
            // off means a handler set earlier on the same view does not carry over.
            if (_plugins.Keys.First(n => n.Name.Equals(name)).SuppressJavascriptDialogs)
            {
                ((CefBrowser) view).JsDialogHandler = new JavascriptSuppressDialogHandler();
            }
            else
            {
                ((CefBrowser) view).JsDialogHandler = null;
            }
            
            plugin.Init(view, new PluginPersistentStorage(name));

            return plugin;
        }

        /// <summary>
        ///     Creates a new instance for the given plugin name.
        /// </summary>
        /// <param name="name">Plugin name.</param>
        /// <returns>IPluginAsync or exception.</returns>
        public static IPluginAsync CreateInstance(string name)
        {
            var t = typeof(IPluginAsync);
            var attribute = _plugins.Keys.First(n => n.Name.Equals(name));
            // Takes the first type in the recorded DLL that is assignable to IPluginAsync, which
            // need not be the type that carries the attribute; an unknown name makes First throw.
            var type = Assembly.LoadFrom(_plugins[attribute]).GetTypes().First(x => t.IsAssignableFrom(x));

            // Builds the instance through the type's public parameterless constructor.
            return (IPluginAsync) type.Assembly.CreateInstance(type.FullName ?? throw new InvalidOperationException());
        }

        public static PluginAttribute GetAttribute(IPluginAsync instance)
        {
            // Reads the attribute from the instance's own type, giving null if that type is not
            // marked.
            return (PluginAttribute) Attribute.GetCustomAttribute(instance.GetType(), typeof(PluginAttribute));
        }
    }
}
