// Stand-in for Squirrel's SquirrelAwareApp: runs the hook that an installer's --squirrel-<event> <version>
// argument names. No installer exists here, so a plain start runs none.
using System;
using System.Linq;

namespace Squirrel
{
    public static class SquirrelAwareApp
    {
        public static void HandleEvents(Action<Version> OnInitialInstall = null, Action<Version> OnAppUpdate = null,
            Action<Version> OnAppObsoleted = null, Action<Version> OnAppUninstall = null, Action OnFirstRun = null,
            string[] arguments = null)
        {
            var args = arguments ?? Environment.GetCommandLineArgs().Skip(1).ToArray();
            if (args.Length == 0) return;
            if (args[0] == "--squirrel-firstrun")
            {
                OnFirstRun?.Invoke();
                return;
            }
            if (args.Length < 2 || !Version.TryParse(args[1], out var version)) return;
            switch (args[0])
            {
                case "--squirrel-install": OnInitialInstall?.Invoke(version); break;
                case "--squirrel-updated": OnAppUpdate?.Invoke(version); break;
                case "--squirrel-obsolete": OnAppObsoleted?.Invoke(version); break;
                case "--squirrel-uninstall": OnAppUninstall?.Invoke(version); break;
            }
        }
    }
}
