/*
 * Drives browser-based ad work through plugins. CreateBrowsersAndLogin opens one Chromium view per
 * plugin found in the content and logs in the first account of each. PlaceContent and
 * DeleteContent then reuse those views. PlaceContent splits the eligible items into as many chunks
 * as the caller passes browsers and runs each chunk in its own task, wrapping every item in a
 * Polly retry-around-timeout policy; PlaceAd does the per-item delete, fill, confirm and credit
 * steps, with CanPlaceAd and DeleteIfNecessary deciding timing and removal from stored settings.
 * Static state is shared between calls: LastAccount holds the last logged-in account per plugin,
 * and lastPlugin holds the plugin that last initialised the default view. Results, progress and
 * the active view reach the caller through IProgress callbacks.
 */
using System;
using System.Collections.Generic;
using System.Collections.Concurrent;
using System.Diagnostics;
using System.Linq;
using System.Linq.Expressions;
using System.Resources;
using System.Threading;
using System.Threading.Tasks;
using PluginFrameWork;
using PluginFrameWork.Ads;
using CefSharp;
using CefSharp.WinForms;
using Microsoft.VisualBasic;
using Polly;
using Polly.Timeout;
using System.Windows.Forms;
using Engine.Database;
using Newtonsoft.Json;
using NLog;
using Engine.Chromium;

namespace Engine
{
    public class Runner
    {
        public static CancellationToken CancelToken { get; set; }
        /// <summary>
        /// Keyed by plugin name and holding the account last logged in for that plugin; static, so
        /// it survives between placement runs and is read and updated only through NeedsLogin.
        /// </summary>
        private static readonly Dictionary<string, Account> LastAccount = new Dictionary<string, Account>();

        /// <summary>
        /// Gives the number of chunks PlaceContent-style splitting would produce for contentLength
        /// items over maxBrowsers, by building a dummy list of that length and chunking it.
        /// </summary>
        public static int CalculateBrowsers(int contentLength, int maxBrowsers)
        {
            var list = new List<int>(new int[contentLength]);
            // Chunk size is the ceiling of items per browser, e.g. 10 items over 4 browsers gives
            // 2.5, rounded up to a chunk size of 3; decimal division keeps the fraction that
            // integer division would drop.
            var d = (decimal) list.Count() / maxBrowsers;
            return list.ChunkBy((int) Math.Ceiling(d)).Count();
        }

        /// <summary>
        /// Reads the highest ID in the log table so a placement run can record where its trace
        /// entries begin.
        /// </summary>
        private static long GetLatestLogId()
        {
            long logid = 0;
            using (var db = DatabaseController.OpenDatabase(DatabaseController.LorvimexLogDb))
            {
                var cmd = db.CreateCommand();
                cmd.CommandText = "SELECT MAX(ID) FROM LOG";
                // On an empty table ExecuteScalar returns DBNull and this cast throws;
                // PlaceContent catches that around its call.
                logid = (long) cmd.ExecuteScalar();
                db.Close();
            }

            return logid;
        }

        /// <summary>
        /// Deletes every item marked Place, reusing the per-plugin views and logins from
        /// CreateBrowsersAndLogin; each item is reported through contentResultCallback, and any
        /// exception is logged and rethrown after cleanup.
        /// </summary>
        public static async Task<bool> DeleteContent(IProgress<IWebView> replacedBrowser, List<GroupContents> content,
            List<IWebView> browsers, IProgress<ContentResult> contentResultCallback, CancellationToken _cancellationToken)
        {
            var pluginBrowsers = new Dictionary<string, IWebView>();
            var enabledContent = content.Where(x => x.Place).ToList();
            // May leave out plugins that are not registered or whose login was cancelled, which is
            // why the next line drops items with no browser.
            await CreateBrowsersAndLogin(replacedBrowser, enabledContent, pluginBrowsers, contentResultCallback,
                _cancellationToken);
            enabledContent.RemoveAll(e => !pluginBrowsers.ContainsKey(e.Account.Plugin));
            try
            {
                foreach (var pluginBrowser in pluginBrowsers)
                {
                    try
                    {
                        // A fresh plugin instance is bound to the plugin's view for the whole
                        // batch of that plugin's items and destroyed in the finally below.
                        var plugin = Plugins.CreateInstance(pluginBrowser.Key, pluginBrowser.Value);
                        replacedBrowser.Report(pluginBrowser.Value);
                        foreach (var groupContents in enabledContent.Where(x =>
                            x.Account.Plugin.Equals(pluginBrowser.Key)))
                        {
                            // Guess mode is passed as true; only DeleteResult.Failed counts as a
                            // failure, so any other result is reported as success.
                            var x = await plugin.DeleteAsync(groupContents, true, _cancellationToken);
                            contentResultCallback.Report(new ContentResult()
                            {
                                Content = groupContents,
                                Result = x != DeleteResult.Failed
                            });
                        }
                    }
                    catch (Exception e)
                    {
                        Console.WriteLine(e);
                        throw;
                    }
                    finally
                    {
                        Plugins.TryDestroyInstance(pluginBrowser.Value);
                    }
                }
            }
            catch (Exception e)
            {
                Console.WriteLine(e);
                throw;
            }
            finally
            {
                // Reporting null tells the caller no view is active any more, before the views are
                // torn down.
                replacedBrowser.Report(null);
                // The one-second pause uses CancellationToken.None so cleanup still waits and
                // deletes every view even when the run was cancelled.
                await Task.Delay(1000, CancellationToken.None);
                foreach (var key in pluginBrowsers.Keys)
                {
                    ChromiumEngine.DeleteView(key);
                }
            }

            return true;
        }

        /// <summary>
        /// Fills pluginBrowsers with one new view per distinct registered plugin in enabledContent
        /// and logs in the first account found for each, one plugin at a time. pluginBrowsers must
        /// not already hold those plugin keys, since Add throws on duplicates. Login failures are
        /// reported through contentResultCallback and do not stop the loop; the view stays in the
        /// dictionary for the caller. Always returns true, so callers check the dictionary's
        /// contents instead.
        /// </summary>
        public static async Task<bool> CreateBrowsersAndLogin(IProgress<IWebView> replacedBrowser,
            List<GroupContents> enabledContent, Dictionary<string, IWebView> pluginBrowsers,
            IProgress<ContentResult> contentResultCallback, CancellationToken cancellationToken)
        {
            _log.Debug("CreateBrowsersAndLogin routine");
            // Optimistic timeout: Polly cancels the token it hands to the delegate after 30
            // seconds, so LoginAsync must observe ctt for the timeout to take effect; the callback
            // only logs, reading the account and plugin stored in the context.
            var timeoutPolicy = Policy.TimeoutAsync(30, TimeoutStrategy.Optimistic, async (context, timespan, task) =>
            {
                var account = context.ContainsKey("account") ? context["account"] as Account : null;
                var plugin = context.ContainsKey("plugin") ? context["plugin"] as string : "Unknown";
                
                _log.Error($"Login timeout after {timespan.TotalSeconds}s for plugin: {plugin}, account: {account?.Name ?? "Unknown"}");
            });
            
            // Items whose plugin is not in Plugins.GetPluginNames get no browser; e.g. content for
            // plugins A, A and B yields two views, A and B.
            var pluginsNeedingBrowsers = enabledContent.Select(x => x.Account.Plugin).Distinct()
                .Where(x => Plugins.GetPluginNames().Contains(x))
                .ToList();
                
            _log.Info($"Creating browsers and logging in for {pluginsNeedingBrowsers.Count} plugins: {string.Join(", ", pluginsNeedingBrowsers)}");
            
            foreach (var plugin in pluginsNeedingBrowsers)
            {
                // Checked at the top of every iteration, so a cancellation that only cleared the
                // dictionary in the finally below ends the loop here with
                // OperationCanceledException when plugins remain.
                cancellationToken.ThrowIfCancellationRequested();
                
                _log.Debug($"Creating browser for plugin: {plugin}");
                pluginBrowsers.Add(plugin, await ChromiumEngine.CreateView(plugin));
                // This instance exists only for the login and is destroyed in the finally; later
                // callers create their own instances on the same view.
                var pluginInstance = Plugins.CreateInstance(plugin, pluginBrowsers[plugin]);
                ((CefBrowser)pluginBrowsers[plugin]).Tag = 0;
                replacedBrowser.Report(pluginBrowsers[plugin]);
                
                // Only the first account per plugin is logged in here; items for other accounts
                // are logged in later when NeedsLogin sees the account name change.
                var account = enabledContent.First(x => x.Account.Plugin.Equals(plugin)).Account;
                var crashed = false;
                
                try
                {
                    _log.Info($"Starting login for plugin: {plugin}, account: {account.Name}");
                    // The context carries account and plugin so the timeout callback can log which
                    // login stalled.
                    var pol = new Context("login"){{"account", account}, {"plugin", plugin}};
                    await timeoutPolicy.ExecuteAsync(async (ctx, ctt) =>
                    {
                        return await pluginInstance.LoginAsync(account, ctt).Log();
                    }, pol, cancellationToken);
                    _log.Info($"Login successful for plugin: {plugin}, account: {account.Name}");
                    // Called for its side effect: it records this account as the current one for
                    // the plugin, so the first matching item in PlaceContent does not log in
                    // again.
                    NeedsLogin(account);
                }
                catch (TimeoutRejectedException ex)
                {
                    _log.Error($"Login timeout rejected for plugin: {plugin}, account: {account.Name} - {ex.Message}");
                    // A login failure is reported as a synthetic item titled "Login" for the
                    // account's plugin, with the exception message as the reason.
                    var crd = new ContentResult()
                    {
                        Content = new GroupContents()
                        {
                            Account = account,
                            Template = new Template()
                            {
                                Title = "Login"
                            },
                            Category = new PluginCategory()
                            {
                                Plugin = account.Plugin
                            }
                        },
                        Reason = ex.Message,
                        Result = true
                    };
                    contentResultCallback?.Report(crd);
                    crashed = true;
                }
                catch (Exception ex)
                {
                    _log.Error($"Login failed for plugin: {plugin}, account: {account.Name}", ex);
                    var crd = new ContentResult()
                    {
                        Content = new GroupContents()
                        {
                            Account = account,
                            Template = new Template()
                            {
                                Title = "Login"
                            },
                            Category = new PluginCategory()
                            {
                                Plugin = account.Plugin
                            }
                        },
                        Reason = ex.Message,
                        Result = true
                    };
                    contentResultCallback?.Report(crd);
                    crashed = true;
                }
                finally
                {
                    // On cancellation every view created so far is deleted and the dictionary
                    // cleared, which makes PlaceContent see zero browsers and return early.
                    if (cancellationToken.IsCancellationRequested)
                    {
                        _log.Debug($"Cancellation requested during login, cleaning up browsers");
                        replacedBrowser.Report(null);
                        // Uses the dictionary's last entry to find the view whose plugin instance
                        // is still live from this iteration.
                        var pluginBrowsersValue = pluginBrowsers.Last();
                        Plugins.TryDestroyInstance(ChromiumEngine.GetView(pluginBrowsersValue.Key));
                        foreach (var key in pluginBrowsers)
                        {
                            ChromiumEngine.DeleteView(key.Key);
                        }

                        pluginBrowsers.Clear();
                    }
                    else
                    {
                        // Normal path: only the temporary login instance is released; the view
                        // itself remains in pluginBrowsers.
                        Plugins.TryDestroyInstance(pluginBrowsers[plugin]);
                        if (crashed)
                        {
                            _log.Warn($"Login crashed for plugin: {plugin}, browser instance may be unstable");
                        }
                    }
                }
            }

            return true;
        }

        public static Task<bool> PlaceContent(List<GroupContents> content, List<IWebView> browsers,
            IProgress<ContentResult> contentResultCallback, IProgress<ContentProgress> progressCallback,
            IProgress<IWebView> replacedBrowser, int? autoDeleteMode, CancellationToken cancellationToken, int? timeSlotDays = null)
        {
            // Retries per ad come from the first item's plugin setting "retries"; if that lookup
            // or parse fails, including when content is empty and First throws, the error is
            // printed and rpa stays 1.
            int rpa = 1;
            try
            {
                rpa = int.Parse(DatabaseController.GetPluginSetting("retries", content.First().Category.Plugin, "1"));
            }
            catch (Exception e)
            {
                Console.WriteLine(e);
            }
            // Each attempt gets two minutes. Without a timeslot (BelvaVel's -timeslot) CanPlaceAd
            // uses the plugin settings, and without it and a mode test mode stays as configured.
            return PlaceContent(content, browsers, contentResultCallback, progressCallback,
                TimeSpan.FromMinutes(2), rpa,timeSlotDays, autoDeleteMode,
                replacedBrowser, cancellationToken);
        }
        /// <summary>
        /// Places every item marked Place. Browsers are created and logged in first. Items are
        /// split into one chunk per entry in browsers, and each chunk runs sequentially in its own
        /// task. The entries of browsers only set how many chunks run in parallel; every task
        /// drives the shared per-plugin view from pluginBrowsers. Returns false when cancelled or
        /// when no browser could be created, otherwise true after all tasks finish, stats are sent
        /// and all views are deleted.
        /// </summary>
        public static async Task<bool> PlaceContent(List<GroupContents> content, List<IWebView> browsers,
            IProgress<ContentResult> contentResultCallback, IProgress<ContentProgress> progressCallback,
            TimeSpan timeoutForAd, int retriesPerAd, int? timeSlotDays, int? autoDeleteMode, IProgress<IWebView> replacedBrowser, CancellationToken cancellationToken)
        {
            // Captured before the first await so the final cleanup can delete views on the
            // caller's context, since the code after WhenAll resumes with ConfigureAwait(false) on
            // a pool thread.
            var syncContext = SynchronizationContext.Current;
            
            // Create trace log with starting ID before any plugin operations
            var placeLog = new PlaceLog();
            try
            {
                // The highest existing log ID marks where this run's trace starts; any database
                // error here is swallowed and placement goes on.
                placeLog.StartTraceLogId = GetLatestLogId();
                DatabaseController.AddPlaceLog(placeLog);
            }
            catch (Exception)
            {
            }

            // One timeout per attempt, e.g. two minutes gives 120 seconds; the callback logs the
            // stage recorded in the context so a timeout shows where the item stalled.
            var globalTimeoutPolicy = Policy.TimeoutAsync((int)timeoutForAd.TotalSeconds, TimeoutStrategy.Optimistic, 
                async (context, timespan, task) =>
                {
                    var item = context.ContainsKey("item") ? context["item"] as GroupContents : null;
                    var stage = context.ContainsKey("stage") ? context["stage"] as string : "Unknown";
                    
                    _log.Error($"GLOBAL TIMEOUT after {timespan.TotalSeconds}s - Stage: {stage}, Ad: {item?.Template?.Title ?? "Unknown"}, Plugin: {item?.Category?.Plugin ?? "Unknown"}");
                });

            // Retries any exception, including ones wrapped as inner exceptions, except
            // AccountException, which fails the item at once; each retry reports an interim failed
            // result for the item, using "Global Timeout" as the reason for timeouts.
            var retryPolicy = Policy.HandleInner<Exception>(e => !(e is AccountException))
                .RetryAsync(retriesPerAd,
                    (exception, i, ctx) =>
                    {
                        var message = exception.Message;
                        var groupAd = (GroupContents) ctx["item"];
                        
                        if (exception is TimeoutRejectedException)
                        {
                            message = "Global Timeout";
                            _log.Error($"Timeout during retry {i}/{retriesPerAd} for ad: {groupAd?.Template?.Title}, stage: {ctx["stage"]}");
                        }
                        else
                        {
                            _log.Warn($"Retry {i}/{retriesPerAd} for ad: {groupAd?.Template?.Title} - Error: {message}");
                        }
                        contentResultCallback?.Report(new ContentResult()
                        {Content = groupAd, Reason = message, Result = false});
                    });

            // Retry is the outer policy and timeout the inner one, so every attempt gets its own
            // full timeout instead of one timeout covering all retries.
            var pol = retryPolicy.WrapAsync(globalTimeoutPolicy);
            // Sorting by plugin and then account keeps items of the same account next to each
            // other, so within a chunk NeedsLogin triggers a new login only when the account
            // actually changes.
            var sortedContent = content.Where(x => x.Place).OrderBy(x => x.Account.Plugin).ThenBy(x => x.Account.Id).ToList();
            var countLock = new object();
            // The sample tuple only fixes the element types of the list; it collects one entry per
            // attempted item for the statistics below.
            var statInfo = PluginFrameWork.ExtensionMethods.CreateTypedList((Plugin: "", Success: false, Category: "", GroupId: ""));
            var browserTasks = new List<Task>();
            
            // Pre-create all browsers and login sequentially
            Dictionary<string, IWebView> pluginBrowsers = new Dictionary<string, IWebView>();
            await CreateBrowsersAndLogin(replacedBrowser, sortedContent, pluginBrowsers, contentResultCallback, cancellationToken);
            
            // Cancellation during login leaves the dictionary empty, so both cases return before
            // any chunk is started.
            if (cancellationToken.IsCancellationRequested || pluginBrowsers.Count == 0)
            {
                _log.Debug("PlaceContent cancelled or no browsers available, returning early");
                return false;
            }
            
            // Drops items whose plugin has no browser, so the chunk sizes and the progress maximum
            // below count only items that can run.
            sortedContent.RemoveAll(e => !pluginBrowsers.ContainsKey(e.Account.Plugin));
            // browsers must be non-empty, as a count of zero makes this decimal division throw
            // DivideByZeroException; e.g. 7 items over 3 browsers gives a chunk size of 3.
            var d = (decimal) sortedContent.Count / browsers.Count;
            var contentList = sortedContent.Where(x => x.Place).ToList().ChunkBy((int) Math.Ceiling(d));

            var countAds = sortedContent.Count();
            var currentCount = 0;
            
            try
            {
                // One enumerator is shared by the ForEach below so each browser entry takes the
                // next chunk in turn.
                var contentIterator = contentList.GetEnumerator();

                try
                {
                browsers.ForEach(view =>
                {

                    // The result of MoveNext is ignored; the null check below skips browser
                    // entries left without a chunk.
                    contentIterator.MoveNext();

                    var pluginBrowsersValue = pluginBrowsers;
                    var currentContent = contentIterator.Current;

                    if (currentContent == null)
                        return;

                    // Items in one chunk run one after another, while different chunks run in
                    // parallel tasks that may use the same plugin view.
                    var task = Task.Run(async () =>
                    {
                        foreach (var contentItem in currentContent)
                        {
                        // Reports the view about to be used so the caller can show it.
                        replacedBrowser.Report(pluginBrowsersValue[contentItem.Account.Plugin]);
                        var pluginInstance = Plugins.CreateInstance(contentItem.Account.Plugin,
                            pluginBrowsersValue[contentItem.Account.Plugin]);

                        // The "stage" entry is overwritten as the item progresses and is read by
                        // the timeout callback and the catch blocks to report where it stopped.
                        var context = new Context("item") {{"item", contentItem}, { "stage", "Starting" }};
                        try
                            {
                                // Items still inside their timeslot skip the policy, are reported
                                // as successful with a skip reason, and do not update the stored
                                // last-placed info.
                                if (CanPlaceAd(contentItem,timeSlotDays))
                                {
                                    _log.Debug($"Starting ad placement for: {contentItem.Template.Title} ({contentItem.Category.Plugin})");
                                    // Returns PlaceAd's result: true when placed, false in test
                                    // mode; exceptions that outlast all retries land in the catch
                                    // blocks below.
                                    if (await pol.ExecuteAsync(async (ctx, ct) =>
                                        {
                                            contentResultCallback?.Report(new ContentResult()
                                                {Content = contentItem, Starting = true});

                                            context["stage"] = "Preparing";
                                            _log.Trace($"Preparing ad: {contentItem.Template.Title}");
                                            
                                            // The defaults below are written into the item's
                                            // template, so they persist for retries and for the
                                            // caller's objects; enum values come from stored
                                            // settings parsed by name or number.
                                            if (contentItem.Template.Transport == Transport.Unknown)
                                            {
                                                contentItem.Template.Transport =
                                                    (Transport) Enum.Parse(typeof(Transport),
                                                        DatabaseController.GetSetting("DefaultTransport", "1",
                                                            false));
                                            }

                                            if (contentItem.Template.ShippingCost == 0)
                                            {
                                                contentItem.Template.ShippingCost =
                                                    int.Parse(DatabaseController.GetSetting(
                                                        "StandardShippingCosts", "500", false));
                                            }

                                            if (contentItem.Template.PacketSize == PacketSize.Unknown)
                                            {
                                                contentItem.Template.PacketSize = PacketSize.Medium;
                                            }

                                            if (contentItem.Template.DeliveryOption == DeliveryOption.None)
                                            {
                                                contentItem.Template.DeliveryOption =
                                                    (DeliveryOption) Enum.Parse(typeof(DeliveryOption),
                                                        DatabaseController.GetSetting("DefaultDelivery", "3",
                                                            false));
                                            }

                                            if (contentItem.Template.PriceOption == PriceOption.None)
                                            {
                                                contentItem.Template.PriceOption =
                                                    (PriceOption) Enum.Parse(typeof(PriceOption),
                                                        DatabaseController.GetSetting("DefaultPriceType", "2",
                                                            false));
                                            }

                                            // Compares against the last account logged in for this
                                            // plugin and records this one, so only an account
                                            // change causes a new login here.
                                            if (NeedsLogin(contentItem.Account))
                                            {
                                                context["stage"] = "Login";
                                                _log.Info($"Account changed, ensuring login for: {contentItem.Account.Name} ({contentItem.Account.Plugin})");
                                                await pluginInstance.LoginAsync(contentItem.Account, ct).Log().ConfigureAwait(false);
                                            }

                                            context["stage"] = "PlaceAd";
                                            return await PlaceAd(contentItem, pluginInstance,
                                                timeSlotDays, autoDeleteMode, ct, context).ConfigureAwait(false);
                                        }, context, cancellationToken).ConfigureAwait(false))
                                    {
                                        // A successful result uses the item's own message as the
                                        // reason when it has one.
                                        _log.Info($"Ad placed successfully: {contentItem.Template.Title}");
                                        var cr1 = new ContentResult()
                                        {
                                            Content = contentItem,
                                            Reason = string.IsNullOrWhiteSpace(contentItem.Message) ? "Success" : contentItem.Message,
                                            Result = true
                                        };
                                        // The category path is stored as "Group > Header > Name"
                                        // and later joined per plugin into the statistics message.
                                        statInfo.Add(new ValueTuple<string, bool, string,string>(contentItem.Category.Plugin, true,
                                            contentItem.Category.Group + " > " + contentItem.Category.Header + " > " +
                                            contentItem.Category.Name,contentItem.GroupId.ToString()));
                                        contentResultCallback?.Report(cr1);
                                    }
                                    else
                                    {
                                        // In test mode PlaceAd sets Message to "Testmode", so such
                                        // items are reported as failed with that reason.
                                        _log.Warn($"Ad placement failed: {contentItem.Template.Title} - {contentItem.Message}");
                                        var cr2 = new ContentResult()
                                        {
                                            Content = contentItem,
                                            Reason = string.IsNullOrWhiteSpace(contentItem.Message) ? "Failed" : contentItem.Message,
                                            Result = false
                                        };
                                        statInfo.Add(new ValueTuple<string, bool, string,string>(contentItem.Category.Plugin, false,
                                            contentItem.Category.Group + " > " + contentItem.Category.Header + " > " +
                                            contentItem.Category.Name,contentItem.GroupId.ToString()));
                                        contentResultCallback?.Report(cr2);
                                    }

                                    // Runs only when the policy returned normally, placed or not;
                                    // exceptions bypass this update.
                                    DatabaseController.UpdateLastPlacedInfo(contentItem.SHA512Hash,
                                        contentItem.LastPlaced, contentItem.LastPlacedUrl, contentItem.Message);
                                }
                                else
                                {
                                    _log.Debug($"Ad skipped due to timeslot: {contentItem.Template.Title}");
                                    ContentResult crd = new ContentResult()
                                        {Content = contentItem, Reason = "Overgeslagen wegens tijdslot", Result = true};
                                    contentResultCallback?.Report(crd);
                                }
                            }
                            catch (TimeoutRejectedException te)
                            {
                                // Once retries are exhausted, a timeout ends up here with the last
                                // stage reached appended to its message.
                                var stage = context != null && context.ContainsKey("stage") ? context["stage"] as string : "Unknown";
                                _log.Error($"Timeout exception for ad: {contentItem.Template.Title}, Stage: {stage}", te);
                                var contentResult = new ContentResult()
                                {
                                    Content = contentItem,
                                    Reason = te.Message + " (Stage: " + stage + ")",
                                    Result = false
                                };
                                contentResultCallback?.Report(contentResult);
                            }
                            catch (Exception ce)
                            {
                                var stage = context != null && context.ContainsKey("stage") ? context["stage"] as string : "Unknown";
                                _log.Error($"Exception for ad: {contentItem.Template.Title}, Stage: {stage}", ce);
                                var cr = new ContentResult()
                                {
                                    Content = contentItem,
                                    Reason = ce.Message + " (Stage: " + stage + ")",
                                    Result = false
                                };
                                contentResultCallback?.Report(cr);
                            }
                            finally
                            {
                                // The lock keeps the shared progress counter and the database log
                                // writes of parallel tasks from interleaving.
                                lock (countLock)
                                {
                                    Plugins.TryDestroyInstance(pluginBrowsersValue[contentItem.Account.Plugin]);
                                    if (progressCallback != null)
                                    {
                                        ContentProgress cp = new ContentProgress();
                                        // Every item counts, whether placed, skipped or failed, so
                                        // Current reaches Max, the number of runnable items, when
                                        // all chunks finish.
                                        cp.Current = ++currentCount;
                                        cp.Group = "";
                                        cp.Max = countAds;
                                        progressCallback.Report(cp);
                                    }
                                    var adLog = AdLog.CreateNew(contentItem, true, contentItem.Message);
                                    adLog.PlaceLogId = placeLog.Id;
                                    DatabaseController.AddAdLog(adLog, placeLog);
                                }
                            }
                        }
                    }, cancellationToken);
                    browserTasks.Add(task);
                });
                }
                finally
                {
                    contentIterator.Dispose();
                }

                // All chunk tasks must finish before statistics are built from statInfo.
                await Task.WhenAll(browserTasks).ConfigureAwait(false);

                // One statistics message is built, encrypted and sent for each plugin that had at
                // least one attempted item.
                foreach (var plugin in statInfo.Select(x => x.Plugin).Distinct())
                {
                    var succes = statInfo.Where(x => x.Success & x.Plugin.Equals(plugin)).Count();
                    var failed = statInfo.Where(x => !x.Success & x.Plugin.Equals(plugin)).Count();
                    // GroupName lists the distinct group IDs of all passed content, not only this
                    // plugin's items.
                    var message = new StatisticsMessage()
                    {
                        Key = DatabaseController.Key,
                        Plugin = plugin,
                        Success = succes,
                        Failed = failed,
                        GroupName = string.Join(",", content.Select(x => x.GroupId).Distinct().ToArray()),
                        Categories = string.Join(",",
                            statInfo.Where(x => x.Plugin == plugin).Select(x => x.Category).Distinct().ToArray()),
                        Version = Common.GetApplicationVersion(false)
                    };
                    // The JSON is encrypted with the stored public key, and the reply counts as
                    // received only when its signature over Result followed by Message verifies
                    // with that key.
                    var json = RSAMessage.Encrypt(message.ToJson(), RSAMessage.PublicKey);
                    _log.Info("Group {0} placed with {1} success and {2} failed", message.GroupName, message.Success,  message.Failed);
                    ServerMessage sm = JsonConvert.DeserializeObject<ServerMessage>(WebHelper.GetWebResponse($"http://stats-server.example/license/stats.php?message={System.Web.HttpUtility.UrlEncode(json)}"));
                    // A missing or unverifiable reply stores the encrypted message under a "FAILED
                    // STAT" key with the current time, for sending again after a later successful
                    // send.
                    if (sm == null || !RSAMessage.Verify($"{sm.Result}{sm.Message}", sm.Signature, RSAMessage.PublicKey))
                    {
                        //store stats to try again later
                        DatabaseController.SaveSetting($"FAILED STAT{DateTime.Now.ToString()}", json, false);
                    }
                    else
                    {
                        //try send stats which didnt have connection before
                        foreach (var res in DatabaseController.GetSettingsLike("FAILED STAT", ""))
                        {
                            // Resends each stored message and deletes its setting only when that
                            // reply verifies, so failed resends stay queued.
                            sm = JsonConvert.DeserializeObject<ServerMessage>(
                                WebHelper.GetWebResponse(
                                    $"http://stats-server.example/license/stats.php?message={System.Web.HttpUtility.UrlEncode(res.Item2)}"));
                            if (sm != null)
                            {
                                if (RSAMessage.Verify($"{sm.Result}{sm.Message}", sm.Signature,
                                    RSAMessage.PublicKey)) 
                                {
                                    DatabaseController.DeleteSetting(res.Item1);
                                }
                            }
                        }
                    }
                    // Needs at least two results; e.g. 2 successes and 2 failures give 50, above
                    // 25, so the log file is uploaded in the background, while 3 and 1 give
                    // exactly 25 and do not.
                    if (succes + failed > 1)
                    {
                        var total = succes + failed;
                        int rf = (int) Math.Round(100.0 * (double) failed / (double) total);
                        if (rf > 25)
                        {
                            try
                            {
                                Task.Run(() => { Engine.Database.Common.UploadLogFile("Poor rate"); });
                            }
                            catch (Exception e)
                            {
                            }
                        }
                    }
                }
            }
            finally
            {
            // Clean up all browsers and threads
            foreach (var pluginBrowsersValue in pluginBrowsers.Values)
            {
                // Runs however the try block ended: every plugin view's instance is released and
                // the view is deleted synchronously through Send on the captured context.
                Plugins.TryDestroyInstance(pluginBrowsersValue);

                syncContext.Send(_ =>
                {
                        var viewname = ((CefBrowser) pluginBrowsersValue).Name;
                        _log.Debug($"Deleting view {viewname}");
                        ChromiumEngine.DeleteView(viewname);
                }, null);
            }
            }

            return true;
        }

        /// <summary>
        /// Places one item with a plugin instance: checks credits, optionally deletes the previous
        /// ad, fills the form, and outside test mode confirms and uses one credit. Returns true
        /// when confirmed and false in test mode; errors propagate to the retry policy in
        /// PlaceContent. The stage entries set here feed timeout and error messages.
        /// </summary>
        private static async Task<bool> PlaceAd(GroupContents content, IPluginAsync plugin, int? timeSlotDays, int? autoDeleteMode,
            CancellationToken token, Polly.Context context = null)
        {
            // Check test mode setting - convert "1" to true, anything else to false
            bool testMode = DatabaseController.GetSetting("testmode", "0", false) == "1";
            _log.Debug($"PlaceAd called for: {content.Template.Title}, TestMode: {testMode}");
            
            // A caller-supplied timeslot or delete mode always means a real run, whatever the
            // stored test mode setting says.
            if (timeSlotDays.HasValue || autoDeleteMode.HasValue)
            {
                // overrule test mode
                testMode = false;
            }
            
            // Checked before any browser work; with zero or fewer credits the item fails with "Out
            // of credits".
            if (int.Parse(DatabaseController.GetSetting("credits", "0", true)) <= 0)
            {
                _log.Error($"Out of credits for {content.Category.Plugin}");
                throw new Exception("Out of credits");
            }

            // Deleting happens before filling so a previous copy of the ad is removed before the
            // new one is confirmed.
            if (!testMode)
            {
                if (context != null) context["stage"] = "Delete";
                _log.Trace($"Checking if delete is necessary for: {content.Template.Title}");
                await DeleteIfNecessary(content, plugin, autoDeleteMode, token).ConfigureAwait(false);
            }

            if (context != null) context["stage"] = "FillAsync";
            _log.Info($"Calling FillAsync for: {content.Template.Title}");
            // Runs in test mode too, so the form is filled but never confirmed.
            await plugin.FillAsync(content.Account, content, token).ConfigureAwait(false);
            
            if (!testMode)
            {
                if (context != null) context["stage"] = "ConfirmAdAsync";
                // Only the exact text "True" enables manual placing; the default "0" disables it.
                var manualClick = DatabaseController.GetPluginSetting("manualplace", content.Category.Plugin, "0")
                    .Equals("True");
                _log.Info($"Calling ConfirmAdAsync for: {content.Template.Title}, ManualClick: {manualClick}");
                await plugin.ConfirmAdAsync(content, manualClick, token).ConfigureAwait(false);
                // The credit is taken only after ConfirmAdAsync returns, by reading the stored
                // value again, e.g. "5" becomes "4".
                var creds = int.Parse(DatabaseController.GetSetting("credits", "0", true)) - 1;
                _log.Debug($"Updating credits for {content.Category.Plugin} to: {creds}");
                DatabaseController.SaveSetting("credits", creds.ToString(), true);
                _log.Info($"Ad placed successfully: {content.Template.Title}");
                return true;
            }

            // Test mode returns false and sets the message that PlaceContent then reports as the
            // failure reason.
            content.Message = "Testmode";
            _log.Debug($"Ad not placed (testmode): {content.Template.Title}");
            return false;
        }

        /// <summary>
        /// Decides whether enough days have passed since the last placement: a plugin instance with
        /// no view supplies its attribute's default delay, the stored "timeslotdays" setting
        /// overrides that, and a given timeSlotDays overrides both.
        /// </summary>
        public static bool CanPlaceAd(GroupContents content, int? timeSlotDays)
        {
            var attr = Plugins.CreateInstance(content.Category.Plugin).GetAttribute();
            // Parsed even when timeSlotDays is given, so an unparsable stored value throws either
            // way.
            var d = int.Parse(DatabaseController.GetPluginSetting("timeslotdays", content.Category.Plugin,
                attr.DefaultDelayInDays.ToString()));
            if (timeSlotDays.HasValue)
                d = timeSlotDays.Value;
            // Content never placed before can always be placed.
            if (!content.LastPlaced.HasValue)
                return true;
            // E.g. last placed 10 days ago with d = 14 gives a date 4 days ahead, so false; with d
            // = 7 it is 3 days past, so true.
            return content.LastPlaced.Value.AddDays(d) < DateTime.Now;
        }

        /// <summary>
        /// Deletes the existing ad before placing when the settings call for it. Always returns
        /// true, and delete errors are logged but not rethrown, so placement goes on.
        /// </summary>
        private static async Task<bool> DeleteIfNecessary(GroupContents content, IPluginAsync plugin, int? autoDeleteMode,
            CancellationToken token)
        {
            var attr = plugin.GetAttribute();
            // Guess mode is on when the stored value is "2", which is also the default.
            var guessmode = DatabaseController.GetPluginSetting("autodeleteunknown", attr.Name, "2").Equals("2");
            var autoDelete = bool.Parse(DatabaseController.GetPluginSetting("autodelete", attr.Name, attr.HasDelete.ToString()));

            // A given mode overrides both settings: 0 means no delete, 1 deletes without guessing,
            // 2 deletes with guessing.
            if (autoDeleteMode.HasValue)
            {
                autoDelete = autoDeleteMode != 0;
                guessmode = autoDeleteMode == 2;
            }

            // The timeslot used here is the plugin's stored setting or attribute default, not the
            // timeSlotDays passed to PlaceContent.
            var onlyOnSmallTimeSlot =
                bool.Parse(DatabaseController.GetPluginSetting("autodelete_onlyonsmalltimeslot", attr.Name,
                    false.ToString()));
            var timeSlotDays =
                int.Parse(DatabaseController.GetPluginSetting("timeslotdays", attr.Name,
                    attr.DefaultDelayInDays.ToString()));
            
            _log.Trace($"Delete check - AutoDelete: {autoDelete}, GuessMode: {guessmode}, TimeSlotDays: {timeSlotDays}, OnlyOnSmallTimeSlot: {onlyOnSmallTimeSlot}");
            
            // This check runs after the override, so even an explicit delete mode is turned off
            // when the stored timeslot exceeds 28 days and the option is set.
            if (onlyOnSmallTimeSlot && timeSlotDays > 28)
            {
                _log.Debug($"Skipping auto-delete due to large timeslot ({timeSlotDays} days)");
                autoDelete = false;
            }
            
            if (autoDelete)
            {
                _log.Info($"Executing auto-delete for: {content.Template.Title}, GuessMode: {guessmode}");
                try
                {
                    await plugin.DeleteAsync(content, guessmode, token).ConfigureAwait(false);
                    _log.Debug($"Auto-delete completed for: {content.Template.Title}");
                }
                catch (Exception ex)
                {
                    _log.Warn($"Auto-delete failed for: {content.Template.Title} - {ex.Message}");
                }
            }
            
            return true;
        }


        /// <summary>
        /// Logs one account into a given view: when the plugin supports manual login and the
        /// "manuallogin" setting is true, it only navigates to the login page and returns true;
        /// otherwise it returns LoginAsync's result.
        /// </summary>
        public static async Task<bool> Login(Account account, IWebView viewctrl, CancellationToken cancellationToken)
        {
            var plugin = Plugins.CreateInstance(account.Plugin, viewctrl);
            var attr = plugin.GetAttribute();

            var manual = bool.Parse(DatabaseController.GetPluginSetting("manuallogin", attr.Name, "false"));
            try
            {
                if (attr.HasManualLogin & manual)
                {
                    await viewctrl.NavigateAsync(plugin.GetLoginUrl(), CancellationToken.None);
                    return true;
                }
                else
                {
                    return await plugin.LoginAsync(account, cancellationToken).Log();
                }
            }
            catch (Exception e)
            {
                Plugins.TryDestroyInstance(viewctrl);
                Console.WriteLine(e);
                throw;
            }
            finally
            {
                // The plugin instance bound to viewctrl is released on every exit path.
                Plugins.TryDestroyInstance(viewctrl);
            }
        }

        public static async Task<bool> DeleteAd(Account account, PluginCategory ad, Template template, IWebView viewctrl)
        {
            return true;
        }

        public static bool CanPlaceAd(PluginCategory ad)
        {
            return true;
        }

        /// <summary>
        /// Returns true and records the account when no account is stored for its plugin yet or the
        /// stored one has a different Name; e.g. A then A gives true then false, and a following B
        /// gives true. Accounts are compared by Name only.
        /// </summary>
        private static bool NeedsLogin(Account account)
        {
            var b = false;
            if (!LastAccount.ContainsKey(account.Plugin))
            {
                LastAccount.Add(account.Plugin, account);
                b = true;
            }
            else
            {
                if (LastAccount[account.Plugin].Name != account.Name)
                {
                    b = true;
                    LastAccount[account.Plugin] = account;
                }
            }


            return b;
        }

        public static event ChromiumEngine.OnBeforeRecreate BeforeResetView;

        /// <summary>
        /// Returns the "default" view and initialises the plugin on it only when its attribute name
        /// differs from the one last initialised, so repeated calls for the same plugin skip Init.
        /// </summary>
        public static async Task<ChromiumWebBrowser> ResetView(IPluginAsync plugin)
        {
            var browser = ChromiumEngine.GetView( "default" );
            var at = plugin.GetAttribute();
            if (at.Name.Equals(lastPlugin))
                return browser;
            // Updated before Init runs; Reset clears it to force the next call to initialise
            // again.
            lastPlugin = at.Name;
            try
            {
                plugin.Init(browser, null);
            }
            catch (Exception e)
            {
                Trace.WriteLine(e.Message);
                throw;
            }
            return browser;
        }

        public static void CleanView()
        {
            var browser = ChromiumEngine.GetView( "default" );
        }
        
        public static void Reset()
        {
            lastPlugin = "";
        }
        /// <summary>
        /// Logger shared by all methods of this class, including the Polly timeout and retry
        /// callbacks.
        /// </summary>
        private static Logger _log = LogManager.GetCurrentClassLogger();
        /// <summary>
        /// Name of the plugin last initialised on the default view by ResetView; empty means none.
        /// </summary>
        static string lastPlugin = "";
    }
}
