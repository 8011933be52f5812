// Stand-in for Squirrel's UpdateManager (the update feed can't be had): no feed is read, so every check finds
// no release; download and apply have nothing to do. Only the members BelvaVel and Lorvimex call.
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading.Tasks;

namespace Squirrel
{
    public class UpdateManager : IDisposable
    {
        public UpdateManager(string urlOrPath)
        {
            UrlOrPath = urlOrPath;
        }

        public string UrlOrPath { get; }

        static string AppDirectory => Path.GetDirectoryName(Assembly.GetEntryAssembly()?.Location ?? AppDomain.CurrentDomain.BaseDirectory);

        public Task<UpdateInfo> CheckForUpdate(bool ignoreDeltaUpdates = false, Action<int> progress = null)
        {
            progress?.Invoke(100);
            return Task.FromResult(new UpdateInfo(new List<ReleaseEntry>(), Path.Combine(AppDirectory, "packages")));
        }

        public Task DownloadReleases(IEnumerable<ReleaseEntry> releasesToDownload, Action<int> progress = null)
        {
            progress?.Invoke(100);
            return Task.CompletedTask;
        }

        /// <summary>Returns the folder of the newest applied release, or null when there was none.</summary>
        public Task<string> ApplyReleases(UpdateInfo updateInfo, Action<int> progress = null)
        {
            progress?.Invoke(100);
            return Task.FromResult(updateInfo.ReleasesToApply.Any() ? AppDirectory : null);
        }

        public async Task<ReleaseEntry> UpdateApp(Action<int> progress = null)
        {
            var info = await CheckForUpdate();
            await DownloadReleases(info.ReleasesToApply, progress);
            await ApplyReleases(info, progress);
            return info.FutureReleaseEntry;
        }

        // No installer ran, so there is no uninstaller entry to write or remove.
        public Task CreateUninstallerRegistryEntry() => Task.CompletedTask;

        public void RemoveUninstallerRegistryEntry()
        {
        }

        /// <summary>Starts the program again (or exeToStart) and ends this process.</summary>
        public static void RestartApp(string exeToStart = null, string arguments = null)
        {
            var exe = exeToStart ?? Assembly.GetEntryAssembly().Location;
            Process.Start(exe, arguments ?? "");
            Environment.Exit(0);
        }

        public void Dispose()
        {
        }
    }

    public class UpdateInfo
    {
        public UpdateInfo(List<ReleaseEntry> releasesToApply, string packageDirectory)
        {
            ReleasesToApply = releasesToApply;
            PackageDirectory = packageDirectory;
        }

        public List<ReleaseEntry> ReleasesToApply { get; }
        public string PackageDirectory { get; }
        public ReleaseEntry FutureReleaseEntry => ReleasesToApply.OrderBy(x => x.Version).LastOrDefault();
    }

    public class ReleaseEntry
    {
        public Version Version { get; set; }
        public string PackageName { get; set; }

        /// <summary>The notes stored beside the package as &lt;PackageName&gt;.notes.html, empty when there are none.</summary>
        public string GetReleaseNotes(string packageDirectory)
        {
            var file = Path.Combine(packageDirectory, PackageName + ".notes.html");
            return File.Exists(file) ? File.ReadAllText(file) : "";
        }
    }
}
