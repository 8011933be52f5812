using System;
using System.Collections.Generic;
using System.Data.SQLite;
using System.IO;
using System.Linq;
using System.Reflection;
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
    // The four plug-ins as the program loads them (bin/Plugins with their category lists), on the
    // CefSharp stand-in, which runs no script: each wait on a page ends through its token. The tests
    // begin behind the licence check: a database made from the shipped schema, set with
    // SetConnectionString; the stored credits stay 0.
    public class PluginTests
    {
        static readonly string[] Names = { "Marktplaats", "Tweedehands.be", "Tweedehands.net", "Marktplaza.nl" };

        class Recorder<T> : IProgress<T>
        {
            public readonly List<T> Items = new List<T>();
            public void Report(T value) { lock (Items) Items.Add(value); }
        }

        static PluginTests()
        {
            // Creating a view must not put a WinForms context (with no message loop) under the awaits.
            System.Windows.Forms.WindowsFormsSynchronizationContext.AutoInstall = false;
            var source = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "bin", "Plugins");
            var target = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Plugins");
            Directory.CreateDirectory(target);
            foreach (var file in Directory.GetFiles(source).Where(f => f.EndsWith(".dll") || f.EndsWith(".db")))
                File.Copy(file, Path.Combine(target, Path.GetFileName(file)), true);
        }

        public PluginTests()
        {
            Plugins.DiscoverAndStoreStatic(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Plugins"));
            var file = Path.Combine(Path.GetTempPath(), "lvx-plugins-" + Guid.NewGuid().ToString("N") + ".db");
            using (var connection = new SQLiteConnection("data source=" + file))
            using (var command = connection.CreateCommand())
            {
                connection.Open();
                command.CommandText = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "lorvimex.sql"));
                command.ExecuteNonQuery();
            }
            DatabaseController.SetConnectionString("data source=" + file + ";foreign keys=true", Factory.DatabaseType.Sqlite);
            DatabaseController.InsertLicenseIdentity(Guid.NewGuid().ToString(), "db-" + Guid.NewGuid());
        }

        // An ad in the plug-in's first shipped category, with a template made here.
        static GroupContents Content(string plugin)
        {
            return new GroupContents
            {
                Place = true,
                Account = new Account { Id = 1, Name = "verkoper@example.org", Password = "geheim", Plugin = plugin },
                Category = new PluginPersistentStorage(plugin).GetPluginObjects<PluginCategory>(true).First(),
                Template = new Template { Title = "Fiets", Description = "<p>Een fiets</p>", Price = "12,50" }
            };
        }

        static async Task<string> Outcome(Func<CancellationToken, Task> call)
        {
            using (var cts = new CancellationTokenSource(1500))
            {
                try
                {
                    var task = call(cts.Token);
                    await task;
                    var deleted = (task as Task<DeleteResult>)?.Result;
                    return "returned " + (deleted == DeleteResult.NotFound ? "NotFound" : deleted?.ToString());
                }
                catch (Exception e)
                {
                    return e.GetType().Name + ": " + e.Message;
                }
            }
        }

        [Fact]
        public void DiscoveryFindsTheFourPluginsWithTheirAttributes()
        {
            Assert.Equal(Names.OrderBy(x => x), Plugins.GetPluginNames().OrderBy(x => x));
            var marktplaats = Plugins.CreateInstance("Marktplaats").GetAttribute();
            Assert.True(marktplaats.HasManualLogin && marktplaats.HasPayWithOneClick && marktplaats.DefaultDelayInDays == 29);
            Assert.False(Plugins.CreateInstance("Tweedehands.net").GetAttribute().HasTimeSlot);
            Assert.True(Plugins.CreateInstance("Marktplaza.nl").GetAttribute().HasTimeSlot);
            Assert.Equal(29, Plugins.CreateInstance("Tweedehands.be").GetAttribute().DefaultDelayInDays);
        }

        [Fact]
        public async Task CategoryListsGiveFreeAdsAndPrices()
        {
            var view = await ChromiumEngine.CreateView("categories");
            try
            {
                var marktplaats = Plugins.CreateInstance("Marktplaats", view);
                var banken = "https://www.marktplaats.nl/plaats/huis-en-inrichting/banken";
                Assert.Equal(1, marktplaats.GetFreeAdsForCategory(banken));
                Assert.Equal(1.95, marktplaats.GetPriceForCategory(banken));
                Assert.Equal(-1, marktplaats.GetFreeAdsForCategory("unknown"));
                var tweedehandsBe = Plugins.CreateInstance("Tweedehands.be", view);
                Assert.Equal(6.95, tweedehandsBe.GetPriceForCategory("https://www.2dehands.be/plaats/auto-s/personenauto-s"));
                var autos = "[{\"Text\":\"Auto's\",\"Id\":\"autos\"}]";
                Assert.Equal(2.5, Plugins.CreateInstance("Tweedehands.net", view).GetPriceForCategory(autos));
                var marktplaza = Plugins.CreateInstance("Marktplaza.nl", view);
                Assert.Equal(0, marktplaza.GetFreeAdsForCategory("[{\"Text\":\"Auto's\",\"DataNr\":\"4\",\"Children\":false}]"));
                Assert.Equal(0.0, marktplaza.GetPriceForCategory("unknown"));
            }
            finally
            {
                ChromiumEngine.DeleteView("categories");
            }
        }

        // The price that SetPrice fills in: a single dot before one or two digits is the decimal mark, so a
        // template's 4.5 is not placed as 45 euros; before three digits it stays a thousands mark.
        [Theory]
        [InlineData("Marktplaats")]
        [InlineData("Tweedehands.be")]
        public void PriceReadsASingleDotBeforeOneOrTwoDigitsAsTheDecimalMark(string name)
        {
            var normalize = Plugins.CreateInstance(name).GetType().GetMethod("NormalizePrice", BindingFlags.NonPublic | BindingFlags.Static);
            Assert.Equal("4,50", normalize.Invoke(null, new object[] { "4.5" }));
            Assert.Equal("1234,00", normalize.Invoke(null, new object[] { "€ 1.234" }));
        }

        // The category price "2,50" reads as 2.5 whatever the program's culture: on a Dutch system, where the
        // dot is the thousands mark, it is not 250.
        [Theory]
        [InlineData("Tweedehands.net", "[{\"Text\":\"Auto's\",\"Id\":\"autos\"}]")]
        [InlineData("Marktplaza.nl", "[{\"Text\":\"Auto's\",\"DataNr\":\"4\",\"Children\":false}]")]
        public async Task CategoryPriceIsReadTheSameUnderADutchCulture(string name, string category)
        {
            var view = await ChromiumEngine.CreateView("price " + name);
            var culture = Thread.CurrentThread.CurrentCulture;
            try
            {
                var plugin = Plugins.CreateInstance(name, view);
                Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo("nl-NL");
                Assert.Equal(2.5, plugin.GetPriceForCategory(category));
            }
            finally
            {
                Thread.CurrentThread.CurrentCulture = culture;
                ChromiumEngine.DeleteView("price " + name);
            }
        }

        // Each plug-in logs in first (on the stand-in that ends in the 30-second login timeout, reported
        // as a "Login" result). The first ad tries the login once more inside its own time; the second
        // ad of the same account reaches the credits check, which stops it.
        [Fact]
        public async Task PlaceContentLogsInThenTheCreditsCheckStopsTheAds()
        {
            var content = Names.SelectMany(n => new[] { Content(n), Content(n) }).ToList();
            var results = new Recorder<ContentResult>();
            await Runner.PlaceContent(content, new List<IWebView> { new CefBrowser() }, results, null,
                TimeSpan.FromSeconds(3), 0, null, null, new Recorder<IWebView>(), CancellationToken.None);
            foreach (var name in Names)
            {
                var mine = results.Items.Where(r => r.Content.Account.Plugin == name && !r.Starting).ToList();
                Assert.Contains(mine, r => r.Content.Template.Title == "Login");
                Assert.Contains(mine, r => !r.Result && r.Reason.StartsWith("Out of credits"));
                Assert.DoesNotContain(mine, r => r.Result && r.Content.Template.Title != "Login");
            }
            Assert.Equal("0", DatabaseController.GetSetting("credits", "0", true));
        }

        // The run's start in the trace log (NLog's "database" target: the Log table of adscanlog.db in the settings
        // folder, which Common copies there as the programs start) is kept with the run in the placing log, with its ad.
        [Fact]
        public async Task PlaceContentAddsItsRunToThePlacingLog()
        {
            new Common();
            await Runner.PlaceContent(new List<GroupContents> { Content("Marktplaats") }, new List<IWebView> { new CefBrowser() }, null, null,
                TimeSpan.FromSeconds(3), 0, null, null, new Recorder<IWebView>(), CancellationToken.None);

            var run = DatabaseController.GetPlaceLogs().Single();
            Assert.True(run.StartTraceLogId > 0);
            Assert.Equal("Fiets", run.AdLogs.Single().Template);
        }

        // Behind the credits check, each step on its own with 1.5 seconds on the stand-in's empty page: page
        // waits end through the token, and each step leaves by its own error path (or, where every script it
        // runs is answered, returns).
        [Theory]
        [InlineData("Marktplaats", "AccountException: Fout Login: error 0", "Exception: Title kon niet ingevuld worden", "AdVerificationException: Vink 'plaats betaalde advertentie' aan", "TaskCanceledException")]
        [InlineData("Tweedehands.be", "AccountException: Fout Login: error 0", "returned", "TaskCanceledException", "TaskCanceledException")]
        [InlineData("Tweedehands.net", "AccountException: Fout Login: password field", "TaskCanceledException", "OperationCanceledException", "AccountException: Fout DeleteAsync: searchbutton")]
        [InlineData("Marktplaza.nl", "AccountException: Fout Login: error 1", "Exception: Fout FillAsync: new ad page not found", "Exception: ConfirmAdAsync: placebutton", "returned NotFound")]
        public async Task LoginFillConfirmAndDeleteEndOnTheStandIn(string name, string login, string fill, string confirm, string delete)
        {
            var view = await ChromiumEngine.CreateView("steps " + name);
            try
            {
                var plugin = Plugins.CreateInstance(name, view);
                var content = Content(name);
                Assert.StartsWith(login, await Outcome(t => plugin.LoginAsync(content.Account, t)));
                Assert.StartsWith(fill, await Outcome(t => plugin.FillAsync(content.Account, content, t)));
                Assert.StartsWith(confirm, await Outcome(t => plugin.ConfirmAdAsync(content, false, t)));
                Assert.StartsWith(delete, await Outcome(t => plugin.DeleteAsync(content, false, t)));
            }
            finally
            {
                ChromiumEngine.DeleteView("steps " + name);
            }
        }

        // 600 placements a day: the 600th counted placement makes Tweedehands.net and Marktplaza.nl refuse to fill,
        // and Tweedehands.net's delete reports NotFound without opening a page.
        [Theory]
        [InlineData("Tweedehands.net")]
        [InlineData("Marktplaza.nl")]
        public async Task DailyLimitRefusesPast600(string name)
        {
            var view = await ChromiumEngine.CreateView("limit " + name);
            try
            {
                var plugin = Plugins.CreateInstance(name, view);
                var content = Content(name);
                var limit = new Core.Lorvimex.DailyPlaceLimit(name, 600);
                for (var i = 0; i < 599; i++) limit.Increase();
                Assert.DoesNotContain("Dag limiet bereikt", await Outcome(t => plugin.FillAsync(content.Account, content, t)));
                limit.Increase();
                Assert.Equal("AccountException: Dag limiet bereikt", await Outcome(t => plugin.FillAsync(content.Account, content, t)));
                if (name == "Tweedehands.net")
                    Assert.Equal(DeleteResult.NotFound, await plugin.DeleteAsync(content, true, CancellationToken.None));
            }
            finally
            {
                ChromiumEngine.DeleteView("limit " + name);
            }
        }

        // DeleteContent logs in (the stand-in's login times out) and deletes with guess mode; a
        // NotFound (Tweedehands.net past its daily limit) counts as success.
        [Fact]
        public async Task DeleteContentCountsNotFoundAsSuccess()
        {
            var limit = new Core.Lorvimex.DailyPlaceLimit("Tweedehands.net", 600);
            for (var i = 0; i < 600; i++) limit.Increase();
            var results = new Recorder<ContentResult>();
            var content = Content("Tweedehands.net");
            await Runner.DeleteContent(new Recorder<IWebView>(), new List<GroupContents> { content },
                new List<IWebView>(), results, CancellationToken.None);
            Assert.Contains(results.Items, r => r.Content == content && r.Result);
        }
    }
}
