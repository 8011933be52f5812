/*
 * Hosts the hidden window and the browser view that the console actions drive, and carries out
 * those actions against the database and the ad plug-ins. On load, the form moves off screen,
 * creates the default browser view, runs MainAsync with the stored arguments and then closes.
 * MainAsync tries an update, lets PowerArgs run the chosen action, waits on WaitObject when an
 * async action has set it, and then ends the process. The group, scrape and dedupe operations run
 * on the default view, report each item through ConsoleHelper, and catch their own failures so
 * they return false instead of throwing.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Forms;
using PluginFrameWork.Ads;
using Engine;
using Engine.Chromium;
using Engine.Database;
using Engine.LiteDb;
using static Engine.Database.Factory;

namespace BelvaVel
{
    public partial class MainformContainer : Form
    {
        /// <summary>
        /// Set by Program.Main before the form runs, and read in Mainform_Load.
        /// </summary>
        public static string[] Args { get; set; }
        /// <summary>
        /// Holds this form once it has loaded. SwitchBrowser and the ShowBrowser option use its
        /// first entry, so neither may run before Mainform_Load.
        /// </summary>
        public static List<Form> forms = new List<Form>();
        /// <summary>
        /// Null unless an async action sets it; that action completes it when its work ends, which
        /// lets MainAsync finish.
        /// </summary>
        public static TaskCompletionSource<bool> WaitObject;
        
        public MainformContainer()
        {
            this.InitializeComponent();
        }

        private async void Mainform_Load(object sender, EventArgs e)
        {
            forms.Add(this);
            StartPosition = FormStartPosition.Manual;
            // Stays hidden unless the -sb switch later moves the form back to Left 0.
            Left = -10000; //Move it off the screen
            // The view must exist before the action runs, because every operation fetches it by
            // the name default.
            var sc = await ChromiumEngine.CreateView("default");
            Controls.Add(sc);
            sc.Dock = DockStyle.Fill;
            await sc.NavigateAsync("start-page.example", CancellationToken.None);
            ShowInTaskbar = false;

            // This runs on the UI thread, so the action methods start there and the Progress
            // objects they create post their callbacks back to it.
            await MainAsync(Args);
            Close();
        }

        public static async Task<int> MainAsync(string[] args)
        {
            // An update may restart the application at this point, so it runs before the arguments
            // are handled.
            await TryUpdate();
            try
            {
                // Returns when a synchronous action ends or when an async action reaches its first
                // await.
                PowerArgs.Args.InvokeAction<ConsoleActions.LorvimexArgs>(args);
            }
            catch (LicenseException)
            {
                // CreateDatabaseConnection has printed why; the run ends as any other.
            }
            catch (Exception ex)
            {
                // Under Mono the faulted start would be lost and the run would never end: say why and end it.
                ConsoleHelper.Fail(() => System.Console.WriteLine(ex.Message));
            }

            if (WaitObject != null) 
                await WaitObject.Task;

            // Killing the process ends the run even if windows or browser threads are still
            // running.
            System.Console.WriteLine("Done");
            System.Diagnostics.Process.GetCurrentProcess().Kill();
            ChromiumEngine.Shutdown();
            System.Windows.Forms.Application.Exit();
            return 0;
        }

        public static void CreateDatabaseConnection(string database, string key)
        {
            // Only the connection string is kept from the file's info: the type is forced to
            // Sqlite, and the licence key comes from the caller.
            var connectioninfo = Common.GetLicenseConnectionInfoFromSqliteFile(database);
            connectioninfo = new LicenseConnectionInfo()
                {ConnectionString = connectioninfo.ConnectionString, DbType = DatabaseType.Sqlite, LicenseKey = key};
            try
            {
                DatabaseController.SetupConnection(connectioninfo, null);
            }
            catch (Exception ex)
            {
                // The licence check refuses (the licence server can't be reached): say why and stop.
                // An async action's exception would be lost, so it is printed here.
                ConsoleHelper.Fail(() => System.Console.WriteLine(ex.Message));
                // The message is printed here, and the error is rethrown as LicenseException so
                // MainAsync ends the run without printing it again.
                throw new LicenseException(ex.Message);
            }
            // Reached only after the connection has been set up.
            DatabaseController.Identify(key);
        }

        public static void SwitchBrowser(PluginFrameWork.IWebView browser)
        {
            // A null view means switching back to the default view.
            if (browser == null)
                browser = ChromiumEngine.GetView("default");
            // Replaces whatever the form shows with the given view, cast to CefBrowser and docked
            // to fill the form.
            forms.First().Controls.Clear();
            forms.First().Controls.Add(browser as CefBrowser);
            (browser as CefBrowser).Visible = true;
            (browser as CefBrowser).Dock = DockStyle.Fill;
        }

        public static void ContentCallBack(Engine.ContentResult result)
        {
            // Start notices print nothing; each finished item gets a line with its title, the
            // reason and a marker taken from its result.
            if (result.Starting) return;
            
            var text = $"{result.Content.Template.Title} ({result.Reason})";
            ConsoleHelper.PrintResult(text, () => result.Result);
        }
        public static async Task<bool> DeleteGroup(List<string> groupNames)
        {
            try
            {
                // These Progress objects capture the current context, so SwitchBrowser and
                // ContentCallBack run on the UI thread, where controls may be changed.
                var browser = new Progress<PluginFrameWork.IWebView>(SwitchBrowser);
                var resultProgress = new Progress<ContentResult>(ContentCallBack);
                // Each name must match a group exactly, or First throws and the catch below
                // reports it. Only content marked Place is kept, so a group of 5 items with 3
                // enabled yields 3.
                var content = groupNames.SelectMany(x => DatabaseController.GetGroupContent(DatabaseController.GetGroups().First(xx => xx.Name.Equals(x)), true)).Where(x => x.Place).ToList();
                var browsers = new List<PluginFrameWork.IWebView>() {ChromiumEngine.GetView("default")};
            
                await Engine.Runner.DeleteContent(browser, content, browsers, resultProgress, CancellationToken.None);
                return true;
            }
            catch (Exception ex)
            {
                // Under Mono the awaiting command would lose this and the run never end: say why (an
                // unknown group name, a plug-in's failure) and return.
                ConsoleHelper.Fail(() => Console.WriteLine(ex.Message));
                return false;
            }
        }

        public static async Task<bool> PlaceGroup(List<string> groupNames, ConsoleActions.AutoDeleteMode? autoDeleteMode, int? timeSlotDays = null)
        {
            try
            {
                // A new place log entry is added before placing starts, whether or not anything
                // ends up placed.
                DatabaseController.AddPlaceLog(new PlaceLog());
                var content = groupNames.SelectMany(x => DatabaseController.GetGroupContent(DatabaseController.GetGroups().First(xx => xx.Name.Equals(x)), true)).Where(x => x.Place).ToList();
                var resultProgress = new Progress<ContentResult>(ContentCallBack);
                var browsers = new List<PluginFrameWork.IWebView>() {ChromiumEngine.GetView("default")};
                // Shows progress in the console title, such as 3 out of 10.
                IProgress<ContentProgress> progress = new Progress<ContentProgress>((ContentProgress contentProgress) =>
                {
                    Console.Title = $"{contentProgress.Current} out of {contentProgress.Max}";
                });

                IProgress<PluginFrameWork.IWebView> browser = new Progress<PluginFrameWork.IWebView>(SwitchBrowser);
                var waitTask = new TaskCompletionSource<bool>();

                // The mode is passed as its enum number: Off is 0, Strict is 1 and Tolerant is 2,
                // or null when -autodelete was not given.
                waitTask.SetResult(await Engine.Runner.PlaceContent(content, browsers, resultProgress, progress, browser, (int?)autoDeleteMode, CancellationToken.None, timeSlotDays));


                await waitTask.Task;

                // Stored as eight digits for year, month and day, using the invariant culture so
                // the format does not depend on the machine's locale; written only after placing
                // returns.
                DatabaseController.SaveSetting("PlayerLastRun",
                    DateTime.Now.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture), false);
                return true;
            }
            catch (Exception ex)
            {
                ConsoleHelper.Fail(() => Console.WriteLine(ex.Message));
                return false;
            }
        }

        /// <summary>
        /// Logs the active profile's Marktplaats account (the one named by -account when given) in
        /// on the default view and finds the seller the importer browses: the id and name stored
        /// with the Marktplaats plug-in or set on MarktplaatsImporter, else the user id of the
        /// logged-in page, read the way the player wizard reads it. Null when that fails.
        /// </summary>
        private static async Task<(Account account, string id, string name)?> MarktplaatsSeller(string accountName)
        {
            // An account qualifies only when its plug-in name matches. When a name is given, the
            // account name must also match exactly; otherwise the first qualifying account is
            // used.
            var account = DatabaseController.GetAccounts(0)
                .FirstOrDefault(x => x.Plugin == "Marktplaats" && (accountName == null || x.Name == accountName));
            if (account == null)
            {
                ConsoleHelper.Fail(() => Console.WriteLine("No Marktplaats account"));
                return null;
            }

            var view = ChromiumEngine.GetView("default");
            // Logs in on the default view, the same page the importer reads later.
            if (!await Runner.Login(account, view, Runner.CancelToken))
            {
                ConsoleHelper.Fail(() => Console.WriteLine($"Login failed: {account.Name}"));
                return null;
            }

            var storage = new PluginPersistentStorage("Marktplaats");
            var id = storage.GetPluginSettingObject("sellerid", "");
            var name = storage.GetPluginSettingObject("sellername", "");
            // The importer's values replace the stored ones, but only when both its id and its
            // name are set.
            if (Core.MarktplaatsImporter.Id != 0 && !string.IsNullOrEmpty(Core.MarktplaatsImporter.Name))
            {
                id = Core.MarktplaatsImporter.Id.ToString();
                name = Core.MarktplaatsImporter.Name;
            }

            if (string.IsNullOrEmpty(id))
            {
                // The first call injects the helper script and the second calls it, which returns
                // the user id as text.
                await view.ExecuteJavascriptWithResult(Core.NavigationAsync.Marktplaats.Helpers.GetUserId(), true, Runner.CancelToken);
                id = await view.ExecuteJavascriptWithResult("GetUserId()", true, Runner.CancelToken);
            }

            // An id of 0 counts as not logged in.
            if (string.IsNullOrEmpty(id) || id == "0")
            {
                ConsoleHelper.Fail(() => Console.WriteLine($"Not logged in on Marktplaats: {account.Name}"));
                return null;
            }

            return (account, id, name);
        }

        /// <summary>
        /// Takes the seller's ads on Marktplaats into the database as templates and synchronises
        /// them into groups, as the player wizard does. Prints a line per scraped ad.
        /// </summary>
        public static async Task<bool> Scrape(string accountName)
        {
            try
            {
                var seller = await MarktplaatsSeller(accountName);
                if (seller == null) return false;
                var (account, id, name) = seller.Value;
                using (var importer = new Core.MarktplaatsImporter(ChromiumEngine.GetView("default"), Runner.CancelToken))
                {
                    // Only error reports are printed; other report types are ignored.
                    importer.Report += (type, time, routine, message, exception, info) =>
                    {
                        if (type == Core.MarktplaatsImporter.EReportType.Error) ConsoleHelper.Fail(() => Console.WriteLine(message));
                    };
                    var ids = new List<string>();
                    // If the seller's home page can't be opened, ids stays empty and nothing is
                    // scraped.
                    if (await importer.GotoHome(id, name))
                    {
                        var lastPage = await importer.GetLastPage();
                        // GotoHome already shows page 1, so only the later pages are navigated to.
                        for (var page = 1; page <= lastPage; page++)
                        {
                            if (page > 1) await importer.GotoPage(id, name, page);
                            // A page that yields null counts as empty, and ids already collected
                            // from earlier pages are skipped.
                            var found = await importer.GetAdIdTitlesFromPage() ?? new List<Core.MarktplaatsImporter.IdTitle>();
                            ids.AddRange(found.Select(x => x.Id).Where(x => !ids.Contains(x)).ToList());
                        }
                    }

                    var templates = await importer.ScrapeListRetriesFromUi(ids);
                    foreach (var template in templates)
                        ConsoleHelper.PrintResult($"{template.Title} ({template.MarktplaatsId})", () => true);
                    var groups = Core.Synchronize.SynchronizeGroupItems(templates.Cast<Template>().ToList(), false, null);
                    // The summary gets the success marker only when every id was scraped, so 18 of
                    // 20 shows the fail marker.
                    ConsoleHelper.PrintResult($"{templates.Count} of {ids.Count} ads scraped, {groups.Count} groups",
                        () => templates.Count == ids.Count);
                }
                return true;
            }
            catch (Exception ex)
            {
                ConsoleHelper.Fail(() => Console.WriteLine(ex.Message));
                return false;
            }
        }

        /// <summary>
        /// Finds the seller's ads that stand more than once on Marktplaats and deletes the later
        /// copies by their id through the plug-in's DeleteAsync; a copy already gone (NotFound)
        /// counts as deleted. Prints a line per copy.
        /// </summary>
        public static async Task<bool> DeleteDupes(string accountName)
        {
            try
            {
                var seller = await MarktplaatsSeller(accountName);
                if (seller == null) return false;
                var (account, id, name) = seller.Value;
                var view = ChromiumEngine.GetView("default");
                List<Core.MarktplaatsImporter.ScrapedTemplate> dupes;
                // The importer is disposed once the copies are found; the deletes then use a
                // plug-in instance on the same view.
                using (var importer = new Core.MarktplaatsImporter(view, Runner.CancelToken))
                    dupes = await importer.FindDupes(id, name, text => ConsoleHelper.Info(() => Console.WriteLine(text)), false);

                var plugin = Plugins.CreateInstance(account.Plugin, view);
                foreach (var dupe in dupes)
                {
                    // Holds only the account, the ad and an address built from the ad's id, which
                    // is what the plug-in's delete is given to work on.
                    var content = new GroupContents
                        {Account = account, Template = dupe, LastPlacedUrl = $"https://www.marktplaats.nl/m{dupe.MarktplaatsId}"};
                    // Each copy's line appears before its delete runs. A delete that throws marks
                    // only that line as failed, and the loop moves on to the next copy.
                    await ConsoleHelper.PrintResult($"{dupe.Title} ({dupe.MarktplaatsId})", async () =>
                    {
                        try
                        {
                            var result = await plugin.DeleteAsync(content, false, Runner.CancelToken);
                            return result == PluginFrameWork.DeleteResult.Deleted || result == PluginFrameWork.DeleteResult.NotFound;
                        }
                        catch (Exception)
                        {
                            return false;
                        }
                    });
                }
                Plugins.TryDestroyInstance(view);
                return true;
            }
            catch (Exception ex)
            {
                ConsoleHelper.Fail(() => Console.WriteLine(ex.Message));
                return false;
            }
        }

        /// <summary>
        /// Any failure while checking, updating or restarting is swallowed, so the run continues
        /// with the installed version; the result is always true.
        /// </summary>
        private static async Task<bool> TryUpdate()
        {
            try
            {
                // Squirrel auto-updater, eat exceptions
                var restartNeeded = false;

                try
                {
                    using (var mgr = new Squirrel.UpdateManager("https://updates.example/releases"))
                    {
                        var releases = await mgr.CheckForUpdate();
                        // Updates only when the feed lists releases to apply; progress percentages
                        // are printed one per line.
                        var doUpdate = releases.ReleasesToApply.Any();
                        if (doUpdate)
                        {
                            ConsoleHelper.Success(() => System.Console.WriteLine("Updating..."));
                            await mgr.UpdateApp(perc => System.Console.WriteLine(perc));
                            restartNeeded = true;
                        }
                    }
                }
                catch (Exception)
                {
                }
                
                if (restartNeeded)
                {
                    // The browser engine is shut down and given 500 ms before the app restarts
                    // into the new version.
                    ChromiumEngine.Shutdown();
                    await Task.Delay(500);
                    Squirrel.UpdateManager.RestartApp();
                }
            }
            catch (Exception)
            {
            }

            return true;
        }
    }
}
