/*
 * Keeps the application's local bookkeeping. One text file holds the last opened database and its
 * key, another holds a ten-entry history of connections, and the constructor does first-run setup
 * of the data folder, the log database and plugin discovery. Both text files hold comma-separated
 * "path,key" lines under the per-user local application data folder. Reads fall back to a default
 * database when the selection file is missing or malformed, and history reads in different
 * processes are serialized by a named mutex. The remaining helpers send logs, mail and
 * notifications through a file-transfer service client, and ObjectSerializer round-trips objects
 * through XML strings.
 */
using System;
using System.Data;
using System.Data.SQLite;
using Engine.LiteDb;
using Engine.Properties;
using Engine.Strings;
using FileTransfer;
using NLog;
using NLog.Targets;
using System.Diagnostics;
using System.IO;
using System.Linq;
using Newtonsoft.Json;
using System.Reflection;
using System.Security.AccessControl;
using System.Security.Principal;
using System.Threading;
using System.Xml.Serialization;

namespace Engine.Database
{
    public class Common {
        #region Helpers

        /// <summary>
        /// A single-line file that GetLastDatabase reads and SaveLastDatabase overwrites.
        /// </summary>
        private static string DatabaseLocationFile() {
            return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Caltetor\\Lorvimex\\selectedDatabase.txt");
        }

        /// <summary>
        /// Holds one "connection,key" line per history entry; GetDatabaseHistory reads it and
        /// SaveDatabaseHistory rewrites it.
        /// </summary>
        private static string DatabaseHistoryFile() {
            return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Caltetor\\Lorvimex\\historyDatabase.txt");
        }

        #endregion

        #region Last Database
        /// <summary>
        /// Return the filename of the last database that was opened by LorviMex
        /// </summary>
        /// <returns></returns>
        public static string GetLastDatabase(out string key) {
            // When no selection has been saved yet, a default database path with an empty key is
            // written first, so the read below always finds a file.
            if (!File.Exists(DatabaseLocationFile()))
            {
                SaveLastDatabase(TranslatePath("%localappdata%\\Caltetor\\Lorvimex\\lorvimex.db"), "");
            }

            try {
                var file = File.ReadAllText(DatabaseLocationFile());
                // The file holds "database,key", so "C:\data\shop.db,abc" gives db
                // "C:\data\shop.db" and key "abc". A file without a comma has no index 1, which
                // throws and sends control to the reset path below.
                var db = file.Split(',')[0];
                key = file.Split(',')[1];
                return db;
            }
            catch (Exception)
            {
                try
                {
                    // The unreadable file is removed, replaced with the default entry and read
                    // again. A failed delete is ignored because WriteAllText overwrites the file
                    // anyway.
                    File.Delete(DatabaseLocationFile());
                }
                catch (Exception) { }
                SaveLastDatabase(TranslatePath("%localappdata%\\Caltetor\\Lorvimex\\lorvimex.db"), "");
                return GetLastDatabase(out key);
            }
        }

        /// <summary>
        /// Saves the database filename for future reference
        /// </summary>
        /// <param name="filename"></param>
        public static void SaveLastDatabase(string filename, string key) {
            // Overwrites the whole file. An empty key still leaves the trailing comma, which
            // GetLastDatabase needs in order to find index 1.
            File.WriteAllText(DatabaseLocationFile(), filename + "," + key);
        }


        public static FixedSizedQueue<ConnectionConfigLine> GetDatabaseHistory() {
            // A named mutex in the session-local namespace keeps readers in different processes
            // from overlapping. If the lock is not obtained within 60 seconds, the call throws
            // instead of reading.
            Mutex mutex = new Mutex(false, @"Local\{FCF74A11-B1BA-48A4-AF48-AA667C2EF7CF}");
            if (mutex.WaitOne(TimeSpan.FromSeconds(60))) {
                try {
                    var fileList = new FixedSizedQueue<ConnectionConfigLine>(10);

                    if (File.Exists(DatabaseHistoryFile())) {
                        foreach (var file in File.ReadLines(DatabaseHistoryFile())) {

                            var db = file.Split(',')[0];
                            // A line without a comma has no index 1, so its key stays null instead
                            // of failing the whole read.
                            string key = null;
                            try {
                                key = file.Split(',')[1];
                            }
                            catch (Exception) { }
                            fileList.Enqueue(new ConnectionConfigLine() { ConnectionString = db, Key = key });
                        }
                    }
                    return fileList;
                }
                catch (Exception) {
                    // On any read error the history file is deleted and the method falls through
                    // to return null, so callers can receive null as well as an empty queue.
                    File.Delete(DatabaseHistoryFile());
                }
                finally {
                    // The mutex is released only on this path, where WaitOne succeeded, and it is
                    // disposed on both paths.
                    mutex.ReleaseMutex();
                    mutex.Dispose();
                }
            }
            else {
                mutex.Dispose();
                throw new Exception("DatabaseHistory Locked");
            }
            return null;
            
        }

        public static void SaveDatabaseHistory(FixedSizedQueue<ConnectionConfigLine> databaseList)
        {
            // The file is rebuilt from scratch with one line per entry in queue order. An entry
            // with a null Key is written as "connection," and reads back with an empty key.
            File.Delete(DatabaseHistoryFile());
            File.AppendAllLines(DatabaseHistoryFile(), databaseList.Select(i => i.ConnectionString + "," + i.Key));
        }

        #endregion

        private Logger _log = LogManager.GetCurrentClassLogger();

        /// <summary>
        /// Makes sure the default database folder exists and everyone can write to it, creates the
        /// log database from a template if it is missing, and discovers plugins.
        /// </summary>
        public Common() {
            var defaultLocation = Path.GetDirectoryName(DatabaseController.DefaultLorvimexDb);
            if (!Directory.Exists(defaultLocation))
            {
                try
                {
                    Directory.CreateDirectory(defaultLocation);
                    GrantAccess(defaultLocation);
                }
                catch (Exception)
                {
                    // If creating the folder or setting its permissions fails, the application
                    // settings are reset to their defaults and the folder path is read again.
                    Engine.Properties.Settings.Default.Reset();
                    defaultLocation = Path.GetDirectoryName(DatabaseController.DefaultLorvimexDb);
                    
                }
            }


            var dbLoc = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "lorvimex.db");
            var logLoc = DatabaseController.LorvimexLogDb;
            if (!File.Exists(logLoc))
            {
                // The log database is seeded by copying adscanlog.db from the application folder,
                // the same folder as dbLoc. An existing log database is never overwritten.
                File.Copy(dbLoc.Replace("lorvimex.db", "adscanlog.db"), logLoc);
            }

            _log.Trace("Finding Plugins");
            // Plugins are scanned from the Plugins subfolder of the application directory.
            Plugins.DiscoverAndStoreStatic(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, @"Plugins\"));
            Trace.WriteLine("Done Plugins");

        }

        public static LicenseConnectionInfo GetLicenseConnectionInfoFromSqliteFile(string filename) {
            // Returns the connection string of the opened SQLite file, tagged with the Sqlite
            // database type.
            var db = DatabaseController.OpenDatabase(filename);
            return new LicenseConnectionInfo() {
                ConnectionString = db.ConnectionString,
                DbType = Factory.DatabaseType.Sqlite
            };
        }

        public static void GrantAccess(string fullPath)
        {
            DirectoryInfo dInfo = new DirectoryInfo(fullPath);
            DirectorySecurity dSecurity = dInfo.GetAccessControl();
            // Grants the world SID full control. ContainerInherit and ObjectInherit pass the rule
            // on to subfolders and files, and NoPropagateInherit limits that to immediate
            // children.
            dSecurity.AddAccessRule(
                new FileSystemAccessRule(new SecurityIdentifier(WellKnownSidType.WorldSid, null), FileSystemRights.FullControl,
                    InheritanceFlags.ContainerInherit | InheritanceFlags.ObjectInherit, PropagationFlags.NoPropagateInherit,
                    AccessControlType.Allow));
            dInfo.SetAccessControl(dSecurity);
        }

        public static string GetSettingsPath() {
            var asmLocation = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location);
            var location = @"%localappdata%\Apeware\Lorvimex";

            // A Lorvimex.Location file beside the assembly overrides the default path. Its whole
            // contents are used as the path, so a trailing newline in the file stays part of the
            // path.
            if (File.Exists(Path.Combine(asmLocation, "Lorvimex.Location"))) {
                location = File.ReadAllText(Path.Combine(asmLocation, "Lorvimex.Location"));
            }

            return TranslatePath(location);
        }

        public static string TranslatePath(string value) {
            // Token resolution is left to the Resolve string extension; callers in this class pass
            // %localappdata%-style paths.
            return value.Resolve();
        }

        public static int GetDelayFromString(string value) {
            // Expects "min,max". Random.Next excludes the upper bound, so "5,10" yields 5 to 9.
            // Fewer than two parts, non-numeric parts or a max below min all throw.
            var intList = value.Split(',').ToList();
            var random = new Random();
            return random.Next(Int32.Parse(intList[0]), Int32.Parse(intList[1]));
        }

        /// <summary>
        /// Uploads the current log file to the server
        /// </summary>
        public static void UploadLogFile(string description) {
            string tempLog = Path.GetTempFileName();
            try {
                // The path comes from the NLog target named logfile, rendered with an empty event
                // so that layout tokens in the filename are filled in.
                string logFileName = ((FileTarget)LogManager.Configuration.FindTargetByName("logfile")).FileName.Render(new LogEventInfo());
                // Logs larger than 10,000,000 bytes are skipped without notice, and the finally
                // block still deletes the empty temp file.
                if (new FileInfo(logFileName).Length > 10000000) {
                    return;
                }
                // Uploading a copy leaves the live log file with the logger while the stream is
                // being read.
                File.Copy(logFileName,tempLog,true);
                var fileTransfer = new FileTransferLibraryClient("NetTcpBinding_IFileTransferLibrary");
                var license = DatabaseController.GetLicenseFromDatabase();
                using (var fileStream = new FileStream(tempLog, FileMode.Open))
                {
                    fileTransfer.UploadLogfile(description,
                        license.Terms.Name,
                        license.Terms.ToString(),
                        logFileName,
                        GetApplicationVersion(),
                        fileStream
                    );
                }
            } catch {
                throw;
            }
            finally
            {
                if (File.Exists(tempLog)) { 

                File.Delete(tempLog);
                }
            }
        }


        public static void SendEmail(string displayName, string emailTo, string subject, string body, string attachment = "") {

            try {
                var fileTransfer = new FileTransferLibraryClient("NetTcpBinding_IFileTransferLibrary");
                // With no attachment an empty MemoryStream is sent, so the service always receives
                // a stream. Any failure in the send is swallowed and never reaches the caller.
                using (var stream = string.IsNullOrEmpty(attachment) ? (Stream)new MemoryStream() : File.OpenRead(attachment))
                    fileTransfer.SendMail(body,displayName,subject,emailTo,stream);
            }
            catch (Exception) {

            }
        }

        public static void SendNotification(string title, string body) {
            try
            {
                var fileTransfer = new FileTransferLibraryClient("NetTcpBinding_IFileTransferLibrary");
                // Errors are swallowed, so an unreachable service does not affect callers.
                fileTransfer.SendNotification(title, body);
            }
            catch (Exception)
            {

            }
        }

        public static string GetApplicationVersion(bool revision = false) {
            var assVersion = Assembly.GetEntryAssembly().GetName().Version;

            if (!revision) {
                return $"{assVersion.Major}.{assVersion.Minor}.{assVersion.Build}";
            } else {
                return $"{assVersion.Major}.{assVersion.Minor}.{assVersion.Build}.{assVersion.Revision}";
            }
        }
    }

    /// <summary>
    /// Converts objects to and from XML text with XmlSerializer. Serializing uses the object's
    /// runtime type, and reading back uses the type the caller passes in.
    /// </summary>
    public class ObjectSerializer {

        public static string ToXml(object obj) {
            MemoryStream memoryStream = new MemoryStream();
            XmlSerializer serializer = new XmlSerializer(obj.GetType());
            serializer.Serialize(memoryStream, obj);
            // Rewinding is required because the serializer leaves the stream position at the end
            // of the written XML.
            memoryStream.Position = 0;
            return new StreamReader(memoryStream).ReadToEnd();
        }

        public static object ToObject(string xmlString, Type objectType) {
            XmlSerializer deserializer = new XmlSerializer(objectType);
            MemoryStream memoryStream = new MemoryStream();
            StreamWriter writer = new StreamWriter(memoryStream);
            writer.Write(xmlString);
            // Flush pushes the buffered text into the stream before rewinding; without it the
            // deserializer would see an empty or partial document.
            writer.Flush();
            memoryStream.Position = 0;
            // The result is typed as object, so the caller casts it to objectType.
            var result = deserializer.Deserialize(memoryStream);
            memoryStream.Close();
            return result;
        }

    }

}
