/*
 * Runs the engine's database, licence, backup, ad pack, plug-in, browser view, retry, picture and
 * HTML conversion jobs, mostly against a database made fresh for the test. NewDatabase builds that
 * database from the schema script, points DatabaseController's process-wide connection at it and
 * gives it a licence identity. NewContent then fills it with an account, an image, a template and
 * a group that ties them together. DatabaseController holds a single connection for the whole
 * process, so a test that uses it must call NewDatabase before anything else and works only on the
 * newest database. SyncProgress and FolderPlugin are small helpers that the tests report through
 * or load.
 */
using System;
using System.Collections.Generic;
using System.Data.SQLite;
using System.IO;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using Engine;
using Engine.Chromium;
using Engine.Database;
using Engine.LiteDb;
using PluginFrameWork;
using PluginFrameWork.Ads;
using Xunit;

namespace CsTests
{
    // Engine's jobs behind the licence check: each test makes a SQLite database from the shipped schema
    // (lorvimex.sql) and connects it with DatabaseController.SetConnectionString.
    public class EngineTests
    {
        // Awaits in these tests must not wait for a message loop that a created browser view's form context needs.
        static EngineTests() => System.Windows.Forms.WindowsFormsSynchronizationContext.AutoInstall = false;

        // sqlite: a file; postgresql and mysql: a new database on the server .ci/run starts on this machine.
        private static string NewDatabase(string kind = "sqlite")
        {
            // The "N" format gives 32 hex digits without dashes, so the same name works unquoted
            // in CREATE DATABASE and as a file name.
            var name = "lvx_" + Guid.NewGuid().ToString("N");
            // The path is computed for every kind, but only a sqlite database ever creates that
            // file.
            var file = Path.Combine(Path.GetTempPath(), name + ".db");
            // Both server prefixes end in "database=", so adding a database name completes the
            // connection string.
            var server = kind == "postgresql" ? "host=127.0.0.1;username=lorvimex;password=lorvimex;database=" : "server=127.0.0.1;user id=lorvimex;password=lorvimex;database=";
            var type = kind == "sqlite" ? Factory.DatabaseType.Sqlite : kind == "postgresql" ? Factory.DatabaseType.PostgreSql : Factory.DatabaseType.MySql;
            // A server database must exist before the schema can run, so the CREATE goes through
            // the server's built-in postgres or mysql database; SQLite creates its file when it
            // opens.
            if (kind != "sqlite")
                Run(Factory.GetDbConnection(type, server + (kind == "postgresql" ? "postgres" : "mysql")), "CREATE DATABASE " + name);
            // "foreign keys=true" turns on SQLite's foreign-key enforcement, which is off by
            // default for each connection.
            var connection = kind == "sqlite" ? "data source=" + file + ";foreign keys=true" : server + name;
            // The whole schema script for the chosen kind is read from the test output folder and
            // sent as one command.
            Run(Factory.GetDbConnection(type, connection), File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, kind == "sqlite" ? "lorvimex.sql" : "lorvimex." + kind + ".sql")));
            // Every later DatabaseController call in the test goes to this database until another
            // SetConnectionString replaces it.
            DatabaseController.SetConnectionString(connection, type);
            // Each new database gets a licence identity with a random key and an id that starts
            // with "db-".
            DatabaseController.InsertLicenseIdentity(Guid.NewGuid().ToString(), "db-" + Guid.NewGuid());
            // For the server kinds the returned path names a file that was never created.
            return file;
        }

        /// <summary>
        /// The using on the connection disposes it after the single command, so no open connection
        /// is left behind.
        /// </summary>
        private static void Run(System.Data.Common.DbConnection connection, string sql)
        {
            using (connection)
            using (var cmd = connection.CreateCommand())
            {
                connection.Open();
                cmd.CommandText = sql;
                cmd.ExecuteNonQuery();
            }
        }

        // A template with one picture and one Marktplaats category, in a group with an account.
        private static GroupContents NewContent(out Group group)
        {
            var account = new Account { Name = "seller", Password = "pw", Plugin = "Marktplaats" };
            DatabaseController.AddAccount(account);
            // The key that SaveImage returns is what the template's Images list stores, and
            // GetImage takes that key back.
            var md5 = DatabaseController.SaveImage(new byte[] { 1, 2, 3 });
            var template = new Template { Title = "Bike", Description = "<p>Red</p>", Price = "12", Images = { md5 }, Extra = "", GroupName = "", CPC = "", DailyBudget = "", TotalBudget = "",
                PluginCategories = { new PluginCategory { Name = "Fietsen", Header = "Sport", Group = "Fietsen", Plugin = "Marktplaats" } } };
            DatabaseController.AddTemplate(template);
            // Reading the template back gives it the ids and categories exactly as the database
            // returns them, which the group content below references.
            template = DatabaseController.GetTemplate(template.Id);
            group = new Group { Name = "Spring", Description = "d" };
            DatabaseController.CreateGroup(group);
            // Single holds because the database is new and contains only this group; reading it
            // back supplies the stored Id.
            group = DatabaseController.GetGroups().Single();
            var content = new GroupContents { GroupId = group.Id, Template = template, Category = template.PluginCategories[0],
                Account = DatabaseController.GetAccounts().Single(), Place = true };
            DatabaseController.AddContentToGroup(content);
            return content;
        }

        /// <summary>
        /// Each InlineData runs the test once on its own new database of that kind.
        /// </summary>
        [Theory, InlineData("sqlite"), InlineData("postgresql"), InlineData("mysql")]
        public void SettingsProfilesAndAccounts(string kind)
        {
            NewDatabase(kind);
            DatabaseController.SaveSetting("DefaultCondition", "2");
            // The second save replaces the first, and the assertion on "3" checks that the value
            // was overwritten, not duplicated.
            DatabaseController.SaveSetting("DefaultCondition", "3");
            DatabaseController.SaveGlobalSetting("databaseid", "abc");
            DatabaseController.AddProfile(new Profile { Name = "Shop" });
            DatabaseController.AddAccount(new Account { Name = "seller", Password = "pw", Plugin = "Marktplaats" });

            Assert.Equal("3", DatabaseController.GetSetting("DefaultCondition"));
            Assert.Equal("abc", DatabaseController.GetGlobalSetting("databaseid", ""));
            // The test never saves "revision", so this checks the value the new database already
            // holds after NewDatabase.
            Assert.Equal("63", DatabaseController.GetGlobalSetting("revision", ""));
            // "Default" is present although only "Shop" was added; sorting the names makes the
            // comparison independent of the order the database returns.
            Assert.Equal(new[] { "Default", "Shop" }, DatabaseController.GetProfiles(DatabaseController.GetCurrentProfile().License).Select(p => p.Name).OrderBy(n => n));
            var account = DatabaseController.GetAccounts().Single();
            Assert.Equal(new[] { "seller", "Marktplaats" }, new[] { account.Name, account.Plugin });
        }

        [Theory, InlineData("sqlite"), InlineData("postgresql"), InlineData("mysql")]
        public void TemplatesWithImagesInGroups(string kind)
        {
            NewDatabase(kind);
            var content = NewContent(out var group);

            var template = DatabaseController.GetTemplate(content.Template.Id);
            Assert.Equal(new byte[] { 1, 2, 3 }, DatabaseController.GetImage(template.Images.Single()));
            Assert.Equal("Fietsen", template.PluginCategories.Single().Name);
            var stored = DatabaseController.GetGroupContent(group).Single();
            // All three values come from GetGroupContent, so they show that the template, account
            // and Place flag are linked to the group.
            Assert.Equal(new object[] { "Bike", "seller", true }, new object[] { stored.Template.Title, stored.Account.Name, stored.Place });
        }

        [Fact]
        public void TemplatesListWithTheirCategoryOnPostgreSql()
        {
            // Runs only on PostgreSQL: it checks that the list call GetTemplates also fills in
            // each template's categories, not only GetTemplate.
            NewDatabase("postgresql");
            NewContent(out _);

            var template = DatabaseController.GetTemplates().Single();
            Assert.Equal(new[] { "Bike", "Fietsen" }, new[] { template.Title, template.PluginCategories.Single().Name });
        }

        [Theory, InlineData("sqlite"), InlineData("postgresql"), InlineData("mysql")]
        public void PlaceLogKeepsTheGroupOfEachAd(string kind)
        {
            NewDatabase(kind);
            var content = NewContent(out var group);
            // LastPlaced must be set before AdLog.CreateNew copies the content into the log.
            content.LastPlaced = DateTime.Now;
            var placelog = new PlaceLog();
            DatabaseController.AddPlaceLog(placelog);
            // The ad log is attached to the place log saved just before it, and GetPlaceLogs then
            // returns it through that place log.
            DatabaseController.AddAdLog(AdLog.CreateNew(content, true, "ok"), placelog);

            var adlog = DatabaseController.GetPlaceLogs(false).Single().AdLogs.Single();
            // LorvimexGroupId is an int, so group.Id is cast to compare equal inside the object
            // array.
            Assert.Equal(new object[] { "Bike", true, (int)group.Id }, new object[] { adlog.Template, adlog.Status, adlog.LorvimexGroupId });
        }

        [Fact]
        public void SetupConnectionRefusesWithoutTheLicenceServer()
        {
            var file = NewDatabase();
            // Key is cleared first, so a null Key afterwards shows that the failed SetupConnection
            // did not set it.
            DatabaseController.Key = null;
            var info = new LicenseConnectionInfo { ConnectionString = "data source=" + file, DbType = Factory.DatabaseType.Sqlite, LicenseKey = Guid.NewGuid().ToString() };

            // The licence key is random and no licence server is reachable, so SetupConnection
            // must throw.
            Assert.ThrowsAny<Exception>(() => DatabaseController.SetupConnection(info));
            Assert.Null(DatabaseController.Key);
            // An empty result, read with the same final true argument that SaveSetting uses for
            // "license", shows that no licence was stored.
            Assert.Equal("", DatabaseController.GetSetting("license", "", true));
        }

        [Fact]
        public void SetupConnectionRefusesAnExpiredStoredLicence()
        {
            var file = NewDatabase();
            DatabaseController.Key = null;
            var key = Guid.NewGuid();
            DatabaseController.InsertLicenseIdentity(key.ToString(), "db");
            // The stored licence ended a day ago, so the refusal comes from its EndDate and not
            // from a missing licence.
            DatabaseController.SaveSetting("license", Newtonsoft.Json.JsonConvert.SerializeObject(new License { Terms = new LicenseTerms { Key = key, Name = "Test", EndDate = DateTime.Now.AddDays(-1), Generated = DateTime.Now } }), true);
            var info = new LicenseConnectionInfo { ConnectionString = "data source=" + file, DbType = Factory.DatabaseType.Sqlite, LicenseKey = key.ToString() };

            Assert.ThrowsAny<Exception>(() => DatabaseController.SetupConnection(info));
            Assert.Null(DatabaseController.Key);
        }

        [Fact]
        public void BackupThenErase()
        {
            NewDatabase();
            NewContent(out _);
            // A 6,000,000-byte image makes the database large enough for the backup to report
            // progress across many pages.
            DatabaseController.SaveImage(new byte[6000000]);
            var backup = Path.Combine(Path.GetTempPath(), "lvx-backup-" + Guid.NewGuid().ToString("N") + ".db");
            var steps = new List<int[]>();

            // The callback records (pages, remaining, total) from each step and returns true every
            // time.
            DatabaseController.BackupDatabase(backup, (pages, remaining, total) => { steps.Add(new[] { pages, remaining, total }); return true; });
            DatabaseController.EraseDatabase();

            // Each step must report more than 1000 pages in total, which the large image above
            // makes possible.
            Assert.True(steps.Count > 0 && steps.All(s => s[2] > 1000));
            Assert.Empty(DatabaseController.GetTemplates());
            // Switching to the backup file shows it holds the template that EraseDatabase removed
            // from the original.
            DatabaseController.SetConnectionString("data source=" + backup, Factory.DatabaseType.Sqlite);
            Assert.Equal("Bike", DatabaseController.GetTemplates().Single().Title);
        }

        [Fact]
        public void LockedDatabaseOpensOnlyOnceUnlocked()
        {
            NewDatabase();
            NewContent(out _);
            // The databases from GetDefaultDbs are disposed at the end of the block, after they
            // have been unlocked.
            using (var dbs = DatabaseController.GetDefaultDbs())
            {
                DatabaseController.LockDatabase(dbs);
                // While locked, SQLite cannot read the file's header and fails with its "not a
                // database" error.
                Assert.Contains("not a database", Assert.ThrowsAny<Exception>(() => DatabaseController.GetTemplates()).Message);
                DatabaseController.UnlockDatabase(dbs);
            }

            // This read comes after the unlock and after dbs is disposed, so it opens the database
            // again.
            Assert.Equal("Bike", DatabaseController.GetTemplates().Single().Title);
        }

        [Fact]
        public async Task AdPackExportAndImport()
        {
            NewDatabase();
            var template = NewContent(out _).Template;
            var pack = Path.Combine(Path.GetTempPath(), "lvx-" + Guid.NewGuid().ToString("N") + ".lorvimexpack");
            await Engine.ObjectSerializer.PackAds(new List<Template> { template }, pack, CancellationToken.None);

            // A second NewDatabase moves DatabaseController to an empty database, so the import
            // goes into a clean store.
            NewDatabase();
            var progress = new List<AdImportExportCallback>();
            // SyncProgress adds each report as soon as it is made; Progress<T> would post reports
            // to a context or the thread pool, and they could arrive after the await returns.
            await Engine.ObjectSerializer.ImportPack(pack, new SyncProgress<AdImportExportCallback>(progress.Add), CancellationToken.None);

            var imported = DatabaseController.GetTemplates().Single();
            Assert.Equal(new object[] { "Bike", "12" }, new object[] { imported.Title, imported.Price });
            Assert.Equal(new byte[] { 1, 2, 3 }, DatabaseController.GetImage(imported.Images.Single()));
            // With one template in the pack, the last report gives a Total of 1.
            Assert.Equal(1, progress.Last().Total);
        }

        [Fact]
        public void PluginsAreFoundInTheirFolderAndKeepTheirSettings()
        {
            var file = NewDatabase();
            // Each run gets its own folder, so discovery sees only the files copied in below.
            var folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "lvx-plugins-" + Guid.NewGuid().ToString("N"))).FullName;
            // The test assembly itself, copied as FolderPlugin.dll, is what discovery loads to
            // find the FolderPlugin class.
            File.Copy(typeof(FolderPlugin).Assembly.Location, Path.Combine(folder, "FolderPlugin.dll"));
            Plugins.DiscoverAndStoreStatic(folder);
            var view = new CefBrowser();

            var plugin = (FolderPlugin)Plugins.CreateInstance("FolderPlugin", view);
            plugin.Storage.SavePluginSettingObject("lastRun", "monday");
            // Saving twice checks that the second value replaces the first under the same key.
            plugin.Storage.SavePluginSettingObject("lastRun", "tuesday");

            Assert.Equal(new[] { "FolderPlugin" }, Plugins.GetPluginNames());
            Assert.Same(view, plugin.View);
            // CreateInstance gives the view it passes to the plug-in a
            // JavascriptSuppressDialogHandler.
            Assert.IsType<JavascriptSuppressDialogHandler>(view.JsDialogHandler);
            // Reading through a new PluginPersistentStorage for the same name shows the setting
            // was written to storage, not held by the instance.
            Assert.Equal("tuesday", new PluginPersistentStorage("FolderPlugin").GetPluginSettingObject("lastRun"));
            // Plug-in storage sits beside the database: for /tmp/lvx_x.db, ChangeExtension(file,
            // null) gives /tmp/lvx_x, so the file is "/tmp/lvx_x - FolderPlugin.db".
            Assert.True(File.Exists(Path.ChangeExtension(file, null) + " - FolderPlugin.db"));
        }

        // A native library beside the plug-in in its folder is passed over.
        [Fact]
        public void PluginsAreFoundBesideANativeLibrary()
        {
            var folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "lvx-plugins-" + Guid.NewGuid().ToString("N"))).FullName;
            // The native SQLite library is copied under a .dll name, so discovery meets a .dll
            // file that is not a managed assembly.
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "libsqlite3mc.so"), Path.Combine(folder, "sqlite3.dll"));
            File.Copy(typeof(FolderPlugin).Assembly.Location, Path.Combine(folder, "FolderPlugin.dll"));

            Plugins.DiscoverAndStoreStatic(folder);

            Assert.Equal(new[] { "FolderPlugin" }, Plugins.GetPluginNames());
        }

        // A task that fails once is started again and then succeeds.
        [Fact]
        public async Task RetryAsyncStartsTheTaskAgain()
        {
            var tries = 0;
            // Task.Yield makes the IOException surface through the returned task instead of being
            // thrown synchronously; the first run makes tries 1 and throws, and the second makes
            // it 2 and completes.
            Assert.True(await Actions.RetryAsync(async () => { await Task.Yield(); if (++tries == 1) throw new IOException("busy"); }, 2, 0, false));
            Assert.Equal(2, tries);
        }

        [Fact]
        public async Task BrowserViewsNavigateOnTheirEvents()
        {
            // CEF can only be initialised once per process, so Init runs only if an earlier test
            // has not done it.
            if (!CefSharp.Cef.IsInitialized) ChromiumEngine.Init();
            var view = await ChromiumEngine.CreateView("engine-test");
            var calls = new List<bool>();

            view.Navigate("http://127.0.0.1/login");
            // The token source cancels after 5000 ms, which limits the wait for a navigation that
            // finishes on "login".
            Assert.True(await view.WaitForFinishAsync(new CancellationTokenSource(5000).Token, "login"));
            Assert.Equal("http://127.0.0.1/login", view.CurrentUrl);
            // The callback records its deleting flag each time it runs; the expected order is true
            // and then false.
            var recreated = await ChromiumEngine.RecreateView("engine-test", (v, deleting) => calls.Add(deleting));
            Assert.Same(recreated, ChromiumEngine.GetView("engine-test"));
            Assert.NotSame(view, recreated);
            // RecreateView disposes the old view and registers the new one under the same name.
            Assert.True(view.IsDisposed);
            Assert.Equal(new[] { true, false }, calls);
            ChromiumEngine.DeleteView("engine-test");
            // Once DeleteView runs, the name is gone and GetView throws KeyNotFoundException.
            Assert.Throws<KeyNotFoundException>(() => ChromiumEngine.GetView("engine-test"));
        }

        [Fact]
        public void UploadedPicturesArePaddedIntoTheirBox()
        {
            var file = Path.Combine(Path.GetTempPath(), "lvx-" + Guid.NewGuid().ToString("N") + ".jpg");
            // The picture is 2:1; scaling alone keeps that ratio, so a 1024 by 1024 result means
            // it was padded into a square box.
            using (var picture = new System.Drawing.Bitmap(2000, 1000))
                picture.Save(file, System.Drawing.Imaging.ImageFormat.Jpeg);

            CefBrowser.ResizeImage(file, 1024);

            // Image.FromFile keeps the file locked until it is disposed, so the read is wrapped in
            // using.
            using (var resized = System.Drawing.Image.FromFile(file))
                Assert.Equal(new[] { 1024, 1024 }, new[] { resized.Width, resized.Height });
        }

        // As GetAdText converts an ad text: the words of a bold part stay where they stand.
        [Fact]
        public void AdTextKeepsItsWordOrder()
        {
            // P maps to P and only UL and LI are kept as tags, so the b tag is dropped while its
            // word "city" stays between "Red" and "bike".
            var conv = new HtmlConverter { TagsToKeep = new List<string> { "UL", "LI" }, ReplaceList = new List<Translate> { new Translate("P", "P") },
                HtmlString = "<html><body><p>Red <b>city</b> bike</p></body></html>" };
            // ConvertedHtml is filled only by convert, so convert must run before the assertion.
            conv.convert();

            Assert.Equal("<P>Red city bike", conv.ConvertedHtml);
        }

        [Fact]
        public void ScheduledTasksAreOneCollection()
        {
            // Connection.Open points the scheduled-task store at its own new file, separate from
            // the SQL database.
            Connection.Open(Path.Combine(Path.GetTempPath(), "lvx-global-" + Guid.NewGuid().ToString("N") + ".db"));
            Connection.InsertScheduledTask(new ScheduledTask { Action = "placegroups", Groupnames = { "Spring" } });

            // A task added through Connection is read back through
            // StaticConnection<ScheduledTask>, which shows that both use the same collection.
            Assert.Equal("Spring", StaticConnection<ScheduledTask>.GetAll().Single().Groupnames.Single());
        }
    }

    /// <summary>
    /// Runs the report action on the calling thread at once, with no synchronisation context
    /// involved, so every report is in the list before the awaited call returns.
    /// </summary>
    internal class SyncProgress<T> : IProgress<T>
    {
        private readonly Action<T> _report;
        public SyncProgress(Action<T> report) => _report = report;
        public void Report(T value) => _report(value);
    }

    // A plug-in as Plugins.DiscoverAndStoreStatic finds it in a Plugins folder; it only keeps what Init gives it.
    [Plugin("FolderPlugin")]
    public class FolderPlugin : IPluginAsync
    {
        /// <summary>
        /// Init fills View and Storage, and the tests read them to check what the plug-in host
        /// passed in.
        /// </summary>
        public IWebView View;
        public IPluginPersistentStorage Storage;
        public void Init(IWebView webView, IPluginPersistentStorage persistentStorage) { View = webView; Storage = persistentStorage; }
        /// <summary>
        /// The tests never call the ad methods, so they throw NotSupportedException; Status and the
        /// category getters return fixed values.
        /// </summary>
        public Task<bool> LoginAsync(Account account, CancellationToken cancellationToken) => throw new NotSupportedException();
        public Task<bool> FillAsync(Account account, GroupContents content, CancellationToken cancellationToken) => throw new NotSupportedException();
        public Task<bool> ConfirmAdAsync(GroupContents content, bool manualClick, CancellationToken cancellationToken) => throw new NotSupportedException();
        public Task<DeleteResult> DeleteAsync(GroupContents content, bool guessMode, CancellationToken cancellationToken) => throw new NotSupportedException();
        public PluginStatus Status() => PluginStatus.Ok;
        public Task<PluginCategory> GetCategory() => throw new NotSupportedException();
        public Task<List<PluginFeature>> ReadFeatures() => throw new NotSupportedException();
        public int GetFreeAdsForCategory(string category) => 0;
        public double GetPriceForCategory(string category) => 0;
        public bool OnBeforeResource(string url) => true;
        public string GetLoginUrl() => "";
    }
}
