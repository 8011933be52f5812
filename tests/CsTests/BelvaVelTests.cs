using System;
using System.Collections.Generic;
using System.Data.SQLite;
using System.IO;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Forms;
using BelvaVel;
using BelvaVel.ConsoleActions;
using Engine;
using Engine.Chromium;
using Engine.Database;
using PluginFrameWork.Ads;
using Xunit;

namespace CsTests
{
    // BelvaVel's commands as PowerArgs dispatches them, first up to the licence check, then behind it:
    // a database made from the shipped schema and set with SetConnectionString (stored credits 0), the
    // command's own code run on a form's thread as Mainform_Load runs it, on the CefSharp stand-in.
    public class BelvaVelTests
    {
        readonly string _db = Path.Combine(Path.GetTempPath(), "lvx-belvavel-" + Guid.NewGuid().ToString("N") + ".db");

        static readonly string PluginFolder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Plugins");

        static BelvaVelTests()
        {
            var source = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "bin", "Plugins");
            Directory.CreateDirectory(PluginFolder);
            foreach (var file in Directory.GetFiles(source).Where(f => f.EndsWith(".dll") || f.EndsWith(".db")))
                File.Copy(file, Path.Combine(PluginFolder, Path.GetFileName(file)), true);
            Plugins.DiscoverAndStoreStatic(PluginFolder);
        }

        // FolderPlugin (EngineTests) as the only plug-in: its calls fail at once, where the real
        // plug-ins wait out their timeouts (minutes) on the stand-in.
        static string WithFolderPlugin(Func<Task> job)
        {
            var folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "lvx-bv-" + Guid.NewGuid().ToString("N"))).FullName;
            File.Copy(typeof(FolderPlugin).Assembly.Location, Path.Combine(folder, "FolderPlugin.dll"));
            Plugins.DiscoverAndStoreStatic(folder);
            try
            {
                return OnForm(job);
            }
            finally
            {
                Plugins.DiscoverAndStoreStatic(PluginFolder);
            }
        }

        public BelvaVelTests()
        {
            using (var connection = new SQLiteConnection("data source=" + _db))
            using (var command = connection.CreateCommand())
            {
                connection.Open();
                command.CommandText = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "lorvimex.sql"));
                command.ExecuteNonQuery();
            }
        }

        static string Output(Action action)
        {
            var previous = Console.Out;
            var writer = new StringWriter();
            Console.SetOut(writer);
            try
            {
                action();
            }
            finally
            {
                Console.SetOut(previous);
            }
            return writer.ToString();
        }

        static Form _form;

        // Progress callbacks and awaits come back to the form's thread, as in BelvaVel. (Mono's
        // WindowsFormsSynchronizationContext posts to the thread that first touched it, which can be
        // another test class's.)
        class FormContext : SynchronizationContext
        {
            public override void Post(SendOrPostCallback d, object state) => _form.BeginInvoke(d, state);
            public override void Send(SendOrPostCallback d, object state) => _form.Invoke(d, state);
            public override SynchronizationContext CreateCopy() => this;
        }

        // One hidden form on one UI thread for the whole run, as BelvaVel has its one MainformContainer;
        // job runs on that thread the way Mainform_Load runs MainAsync.
        static string OnForm(Func<Task> job)
        {
            if (_form == null)
            {
                var ready = new ManualResetEventSlim();
                var thread = new Thread(() =>
                {
                    _form = new Form { ShowInTaskbar = false };
                    _form.Load += (s, e) => ready.Set();
                    Application.Run(_form);
                }) { IsBackground = true };
                thread.SetApartmentState(ApartmentState.STA);
                thread.Start();
                ready.Wait();
                MainformContainer.forms.Add(_form);
            }
            return Output(() =>
            {
                var done = new TaskCompletionSource<bool>();
                _form.BeginInvoke(new Action(async () =>
                {
                    SynchronizationContext.SetSynchronizationContext(new FormContext());
                    try { await job(); done.SetResult(true); }
                    catch (Exception ex) { done.SetException(ex); }
                }));
                var finished = done.Task.Wait(TimeSpan.FromSeconds(90));
                Assert.True(finished);
            });
        }

        static async Task DefaultView()
        {
            try { ChromiumEngine.GetView("default"); }
            catch (KeyNotFoundException) { await ChromiumEngine.CreateView("default"); }
        }

        // Two ads of one account of plugin in group "Fietsen".
        void NewGroup(string plugin = "Marktplaats")
        {
            DatabaseController.SetConnectionString("data source=" + _db + ";foreign keys=true", Factory.DatabaseType.Sqlite);
            DatabaseController.InsertLicenseIdentity(Guid.NewGuid().ToString(), "db-" + Guid.NewGuid());
            DatabaseController.AddAccount(new Account { Name = "verkoper", Password = "pw", Plugin = plugin });
            DatabaseController.CreateGroup(new PluginFrameWork.Ads.Group { Name = "Fietsen", Description = "" });
            foreach (var title in new[] { "Fiets", "Step" })
            {
                var template = new Template { Title = title, Description = "<p>Rood</p>", Price = "12",
                    PluginCategories = { new PluginCategory { Name = "Fietsen", Header = "Sport", Group = "Fietsen", Plugin = plugin } } };
                DatabaseController.AddTemplate(template);
                template = DatabaseController.GetTemplate(template.Id);
                DatabaseController.AddContentToGroup(new GroupContents { GroupId = DatabaseController.GetGroups().Single().Id, Template = template,
                    Category = template.PluginCategories[0], Account = DatabaseController.GetAccounts().Single(), Place = true,
                    LastPlacedUrl = "https://www.marktplaats.nl/m1234567" });
            }
        }

        [Fact]
        public void PlaceGroupPrintsAMarkedLinePerAd()
        {
            NewGroup("FolderPlugin");
            var output = WithFolderPlugin(async () =>
            {
                await DefaultView();
                Assert.True(await MainformContainer.PlaceGroup(new List<string> { "Fietsen" }, AutoDeleteMode.Off));
            });
            Assert.Contains("Step (Out of credits)", output);
            Assert.Equal(DateTime.Now.ToString("yyyyMMdd"), DatabaseController.GetSetting("PlayerLastRun", "", false));
        }

        // Async void commands hand what they throw to the synchronisation context: this one keeps it.
        class Caught : SynchronizationContext
        {
            public Exception Error;
            public override void Post(SendOrPostCallback d, object state) { try { d(state); } catch (Exception ex) { Error = ex; } }
        }

        // The player task of the wizard's CreateScheduledTasks: PowerArgs takes its line and PlaceGroups
        // stops at the licence check. Behind it, PlaceGroups' call with every group (ResolveGlobals turns
        // ALL into them), its mode and time slot: 29 days skip an ad placed 10 days ago (FolderPlugin's own
        // delay is 0) and place the other group's new ad (out of credits).
        [Fact]
        public void PlayerTaskReachesPlaceContentWithEveryGroupTheTimeSlotAndTheMode()
        {
            var caught = new Caught();
            var previous = SynchronizationContext.Current;
            SynchronizationContext.SetSynchronizationContext(caught);
            PowerArgs.ArgAction<LorvimexArgs> action = null;
            try
            {
                Output(() => action = PowerArgs.Args.InvokeAction<LorvimexArgs>("placegroup", "-groupname", "ALLGROUPS", "-database", _db,
                    "-profileid", "1", "-key", Guid.NewGuid().ToString(), "-timeslot", "29", "-autodelete", "tolerant", "/autodelete"));
            }
            finally
            {
                SynchronizationContext.SetSynchronizationContext(previous);
            }
            Assert.IsType<LicenseException>(caught.Error);
            Assert.Equal("ALL", ((GroupArgs)action.ActionArgs).Groups.Single().Name);
            Assert.Equal(AutoDeleteMode.Tolerant, action.Args.AutoDeleteMode);
            Assert.True(action.Args.AutoDelete);

            NewGroup("FolderPlugin");
            var fiets = DatabaseController.GetGroupContent(DatabaseController.GetGroups().Single(), true).Single(x => x.Template.Title == "Fiets");
            // Placed 10 days ago, as the groups grid stores an edited LastPlaced cell.
            DatabaseController.UpdateLastPlacedInfo(fiets.SHA512Hash, DateTime.Now.AddDays(-10), "", "");
            DatabaseController.CreateGroup(new PluginFrameWork.Ads.Group { Name = "Helmen", Description = "" });
            var helm = new Template { Title = "Helm", Description = "<p>Wit</p>", Price = "5", PluginCategories = { fiets.Category } };
            DatabaseController.AddTemplate(helm);
            helm = DatabaseController.GetTemplate(helm.Id);
            DatabaseController.AddContentToGroup(new GroupContents { GroupId = DatabaseController.GetGroups().Single(x => x.Name == "Helmen").Id,
                Template = helm, Category = helm.PluginCategories[0], Account = fiets.Account, Place = true });
            var output = WithFolderPlugin(async () =>
            {
                await DefaultView();
                Assert.True(await MainformContainer.PlaceGroup(DatabaseController.GetGroups().Select(x => x.Name).ToList(),
                    action.Args.AutoDeleteMode, action.Args.TimeSlotDays));
            });
            Assert.Contains("Fiets (Overgeslagen wegens tijdslot)", output);
            Assert.Contains("Helm (Out of credits)", output);
        }

        [Fact]
        public void PlaceGroupWithAnUnknownGroupEndsWithItsMessage()
        {
            NewGroup("FolderPlugin");
            var output = OnForm(async () => Assert.False(await MainformContainer.PlaceGroup(new List<string> { "Nergens" }, null)));
            Assert.Contains("✖ Sequence contains no matching element", output);
        }

        [Fact]
        public void DeleteGroupPrintsAMarkedLinePerAd()
        {
            NewGroup("FolderPlugin");
            var output = WithFolderPlugin(async () =>
            {
                await DefaultView();
                Assert.False(await MainformContainer.DeleteGroup(new List<string> { "Fietsen" }));
            });
            // The login line, then FolderPlugin's DeleteAsync throws: DeleteGroup ends with its message.
            Assert.Contains("Login (Specified method is not supported.)", output);
            Assert.Contains("✖ Specified method is not supported.", output);
        }

        [Fact]
        public void ScrapeEndsAtTheLoginOnTheStandIn()
        {
            NewGroup();
            Runner.CancelToken = new CancellationTokenSource(TimeSpan.FromSeconds(3)).Token;
            try
            {
                var output = OnForm(async () =>
                {
                    await DefaultView();
                    Assert.False(await MainformContainer.Scrape(null));
                });
                Assert.Contains("✖ Fout Login", output);
            }
            finally
            {
                Runner.CancelToken = CancellationToken.None;
            }
        }

        [Fact]
        public void DeleteDupesNeedsTheNamedMarktplaatsAccount()
        {
            NewGroup();
            var output = OnForm(async () => Assert.False(await MainformContainer.DeleteDupes("iemand")));
            Assert.Contains("No Marktplaats account", output);
        }

        [Theory]
        [InlineData("No action was specified")]
        [InlineData("Unknown action: 'Nonsense'", "Nonsense")]
        [InlineData("Invalid argument: bad-key", "ListGroups", "-k", "bad-key")]
        public void BadStartPrintsErrorAndUsage(string error, params string[] args)
        {
            PowerArgs.ArgAction<LorvimexArgs> action = null;
            var output = Output(() => action = PowerArgs.Args.InvokeAction<LorvimexArgs>(args));
            Assert.Contains(error, output);
            Assert.Contains("Usage - ", output);
            Assert.True(action.HandledException);
        }

        [Fact]
        public void HelpPrintsUsageAndRunsNothing()
        {
            PowerArgs.ArgAction<LorvimexArgs> action = null;
            var output = Output(() => action = PowerArgs.Args.InvokeAction<LorvimexArgs>("-?"));
            Assert.True(action.Cancelled);
            Assert.Contains("ListGroups (kutzooi) - List all groups", output);
        }

        // No licence can be had, so SetupConnection refuses (in BelvaVel.exe: public_key.xml is missing;
        // in this host, which has no entry assembly, one step before, at the version it would send).
        [Fact]
        public void ListGroupsStopsAtTheLicenceCheckWithItsMessage()
        {
            DatabaseController.Key = null;
            Exception ex = null;
            var output = Output(() => ex = Record.Exception(() =>
                PowerArgs.Args.InvokeAction<LorvimexArgs>("kutzooi", "-d", _db, "-k", Guid.NewGuid().ToString(), "-l", "debug")));
            Assert.IsType<LicenseException>(ex);
            Assert.Contains("✖ " + ex.Message, output);
            Assert.Null(DatabaseController.Key);
        }
    }
}
