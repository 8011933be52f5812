/*
 * Persists application records in LiteDB, mostly through one shared database handle that
 * Connection opens lazily on Global.db in the settings folder. Connection<T> binds a collection
 * name to typed operations on that shared handle. StaticConnection<T> builds a Connection<T> per
 * call, named after T's short type name, and StaticConnection forwards to it so T is inferred from
 * the argument. LiteRepo<T> instead owns a separate LiteRepository on a given file and must be
 * disposed. Dump writes every collection of the shared database to Global.json.
 */
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Linq.Expressions;
using Engine.Database;
using static Engine.Database.Factory;
using LiteDB;
using PluginFrameWork;
using PluginFrameWork.Ads;

namespace Engine.LiteDb
{
    public class Connection
    {
        /// <summary>
        /// The single shared handle; it stays null until Open runs, either explicitly or through
        /// the first Instance read.
        /// </summary>
        private static LiteDatabase _instance;

        public static LiteDatabase Instance
        {
            get
            {
                // The first read opens the default Global.db, so callers that want another file
                // must call Open before any Instance access.
                if (_instance == null)
                {
                    Open();
                }
                return _instance;
            }
        }

        /// <summary>
        /// An empty filename selects Global.db in the settings folder; calling Open again replaces
        /// the shared handle, and every later Instance read uses the new file.
        /// </summary>
        public static void Open(string filename = "")
        {
            if (filename == "")
                filename = Path.Combine(Common.GetSettingsPath(), "Global.db");

            _instance = new LiteDatabase(filename);
            var mapper = BsonMapper.Global;
        }

        #region Helpers
        #region ScheduledTasks

        /// <summary>
        /// These helpers use the "ScheduledTask" collection, the one StaticConnection&lt;ScheduledTask&gt; reads and writes.
        /// </summary>
        public static void InsertScheduledTask(ScheduledTask value)
        {
            Instance.GetCollection<ScheduledTask>(nameof(ScheduledTask)).Insert(value);
        }

        public static void UpdateScheduledTask(ScheduledTask value)
        {
            Instance.GetCollection<ScheduledTask>(nameof(ScheduledTask)).Update(value);
        }

        public static void DeleteScheduledTask(ScheduledTask value)
        {
            // Only the Id of the passed task is used as the document key; its other fields are
            // ignored.
            Instance.GetCollection<ScheduledTask>(nameof(ScheduledTask)).Delete(value.Id);
        }

        public static List<ScheduledTask> GetAllScheduledTasks()
        {
            return Instance.GetCollection<ScheduledTask>(nameof(ScheduledTask)).FindAll().ToList();
        }

        public static List<ScheduledTask> GetAllScheduledTasks(Expression<System.Func<ScheduledTask, bool>> expression)
        {
            return Instance.GetCollection<ScheduledTask>(nameof(ScheduledTask)).Find(expression).ToList();
        }

        public static ScheduledTask GetScheduledTask(int id)
        {
            // LiteDB's FindById returns null when no document has that id.
            return Instance.GetCollection<ScheduledTask>(nameof(ScheduledTask)).FindById(id);
        }

        #endregion
        #endregion
        #region Dump

        public static void Dump()
        {
            var path = Path.Combine(Common.GetSettingsPath(), "Global.json");

            // The old file is removed first because the loop below only appends; if the delete
            // fails, the error is ignored and output lands after the old content.
            try
            {
                File.Delete(path);
            }
            catch (System.Exception) { }
            foreach (var k in Instance.GetCollectionNames())
            {
                // Each collection becomes one indented JSON array, written one after another with
                // newlines between them, so the file holds a sequence of arrays rather than a
                // single JSON document.
                var n = JsonSerializer.Serialize(new BsonArray(Instance.GetCollection(k).FindAll()), true);
                File.AppendAllText(path, n + System.Environment.NewLine);
            }
        }
        #endregion
    }

    /// <summary>
    /// Holds only a collection name and reaches the database through Connection.Instance on each
    /// call, so instances are cheap to create per operation.
    /// </summary>
    public class Connection<T>
    {
        private readonly string _collectionName;

        public Connection(string value)
        {
            _collectionName = value;
        }

        public void Insert(T value)
        {
            Connection.Instance.GetCollection<T>(_collectionName).Insert(value);
        }

        public void Update(T value)
        {
            Connection.Instance.GetCollection<T>(_collectionName).Update(value);
        }

        public void Delete(int value)
        {
            Connection.Instance.GetCollection<T>(_collectionName).Delete(value);
        }

        public List<T> GetAll()
        {
            return Connection.Instance.GetCollection<T>(_collectionName).FindAll().ToList();
        }

        public List<T> GetAll(Expression<System.Func<T, bool>> expression)
        {
            return Connection.Instance.GetCollection<T>(_collectionName).Find(expression).ToList();
        }

        public T Get(int id)
        {
            return Connection.Instance.GetCollection<T>(_collectionName).FindById(id);
        }

        public void DeleteAll()
        {
            // Dropping removes the whole collection, including its documents and indexes, rather
            // than deleting documents one by one.
            Connection.Instance.DropCollection(_collectionName);
        }

        public void Include<T2>(Expression<System.Func<T, T2>> value)
        {
            Connection.Instance.GetCollection<T>("asd").Include(value);
        }
    }

    /// <summary>
    /// Owns its own LiteRepository on the given file, separate from Connection.Instance; Dispose
    /// releases that file.
    /// </summary>
    public class LiteRepo<T> : System.IDisposable
    {
        private LiteRepository db;

        private static string CollectionName()
        {
            return typeof(T).Name;
        }

        public LiteRepo(string database)
        {
            db = new LiteRepository(database);
        }

        public int Insert(T entities, string collectionName = null)
        {
            // Returns the new document's id converted with AsInt32, so it is meaningful only when
            // the id is an integer.
            return db.Insert<T>(entities, collectionName).AsInt32;
        }

        public int Insert(IEnumerable<T> entities, string collectionName = null)
        {
            // This overload returns the number of documents inserted rather than an id.
            return db.Insert<T>(entities, collectionName);
        }

        public List<T> Fetch(string collectionName = null)
        {
            return db.Query<T>(collectionName).ToList();
        }

        public List<T> Fetch(Expression<System.Func<T, bool>> predicate, string collectionName = null)
        {
            return db.Fetch<T>(predicate, collectionName);
        }

        public List<T> GetById(string collectionName = null)
        {
            return db.Query<T>(collectionName).ToList();
        }

        public void Update(T value, string collectionName = null)
        {
            db.Update<T>(value, collectionName); 
        }

        public void Delete(T value)
        {
            // Id is read at run time through dynamic, so a T without a public Id property throws a
            // binder exception here; no collection name is passed.
            db.Delete<T>(((dynamic)value).Id);
        }

        public void Drop()
        {
            // The dropped collection is always the one named after T, whatever names the other
            // calls were given.
            db.Database.DropCollection(CollectionName());
        }

        public void Dispose()
        {
            db.Dispose();
        }
    }

    public class StaticConnection<T>
    {
        /// <summary>
        /// Uses the short type name without namespace, so ScheduledTask maps to the "ScheduledTask"
        /// collection that the Connection helpers also use.
        /// </summary>
        private static string CollectionName()
        {
            return typeof(T).Name;
        }

        public static void Insert(T value)
        {
            var db = new Connection<T>(CollectionName());
            db.Insert(value);
        }

        public static void Update(T value)
        {
            var db = new Connection<T>(CollectionName());
            db.Update(value);
        }

        public static void Delete(int value)
        {
            var db = new Connection<T>(CollectionName());
            db.Delete(value);
        }

        public static List<T> GetAll()
        {
            var db = new Connection<T>(CollectionName());
            return db.GetAll();
        }

        public static List<T> GetAll(Expression<System.Func<T, bool>> expression)
        {
            var db = new Connection<T>(CollectionName());
            return db.GetAll(expression).ToList();
        }

        public static T Get(int id)
        {
            var db = new Connection<T>(CollectionName());
            return db.Get(id);
        }

        public static void DeleteAll()
        {
            Connection.Instance.DropCollection(CollectionName());
        }

        public static string ExportToJson()
        {
            // Produces the same indented JSON array that Dump writes for one collection.
            return JsonSerializer.Serialize(new BsonArray(Connection.Instance.GetCollection(CollectionName()).FindAll()), true);
        }
    }

    public class StaticConnection
    {
        public static void Insert<T>(T value)
        {
            StaticConnection<T>.Insert(value);
        }

        public static void Update<T>(T value)
        {
            StaticConnection<T>.Update(value);
        }
    }

    public class ScheduledTask
    {
        public int Id { get; set; }

        public string ConnectionString { get; set; }

        public DatabaseType DatabaseType { get; set; }

        public string LicenseKey { get; set; }

        public string Action { get; set; }

        public int ProfileId { get; set; }

        public int Timeslot { get; set; }

        public string AutoDelete { get; set; }

        public bool AutoDeleteEnabled { get; set; }

        public List<string> Groupnames { get; set; }

        public string Interval { get; set; }

        public Account Account { get; set; }

        public System.DateTime LastRunTime { get; set; }

        public int NumberOfBackups { get; set; }

        public string Username { get; set; }

        /// <summary>
        /// Groupnames starts as an empty list, so a new task never carries a null list.
        /// </summary>
        public ScheduledTask()
        {
            Groupnames = new List<string>();
        }
    }

    public class LicenseConnectionInfo
    {
        public int Id { get; set; }

        public string ConnectionString { get; set; }

        public string LicenseKey { get; set; }

        public string LicenseName { get; set; }

        public DatabaseType DbType { get; set; }
    }
    public class Settings
    {
        public int Id { get; set; }
        public string Setting { get; set; }
        public string Value { get; set; }
    }

    public class Telvovex
    {
        public int Id { get; set; }
        public string Iets { get; set; }
    }
}
