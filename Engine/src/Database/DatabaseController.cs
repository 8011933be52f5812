/*
 * Static data-access layer for the application's database, which can be SQLite, MySQL or
 * PostgreSQL. Process-wide static fields hold the current license row id, profile id, connection
 * string, database type and a single transaction. Most queries filter on the current profile or
 * license id, so SetupConnection, or Identify or InsertLicenseIdentity, must run before
 * profile-scoped reads and writes. SetupConnection checks the license key against the license
 * server and the copy cached in settings, records the license row and database id, and caches the
 * signed license JSON. The other methods store profiles, accounts, settings, placed-ad records,
 * run logs, groups, templates and images, and lock, open and back up SQLite files. Most public
 * methods open and dispose their own Factory connection; overloads that take a connection let
 * nested calls share one.
 */
using Dapper;
using Engine.Database.NullableReaders;
using Engine.LiteDb;
using Newtonsoft.Json;
using NLog;
using PluginFrameWork;
using PluginFrameWork.Ads;
using PluginFrameWork.Strings;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Data.SQLite;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Security;
using System.Security.Cryptography;
using System.Text;
using System.Windows.Forms;
using static Engine.Database.Factory;
using static Engine.Runner;
using MySql.Data.MySqlClient;

namespace Engine.Database
{
    /// <summary>
    /// Every member is static, so all callers share one current license, profile and connection,
    /// and a setter call changes them for every later query in the process.
    /// </summary>
    public class DatabaseController
    {
        private static Logger _log = LogManager.GetCurrentClassLogger();
        /// <summary>
        /// Current profile id. It is 1 until Identify, InsertLicenseIdentity or SetProfileId
        /// replaces it. It becomes the PROFILEID filter or value for accounts, profile settings,
        /// groups, templates and run logs.
        /// </summary>
        private static long _profileId = 1;
        /// <summary>
        /// Current license row id, also 1 by default. It scopes settings rows through LICENSEID and
        /// is written into new profiles.
        /// </summary>
        private static long _licenseId = 1;

        /// <summary>
        /// Only SetConnectionString assigns this field, and every Factory.GetDbConnection call in
        /// the class passes it together with _databaseType.
        /// </summary>
        private static string _connectionString;
        private static DatabaseType _databaseType;
        /// <summary>
        /// A single transaction slot. BeginTransaction overwrites it, and Rollback and Commit act
        /// on whichever transaction was begun last, so callers cannot run two transactions through
        /// this class at once.
        /// </summary>
        private static IDbTransaction _trans;

        /// <summary>
        /// When true, SetupConnection inserts a fresh license identity even if the database already
        /// holds license rows, instead of throwing on a "taken" error or rewriting the existing
        /// rows.
        /// </summary>
        public static bool NoTakenMessage { get; set; }
        /// <summary>
        /// Assigned only at the very end of a SetupConnection that threw nothing. It holds the key
        /// that was used, which may be the one FigureOutActiveLicense resolved.
        /// </summary>
        public static string Key { get; set; }

        public static void SetProfileId(long value)
        {
            _profileId = value;
        }

        public static long GetProfileId()
        {
            return _profileId;
        }

        public static void SetLicenseId(long value)
        {
            _licenseId = value;
        }

        public static long GetLicenseId()
        {
            return _licenseId;
        }

        /// <summary>
        /// Updates this class and Factory together. Other code reads Factory's copies: OpenDatabase
        /// tests Factory.Connectionstring, and GetLatestId and the log queries call
        /// Factory.GetDatabaseType. Setting only one side would make them disagree.
        /// </summary>
        public static void SetConnectionString(string value, DatabaseType type)
        {
            _connectionString = value;
            _databaseType = type;
            Factory.Connectionstring = value;
            Factory.CurrentDatabaseType = type;
        }

        /// <summary>
        /// Binds the class to the chosen database, then resolves and validates its license. Any
        /// LicenseException or other failure reaches the caller, and in that case Key keeps its old
        /// value.
        /// </summary>
        public static void SetupConnection(LicenseConnectionInfo selectedLicense, Action processUpdates = null)
        {
            try
            {
                Reset();
                SetConnectionString(selectedLicense.ConnectionString, selectedLicense.DbType);
                // Runs against the newly installed connection string before any license or
                // settings query.
                processUpdates?.Invoke();

                // An empty key or "0" means no key was chosen. FigureOutActiveLicense then returns
                // the only stored key on SQLite, or an empty string in every other case.
                if (string.IsNullOrEmpty(selectedLicense.LicenseKey) || selectedLicense.LicenseKey.Equals("0"))
                {
                    selectedLicense.LicenseKey = FigureOutActiveLicense();
                }

                // kiv is true when a licenses row already exists for this key. Identify also
                // copies that row's Id and ActiveProfileId into _licenseId and _profileId, so the
                // settings reads that follow are scoped to it.
                var kiv = Identify(selectedLicense.LicenseKey);

                License licenseOnline = null;

                string errorString = null;

                // bduid is the value of any settings row named databaseid. On a fresh database a
                // random GUID is used, and it is not saved at this point.
                var bduid = GetGlobalSetting("databaseid", Guid.NewGuid().ToString());
                
                // The key is new to this database, so the server is asked directly. An exception
                // from the web call is not caught on this path.
                if (!kiv && !string.IsNullOrEmpty(selectedLicense.LicenseKey))
                {
                    licenseOnline = GetLicenseFromServer(selectedLicense.LicenseKey, bduid, ref errorString, Common.GetApplicationVersion());
                }
                else if (!string.IsNullOrEmpty(selectedLicense.LicenseKey))
                {
                    // Known key: the databaseid setting is read again, with the value already
                    // obtained as the fallback.
                    bduid = GetGlobalSetting("databaseid", bduid);

                    // If the server call throws, for example with no network, the cached license
                    // from settings is used instead. GetLicenseFromDatabase returns it only when
                    // its signature verifies.
                    try
                    {
                        licenseOnline = GetLicenseFromServer(selectedLicense.LicenseKey, bduid, ref errorString, Common.GetApplicationVersion());
                    }
                    catch (Exception ex)
                    {
                        licenseOnline = GetLicenseFromDatabase();
                    }

                    if (licenseOnline != null)
                    {
                        // A license generated more than three days ago is fetched again. For
                        // example, one generated on the 1st at 10:00 is accepted until the 4th at
                        // 10:00. If the refetch fails it returns null, and the cache fallback
                        // below applies.
                        if (licenseOnline.Terms.Generated.AddDays(3) < DateTime.Now)
                        {
                            licenseOnline = GetLicenseFromServer(selectedLicense.LicenseKey, bduid, ref errorString, Common.GetApplicationVersion());
                        }
                    }
                    else
                    {
                        // Neither the server nor the cache gave a verified license, so the server
                        // is asked once more.
                        licenseOnline = GetLicenseFromServer(selectedLicense.LicenseKey, bduid, ref errorString, Common.GetApplicationVersion());
                    }


                }

                // Last resort: the cached copy, accepted only if it was generated less than three
                // days ago.
                if (licenseOnline == null)
                {
                    licenseOnline = GetLicenseFromDatabase();

                    // With no cached license the null-conditional makes the comparison false, so
                    // that case reaches the "There is no license" exception below instead.
                    if (licenseOnline?.Terms.Generated.AddDays(3) < DateTime.Now)
                        throw new LicenseException("License needs refresh");

                    if (licenseOnline == null) throw new LicenseException("There is no license");
                }


                // New-key path: the licenses table has no row for this key yet. The code decides
                // whether to add a row, rename existing rows or reject the key.
                if (!kiv)
                {
                    // Asks the server again, using the key and UID carried inside the license it
                    // just returned rather than the selected key and the local database id.
                    var licenseKeyLicenseServer = GetLicenseFromServer(licenseOnline.Terms.Key.ToString(), licenseOnline.Terms.UID.ToString(), ref errorString, Common.GetApplicationVersion());

                    var hasFreeKeyFromServer = false;

                    // hasFreeKeyFromServer stays false when no cached license exists. Otherwise it
                    // is true when either the cached license or the second server answer is named
                    // "Free key".
                    var licenseFromDatabase = GetLicenseFromDatabase();

                    if (licenseFromDatabase != null)
                    {
                        hasFreeKeyFromServer = licenseFromDatabase.Terms.Name.Equals("Free key") ||
                                               licenseKeyLicenseServer.Terms.Name.Equals("Free key");
                    }

                    if (hasFreeKeyFromServer)
                    {
                        // Adopts the UID issued by the server as this database's id, fetches the
                        // license again under that id, and stores the id as databaseid.
                        bduid = licenseOnline.Terms.UID.ToString();
                        licenseOnline = GetLicenseFromServer(selectedLicense.LicenseKey,bduid, ref errorString, Common.GetApplicationVersion());
                        
                        SaveGlobalSetting("databaseid", licenseOnline.Terms.UID.ToString());

                        // With no license rows, or with NoTakenMessage set, a license row and a
                        // Default profile are created. With exactly one row, that row takes the
                        // server's key in lowercase. With several rows, only the row holding the
                        // cached license's key is renamed.
                        if (GetNumberOfLicensesInDatabase().Equals(0) || NoTakenMessage)
                        {
                            InsertLicenseIdentity(licenseOnline.Terms.Key.ToString(),
                                licenseOnline.Terms.UID.ToString());
                        }
                        else if (GetNumberOfLicensesInDatabase().Equals(1))
                        {
                            // The update has no WHERE clause, so it rewrites every row, which is
                            // the single row the count just confirmed.
                            Execute("update licenses set license = '" +
                                                     licenseKeyLicenseServer.Terms.Key.ToString().ToLower() + "'");
                        }
                        else
                        {
                            Execute("update licenses set license = '" +
                            licenseKeyLicenseServer.Terms.Key.ToString().ToLower() + "' where license = '" +
                            licenseFromDatabase.Terms.Key.ToString().ToLower() + "'");
                        }
                    }
                    else if (licenseOnline.Terms.Error != null)
                    {
                        if (licenseOnline.Terms.Error.Contains("key not known"))
                        {
                            throw new LicenseException(licenseOnline.Terms.Error);

                        }

                        if (licenseOnline.Terms.Error.Contains("taken"))
                        {
                            if (GetNumberOfLicensesInDatabase().Equals(0) || NoTakenMessage)
                            {
                                // The identity is inserted under the server's UID before the
                                // license is fetched again with that UID, so the server sees this
                                // database as the holder of the key.
                                bduid = licenseOnline.Terms.UID.ToString();
                                InsertLicenseIdentity(licenseOnline.Terms.Key.ToString(),
                                    licenseOnline.Terms.UID.ToString());
                                licenseOnline = GetLicenseFromServer(selectedLicense.LicenseKey, bduid, ref errorString, Common.GetApplicationVersion());
                            }
                            else
                            {
                                throw new LicenseException(licenseOnline.Terms.Error);
                            }
                        }
                    }
                    else
                    {
                        // No error: the server's key must equal the selected key, trimmed and
                        // compared in lowercase. Then a license row and a Default profile are
                        // inserted, tagged with the stored database id.
                        if (licenseOnline.Terms.Key.ToString().ToLower()
                            .Equals(selectedLicense.LicenseKey.Trim().ToLower()))
                        {
                            bduid = GetGlobalSetting("databaseid", bduid);
                            InsertLicenseIdentity(licenseOnline.Terms.Key.ToString(), bduid);
                        }
                        else
                        {
                            throw new LicenseException("No license");
                        }
                    }
                }
                else if (licenseOnline.Terms.Error != null)
                {
                    throw new LicenseException(licenseOnline.Terms.Error);
                }


                // The expiry check applies on every path, including a license restored from the
                // cache.
                if (DateTime.Now > licenseOnline.Terms.EndDate)
                {
                    throw new LicenseException("License verlopen op "+licenseOnline.Terms.EndDate.ToLongDateString());
                }

                // Caches the whole signed license as JSON, plus its credits, as global settings
                // (no profile) for the current _licenseId. GetLicenseFromDatabase reads this entry
                // back.
                SaveSetting("license",JsonConvert.SerializeObject(licenseOnline),true);
                SaveSetting("credits",licenseOnline.Terms.Credits.ToString(),true);

                // The caller's LicenseConnectionInfo receives the license display name.
                selectedLicense.LicenseName = licenseOnline.Terms.Name;


            }
            catch (Exception ex)
            {
                // A bare rethrow keeps the original stack trace.
                throw;
            }

            Key = selectedLicense.LicenseKey;
        }

        /// <summary>
        /// Returns the license cached by SetupConnection only when Verify succeeds. An empty
        /// setting or a failed verification gives null, while malformed JSON throws from the
        /// deserializer.
        /// </summary>
        public static License GetLicenseFromDatabase()
        {
            if (!string.IsNullOrEmpty(GetSetting("license","",true)))
            {
                // Declared dynamic, so the Verify call below is bound at run time.
                dynamic license = JsonConvert.DeserializeObject<License>(GetSetting("license","",true));
                if (license.Verify())
                {
                    return license;
                }
            }

            return null;
        }

        /// <summary>
        /// Returns a verified license or null. When it returns null, errorString is "corrupt" if
        /// verification failed, or the exception message if parsing or verification threw.
        /// </summary>
        public static License GetLicenseFromServer(string key, string bduid, ref string errorString,string version)
        {
            License license = null;

            
            // Loaded once from public_key.xml in the application's base directory, then kept in
            // the static RSAMessage.PublicKey for every later call.
            if (string.IsNullOrEmpty(RSAMessage.PublicKey))
            {
                RSAMessage.PublicKey = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "public_key.xml"));
            }

            // The key and uid are lowercased before they are sent. The request runs outside the
            // try block, so network failures reach the caller rather than errorString.
            var responseJson = WebHelper.GetWebResponse($"http://license.example/license/index.php?key={key.ToLower()}&uid={bduid.ToLower()}&version={version}");

            try
            {
                license = JsonConvert.DeserializeObject<License>(responseJson);

                // Only a response that passes Verify is returned. Any other parsed response ends
                // in errorString "corrupt" and a null result.
                if (license.Verify())
                {
                    return license;
                }

                errorString = "corrupt";
            }
            catch (System.Exception ex)
            {
                errorString = ex.Message;
            }

            return null;
        }

        /// <summary>
        /// Returns the profiles whose owning licenses row matches the GUID text through LIKE. The
        /// joined licenses.license column fills each Profile's LicenseString.
        /// </summary>
        public static List<Profile> GetProfiles(Guid license)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                return dbs.Query<Profile>(
                    @"select p.id,name,license as LicenseString from profiles p join licenses l on l.Id = p.LicenseId where license like @LICENSE",
                    new
                    {
                        LICENSE = license.ToString()
                    }).ToList();
            }
        }
        /// <summary>
        /// Gets the <see cref="Profile"/> with the when <see cref="_profileId"/> and <see cref="_licenseId"/> are equal to the profilie and license in the database.
        /// </summary>
        /// <returns>Returns a <see cref="Profile"/> object.</returns>
        public static Profile GetCurrentProfile()
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                // First() throws when no profile has _profileId. The catch then falls back to a
                // profile of the current license, and that fallback also throws if the license has
                // no profiles.
                try
                {
                    return dbs.Query<Profile>(
                        @"select p.id,p.name,l.License as licensestring from profiles p join licenses l on l.id = p.licenseid where p.id like @ID",
                        new
                        {
                            ID = _profileId
                        }).First();
                }
                catch (Exception ex)
                {
                    // Grouping by name and license yields one row per distinct profile name,
                    // carrying its lowest id. First takes whichever group the engine returns
                    // first.
                    return dbs.Query<Profile>(
                        @"select min(p.id),p.name,l.License as licensestring from profiles p join licenses l on l.id = p.licenseid where l.id = @ID GROUP BY p.name,l.license",
                        new
                        {
                            ID = _licenseId
                        }).First();
                }

            }
        }

        /// <summary>
        /// Inserts the profile under the current _licenseId and writes the new identity back into
        /// value.Id. GetLatestId must run on the same open connection, because last-insert ids are
        /// tracked per connection.
        /// </summary>
        public static void AddProfile(Profile value)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                using (var command = dbs.CreateCommand())
                {
                    command.CommandText =
                        "INSERT INTO PROFILES (NAME,LICENSEID) " +
                        "VALUES (@NAME,@LICENSEID);";

                    AddParameter(command,"@NAME",value.Name);
                    AddParameter(command,"@LICENSEID",_licenseId);

                    command.ExecuteNonQuery();
                }
                value.Id = GetLatestId(dbs);

                dbs.Close();
            }

        }

        /// <summary>
        /// Changes only the name. The owning license is unchanged, and nothing happens when
        /// value.Id matches no row.
        /// </summary>
        public static void UpdateProfile(Profile value)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                using (var command = dbs.CreateCommand())
                {
                    command.CommandText =
                        "UPDATE PROFILES SET NAME=@NAME " +
                        "WHERE ID=@ID;";

                    AddParameter(command, "@NAME", value.Name);
                    AddParameter(command, "@ID", value.Id);

                    command.ExecuteNonQuery();
                }

                dbs.Close();
            }
        }

        /// <summary>
        /// Deletes by id alone, without checking that the profile belongs to the current license.
        /// </summary>
        public static void DeleteProfile(Profile value)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType,_connectionString))
            {
                dbs.Open();
                using (var command = dbs.CreateCommand())
                {
                    command.CommandText = "DELETE FROM PROFILES WHERE ID = @ID;";
                    AddParameter(command,"@ID",value.Id);
                    command.ExecuteNonQuery();
                }

                dbs.Close();
            }
        }

        /// <summary>
        /// Returns a connection from Factory for the current settings and does not open it. The
        /// caller owns it and must dispose it.
        /// </summary>
        public static IDbConnection GetConnection()
        {
            return Factory.GetDbConnection(_databaseType, _connectionString);
        }

        /// <summary>
        /// An id of 0, the default, lists every account of the current profile. Any other id
        /// fetches that single account whatever its profile.
        /// </summary>
        public static List<Account> GetAccounts(long? id = 0)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                return GetAccounts(id, dbs);
            }
        }

        /// <summary>
        /// A null id also takes the single-account branch, because null == 0 is false for long?.
        /// </summary>
        public static List<Account> GetAccounts(long? id, IDbConnection dbs)
        {
            using (var command = dbs.CreateCommand())
            {
                if (id == 0)
                {
                    command.CommandText = "SELECT * FROM ACCOUNTS WHERE PROFILEID = @PROFILEID";
                    // Both branches bind the id as DbType.Int32 even though the values are long.
                    AddParameter(command, "@PROFILEID", _profileId, DbType.Int32);
                }
                else
                {
                    command.CommandText = "SELECT * FROM ACCOUNTS WHERE ID = @ID";
                    AddParameter(command, "@ID", id, DbType.Int32);
                }

                var accounts = new List<Account>();

                var dr = command.ExecuteReader();
                // Rows whose pluginname is NULL are left out. A row that fails to read, for
                // example one with a NULL Id, is dropped silently by the empty catch.
                while (dr.Read())
                {
                    try
                    {
                        var account = new Account();
                        account.Id = dr.GetInt32("Id");
                        account.Name = dr.GetNullableString("username");
                        account.Password = dr.GetNullableString("password");
                        account.Plugin = dr.GetNullableString("pluginname");

                        if (account.Plugin != null)
                        {
                            accounts.Add(account);
                        }
                    }
                    catch (Exception ex)
                    {

                    }
                }

                // The reader sits outside a using block. It is closed here because a
                // caller-supplied connection may run further commands once this method returns.
                dr.Close();

                return accounts;
            }
        }

        /// <summary>
        /// Searches the current profile's accounts, matching name and plugin case-insensitively
        /// under the invariant culture. The non-short-circuit &amp; evaluates both comparisons for
        /// every account. SingleOrDefault throws if two accounts match.
        /// </summary>
        public static Account GetAccount(string name, string plugin)
        {
            return GetAccounts(0).SingleOrDefault(x => x.Name.Equals(name, StringComparison.InvariantCultureIgnoreCase) &
                                                       x.Plugin.Equals(plugin, StringComparison.InvariantCultureIgnoreCase));
        }

        /// <summary>
        /// Loads every account of the current profile and picks one by id, so an account from
        /// another profile is not found. The connection overload below has no such profile limit.
        /// </summary>
        public static Account GetAccount(long id)
        {
            return GetAccounts(0).SingleOrDefault(x => x.Id.Equals(id));
        }

        /// <summary>
        /// Looks the id up directly on the caller's connection. Returns null when the row does not
        /// exist or has no plugin name.
        /// </summary>
        public static Account GetAccount(long id, DbConnection dbs)
        {
            return GetAccounts(id, dbs).SingleOrDefault(x => x.Id.Equals(id));
        }

        /// <summary>
        /// Inserts the account for the current profile and sets account.Id from the same
        /// connection. It always returns true, and failures surface as exceptions.
        /// </summary>
        public static object AddAccount(Account account)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                using (var command = dbs.CreateCommand())
                {
                    command.CommandText =
                        "INSERT INTO ACCOUNTS (USERNAME,PASSWORD,PLUGINNAME,PROFILEID) VALUES (@USERNAME,@PASSWORD,@PLUGINNAME,@PROFILEID)";

                    AddParameter(command, "@USERNAME", account.Name);
                    AddParameter(command, "@PASSWORD", account.Password);
                    AddParameter(command, "@PLUGINNAME", account.Plugin);
                    AddParameter(command, "@PROFILEID", _profileId);

                    command.ExecuteNonQuery();
                }

                account.Id = GetLatestId(dbs);
                dbs.Close();
                return true;
            }
        }

        /// <summary>
        /// Deletes by id whatever the profile, and always returns true.
        /// </summary>
        public static object DeleteAccount(Account account)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                using (var command = dbs.CreateCommand())
                {
                    command.CommandText = "DELETE FROM ACCOUNTS WHERE id = @id";

                    AddParameter(command, "@id", account.Id, DbType.Int32);

                    command.ExecuteNonQuery();
                }

                dbs.Close();
                return true;
            }
        }

        /// <summary>
        /// Overwrites the username, plugin name and password of the row with account.Id. The owning
        /// profile is not changed.
        /// </summary>
        public static bool UpdateAccount(Account account)
        {
            var sql = @"
UPDATE accounts
SET    username = @username,
       pluginName = @pluginName,
       password = @password
WHERE  ID = @id 
".Trim();

            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                using (var command = dbs.CreateCommand())
                {
                    command.CommandText = sql;

                    AddParameter(command, "@username", account.Name);
                    AddParameter(command, "@password", account.Password);
                    AddParameter(command, "@pluginName", account.Plugin);
                    AddParameter(command, "@id", account.Id, DbType.Int32);

                    command.ExecuteNonQuery();
                }

                dbs.Close();
                return true;
            }
        }

        /// <summary>
        /// Removes the account's plugin template items from every template of the current profile.
        /// The subselect lets the delete filter through the templates join, and other profiles are
        /// left untouched.
        /// </summary>
        public static bool DeleteLinkedCategories(Account account)
        {
            var sql = @"

delete from templateitems where id in (
select ti.id from templateitems ti
join templates t on t.id = ti.TemplateId
where t.profileid = @id and ti.plugin = @plugin);
".Trim();

            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                using (var command = dbs.CreateCommand())
                {
                    command.CommandText = sql;

                    AddParameter(command, "@plugin", account.Plugin);
                    AddParameter(command, "@id", _profileId);

                    command.ExecuteNonQuery();
                }

                dbs.Close();
                return true;
            }
        }

        /// <summary>
        /// Keeps at most one placedads row per hash. A null date removes the hash's row instead of
        /// saving anything.
        /// </summary>
        public static void UpdateLastPlacedInfo(string hash, DateTime? date, string info, string message)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                // Always try to delete first
                using (var command = dbs.CreateCommand())
                {
                    // Every row carrying this info is removed, whatever its hash and including
                    // this hash's own row, so one info value never ends up attached to two hashes.
                    command.CommandText = "DELETE FROM PLACEDADS WHERE INFO = @INFO";
                    AddParameter(command, "@INFO", info);

                    command.ExecuteNonQuery();
                }

                using (var command = dbs.CreateCommand())
                {
                    if (date == null)
                    {
                        // DeleteLastPlacedInfo opens a second connection while this one is still
                        // open, and returns before anything is inserted.
                        DeleteLastPlacedInfo(hash);
                        return;
                    }

                    command.CommandText = "SELECT 1 FROM placedads WHERE HASH = @HASH";
                    AddParameter(command, "@HASH", hash);

                    // ExecuteScalar returns null when no row matches. Either branch then reuses
                    // this same command after clearing its parameters.
                    if (command.ExecuteScalar() == null)
                    {
                        command.CommandText = @"
INSERT INTO placedads 
            (hash, 
             date, 
             info,
             message) 
VALUES      (@hash, 
             @date, 
             @info,
             @message) 

".Trim();

                        // Not Existing so insert
                        command.Parameters.Clear();

                        AddParameter(command, "@hash", hash);
                        // The date is bound with DbType.Date in both the insert and the update.
                        AddParameter(command, "@date", date, DbType.Date);
                        AddParameter(command, "@info", info);
                        AddParameter(command, "@message", message);

                    }
                    else
                    {
                        // Existing so update
                        command.CommandText = @"
UPDATE placedads 
SET    date = @DATE, 
       info = @INFO ,
       message = @MESSAGE
WHERE  hash = @HASH 
".Trim();

                        command.Parameters.Clear();

                        AddParameter(command, "@HASH", hash);
                        AddParameter(command, "@DATE", date, DbType.Date);
                        AddParameter(command, "@INFO", info);
                        AddParameter(command, "@MESSAGE", message);
                    }

                    command.ExecuteNonQuery();
                }
            }


        }


        /// <summary>
        /// Deletes the placedads row for one hash on its own connection. Nothing happens if the
        /// hash is unknown.
        /// </summary>
        public static void DeleteLastPlacedInfo(string hash)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                using (var command = dbs.CreateCommand())
                {
                    command.CommandText = "DELETE FROM PLACEDADS WHERE HASH = @HASH";
                    AddParameter(command, "@HASH", hash);
                    command.ExecuteNonQuery();
                }
            }
        }

        /// <summary>
        /// Moves the placed history of content from an old hash to a new one, so the last placed
        /// date survives a change of hash. Nothing happens if oldHash has no row.
        /// </summary>
        public static void UpdateLastPlacedInfoHash(string oldHash, string newHash)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                using (var command = dbs.CreateCommand())
                {
                    command.CommandText = "UPDATE PLACEDADS SET HASH = @HASHNEW WHERE HASH = @HASH";
                    AddParameter(command, "@HASH", oldHash);
                    AddParameter(command, "@HASHNEW", newHash);
                    command.ExecuteNonQuery();
                }
            }
        }

        /// <summary>
        /// Fills the three ref values from the first placedads row for the hash, or sets all three
        /// to null when no row exists. Dapper returns dynamic rows here, so Date, Info and Message
        /// are resolved at run time.
        /// </summary>
        public static void GetLastPlacedInfo(string hash, ref DateTime? lastPlacedDate, ref string lastPlacedUrl, ref string message)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                var sql = "SELECT * FROM PLACEDADS WHERE HASH = @HASH";

                var list = dbs.Query(sql, new { HASH = hash }).ToList();

                if (list.Any())
                {
                    try
                    {
                        lastPlacedDate = list[0].Date;
                        lastPlacedUrl = list[0].Info;
                        message = list[0].Message;
                    }
                    catch (Exception ex)
                    {
                        // If a column cannot be assigned, such as a date that does not convert to
                        // DateTime?, the record is deleted and the ref values keep whatever the
                        // caller passed in.
                        DeleteLastPlacedInfo(hash);
                    }
                }
                else
                {
                    lastPlacedDate = null;
                    lastPlacedUrl = null;
                    message = null;
                }
            }
        }

        #region Settings

        /// <summary>
        /// Behaves like GetConnection: the connection is unopened and owned by the caller.
        /// </summary>
        public static IDbConnection GetDefaultDbs()
        {
            return Factory.GetDbConnection(_databaseType, _connectionString);
        }


        /// <summary>
        /// The builder escapes the values in connection-string syntax. For example, server db1 with
        /// user u gives a string that also carries Port 3306 unless another port is passed.
        /// </summary>
        public static string GetMySqlConnectionString(string server, string database, string user, string password,uint port = 3306)
        {
            return new MySqlConnectionStringBuilder
            {
                Server = server,
                Port = port,
                Database = database,
                UserID = user,
                Password = password
            }.ToString();
        }

        public static string LorvimexLogDb => System.IO.Path.Combine(Common.GetSettingsPath(), "adscanlog.db");

        /// <summary>
        /// Taking the directory of the combined path and adding the name again gives the settings
        /// path plus lorvimex.db, e.g. a settings folder data yields data\lorvimex.db.
        /// </summary>
        public static string DefaultLorvimexDb => System.IO.Path.Combine(Path.GetDirectoryName(Path.Combine(Common.GetSettingsPath(), "lorvimex.db")), "lorvimex.db");

        /// <summary>
        /// Recognises an application database by the Settings table in sqlite_master, so it needs
        /// an open SQLite connection.
        /// </summary>
        public static bool IsLorvimexDb(IDbConnection dbs)
        {
            return dbs.ExecuteScalar(
                "select 1 from sqlite_master where type = 'table' and tbl_name = 'Settings';") != null;
        }

        /// <summary>
        /// Opens the connection and accepts it when a Settings or a Log table exists, leaving it
        /// open on success and closed otherwise. A wrong password or a file that is not a database
        /// makes Open or the query throw, which counts as not recognised.
        /// </summary>
        private static bool IsKnownLorvimexDb(IDbConnection dbs)
        {
            try
            {
                dbs.Open();

                if (dbs.ExecuteScalar(
                    "select 1 from sqlite_master where type = 'table' and tbl_name = 'Settings';") != null) return true;
                if (dbs.ExecuteScalar(
                    "select 1 from sqlite_master where type = 'table' and tbl_name = 'Log';") != null) return true;
                dbs.Close();

            }
            catch (Exception ex)
            {
                dbs.Close();
            }

            return false;
        }

        /// <summary>
        /// The test is purely textual: a connection counts as encrypted when its string contains
        /// "Password=". GetConnectionString adds that only when usePassword is true.
        /// </summary>
        public static bool IsLocked(IDbConnection dbs)
        {
            return dbs.ConnectionString.Contains("Password=");
        }

        /// <summary>
        /// First tries the file with the password. If it is recognised, UnlockDatabase decrypts it
        /// in place and it is returned open without a password. Otherwise the file is retried
        /// without a password. Returns an open connection or null, and the first recognised file
        /// becomes the current connection when none is set.
        /// </summary>
        public static IDbConnection OpenDatabase(string filename)
        {
            try
            {
                // Resets the file attributes to Normal, clearing ReadOnly, so the file can be
                // rewritten. A missing or inaccessible file makes the method return null before
                // any connection is made.
                File.SetAttributes(filename, FileAttributes.Normal);
            }
            catch (Exception ex)
            {
                return null;
            }

            var dbs = CreateConnection(filename, true);

            if (IsKnownLorvimexDb(dbs))
            {
                UnlockDatabase(dbs);

                if (string.IsNullOrEmpty(Connectionstring))
                {
                    // The password-free string is stored because UnlockDatabase has just removed
                    // the password from the file.
                    SetConnectionString(GetConnectionString(filename, false), GetDatabaseType());
                }
                return dbs;
            }

            dbs.Close();
            dbs.Dispose();

            dbs = CreateConnection(filename, false);
            if (IsKnownLorvimexDb(dbs))
            {
                if (string.IsNullOrEmpty(Connectionstring))
                {
                    SetConnectionString(GetConnectionString(filename, false), GetDatabaseType());
                }

                return dbs;
            }

            dbs.Close();
            dbs.Dispose();



            return null;
        }

        private static SQLiteConnection CreateConnection(string filename, bool usePassword)
        {
            return Factory.SqliteConnection(GetConnectionString(filename, usePassword));
        }

        /// <summary>
        /// Builds a SQLite connection string with foreign key enforcement on, adding the password
        /// only when usePassword is true.
        /// </summary>
        private static string GetConnectionString(string filename, bool usePassword)
        {
            // Test for netwerkpad
            if (filename.StartsWith(@"\\"))
            {
                // A UNC path gets two more leading backslashes. For example, \\srv\share\a.db
                // becomes \\\\srv\share\a.db inside the data source value.
                filename = @"\\" + filename;
            }
            var connectionstring = "data source=" + filename + ";foreign keys=true";

            if (usePassword)
            {
                connectionstring += "; Password=" + GetPassword();
            }

            return connectionstring;
        }



        /// <summary>
        /// Parses the current connection string with the SQLite builder and returns its data source
        /// value.
        /// </summary>
        public static string GetFilenameFromConnectionString()
        {
            var csb = new SQLiteConnectionStringBuilder(_connectionString);
            return csb.DataSource;
        }

        public static string GetFilenameFromConnectionString(SQLiteConnection dbs)
        {
            var csb = new SQLiteConnectionStringBuilder(dbs.ConnectionString);
            return csb.DataSource;
        }

        public static string GetFilenameFromConnectionString(string dbs)
        {
            var csb = new SQLiteConnectionStringBuilder(dbs);
            return csb.DataSource;
        }

        /// <summary>
        /// MySQL and SQLite strings are parsed with their own builders. PostgreSql or any other
        /// type returns null.
        /// </summary>
        public static string GetPasswordFromConnectionString(string value, DatabaseType databaseType)
        {
            string result = null;

            switch (databaseType)
            {
                case DatabaseType.Sqlite:
                    result = new SQLiteConnectionStringBuilder(value).Password;
                    break;
                case DatabaseType.MySql:
                    result = new MySqlConnectionStringBuilder(value).Password;
                    break;
            }
            return result;
        }
        /// <summary>
        /// Replaces every occurrence of the password text. For example, "Server=a;Password=pw"
        /// becomes "Server=a;Password=****", and any other value containing "pw" is masked as well.
        /// </summary>
        public static string MaskPasswordFromConnectionString(string value, DatabaseType databaseType)
        {
            var password = GetPasswordFromConnectionString(value, databaseType);

            return !string.IsNullOrEmpty(password) ? value.Replace(password, "****") : value;
        }

        public static string DatabaseFile()
        {
            return GetFilenameFromConnectionString();
        }
   

        /// <summary>
        /// Copies the built-in password into a SecureString one character at a time, then returns
        /// it as a plain string through the ConvertToUnsecureString extension.
        /// </summary>
        private static string GetPassword()
        {
            SecureString s = new SecureString();
            s.Clear();
            foreach (var character in "DATABASE_PASSWORD_PLACEHOLDER")
            {
                s.AppendChar(character);
            }

            return s.ConvertToUnsecureString();
        }

        /// <summary>
        /// Encrypts a SQLite file in place. It reconnects without a password, calls ChangePassword
        /// to rekey the file, and reopens with the password so IsLocked then reports true. A
        /// connection that is already locked is left alone. The connection must be a
        /// SQLiteConnection and ends open.
        /// </summary>
        public static void LockDatabase(IDbConnection dbs)
        {
            if (IsLocked(dbs))
            {
                return;
            }

            var filename = GetFilenameFromConnectionString((SQLiteConnection)dbs);
            dbs.Close();

            ((SQLiteConnection)dbs).SetPassword("");
            dbs.ConnectionString = GetConnectionString(filename, false);
            dbs.Open();
            ((SQLiteConnection)dbs).ChangePassword(GetPassword());
            dbs.Close();

            dbs.ConnectionString = GetConnectionString(filename, true);
            dbs.Open();
        }

        /// <summary>
        /// The reverse of LockDatabase. It opens with the password, removes the encryption with
        /// ChangePassword(""), then reopens with the plain string. A connection that is not locked
        /// is left alone, and the connection ends open.
        /// </summary>
        public static void UnlockDatabase(IDbConnection dbs)
        {
            if (!IsLocked(dbs)) return;

            var filename = GetFilenameFromConnectionString((SQLiteConnection)dbs);
            dbs.Close();

            ((SQLiteConnection)dbs).SetPassword(GetPassword());
            dbs.ConnectionString = GetConnectionString(filename, true);
            dbs.Open();
            ((SQLiteConnection)dbs).ChangePassword("");
            dbs.Close();

            dbs.ConnectionString = GetConnectionString(filename, false);
            dbs.Open();
        }

        /// <summary>
        /// Copies the live SQLite database into the given file with SQLite's online backup, 1000
        /// pages per step. Progress is reported through callback(pages, remainingPages,
        /// totalPages). The destination file is opened without a password.
        /// </summary>
        public static void BackupDatabase(string filename, Func<int, int, int, bool> callback)
        {
            // only working with sqlite
            if (_databaseType.Equals(DatabaseType.MySql) || _databaseType.Equals(DatabaseType.PostgreSql))
                return;

            SQLiteConnection destinationDb = null;

            using (destinationDb = CreateConnection(filename, false))
            {
                destinationDb.Open();

                var backupCallback = new SQLiteBackupCallback((SQLiteConnection source, string sourceName, SQLiteConnection destination, string destinationName, int pages, int remainingPages,
                                                          int totalPages, bool retry) =>
                {
                    // The callback's bool result is ignored, and the lambda always returns true,
                    // so the backup always runs to the end.
                    callback(pages, remainingPages, totalPages);

                    return true;
                });

                SQLiteConnection sourceDb;

                using (sourceDb = (SQLiteConnection)GetDbConnection(_databaseType, _connectionString))
                {
                    sourceDb.Open();

                    var mainDatabase = "main";

                    // "main" names the primary schema on both sides, so only the main database is
                    // copied.
                    sourceDb.BackupDatabase(destinationDb, mainDatabase, mainDatabase, 1000, backupCallback, -1);
                }
            }

            return;
        }

        public static void Close()
        {
        }

        public static void ForeignKeys(bool on, DbConnection dbs)
        {
            var cmd = dbs.CreateCommand();
            cmd.CommandText = $"PRAGMA foreign_keys = {(on ? "ON" : "OFF")}";
            cmd.ExecuteNonQuery();
        }

        /// <summary>
        /// Returns the identity created by the last insert on this connection: LAST_INSERT_ID() on
        /// MySQL, lastval() on PostgreSQL, and LastInsertRowId for anything else, which is cast to
        /// SQLiteConnection. Call it on the insert's connection before any other insert. It reads
        /// Factory.GetDatabaseType, which SetConnectionString keeps in step.
        /// </summary>
        public static long GetLatestId(IDbConnection dbs)
        {
            if (GetDatabaseType().Equals(DatabaseType.MySql))
            {
                var result = 0L;
                
                using (var cmd = dbs.CreateCommand())
                {
                    cmd.CommandText = "SELECT LAST_INSERT_ID() ";
                    // The scalar is converted through its string form, so whatever numeric type
                    // the provider returns parses to long.
                    result = long.Parse(cmd.ExecuteScalar().ToString());
                }

                return result;
            }
            else if (GetDatabaseType().Equals(DatabaseType.PostgreSql))
            {
                var result = 0L;
                
                using (var cmd = dbs.CreateCommand())
                {
                    cmd.CommandText = "SELECT lastval()";
                    result = long.Parse(cmd.ExecuteScalar().ToString());
                }

                return result;
            }
            else
            {
                return ((SQLiteConnection)dbs).LastInsertRowId;
            }



        }

        /// <summary>
        /// An upsert keyed on name, current license, and either the current profile or a NULL
        /// profile for global settings. The existence check runs on a separate connection through
        /// SettingExist, between adding the parameters and executing the command.
        /// </summary>
        public static void SaveSetting(string name, string value, bool @global = false)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                var command = dbs.CreateCommand();

                AddParameter(command, "@NAME", name);

                if (!@global)
                {
                    AddParameter(command, "@PROFILEID", _profileId);
                }
                else
                {
                    // Global rows store PROFILEID as NULL. Their UPDATE therefore uses IS NULL,
                    // because = NULL matches no row.
                    AddParameter(command, "@PROFILEID", System.DBNull.Value);
                }

                AddParameter(command, "@VALUE", value);
                AddParameter(command, "@LICENSEID", _licenseId);

                if (!SettingExist(name, @global))
                {
                    command.CommandText =
                        "INSERT INTO SETTINGS (NAME,VALUE,PROFILEID,LICENSEID) VALUES (@NAME,@VALUE,@PROFILEID,@LICENSEID)";
                    command.ExecuteNonQuery();
                }

                else
                {
                    if (!@global)
                    {
                        command.CommandText =
                            "UPDATE SETTINGS SET VALUE = @VALUE WHERE NAME = @NAME AND PROFILEID = @PROFILEID AND LICENSEID = @LICENSEID";
                    }
                    else
                    {
                        command.CommandText =
                            "UPDATE SETTINGS SET VALUE = @VALUE WHERE NAME = @NAME AND PROFILEID IS NULL AND LICENSEID = @LICENSEID";
                    }

                    command.ExecuteNonQuery();

                }

                command.Dispose();

                dbs.Close();
            }
        }

        /// <summary>
        /// Returns defaults when the row is missing or its value is NULL or empty, so a stored
        /// empty string reads back as the default. With ignoreProfile the global row (NULL profile)
        /// of the current license is read.
        /// </summary>
        public static string GetSetting(string name, string defaults = "", bool ignoreProfile = false)
        {
            var result = "";

            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                using (var command = dbs.CreateCommand())
                {
                    if (!ignoreProfile)
                    {
                        command.CommandText =
                            "SELECT VALUE FROM SETTINGS WHERE NAME = @NAME AND PROFILEID = @PROFILEID AND LICENSEID = @LICENSEID";
                    }
                    else
                    {
                        command.CommandText = "SELECT VALUE FROM SETTINGS WHERE NAME = @NAME AND PROFILEID IS NULL AND LICENSEID = @LICENSEID";
                    }

                    AddParameter(command, "@NAME", name);
                    
                    if (!ignoreProfile)
                    {
                        AddParameter(command, "@PROFILEID", _profileId);
                    }

                    AddParameter(command, "@LICENSEID", _licenseId);

                    // The cast assumes VALUE holds text. When no row matches, ExecuteScalar
                    // returns null and the cast passes it through.
                    result = (string)command.ExecuteScalar();

                }
                dbs.Close();
            }
            if (!string.IsNullOrEmpty(result))
                return result;
            else
                return defaults;

        }

        /// <summary>
        /// Returns true when a matching row exists, since the selected '1' is a non-empty string.
        /// The global flag picks the current profile or a NULL profile.
        /// </summary>
        public static bool SettingExist(string name, bool global, bool licenseColumn = true)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                bool result;

                using (var command = dbs.CreateCommand())
                {
                    if (!global)
                    {
                        command.CommandText =
                            "SELECT '1' FROM SETTINGS WHERE NAME = @NAME AND PROFILEID = @PROFILEID AND LICENSEID = @LICENSEID";
                    }
                    else
                    {
                        command.CommandText =
                            "SELECT '1' FROM SETTINGS WHERE NAME = @NAME AND PROFILEID IS NULL AND LICENSEID = @LICENSEID";
                    }

                    AddParameter(command, "@NAME", name);
                    if (!licenseColumn)
                    {
                        // This removes that exact text from the SQL, so the match spans all
                        // licenses. The @LICENSEID parameter is still added below.
                        command.CommandText = command.CommandText.Replace(" AND LICENSEID = @LICENSEID", "");
                    }

                    if (!global)
                    {
                        AddParameter(command, "@PROFILEID", _profileId);
                    }
                    AddParameter(command, "@LICENSEID", _licenseId);

                    result = !string.IsNullOrEmpty((string)command.ExecuteScalar());
                }

                dbs.Close();
                return result;
            }
        }

        /// <summary>
        /// Unlike GetSetting, this matches on name alone, ignoring profile and license, and returns
        /// whichever row the engine yields first. An empty or NULL value falls back to defaults.
        /// </summary>
        public static string GetGlobalSetting(string name, string defaults)
        {

            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                string result;

                using (var command = dbs.CreateCommand())
                {
                    command.CommandText = "SELECT VALUE FROM SETTINGS WHERE NAME = @NAME";

                    AddParameter(command, "@NAME", name);

                    var val = (string)command.ExecuteScalar();
                    result = string.IsNullOrEmpty(val) ? defaults : val;
                }
                dbs.Close();
                return result;
            }
        }

        /// <summary>
        /// Inserts a row with a NULL profile and no license id when no non-empty value exists for
        /// the name. Otherwise it updates every row with that name across all profiles and
        /// licenses.
        /// </summary>
        public static void SaveGlobalSetting(string name, string value)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {

                dbs.Open();
                var command = dbs.CreateCommand();

                AddParameter(command, "@NAME", name);
                AddParameter(command, "@VALUE", value);

                // GetGlobalSetting opens its own connection for this check.
                if (GetGlobalSetting(name, "").Equals(""))
                {
                    command.CommandText = "INSERT INTO SETTINGS (NAME,VALUE,PROFILEID) VALUES (@NAME,@VALUE,NULL)";
                    command.ExecuteNonQuery();
                }
                else
                {
                    command.CommandText = "UPDATE SETTINGS SET VALUE = @VALUE WHERE NAME = @NAME";
                    command.ExecuteNonQuery();

                }

                command.Dispose();

                dbs.Close();
            }

        }

        /// <summary>
        /// Plugin settings are ordinary profile settings under a prefixed name. For example,
        /// setting Color of plugin X is stored as X_setting_Color.
        /// </summary>
        public static string GetPluginSetting(string name, string pluginName, string defaults = "")
        {
            return GetSetting($"{pluginName}_setting_{name}", defaults);
        }

        public static void SavePluginSetting(string name, string pluginName, string value)
        {
            SaveSetting($"{pluginName}_setting_{name}", value);
        }

        /// <summary>
        /// Matches by substring across all profiles and licenses. For example, "abc" becomes LIKE
        /// '%abc%', and any % or _ inside the name act as wildcards too.
        /// </summary>
        public static List<Tuple<string, string>> GetSettingsLike(string name, string Defaults = "")
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                var command = dbs.CreateCommand();

                command.CommandText = "SELECT NAME,VALUE FROM SETTINGS WHERE NAME like @NAME";
                AddParameter(command, "@NAME", "%" + name + "%");

                var result = new List<Tuple<string, string>>();

                var reader = command.ExecuteReader();

                while (reader.Read())
                {
                    result.Add(new Tuple<string, string>(reader.GetString(0), reader.GetString(1)));
                }

                reader.Close();

                dbs.Close();

                return result;
            }
        }

        /// <summary>
        /// Removes the named setting from every profile of the current license, including its
        /// global row.
        /// </summary>
        public static void DeleteSetting(string name)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                var command = dbs.CreateCommand();
                command.CommandText = "DELETE FROM SETTINGS WHERE NAME = @NAME AND LICENSEID = @LICENSEID";

                AddParameter(command, "@NAME", name);
                AddParameter(command, "@LICENSEID", _licenseId);

                command.ExecuteNonQuery();

                dbs.Close();
            }
        }
        #endregion

        #region ADODB FUNCTIONS

        /// <summary>
        /// A null value is sent as DBNull.Value, so the column is written as SQL NULL.
        /// </summary>
        private static void AddParameter(IDbCommand command, string name, object value)
        {
            var parameter = command.CreateParameter();
            parameter.ParameterName = name;
            parameter.Value = value ?? DBNull.Value;
            command.Parameters.Add(parameter);
        }

        /// <summary>
        /// With DbType.Int32, enums and bools are converted to int first: true becomes 1, and an
        /// enum member whose value is 2 becomes 2. Other values, such as a price multiplied by 100,
        /// are passed as they are for the provider to convert.
        /// </summary>
        private static void AddParameter(IDbCommand command, string name, object value, DbType type)
        {
            var parameter = command.CreateParameter();
            parameter.ParameterName = name;
            parameter.Value = (value is Enum || value is bool) && type == DbType.Int32 ? Convert.ToInt32(value) : value ?? DBNull.Value;
            parameter.DbType = type;
            command.Parameters.Add(parameter);
        }

        /// <summary>
        /// Runs parameterless SQL on a connection the caller has already opened.
        /// </summary>
        public static void Execute(string sql, DbConnection dbs)
        {
            using (var command = dbs.CreateCommand())
            {
                command.CommandText = sql;
                command.ExecuteNonQuery();
            }
        }


        /// <summary>
        /// Opens a new connection for each call and disposes it afterwards.
        /// </summary>
        public static void Execute(string sql)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                Execute(sql, dbs);
            }
        }

        /// <summary>
        /// Returns the first column of the first row, or null when there are no rows.
        /// </summary>
        public static object ExecuteResult(string sql)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                using (var command = dbs.CreateCommand())
                {
                    command.CommandText = sql;

                    return command.ExecuteScalar();
                }
            }
        }

        /// <summary>
        /// Returns ExecuteNonQuery's affected row count, boxed as object.
        /// </summary>
        public static object ExecuteResultReturnRowsAffected(string sql)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                using (var command = dbs.CreateCommand())
                {
                    command.CommandText = sql;

                    return command.ExecuteNonQuery();
                }
            }
        }


        /// <summary>
        /// Stores the new transaction in the shared _trans slot. Rollback and Commit throw
        /// NullReferenceException if this was never called.
        /// </summary>
        public static void BeginTransaction(DbConnection dbs)
        {
            _trans = dbs.BeginTransaction();
        }

        public static void Rollback()
        {
            _trans.Rollback();
        }

        public static void Commit()
        {
            _trans.Commit();
        }

        /// <summary>
        /// Empties the content tables, removing group items before groups and template items before
        /// templates. Licenses, profiles and most settings are kept, and settings whose names
        /// contain "baread" are removed. VACUUM then shrinks the file. All statements go to the
        /// provider as one batch in a single command.
        /// </summary>
        public static void EraseDatabase()
        {
            string sql = @"delete from attributes;
delete from elements;
delete from pages;
delete from groupitems;
delete from groups;
delete from images;
delete from placedads;
delete from templateitems;
delete from templates;
delete from ads;
delete from accounts;
delete from settings where name like '%baread%';
vacuum;";

            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                var command = dbs.CreateCommand();
                command.CommandText = sql;
                command.ExecuteNonQuery();

                dbs.Close();
            }
        }
        #endregion

        /// <summary>
        /// Inserts a run record stamped with the local current time for the current profile.
        /// placelog.Id is then set to the highest id for that profile, not to the connection's last
        /// insert id.
        /// </summary>
        public static void AddPlaceLog(PlaceLog placelog)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                dbs.Execute(
                    @"INSERT INTO PLACELOG (PLACED,STARTTRACELOGID,PROFILEID) VALUES (@PLACED,@STARTTRACELOGID,@PROFILEID);",
                    new
                    {
                        PLACED = DateTime.Now,
                        STARTTRACELOGID = placelog.StartTraceLogId,
                        PROFILEID = _profileId
                    });

                placelog.Id = dbs.ExecuteScalar<int>("SELECT MAX(ID) FROM PLACELOG where PROFILEID = @PROFILEID",
                    new
                    {
                        PROFILEID = _profileId
                    });
            }
        }

        /// <summary>
        /// Inserts one ad result linked to placelog.Id. adlog.Id is then set to the table's highest
        /// id, and placelog.Id is copied into PlaceLogId.
        /// </summary>
        public static void AddAdLog(AdLog adlog, PlaceLog placelog)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                dbs.Execute(
                    @"INSERT INTO ADLOG (GROUPNAME,HEADER,NAME,TEMPLATE,PLUGIN,STATUS,MESSAGE,PLACED,PLACELOGID,TRACELOGID,ADSCANGROUPID) VALUES (@GROUPNAME,@HEADER,@NAME,@TEMPLATE,@PLUGIN,@STATUS,@MESSAGE,@PLACED,@PLACELOGID,@TRACELOGID,@ADSCANGROUPID);",
                    new
                    {
                        GROUPNAME = adlog.GroupName,
                        HEADER = adlog.Header,
                        NAME = adlog.Name,
                        TEMPLATE = adlog.Template,
                        PLUGIN = adlog.Plugin,
                        STATUS = adlog.Status,
                        MESSAGE = adlog.Message,
                        PLACED = adlog.Placed,
                        PLACELOGID = placelog.Id,
                        TRACELOGID = adlog.TraceLogId,
                        ADSCANGROUPID = adlog.LorvimexGroupId
                    });

                adlog.Id = dbs.ExecuteScalar<int>("SELECT MAX(ID) FROM ADLOG");
                adlog.PlaceLogId = placelog.Id;
            }
        }

        public static List<PlaceLog> GetPlaceLogs(bool onlyLatest = true)
        {
            var placelogdictionary = new Dictionary<long, PlaceLog>();

            // Dapper returns one (placelog, adlog) pair per joined row. funcMap folds the pairs
            // into one PlaceLog per id by keeping the first instance in placelogdictionary and
            // appending each adlog to its AdLogs. The dictionary, not the query result, is what
            // the method returns.
            Func<PlaceLog, AdLog, PlaceLog> funcMap = (placelog, adlog) =>
            {
                PlaceLog placelogEntry;

                if (!placelogdictionary.TryGetValue(placelog.Id, out placelogEntry))
                {
                    // The assignment inside Add both stores and selects the first instance, so
                    // later rows with the same id add to that object.
                    placelogdictionary.Add(placelog.Id, placelogEntry = placelog);
                }

                if (adlog != null)
                {
                    placelogEntry.AdLogs.Add(adlog);
                }

                return placelogEntry;
            };

            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                // onlyLatest reads only the newest run of the current profile, with a left join so
                // a run that placed no ads still appears with a null adlog.
                if (onlyLatest)
                {
                    dbs.Query(
                            @"select * from placelog
left join adlog on placelog.id = adlog.placelogid where placelog.id = (select max(id) from placelog  where profileid = @profileid)  and profileid = @profileid"
                            , funcMap, new
                            {
                                profileid = _profileId
                            }).AsQueryable();
                }
                else if (Factory.GetDatabaseType() == DatabaseType.MySql)
                {
                    dbs.Query(
                            @"select * from placelog
                  join adlog on placelog.id = adlog.placelogid
                  where profileid = @profileid and adlog.Placed > CURDATE() - INTERVAL 30 DAY"
                            , funcMap, new
                            {
                                profileid = _profileId
                            }).AsQueryable();
                }
                else
                {
                    dbs.Query(
                            @"select * from placelog
                  join adlog on placelog.id = adlog.placelogid
                  where profileid = @profileid and placelog.Placed > DATETIME('now', '-30 day')"
                            , funcMap, new
                            {
                                profileid = _profileId
                            }).AsQueryable();
                }


            }

            return placelogdictionary.Values.ToList();
        }

        /// <summary>
        /// Identification process. Sets the _licenseId and _profileId to the match of both in the database.
        /// If no match, then returns false else returns true.
        /// </summary>
        /// <param name="key">The key.</param>
        /// <returns></returns>
        public static bool Identify(string key)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                using (var command = dbs.CreateCommand())
                {
                    command.CommandText = "SELECT Id,ActiveProfileId FROM licenses WHERE `LICENSE` = @KEY";
                    // PostgreSQL does not accept backtick quoting, so the backticks are removed
                    // there.
                    if (_databaseType == DatabaseType.PostgreSql)
                    {
                        command.CommandText = command.CommandText.Replace("`", "");
                    }

                    AddParameter(command, "@KEY", key.ToLower());

                    var dr = command.ExecuteReader();
                    // The result of Read is ignored. With no row, GetInt32 throws, the catch
                    // returns false, and the current ids stay as they were. A NULL ActiveProfileId
                    // also ends in the catch.
                    dr.Read();

                    try
                    {
                        var licenseId = dr.GetInt32(0);
                        var profileId = dr.GetInt32(1);

                        SetLicenseId(licenseId);
                        SetProfileId(profileId);
                        dr.Close();
                        return true;
                    }
                    catch (Exception ex)
                    {
                        return false;
                    }

                }
            }
        }

        /// <summary>
        /// Updated the active profile id by taking it from a generated identity value
        /// </summary>
        /// <param name="id"></param>
        public static void UpdateActiveProfileId(int id)
        {
            // Changes only the current _licenseId row. The _profileId field is not updated here.
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                using (var command = dbs.CreateCommand())
                {
                    command.CommandText = "UPDATE licenses set ActiveProfileId = @ID WHERE ID = @LICENSEID";
                    AddParameter(command, "@ID", id);
                    AddParameter(command, "@LICENSEID", _licenseId);
                    command.ExecuteNonQuery();
                }
            }
        }

        /// <summary>
        /// Gets the number of licenses in the database
        /// </summary>
        /// <returns></returns>
        public static long GetNumberOfLicensesInDatabase()
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                using (var command = dbs.CreateCommand())
                {
                    command.CommandText = "SELECT count(Id) FROM licenses";

                    // The unboxing cast needs the provider to return Int64 for COUNT, which
                    // SQLite, MySQL and PostgreSQL do.
                    var result = (long)command.ExecuteScalar();

                    return result;
                }
            }
        }

        /// <summary>
        /// Creates a license row and a Default profile for it, points ActiveProfileId at that
        /// profile, makes both current, and records dbuid as the global databaseid. It returns
        /// false in every case.
        /// </summary>
        public static bool InsertLicenseIdentity(string key, string dbuid)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                using (var command = dbs.CreateCommand())
                {
                    // ACTIVEPROFILEID starts at -1 because the profile it will point to does not
                    // exist yet.
                    command.CommandText = "INSERT INTO LICENSES (LICENSE,ACTIVEPROFILEID) VALUES (@LICENSE,-1);";
                    

                    AddParameter(command, "@LICENSE", key);

                    command.ExecuteNonQuery();

                    // Each GetLatestId call directly follows its own insert on the same
                    // connection, so it reads the id that insert produced.
                    var licenseid = GetLatestId(dbs);

                    command.Parameters.Clear();
                    command.CommandText = "INSERT INTO PROFILES (NAME,LICENSEID) VALUES ('Default',@LICENSEID);";

                    AddParameter(command, "@LICENSEID", licenseid);

                    command.ExecuteNonQuery();

                    var profileid = GetLatestId(dbs);

                    command.Parameters.Clear();
                    // The row is found by key text, so every row holding this key ends up pointing
                    // at the new profile.
                    command.CommandText = "UPDATE LICENSES SET ACTIVEPROFILEID = @PROFILEID WHERE LICENSE = @LICENSE;";
                    AddParameter(command, "@PROFILEID", profileid);
                    AddParameter(command, "@LICENSE", key);

                    command.ExecuteNonQuery();

                    // SaveGlobalSetting opens its own connection, so databaseid is written before
                    // this connection is disposed.
                    SetLicenseId(licenseid);
                    SetProfileId(profileid);
                    SaveGlobalSetting("databaseid", dbuid);
                }
            }
            return false;
        }

        /// <summary>
        /// Picks a key automatically only when exactly one distinct non-null key exists and the
        /// database is SQLite. Otherwise it returns an empty string, which leaves SetupConnection
        /// without a key.
        /// </summary>
        public static string FigureOutActiveLicense()
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                var selectedLicense = dbs.Query<string>("SELECT DISTINCT LICENSE FROM LICENSES WHERE LICENSE IS NOT NULL").ToList();
                // Use the only license as a connection
                if (selectedLicense.Count().Equals(1) && _databaseType.Equals(DatabaseType.Sqlite))
                {
                    return selectedLicense.First();
                }
            }
            return string.Empty;
        }

        /// <summary>
        /// Retrieves a collection of PlaceLogs which has daysago less than passed date
        /// </summary>
        /// <param name="days">The number of days the log should not be older than.</param>
        /// <param name="notMoreThanDaysAgo">If the log is not older than a certain amount of days back.</param>
        /// <returns></returns>
        public static List<PlaceLog> GetPlaceLogs(int days, int notMoreThanDaysAgo = 0)
        {
            var placelogdictionary = new Dictionary<long, PlaceLog>();

            Func<PlaceLog, AdLog, PlaceLog> funcMap = (placelog, adlog) =>
            {
                PlaceLog placelogEntry;

                if (!placelogdictionary.TryGetValue(placelog.Id, out placelogEntry))
                {
                    placelogdictionary.Add(placelog.Id, placelogEntry = placelog);
                }

                if (adlog != null)
                {
                    placelogEntry.AdLogs.Add(adlog);
                }

                return placelogEntry;
            };

            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                // The day counts are concatenated into the SQL. For example, days 7 with
                // notMoreThanDaysAgo 1 keeps ads placed between 7 days ago and 1 day ago. With the
                // default 0, the upper bound is today's midnight on MySQL (CURDATE) and the
                // current UTC time elsewhere (DATETIME('now')).
                if (Factory.GetDatabaseType() == DatabaseType.MySql)
                    dbs.Query(
                            @"select * from placelog
                  join adlog on placelog.id = adlog.placelogid
                  where profileid = @profileid and adlog.Placed >= CURDATE() - INTERVAL " + days + " DAY and adlog.Placed <= CURDATE() - INTERVAL " + notMoreThanDaysAgo + " DAY"
                            , funcMap, new
                            {
                                profileid = _profileId
                            }).AsQueryable();
                else
                    dbs.Query(
                            @"select * from placelog
                  join adlog on placelog.id = adlog.placelogid
                  where profileid = @profileid and adlog.Placed >= DATETIME('now', '-" + days + " day') and adlog.Placed <= DATETIME('now', '-" + notMoreThanDaysAgo + " day')"
                            , funcMap, new
                            {
                                profileid = _profileId
                            }).AsQueryable();

                dbs.Close();
            }

            return placelogdictionary.Values.ToList();
        }

        #region GroupFunctions
        /// <summary>
        /// Deletes the group by id. What happens to its group items depends on the schema's foreign
        /// keys. Always returns true.
        /// </summary>
        public static object DeleteGroup(Group group)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                using (var command = dbs.CreateCommand())
                {
                    var sql =
                        @" DELETE from groups where id = @id".Trim();

                    command.CommandText = sql;

                    AddParameter(command, "@id", group.Id);

                    command.ExecuteNonQuery();
                }

                dbs.Close();

                return true;
            }
        }

        /// <summary>
        /// Removes every group in all profiles that has no groupitems row.
        /// </summary>
        public static object DeleteEmptyGroups()
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                using (var command = dbs.CreateCommand())
                {
                    var sql =
                        @"delete from groups where not exists (select 1 from groupitems where groupid = groups.id)".Trim();

                    command.CommandText = sql;

                    command.ExecuteNonQuery();
                }
                dbs.Close();

                return true;
            }
        }

        /// <summary>
        /// Inserts a group item, then moves its placed history to a freshly computed hash. The last
        /// placed info is read under the old hash, the placedads row is renamed to the new hash,
        /// and LastPlaced and LastPlacedUrl are copied onto content.
        /// </summary>
        public static object AddContentToGroup(GroupContents content)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                using (var command = dbs.CreateCommand())
                {
                    var sql =
                        @"
INSERT INTO groupitems
                (groupid,
                 accountid,
                 templateitemid,
                 place)
    VALUES      (@groupid,
                 @accountid,
                 @templateitemid,
                 @place) 
".Trim();

                    command.CommandText = sql;

                    AddParameter(command, "@groupid", content.GroupId, DbType.Int32);
                    if (content.Template != null)
                    {
                        // The item stores the category's template item id, not the template id.
                        AddParameter(command, "@templateitemid", content.Category.Id, DbType.Int32);
                        // A template with an empty Title is reloaded in full before GetSHA512Hash
                        // runs below, so the hash is computed from the complete template.
                        if (string.IsNullOrEmpty(content.Template.Title))
                        {
                            content.Template = GetTemplate(content.Template.Id);
                        }
                    }
                    else
                    {
                        AddParameter(command, "@templateid", null, DbType.Int32);
                    }

                    if (content.Account != null)
                    {
                        AddParameter(command, "@accountid", content.Account.Id);
                    }
                    else
                    {
                        AddParameter(command, "@accountid", null, DbType.Int32);
                    }

                    DateTime? d = null;
                    string url = null;
                    string message = null;

                    // GetLastPlacedInfo and UpdateLastPlacedInfoHash each open their own
                    // connection, and both run before this insert.
                    GetLastPlacedInfo(content.SHA512Hash, ref d, ref url, ref message);

                    var oldHash = content.SHA512Hash;

                    content.SHA512Hash = content.GetSHA512Hash();
                    UpdateLastPlacedInfoHash(oldHash, content.SHA512Hash);

                    content.LastPlaced = d;
                    content.LastPlacedUrl = url;

                    AddParameter(command, "@place", content.Place, DbType.Boolean);
                    AddParameter(command, "@hash", content.SHA512Hash, DbType.String);

                    command.ExecuteNonQuery();
                    // Read on the same connection straight after the insert.
                    content.Id = GetLatestId(dbs);
                }

                dbs.Close();

                return true;
            }
        }
        /// <summary>
        /// This is used to reset the place position
        /// </summary>
        /// <param name="content">The content.</param>
        /// <returns></returns>
        public static object UpdatePlace(GroupContents content)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                UpdatePlace(content, dbs);

                dbs.Close();

                return true;
            }
        }

        /// <summary>
        /// Writes only the place flag, as a boolean, of the item with content.Id, using the
        /// caller's connection.
        /// </summary>
        public static object UpdatePlace(GroupContents content, IDbConnection dbs)
        {
            using (var command = dbs.CreateCommand())
            {
                var sql =
                    @"
 UPDATE groupitems
    SET    place = @place
    WHERE  ID = @id 
".Trim();

                command.CommandText = sql;

                AddParameter(command, "@id", content.Id, DbType.Int32);

                AddParameter(command, "@place", content.Place, DbType.Boolean);

                command.ExecuteNonQuery();
            }

            return true;
        }

        /// <summary>
        /// Updates the category, account and place of an existing item. With a template present the
        /// template is reloaded in full; without one the content hash is recomputed.
        /// content.Category must be set, because its Id is read in both cases. A null account
        /// stores NULL.
        /// </summary>
        public static object UpdateContentInGroup(GroupContents content)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                using (var command = dbs.CreateCommand())
                {
                    var sql =
                        @"
 UPDATE groupitems
    SET    templateitemid = @templateitemid,
           accountid=@accountid,
           place = @place
    WHERE  ID = @id 
".Trim();

                    command.CommandText = sql;

                    AddParameter(command, "@id", content.Id, DbType.Int32);

                    if (content.Template != null)
                    {
                        content.Template = GetTemplate(content.Template.Id);
                    }
                    else
                    {
                        content.SHA512Hash = content.GetSHA512Hash();
                    }

                    AddParameter(command, "@templateitemid", content.Category.Id, DbType.Int32);

                    long? acccountId = null;

                    if (content.Account != null)
                    {
                        acccountId = content.Account.Id;
                    }

                    AddParameter(command, "@accountid", acccountId, DbType.Int32);
                    AddParameter(command, "@place", content.Place, DbType.Boolean);

                    var rows = command.ExecuteNonQuery();

                    // Writes the affected row count to the trace listeners. A count of 0 means no
                    // item has content.Id.
                    Trace.WriteLine($"{rows} records updated");
                }

                dbs.Close();

                return true;
            }
        }

        /// <summary>
        /// Creatres new group in the database
        /// </summary>
        /// <param name="group">The group.</param>
        /// <returns></returns>
        public static bool CreateGroup(Group group)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                return CreateGroup(group, dbs);


            }
        }

        /// <summary>
        /// Inserts the group for the current profile and sets group.Id from the same connection.
        /// The caller's connection is left open.
        /// </summary>
        public static bool CreateGroup(Group group, DbConnection dbs)
        {
            using (var command = dbs.CreateCommand())
            {
                var sql =
                    @"
    INSERT INTO groups
                (name,
                 description,
                 profileid)
    VALUES      (@name,
                 @description,
                 @profileid) 
".Trim();

                command.CommandText = sql;

                if (_databaseType == DatabaseType.PostgreSql)
                {
                    // On PostgreSQL every occurrence of groups in the text is double-quoted.
                    command.CommandText = command.CommandText.Replace("groups", "\"groups\"");
                }

                AddParameter(command, "@name", group.Name);
                AddParameter(command, "@description", group.Description);
                AddParameter(command, "@profileid", _profileId);

                command.ExecuteNonQuery();

                group.Id = GetLatestId(dbs);

                return true;
            }
        }

        /// <summary>
        /// Changes the name and description only. The owning profile is not changed.
        /// </summary>
        public static bool UpdateGroup(Group group)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                using (var command = dbs.CreateCommand())
                {
                    var sql =
                        @"
    UPDATE groups SET
                name=@NAME,
                description=@DESCRIPTION
    WHERE
                id = @ID
".Trim();
                    command.CommandText = sql;

                    AddParameter(command, "@NAME", group.Name);
                    AddParameter(command, "@DESCRIPTION", group.Description);
                    AddParameter(command, "@ID", group.Id);


                    command.ExecuteNonQuery();
                }
                dbs.Close();
                return true;
            }
        }

        /// <summary>
        /// Deletes the group items whose templateid equals the template's id, and always returns
        /// true.
        /// </summary>
        public static bool DeleteGroupContentByTemplate(Template template)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                var sql = @"
    DELETE from groupitems where templateid = @id
".Trim();

                var command = dbs.CreateCommand();

                command.CommandText = sql;

                AddParameter(command, "@id", template.Id, DbType.Int32);


                command.ExecuteNonQuery();

                return true;
            }
        }

        /// <summary>
        /// Deletes a single group item by id, and always returns true.
        /// </summary>
        public static bool DeleteContentFromGroup(GroupContents content)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                using (var command = dbs.CreateCommand())
                {
                    var sql =
                        @"
    DELETE from groupitems where id = @id
".Trim();

                    command.CommandText = sql;

                    AddParameter(command, "@id", content.Id, DbType.Int32);


                    command.ExecuteNonQuery();


                }
                dbs.Close();

                return true;
            }
        }

        public static List<GroupContents> GetGroupContentByDate(DateTime value)
        {
            // Column order drives Dapper's split on each column named id: GroupContents, then
            // Account (gi.accountid), PluginCategory (gi.TemplateItemId with the ti columns) and
            // Template (ti.TemplateId). Rows without placedads have a NULL date, so the date test
            // drops them.
            var sql =
                @"
select 
  gi.id id, 
  gi.groupid groupid, 
  gi.place place, 
  placedads.date lastplaced, 
  placedads.info lastplacedurl, 
  ti.hash Sha512Hash,
  gi.accountid id, 
  gi.TemplateItemId id,
  ti.Name,
  ti.`GROUP`,
  ti.Header,
  ti.Plugin,
  ti.Hash Sha512Hash,
  ti.url,
  ti.TemplateId id
from groupitems gi 
  join templateitems ti on 
    ti.id = gi.templateitemid 
  join groups on groups.id = gi.GroupId
  left join placedads on 
    placedads.hash = ti.hash 
where
groups.profileid=@profileid and 
date >= @date
".Trim();
            var items = new
            {
                date = value,
                profileId = _profileId
            };
            return GetGroupContent(sql, items);
        }

        public static List<GroupContents> GetGroupContentByInfo(string value)
        {
            var sql =
                @"
select 
  gi.id id, 
  gi.groupid groupid, 
  gi.place place, 
  placedads.date lastplaced, 
  placedads.info lastplacedurl, 
  ti.hash Sha512Hash,
  gi.accountid id, 
  gi.TemplateItemId id,
  ti.Name,
  ti.`GROUP`,
  ti.Header,
  ti.Plugin,
  ti.Hash Sha512Hash,
  ti.url,
  ti.TemplateId id
from groupitems gi 
  join templateitems ti on 
    ti.id = gi.templateitemid 
  left join placedads on 
    placedads.hash = ti.hash 
  join groups on groups.id = gi.GroupId
WHERE placedads.Info LIKE @info and groups.profileid=@profileid  
".Trim();
            // Only a leading % is added, so info must end with the value. For example, "123"
            // matches "item/123" but not "123/edit".
            var items = new
            {
                info = "%" + value,
                profileId = _profileId
            };
            return GetGroupContent(sql, items);
        }

        /// <summary>
        /// Filters on the account id alone, so items from every profile's groups are included.
        /// </summary>
        public static List<GroupContents> GetGroupContentByAccount(Account value)
        {
            var sql =
                @"
select 
  gi.id id, 
  gi.groupid groupid, 
  gi.place place, 
  placedads.date lastplaced, 
  placedads.info lastplacedurl, 
  ti.hash Sha512Hash,
  gi.accountid id, 
  gi.TemplateItemId id,
  ti.Name,
  ti.`GROUP`,
  ti.Header,
  ti.Plugin,
  ti.Hash Sha512Hash,
  ti.url,
  ti.TemplateId id
from groupitems gi 
  join templateitems ti on 
    ti.id = gi.templateitemid 
  left join placedads on 
    placedads.hash = ti.hash 
WHERE gi.accountid = @accountId
".Trim();
            var items = new
            {
                accountId = value.Id
            };
            return GetGroupContent(sql, items);
        }

        /// <summary>
        /// Returns the items of one group. includeFullTemplate chooses between full templates and
        /// bare template rows.
        /// </summary>
        public static List<GroupContents> GetGroupContent(Group group, bool includeFullTemplate = true)
        {
            var sql =
                @"
select 
  gi.id id, 
  gi.groupid groupid, 
  gi.place place, 
  placedads.date lastplaced, 
  placedads.info lastplacedurl, 
  ti.hash Sha512Hash,
  gi.accountid id, 
  gi.TemplateItemId id,
  ti.Name,
  ti.`GROUP`,
  ti.Header,
  ti.Plugin,
  ti.Hash Sha512Hash,
  ti.url,
  ti.TemplateId id
from groupitems gi 
  join templateitems ti on 
    ti.id = gi.templateitemid 
  left join placedads on 
    placedads.hash = ti.hash 
where  groupid = @ID
".Trim();
            var items = new
            {
                ID = group.Id
            };
            return GetGroupContent(sql, items, includeFullTemplate);
        }

        private static List<GroupContents> GetGroupContent(string sql, object sqlObject, bool includeFullTemplate = true)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                // On PostgreSQL, `GROUP` is first lowercased and then all backticks become double
                // quotes, giving "group".
                if (_databaseType == DatabaseType.PostgreSql)
                    sql = sql.Replace("`GROUP`", "`group`").Replace("`", "\"");

                // Four types are split from each row on the id columns. The lambda attaches the
                // account, category and template objects to the content.
                var res = dbs.Query<GroupContents, Account, PluginCategory, Template, GroupContents>(sql,
                    (content, account, category, template) =>
                    {
                        content.Category = category;
                        content.Template = template;
                        content.Account = account;
                        return content;
                    }, sqlObject).ToList();

                // Each item is completed on the same open connection. The template is loaded in
                // full when includeFullTemplate is set and a template exists, or as the bare
                // templates row otherwise. A bare row keeps the price in cents, so 1250 stays
                // "1250" instead of "12.5".
                res.ForEach(content =>
                {
                    if (includeFullTemplate)
                    {
                        if (content.Template != null)
                        {
                            content.Template = GetTemplate(content.Template.Id, dbs);
                        }
                    }
                    else
                    {
                        content.Template = GetTemplate(content.Template.Id, dbs, true);
                    }

                    if (content.Account != null)
                    {
                        // Re-reading the account returns null when its row has no plugin name, and
                        // that null replaces the mapped account.
                        content.Account = GetAccount(content.Account.Id, dbs);
                    }
                });
                return res;
            }
        }

        public static List<Group> GetGroups()
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                return GetGroups(dbs);
            }
        }

        /// <summary>
        /// Returns only the current profile's groups, mapped by Dapper.
        /// </summary>
        public static List<Group> GetGroups(DbConnection dbs)
        {
            var sql =
                @"
    SELECT g.Id Id,
           g.name,
           g.description
    FROM   GROUPS g
    WHERE  g.profileid = @profileid
".Trim();

            return dbs.Query<Group>(sql, new
            {
                profileid = _profileId
            }).ToList();
        }


        #endregion

        public static string SaveImage(byte[] data)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                return SaveImage(data, dbs);


            }
        }

        /// <summary>
        /// Deduplicates by the MD5 of the bytes: an image with the same hash is reused, otherwise a
        /// new one is inserted. The hex hash is returned; templates keep it in Images and it is
        /// turned back into an id when links are saved.
        /// </summary>
        public static string SaveImage(byte[] data, IDbConnection dbs)
        {
            using (var command = dbs.CreateCommand())
            {

                var md5 = GetMd5Hash(data);

                command.CommandText = "SELECT ID FROM IMAGES WHERE Md5 = @Md5".Trim();
                AddParameter(command, "@Md5", md5);

                var id = command.ExecuteScalar();

                // Convert.ToInt32(null) is 0, so a missing row takes the insert branch.
                if (Convert.ToInt32(id) == 0)
                {
                    command.Parameters.Clear();
                    command.CommandText = "INSERT INTO IMAGES (Md5,IMAGE) VALUES (@Md5,@IMAGE)";
                    AddParameter(command, "@Md5", md5);
                    AddParameter(command, "@IMAGE", data, DbType.Object);
                    command.ExecuteNonQuery();
                }

                return md5;
            }
        }

        /// <summary>
        /// Looks up the hash's id, then the id's bytes. Returns null when the hash is unknown.
        /// </summary>
        public static byte[] GetImage(string md5)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                using (var command = dbs.CreateCommand())
                {
                    command.CommandText = "SELECT ID FROM IMAGES WHERE Md5 = @Md5";

                    AddParameter(command, "@Md5", md5);

                    var id = command.ExecuteScalar();

                    if (Convert.ToInt32(id) == 0)
                    {
                        return null;
                    }

                    command.Parameters.Clear();
                    command.CommandText = "SELECT IMAGE FROM IMAGES WHERE ID = @ID";

                    AddParameter(command, "@ID", id);

                    return (byte[])command.ExecuteScalar();
                }
            }
        }

        /// <summary>
        /// Deletes every image whose left join through templateimages to templates yields no
        /// template, whether it has no link or a link to a deleted template. Always returns true.
        /// </summary>
        public static bool CleanUnusedImages(bool vacuum = false)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                using (var command = dbs.CreateCommand())
                {
                    var sql =
                        @"
delete from images where id in (
select i.id from images i
left join templateimages ti on ti.ImageId = i.id
left join templates t on t.Id = ti.templateid
where t.id is null);
".Trim();
                    command.CommandText = sql;
                    command.ExecuteNonQuery();
                    return true;
                }
            }
        }

        /// <summary>
        /// Returns the 16-byte MD5 as 32 lowercase hex characters, two per byte. For example, bytes
        /// 0x0A and 0xFF become "0aff".
        /// </summary>
        private static string GetMd5Hash(byte[] buffer)
        {
            // Create new MD5
            var md5CryptoServiceProvider = MD5.Create();

            var hash = md5CryptoServiceProvider.ComputeHash(buffer);

            // Return the String version of the hash.
            var stringBuilder = new StringBuilder();
            for (int i = 0; i <= hash.Length - 1; i++)
            {
                stringBuilder.Append(hash[i].ToString("x2"));
            }

            return stringBuilder.ToString();
        }

        /// <summary>
        /// The comparison ignores case, so a hash stored in uppercase still matches.
        /// </summary>
        private static bool VerifyMd5Hash(string hash, byte[] buffer)
        {
            // Hash the input.
            MD5 md5Hash = MD5.Create();
            string hashOfInput = GetMd5Hash(buffer);

            // Create a StringComparer an compare the hashes.
            StringComparer comparer = StringComparer.OrdinalIgnoreCase;

            if (0 == comparer.Compare(hashOfInput, hash))
                return true;
            else
                return false;
        }

        /// <summary>
        /// Saves the template row on a new connection, then rewrites its images, features and
        /// categories on that same connection.
        /// </summary>
        public static bool UpdateTemplate(Template template)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                return UpdateTemplate(template, dbs);
            }
        }

        /// <summary>
        /// AddTemplate also calls this directly after its insert, so the child tables are filled
        /// for new templates as well.
        /// </summary>
        public static bool UpdateTemplate(Template template, IDbConnection dbs)
        {
            using (var command = dbs.CreateCommand())
            {
                var sql =
                    @"UPDATE TEMPLATES SET EXTRA=@EXTRA,PRICE=@PRICE,TITLE=@TITLE,DESCRIPTION=@DESCRIPTION,URL=@URL,SKU=@SKU,DeliveryOption=@DeliveryOption,PRICEOPTION=@PRICEOPTION,`CONDITION`=@CONDITION,PAYPAL=@PAYPAL,CPC=@CPC,DAILYBUDGET=@DAILYBUDGET,TOTALBUDGET=@TOTALBUDGET,GROUPNAME=@GROUPNAME,EXTERNALID=@EXTERNALID,EXTERNALNAME=@EXTERNALNAME,ALWAYSPLACEPAID=@ALWAYSPLACEPAID,TRANSPORT=@TRANSPORT,PACKETSIZE=@PACKETSIZE,SHIPPINGCOST=@SHIPPINGCOST WHERE ID = @ID";
                if (_databaseType == DatabaseType.PostgreSql)
                {
                    // PostgreSQL does not use backticks, so CONDITION is sent unquoted there.
                    sql = sql.Replace("`", "");
                }

                command.CommandText = sql;

                AddParameter(command, "@EXTRA", template.Extra);

                var price = 0.0;

                // The price is parsed in the current culture, and text that fails to parse gives
                // 0. It is stored as whole cents: "12.5" in a dot-decimal culture becomes 1250,
                // and template.Price is rewritten as "12.5".
                double.TryParse(template.Price, out price);
                //INT TYPE is used to store prices
                AddParameter(command, "@PRICE", price * 100, DbType.Int32);
                template.Price = price.ToString(CultureInfo.CurrentCulture);

                AddParameter(command, "@TITLE", template.Title);
                AddParameter(command, "@DESCRIPTION", template.Description);
                AddParameter(command, "@URL", template.Url);
                AddParameter(command, "@SKU", template.SKU);
                AddParameter(command, "@DeliveryOption", (int)template.DeliveryOption);
                AddParameter(command, "@PRICEOPTION", (int)template.PriceOption);
                AddParameter(command, "@CONDITION", (int)template.Condition);
                AddParameter(command, "@PAYPAL", Convert.ToInt32(template.Paypal));
                AddParameter(command, "@ALWAYSPLACEPAID", Convert.ToInt32(template.AlwaysPlacePaid));
                AddParameter(command, "@GROUPNAME", template.GroupName);
                AddParameter(command, "@EXTERNALID", template.ExternalId);
                AddParameter(command, "@EXTERNALNAME", template.ExternalName);
                AddParameter(command, "@CPC", template.CPC, DbType.String);
                AddParameter(command, "@DAILYBUDGET", template.DailyBudget, DbType.String);
                AddParameter(command, "@TOTALBUDGET", template.TotalBudget, DbType.String);
                AddParameter(command, "@TRANSPORT", (int)template.Transport);
                AddParameter(command, "@PACKETSIZE", (int)template.PacketSize);
                AddParameter(command, "@SHIPPINGCOST", template.ShippingCost);

                AddParameter(command, "@ID", template.Id, DbType.Int32);

                command.ExecuteNonQuery();
            }

            // The child rows are replaced after the row update. These helpers delete and reinsert,
            // so feature and template item ids change on every save.
            SaveImagesForTemplate(dbs, template);
            SaveFeatures(template, dbs);
            SaveCategories(template, dbs);

            return true;
        }

        private static void SaveCategories(Template template)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                SaveCategories(template, dbs);
            }
        }

        /// <summary>
        /// Recreates all template items of the template. Each item's hash uses the template and the
        /// first account of the current profile with the same plugin. When no such account exists,
        /// First throws and the empty catch skips that category, which is then not saved.
        /// </summary>
        private static void SaveCategories(Template template, IDbConnection dbs)
        {
            using (var command = dbs.CreateCommand())
            {
                command.CommandText = "DELETE FROM TEMPLATEITEMS WHERE TEMPLATEID = @TEMPLATEID";

                AddParameter(command, "@TEMPLATEID", template.Id);
                command.ExecuteNonQuery();
            }

            foreach (var category in template.PluginCategories)
            {
                try
                {
                    using (var command = dbs.CreateCommand())
                    {
                        command.CommandText =
                            "INSERT INTO TEMPLATEITEMS (TEMPLATEID,NAME,`GROUP`,HEADER,PLUGIN,URL,HASH) VALUES (@TEMPLATEID,@NAME,@GROUP,@HEADER,@PLUGIN,@URL,@HASH)";

                        if (_databaseType == DatabaseType.PostgreSql)
                        {
                            command.CommandText =
                                "INSERT INTO TEMPLATEITEMS (TEMPLATEID,NAME,\"group\",HEADER,PLUGIN,URL,HASH) VALUES (@TEMPLATEID,@NAME,@GROUP,@HEADER,@PLUGIN,@URL,@HASH)";
                        }

                        AddParameter(command, "@TEMPLATEID", template.Id);
                        AddParameter(command, "@NAME", category.Name);
                        AddParameter(command, "@GROUP", category.Group);
                        AddParameter(command, "@HEADER", category.Header);
                        AddParameter(command, "@PLUGIN", category.Plugin);
                        AddParameter(command, "@URL", category.Url);

                        var account = GetAccounts(0, dbs).First(x => x.Plugin.Equals(category.Plugin));

                        category.SHA512Hash = category.GetSHA512Hash(template, account);

                        AddParameter(command, "@HASH", category.SHA512Hash);

                        command.ExecuteNonQuery();

                        // The new id is written back to the category as an int.
                        category.Id = (int)GetLatestId(dbs);
                    }
                }
                catch (Exception ex)
                {
                }

            }

        }

        private static void SaveFeatures(Template template)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                SaveFeatures(template, dbs);
            }
        }


        /// <summary>
        /// Replaces the template's features: all rows are deleted first, then each entry of
        /// template.Features is inserted with its plugin.
        /// </summary>
        private static void SaveFeatures(Template template, IDbConnection dbs)
        {
            using (var command = dbs.CreateCommand())
            {
                command.CommandText = "DELETE FROM FEATURES WHERE TEMPLATEID = @TEMPLATEID";
                AddParameter(command, "@TEMPLATEID", template.Id);
                command.ExecuteNonQuery();
            }

            foreach (var feature in template.Features)
            {
                using (var command = dbs.CreateCommand())
                {
                    command.CommandText =
                        "INSERT INTO FEATURES (TEMPLATEID,NAME,VALUE,PLUGIN) VALUES (@TEMPLATEID,@NAME,@VALUE,@PLUGIN)";

                    AddParameter(command, "@TEMPLATEID", template.Id);
                    AddParameter(command, "@NAME", feature.Name);
                    AddParameter(command, "@VALUE", feature.Value);
                    AddParameter(command, "@PLUGIN", feature.Plugin);

                    command.ExecuteNonQuery();
                }
            }
        }

        /// <summary>
        /// Relinks images by slot. Each hash in template.Images is resolved to an image id and
        /// stored with a 1-based slot number, so the third hash becomes slot 3. The images must
        /// already have been saved with SaveImage for the MD5 lookup to find them.
        /// </summary>
        private static bool SaveImagesForTemplate(IDbConnection dbs, Template template)
        {
            using (var command = dbs.CreateCommand())
            {
                command.CommandText = $"DELETE FROM TEMPLATEIMAGES WHERE TEMPLATEID = {template.Id}";
                command.ExecuteNonQuery();

                for (int i = 0; i < template.Images.Count; i++)
                {
                    command.Parameters.Clear();
                    command.CommandText = "SELECT ID FROM IMAGES WHERE MD5 = @MD5";
                    AddParameter(command, "@MD5", template.Images[i]);
                    var id = command.ExecuteScalar();

                    command.Parameters.Clear();
                    command.CommandText =
                        $"INSERT INTO TEMPLATEIMAGES (SLOTNUMBER,TEMPLATEID,IMAGEID) VALUES ({i + 1},{template.Id},{id})";
                    command.ExecuteNonQuery();
                }
            }

            return true;
        }

        /// <summary>
        /// Null, empty and "0" all count as missing and are written as NULL. The non-short-circuit
        /// | evaluates both tests, and neither has side effects.
        /// </summary>
        private static string ReturnNullIfEmpty(string value)
        {
            if (string.IsNullOrEmpty(value) | value == "0")
            {
                return null;
            }

            return value;
        }

        /// <summary>
        /// Inserts the template for the current profile, sets template.Id from the same connection,
        /// then runs UpdateTemplate, which writes the same columns again and creates the images,
        /// features and categories.
        /// </summary>
        public static object AddTemplate(Template template, IDbConnection dbs)
        {
            using (var command = dbs.CreateCommand())
            {
                command.CommandText =
                    "INSERT INTO TEMPLATES (EXTRA,PRICE,TITLE,DESCRIPTION,GROUPNAME,URL,SKU,EXTERNALID,EXTERNALNAME,DELIVERYOPTION,PRICEOPTION,`CONDITION`,PAYPAL,CPC,DAILYBUDGET,TOTALBUDGET,PROFILEID,ALWAYSPLACEPAID,TRANSPORT,PACKETSIZE,SHIPPINGCOST) VALUES (@EXTRA,@PRICE,@TITLE,@DESCRIPTION,@GROUPNAME,@URL,@SKU,@EXTERNALID,@EXTERNALNAME,@DELIVERYOPTION,@PRICEOPTION,@CONDITION,@PAYPAL,@CPC,@DAILYBUDGET,@TOTALBUDGET,@PROFILEID,@ALWAYSPLACEPAID,@TRANSPORT,@PACKETSIZE,@SHIPPINGCOST)";
                if (_databaseType == DatabaseType.PostgreSql)
                    command.CommandText = command.CommandText.Replace("`", "");

                AddParameter(command, "@EXTRA", template.Extra);
                // INT type used to store prices
                AddParameter(command, "@PRICE", double.Parse(template.Price, CultureInfo.CurrentCulture) * 100, DbType.Int32);
                // double.Parse throws on text that does not parse, unlike the TryParse in
                // UpdateTemplate. The text is normalised: "10.50" becomes "10.5" in a dot-decimal
                // culture.
                template.Price = double.Parse(template.Price, CultureInfo.CurrentCulture).ToString(CultureInfo.CurrentCulture);
                AddParameter(command, "@TITLE", template.Title);
                AddParameter(command, "@DESCRIPTION", template.Description);
                AddParameter(command, "@GROUPNAME", template.GroupName);
                // NULL is stored for an empty or "0" URL, SKU or external field, but the
                // UpdateTemplate call below then writes the raw values into these columns.
                AddParameter(command, "@URL", ReturnNullIfEmpty(template.Url));
                AddParameter(command, "@SKU", ReturnNullIfEmpty(template.SKU));
                AddParameter(command, "@EXTERNALID", ReturnNullIfEmpty(template.ExternalId));
                AddParameter(command, "@EXTERNALNAME", ReturnNullIfEmpty(template.ExternalName));
                // Enums and bools go through the Int32 overload, which converts them to their
                // integer values.
                AddParameter(command, "@DELIVERYOPTION", template.DeliveryOption, DbType.Int32);
                AddParameter(command, "@PRICEOPTION", template.PriceOption, DbType.Int32);
                AddParameter(command, "@CONDITION", template.Condition, DbType.Int32);
                AddParameter(command, "@PAYPAL", template.Paypal, DbType.Int32);
                AddParameter(command, "@ALWAYSPLACEPAID", template.AlwaysPlacePaid, DbType.Int32);
                AddParameter(command, "@CPC", template.CPC, DbType.String);
                AddParameter(command, "@DAILYBUDGET", template.DailyBudget, DbType.String);
                AddParameter(command, "@TOTALBUDGET", template.TotalBudget, DbType.String);
                AddParameter(command, "@PROFILEID", _profileId, DbType.Int32);
                AddParameter(command, "@TRANSPORT", (int)template.Transport);
                AddParameter(command, "@PACKETSIZE", (int)template.PacketSize);
                AddParameter(command, "@SHIPPINGCOST", template.ShippingCost);

                command.ExecuteNonQuery();

                template.Id = GetLatestId(dbs);

                UpdateTemplate(template, dbs);

                return true;
            }
        }

        public static object AddTemplate(Template template)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                return AddTemplate(template, dbs);


            }
        }

        /// <summary>
        /// Loads all feature rows of the template on a new connection. The numeric id is
        /// concatenated into the SQL.
        /// </summary>
        public static List<PluginFeatureValue> GetLinkedFeatures(Template template)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                return
                    dbs.Query<PluginFeatureValue>("SELECT * FROM Features where templateid=" + template.Id.ToString())
                        .ToList();
            }
        }

        /// <summary>
        /// Removes only the templates row. What happens to its child rows depends on the schema.
        /// </summary>
        public static object DeleteTemplate(Template template)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                using (var command = dbs.CreateCommand())
                {
                    command.CommandText =
                        "DELETE FROM TEMPLATES WHERE ID = @ID";

                    AddParameter(command, "@ID", template.Id, DbType.Int32);
                    command.ExecuteNonQuery();

                    return true;
                }
            }
        }

        public static List<Template> Testing()
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                var sql = @"select * from templates t
join templateimages ti on t.Id = ti.TemplateId
join images i on i.id = ti.imageid;";

                dbs.Query<object, object, object, object>(sql, (s1, s2, s3) => s1);

                Debugger.Break();

                sql = @"select * from templates;
                        select * from templateimages where templateid = @id;
                        select * from images where id = @id";

                var multi = dbs.QueryMultiple(sql, new
                {
                    id = 3
                });

                multi.Read();

                multi.Read();
            }

            return null;
        }

        /// <summary>
        /// Loads every template of the current profile with one joined query. The ORDER BY groups
        /// rows by template, then item, feature and image slot. AddIfNotLast is given each
        /// template's id as its predicate, and templates.Last() is then used as the entry the
        /// current row belongs to.
        /// </summary>
        public static List<Template> GetTemplates()
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();


                var templates = new List<Template>();

                var sql = @"SELECT t.id, 
       t.`group`, 
       t.extra, 
       t.price, 
       t.title, 
       t.description, 
       t.CONDITION, 
       t.priceoption, 
       t.deliveryoption, 
       t.url,
       t.sku, 
       t.paypal, 
       t.alwaysplacepaid,
       t.cpc,
       t.dailybudget,
       t.totalbudget,
       t.groupname, 
       t.externalid, 
       t.externalname, 
       t.profileid, 
       t.packetsize,
       t.transport,
       t.shippingcost,
       i.id,
       i.md5 Md5,
       f.id, 
       f.templateid, 
       f.name, 
       f.value,
       f.plugin, 
       CAST(ti.id AS SIGNED) as id, 
       ti.id, 
       ti.name, 
       ti.header, 
       ti.plugin, 
       ti.`group`,
       ti.hash SHA512Hash,
       ti.Url
FROM   templates t 
       LEFT JOIN templateimages tim
              ON tim.templateid = t.id
       LEFT JOIN images i
              ON i.id = tim.imageid
       LEFT JOIN templateitems ti 
              ON ti.templateid = t.id 
       LEFT JOIN features f 
              ON t.id = f.templateid and ti.plugin = f.Plugin  
WHERE  t.profileid = @profileid 
ORDER  BY t.id, 
          ti.id, 
          f.id, 
          tim.slotnumber";

                if (_databaseType == DatabaseType.PostgreSql)
                {
                    sql = sql.Replace("`", "");
                    // CAST ... AS SIGNED is MySQL syntax, so PostgreSQL gets a plain ti.id
                    // instead.
                    sql = sql.Replace("CAST(ti.id AS SIGNED) as id, ","ti.id, ");
                }
                // Dapper splits each row on its id columns: the templates columns map to Template,
                // i.id and md5 to a dynamic row, the f columns to PluginFeatureValue, the cast id
                // to long?, and the ti columns to PluginCategory.
                dbs.Query<Template, object, PluginFeatureValue, long?, PluginCategory, Template>(
                    sql,
                    (Template, md5, Feature, id, ad) =>
                    {
                        templates.AddIfNotLast(Template, t => t.Id.Equals(Template.Id));

                        var templateEntry = templates.Last();

                        if (Feature != null)
                        {
                            templateEntry.Features.AddIfNotLast(Feature, t => t.Id.Equals(Feature.Id));
                        }

                        // id is null when the template has no items, because of the left join.
                        // Otherwise a copy of the mapped category is stored rather than the mapped
                        // object.
                        if (id != null)
                        {
                            templateEntry.PluginCategories.AddIfNotLast(new PluginCategory()
                            {
                                Id = ad.Id,
                                Group = ad.Group,
                                Header = ad.Header,
                                Name = ad.Name,
                                Plugin = ad.Plugin,
                                SHA512Hash = ad.SHA512Hash,
                                Url = ad.Url
                            }, t => ((long?)t.Id).Equals(id));
                        }

                        // PostgreSQL lowercases the unquoted alias Md5, so there the hash is read
                        // from the md5 property.
                        if (_databaseType == DatabaseType.PostgreSql)
                        {
                            if ((md5 as dynamic) != null)
                                templateEntry.Images.FindOrAdd((string)(md5 as dynamic).md5, x => x.Equals((md5 as dynamic).Md5));
                        }
                        else
                        {
                            if (md5 != null)
                                templateEntry.Images.FindOrAdd((string)(md5 as dynamic).Md5, x => x.Equals((md5 as dynamic).Md5));
                        }


                        return templateEntry;
                    }, new
                    {
                        profileid = _profileId
                    });

                // Prices come back as integer cents and are turned into display form, so "1250"
                // becomes "12.5". int.Parse throws if a stored price is not an integer string.
                templates.ForEach(x => x.Price = (int.Parse(x.Price, CultureInfo.CurrentCulture) / 100.0).ToString(CultureInfo.CurrentCulture));


                return templates;
            }
        }

        /// <summary>
        /// Loads one templates row on the caller's connection and returns null when no row has the
        /// id. With skipContents the row is returned as stored, with the price still in cents.
        /// Otherwise the price is converted to units, and the features, categories, the profile's
        /// footer setting and the image hashes in slot order are attached.
        /// </summary>
        public static Template GetTemplate(long id, DbConnection dbs, bool skipContents = false)
        {
            var template = dbs.Query<Template>("SELECT * FROM TEMPLATES WHERE ID = " + id).SingleOrDefault();

            if (template != null & !skipContents)
            {
                template.Price =
                    (int.Parse(template.Price, CultureInfo.CurrentCulture) / 100.0).ToString(CultureInfo.CurrentCulture);
                // Features, categories and the footer are each read on a separate connection.
                // Images use the caller's connection.
                template.Features = GetLinkedFeatures(template);
                template.PluginCategories = GetPluginCategoriesFromTemplate(template);
                template.Footer = GetSetting("footer", "");
                template.Images = GetImagesForTemplate(template, dbs);
            }

            return template;
        }

        public static List<PluginCategory> GetPluginCategoriesFromTemplate(Template template)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                // hash is aliased as SHA512Hash so Dapper maps it by name. On PostgreSQL the
                // backticked group becomes "group".
                var sql =
                    "select id,templateid,name,`group`,header,plugin,url,hash SHA512Hash from templateitems where templateitems.TemplateId = @templateid";
                if (_databaseType == DatabaseType.PostgreSql)
                    sql = sql.Replace("`", "\"");

                return dbs.Query<PluginCategory>(sql, new
                {
                    templateid = template.Id
                }).ToList();
            }
        }

        /// <summary>
        /// Returns the image hashes in slot order, the order SaveImagesForTemplate assigned. The
        /// numeric id is interpolated into the SQL.
        /// </summary>
        private static List<string> GetImagesForTemplate(Template template, DbConnection dbs)
        {
            var sql =
                $@"
select i.md5 from images i
join templateimages ti on ti.ImageId = i.id
where ti.TemplateId = {template.Id} order by slotnumber;
";

            return dbs.Query<string>(sql).ToList();
        }

        public static Template GetTemplate(long id)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                return GetTemplate(id, dbs);
            }
        }

        /// <summary>
        /// LIKE lets % or _ in the title act as wildcards. The first match's id is used, and 0
        /// means no match. The full template is then loaded on a second connection.
        /// </summary>
        public static Template GetTemplateByTitle(string title)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                var id = dbs.Query<long>("SELECT ID FROM TEMPLATES WHERE TITLE LIKE @TITLE and PROFILEID = @PROFILEID", new
                {
                    TITLE = title,
                    PROFILEID = _profileId
                }).FirstOrDefault();


                if (id != 0)
                {
                    return GetTemplate(id);

                }

                return null;
            }
        }

        /// <summary>
        /// Each matched id is loaded in full through GetTemplate(long), which opens one connection
        /// per template.
        /// </summary>
        public static List<Template> GetTemplatesByTitle(string title)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                return
                    dbs.Query<long>(
                        "SELECT ID FROM TEMPLATES WHERE TITLE LIKE :TITLE and PROFILEID = :PROFILEID", new
                        {
                            TITLE = title,
                            PROFILEID = _profileId
                        }).ToList().Select(GetTemplate).ToList();
            }
        }

        /// <summary>
        /// True when any group item refers to one of this template's items.
        /// </summary>
        public static bool IsTemplateUsed(Template value)
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                using (var command = dbs.CreateCommand())
                {
                    command.CommandText = "SELECT DISTINCT 1 FROM GROUPITEMS JOIN TEMPLATEITEMS ON GROUPITEMS.TemplateItemId = TEMPLATEITEMS.Id WHERE TEMPLATEID = @TEMPLATEID";
                    AddParameter(command, "TEMPLATEID", value.Id);

                    return command.ExecuteScalar() != null;
                }
            }
        }

        /// <summary>
        /// Builds a temporary table holding the highest version per plugin, then selects hidden ads
        /// whose version is not their plugin's highest. For example, with versions 3 and 5 for
        /// plugin P, hidden ads at version 3 are returned and those at 5 are not. The temporary
        /// table exists only for this connection and is dropped afterwards.
        /// </summary>
        public static List<int> GetOutdatedBareAdsIds()
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                using (var command = dbs.CreateCommand())
                {
                    command.CommandText =
                        " create temporary table versions as " +
                        " select pluginname,max(version) version from ads where version is not null group by pluginname;";

                    command.ExecuteNonQuery();

                    var ids = dbs.Query<int>(
                        "select id from ads a1 where not exists(select version from versions v where v.version = a1.version and a1.pluginname = v.pluginname ) " +
                        " and a1.hidden = 1 and version is not null;")
                        .ToList();

                    command.CommandText = "drop table versions;";

                    command.ExecuteNonQuery();

                    return ids;
                }
            }
        }

        /// <summary>
        /// Uses the same version rule as GetOutdatedBareAdsIds, but deletes only ads that no
        /// template item references through AdId. The inner select is wrapped in the derived table
        /// IDS, so the delete can read from ads while deleting from it, which MySQL otherwise
        /// rejects.
        /// </summary>
        public static void DeleteOutdatedUnusedBareAds()
        {
            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();

                using (var command = dbs.CreateCommand())
                {
                    command.CommandText =
                 " create temporary table versions as " +
                 " select pluginname,max(version) version from ads where version is not null group by pluginname;";

                    command.ExecuteNonQuery();


                    command.CommandText = @"
DELETE
FROM
    ads
WHERE
    id IN(
        SELECT
            id
        FROM
            (
                SELECT
                    a1.id
                FROM
                    ads a1
                WHERE
                    NOT EXISTS(
                        SELECT
                            version
                        FROM
                            versions v
                        WHERE
                            v.version = a1.version
                        AND a1.pluginname = v.pluginname
                    )

                AND a1.hidden = 1
                AND version IS NOT NULL
                AND NOT EXISTS(
                    SELECT
                        1
                    FROM
                        templateitems ti
                    WHERE
                        ti.AdId = a1.id
                )
            ) AS IDS
    );";

                    command.ExecuteNonQuery();

                    command.CommandText = "drop table versions;";
                    command.ExecuteNonQuery();


                }
            }
        }

        /// <summary>
        /// Creates the indexed work table datefix and fills it with successful (status 1) ad logs
        /// whose placed time equals a placedads date. It then keeps only the highest log id per
        /// group name, header, name, template and plugin; for example, ids 10 and 14 for one
        /// combination leave only 14. The table stays until FinishLastPlacedOfContentByLog drops
        /// it, and creating it a second time fails.
        /// </summary>
        public static void PrepareLastPlacedOfContentByLog()
        {
            var sql = @"


CREATE TABLE datefix (
  Id         int,
  Placed     datetime,
  Info       text,
  GroupName  text,
  Header     text,
  Name       text,
  Template   text,
  Plugin     text
);

CREATE INDEX datefix_idx_GroupName01
  ON datefix
  (GroupName);

CREATE INDEX datefix_idx_Header01
  ON datefix
  (Header);

CREATE UNIQUE INDEX datefix_idx_Id01
  ON datefix
  (Id);

CREATE INDEX datefix_idx_Name01
  ON datefix
  (Name);

CREATE INDEX datefix_idx_Plugin01
  ON datefix
  (Plugin);

CREATE INDEX datefix_idx_Template01
  ON datefix
  (Template);


insert into datefix  SELECT adlog.id,placed,info,groupname,header,name,template,plugin
FROM   adlog
       JOIN placedads
         ON placedads.date = adlog.placed
WHERE  status = 1;
  
delete from datefix where id not in (select max(id) from datefix group by groupname,header,name,template,plugin); 

";

            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                dbs.Execute(sql);
            }
        }

        /// <summary>
        /// Drops the datefix table created by PrepareLastPlacedOfContentByLog. The statement fails
        /// if that table does not exist.
        /// </summary>
        public static void FinishLastPlacedOfContentByLog()
        {
            var sql = @"


drop table datefix;

";

            using (var dbs = Factory.GetDbConnection(_databaseType, _connectionString))
            {
                dbs.Open();
                dbs.Execute(sql);
            }
        }

    }
}
