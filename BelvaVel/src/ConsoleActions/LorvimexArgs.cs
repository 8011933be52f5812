/*
 * Defines the command line that PowerArgs binds to this class: global options, the action methods
 * and a reviver that turns each group argument into a Group. Every action first calls
 * ResolveGlobals, which fills in any missing database, key and profile, opens the connection and
 * expands group names. The async actions pass their work to MainformContainer and set the shared
 * MainformContainer.WaitObject before their first await. Because an async void method returns to
 * its caller at that await, MainAsync waits on this object to keep the process alive until the
 * work ends.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using PowerArgs;

namespace BelvaVel.ConsoleActions
{
    [ArgExample("BelvaVel ListGroups", "Shows a list of all groups in the database", Title = "List all groups")]
    [ArgExample("BelvaVel PlaceGroups", "Places all groups with enabled content online",Title = "Place ads online")]
    [ArgExample("BelvaVel PlaceGroups 1 2 3", "Places the first the groups with enabled content online")]
    [ArgExample("BelvaVel PlaceGroups \"Shoes (Marktplaats)\",\"Hats (Marktplaats)\"", "Places the groups online by name")]
    [ArgExample("BelvaVel.exe deletegroups 6 -l debug /sb", "Removes the ads from the sixth group online and show more verbose logging and a browser window")]
    [ArgExceptionBehavior(ArgExceptionPolicy.StandardExceptionHandling)]
    [TabCompletion("", HistoryToSave = 10, REPL = true)]
    public class LorvimexArgs
    {
        [HelpHook, ArgShortcut("-?"), ArgDescription("Shows this help documentation")]
        public bool Help { get; set; }

        /// <summary>
        /// Null means ResolveGlobals takes the profile from the database.
        /// </summary>
        [ArgShortcut("-p")] 
        public long? ProfileId { get; set; }
        [ArgShortcut("-d"),ArgExistingFile]
        public string Database { get; set; }

        /// <summary>
        /// Accepts only a GUID-shaped key in hex digit groups of 8-4-4-4-12; any other text is
        /// rejected with the message given.
        /// </summary>
        [ArgShortcut("-k"),ArgRegex("[0-9a-fA-F]{8}-[0-9a-fA-F]{4}-[0-9a-fA-F]{4}-[0-9a-fA-F]{4}-[0-9a-fA-F]{12}","Invalid argument")]
        public string Key { get; set; }
        
        [ArgShortcut("-b"), ArgDefaultValue(1), ArgDescription("The number of browsers to be used simultaneously.")]
        public int Browsers  { get; set; }

        [ArgShortcut("-a"), ArgShortcut("-autodelete")] 
        public AutoDeleteMode? AutoDeleteMode { get; set; }

        // The player task's switch /autodelete (a bool, as /sb): auto-delete on, as its mode -autodelete already says.
        [ArgDescription("Auto-delete on (switch /autodelete); PlaceContent takes the mode (-autodelete).")]
        public bool AutoDelete { get; set; }

        [ArgShortcut("-timeslot"), ArgDescription("Days before an ad is placed again, instead of each plug-in's setting.")]
        public int? TimeSlotDays { get; set; }

        private NLog.Logger _log = NLog.LogManager.GetCurrentClassLogger();
        
        [ArgShortcut("-sb")]
        [ArgDescription("Shows a browser window. Handy for debugging.")]
        public bool ShowBrowser { get; set; }

        private LogLevel _logLevel;
        
        /// <summary>
        /// The setter also changes the console log target at once, so the level applies while the
        /// arguments are still being bound; the enum is handed to NLog by its name as text.
        /// </summary>
        [ArgShortcut("-l"), ArgDescription("Sets the verbosity of logging in the console"), ArgDefaultValue("Info")]
        public LogLevel LogLevel
        {
            get => _logLevel;
            set
            {
                _logLevel = value;
                Engine.NLog.Helpers.SetLogLevel("console", NLog.LogLevel.FromString(value.ToString()));
            }
        }


        [ArgActionMethod, ArgDescription("Places one or multiple groups"), ArgShortcut("placegroup")]
        public async void PlaceGroups(GroupArgs groupNames)
        {
            ResolveGlobals(groupNames);
            // Set before the first await, so MainAsync already sees it when this async void method
            // yields back to PowerArgs.
            MainformContainer.WaitObject = new TaskCompletionSource<bool>();
            // The names are already resolved by ResolveGlobals at this point: numbers are turned
            // into names and ALL is expanded.
            await MainformContainer.PlaceGroup(groupNames.Groups.Select(item=>item.Name).ToList(), AutoDeleteMode, TimeSlotDays).ConfigureAwait(true);
            // Completing the object lets MainAsync end the run. PlaceGroup catches its own
            // failures, so this line is reached even when placing fails.
            MainformContainer.WaitObject.SetResult(true);
        }

        [ArgActionMethod, ArgDescription("List all groups"), ArgShortcut("kutzooi")]
        public void ListGroups()
        {
            // ListGroups is synchronous, so WaitObject stays null and MainAsync finishes right
            // after it.
            ResolveGlobals(null);
            // The numbering starts at 1, matching the 1-based numbers ResolveGlobals accepts; the
            // third group listed can be given as 3.
            var i = 0;
            foreach (var groupName in Engine.Database
                    .DatabaseController.GetGroups().Select(group => group.Name))
                System.Console.WriteLine($"{++i} : {groupName}");
        }

        /// <summary>
        /// The scheduled tasks pass the Marktplaats account by name to DeleteDupes and Scrape.
        /// </summary>
        [ArgDescription("The Marktplaats account (by name) for DeleteDupes and Scrape; the first one when not given.")]
        public string Account { get; set; }

        [ArgActionMethod, ArgDescription("Deletes duplicate ads online")]
        public async void DeleteDupes()
        {
            ResolveGlobals(null);
            MainformContainer.WaitObject = new TaskCompletionSource<bool>();
            // A null Account makes the seller lookup take the first matching account.
            await MainformContainer.DeleteDupes(Account).ConfigureAwait(true);
            MainformContainer.WaitObject.SetResult(true);
        }

        [ArgActionMethod, ArgDescription("Deletes ads in groups online"), ArgShortcut("deletegroup")]
        public async void DeleteGroups(GroupArgs groupNames)
        {
            ResolveGlobals(groupNames);
            MainformContainer.WaitObject = new TaskCompletionSource<bool>();
            // Only place-enabled content of the named groups is deleted; an unknown name is
            // reported by DeleteGroup itself.
            await MainformContainer.DeleteGroup(groupNames.Groups.Select(item=>item.Name).ToList()).ConfigureAwait(true);
            MainformContainer.WaitObject.SetResult(true);
        }

        [ArgActionMethod, ArgDescription("Scrapes Marktplaats to the database")]
        public async void Scrape()
        {
            ResolveGlobals(null);
            MainformContainer.WaitObject = new TaskCompletionSource<bool>();
            await MainformContainer.Scrape(Account).ConfigureAwait(true);
            MainformContainer.WaitObject.SetResult(true);
        }

        /// <summary>
        /// Must run before any database access. It settles Database, Key and ProfileId in that
        /// order, because finding the key needs the database path and reading the profile needs an
        /// open connection.
        /// </summary>
        public void ResolveGlobals(GroupArgs groupNames)
        {
            var connectionKey = "";
            // With no database given, the last used one is taken together with its key, and that
            // key replaces any -k value.
            if (string.IsNullOrEmpty(Database))
            {
                _log.Debug("No database specified, reverting to default");
                Database = Engine.Database.Common.GetLastDatabase(out connectionKey);
                Key = connectionKey;
            }

            _log.Debug($"Database = {Database}");
            
            if (string.IsNullOrEmpty(Key))
            {
                _log.Debug("No key specified, reverting to default");
                // Picks the first history entry whose connection string contains the database
                // path; First throws when no entry matches.
                Key = Engine.Database.Common.GetDatabaseHistory().First(x=>x.ConnectionString.Contains(Database)).Key;
            }

            _log.Debug($"Key = {Key}");
            
            MainformContainer.CreateDatabaseConnection(Database, Key);

            if (ProfileId == null)
            {
                _log.Debug("No ProfileId specified, reverting to default");
                ProfileId = Engine.Database.DatabaseController.GetProfileId();
            }
            
            _log.Debug($"ProfileId = {ProfileId}");
            // ProfileId has a value by now, because the branch above fills in a null.
            Engine.Database.DatabaseController.SetProfileId(ProfileId.Value);

            // Expands group arguments in place. ALL, or ALLGROUPS via the reviver, replaces the
            // whole list with every group name. A number n becomes the name of the nth group, so 2
            // becomes GetGroups()[1].Name.
            if (groupNames != null)
                foreach (var groupName in groupNames.Groups)
                {
                    if (groupName.Name.Equals("ALL"))
                    {
                        // The list being enumerated is cleared and refilled, then break stops the
                        // foreach before it advances its invalidated enumerator; any arguments
                        // after ALL are dropped.
                        groupNames.Groups.Clear();
                        foreach (var groupGroup in Engine.Database.DatabaseController.GetGroups().Select(group => group.Name))
                        {
                            groupNames.Groups.Add(new Group(){Name = groupGroup});
                        }
                        break;
                    }
                    // Numbers are 1-based, and a number beyond the group count makes the indexer
                    // throw.
                    if (int.TryParse(groupName.Name.Trim(), out _))
                        groupName.Name = Engine.Database.DatabaseController.GetGroups()[int.Parse(groupName.Name) - 1].Name;


                }

            // The form starts off screen at Left -10000; moving it to 0 brings the browser into
            // view.
            if (ShowBrowser)
                MainformContainer.forms.First().Left = 0;
        }

        /// <summary>
        /// PowerArgs calls this for each Group value it binds, such as each entry of
        /// GroupArgs.Groups.
        /// </summary>
        [ArgReviver]
        public static Group Group(string key, string val)
        {
            // The player task names every group ALLGROUPS, the keyword ResolveGlobals knows as ALL.
            return new Group {Name = val == "ALLGROUPS" ? "ALL" : val};
        }
    }

    public class GroupArgs
    {
        /// <summary>
        /// With no positional value, Groups defaults to the single name ALL, so PlaceGroups on its
        /// own works on every group.
        /// </summary>
        [ArgDescription("List of groupnames to be placed. You can also use the group numbers"), ArgPosition(1), ArgDefaultValue("ALL"), ArgShortcut("-groupname")]
        public List<Group> Groups { get; set; }
    }
    
    public class Group
    {
        public string Name { get; set; }
    }
}
