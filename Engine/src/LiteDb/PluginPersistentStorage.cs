/*
 * Gives one plugin, identified by name, persistent storage. Simple string settings are passed to
 * DatabaseController under that plugin name, while typed objects go to LiteDB files through
 * LiteRepo. Each call opens its own repository and disposes it before returning, so no connection
 * is held between calls. The global flag chooses between a single shared file per plugin and a
 * file that sits beside the currently open database.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Linq.Expressions;
using LiteDB;
using Engine.Database;
using PluginFrameWork;

namespace Engine.LiteDb {
    public class PluginPersistentStorage : IPluginPersistentStorage {
        private string _pluginName;

        public PluginPersistentStorage(string pluginName) {
            _pluginName = pluginName;
        }

        /// <summary>
        /// A global file is named after the plugin inside the application's Plugins folder. The
        /// LORVIMEX_CEF machine-level environment variable, when set, replaces the application
        /// folder as the base for that Plugins folder.
        /// </summary>
        private static string GetLiteDatabase(string pluginName, bool global) {
            if (global) {
                var dbDir = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Plugins");
                var envVar = Environment.GetEnvironmentVariable("LORVIMEX_CEF", EnvironmentVariableTarget.Machine);
                if (!string.IsNullOrWhiteSpace(envVar)) {
                    dbDir = Path.Combine(envVar, "Plugins");
                }
                return Path.Combine(dbDir, pluginName + ".db");

            }
            var currentDb = DatabaseController.GetFilenameFromConnectionString();
            if (string.IsNullOrWhiteSpace(currentDb)) {
                currentDb = AppDomain.CurrentDomain.BaseDirectory;
            }
            // A current database of C:\data\shop.db and plugin "Mail" give C:\data\shop - Mail.db.
            // With no current database, a base directory of C:\app\ has an empty file name, so the
            // result is C:\app\ - Mail.db.
            return Path.Combine(Path.GetDirectoryName(currentDb), Path.GetFileNameWithoutExtension(currentDb) + " - " + pluginName + ".db");
        }

        public string GetPluginSetting(string name, string defaults = "") {
            return DatabaseController.GetPluginSetting(name, _pluginName, defaults);
        }

        public void SavePluginSetting(string name, string value) {
            DatabaseController.SavePluginSetting(name, _pluginName, value);
        }

        public int SavePluginObject<T>(T value, bool global = false) {
            using (var repo = new LiteRepo<T>(GetLiteDatabase(_pluginName, global))) {
                return repo.Insert(value);

            }
        }

        public void SavePluginObject<T>(List<T> value, bool global = false) {
            using (var repo = new LiteRepo<T>(GetLiteDatabase(_pluginName, global))) {
                repo.Insert(value);
            }
        }

        public void UpdatePluginObject<T>(T value, bool global = false) {
            using (var repo = new LiteRepo<T>(GetLiteDatabase(_pluginName, global))) {
                repo.Update(value);
            }
        }

        public void UpdatePluginObject<T>(List<T> value, bool global = false) {
            using (var repo = new LiteRepo<T>(GetLiteDatabase(_pluginName, global))) {
                // Every item is updated through the one repository opened above.
                value.ForEach(i => repo.Update(i));
            }
        }

        public void DeletePluginObject<T>(T value, bool global = false) {
            using (var repo = new LiteRepo<T>(GetLiteDatabase(_pluginName, global))) {
                repo.Delete(value);
            }
        }

        public void DeletePluginObject<T>(Expression<Func<T, bool>> predicate, bool global = false) {
            using (var repo = new LiteRepo<T>(GetLiteDatabase(_pluginName, global))) {
                // All matching objects are fetched first and then deleted one at a time.
                repo.Fetch(predicate).ForEach(i => repo.Delete(i));
            }
        }

        public void DeleteAllPluginObjects<T>(bool global = false) {
            using (var repo = new LiteRepo<T>(GetLiteDatabase(_pluginName, global))) {
                // Drops the whole collection for T rather than deleting its items one by one.
                repo.Drop();
            }
        }

        public List<T> GetPluginObjects<T>(bool global = false) {

            using (var repo = new LiteRepo<T>(GetLiteDatabase(_pluginName, global))) {
                return repo.Fetch();
            }
        }

        public List<T> GetPluginObjects<T>(Expression<Func<T, bool>> predicate, bool global = false) {
            using (var repo = new LiteRepo<T>(GetLiteDatabase(_pluginName, global))) {
                return repo.Fetch(predicate);
            }

        }

        public void Shrink(bool global = false) {
            using (LiteDatabase db = new LiteDatabase(GetLiteDatabase(_pluginName, global))) {
                // Rebuild rewrites the LiteDB file to reclaim space left by deleted data.
                db.Rebuild();
            }
        }

        public void SavePluginSettingObject(string name, string value) {
            using (var repo = new LiteRepo<NameAndValue>(GetLiteDatabase(_pluginName, false))) {
                // Upserts by Name in the per-database file, so a global file is never used for
                // these settings. An existing entry is updated in place; otherwise a new one is
                // inserted.
                var item = repo.Fetch(x => x.Name == name).FirstOrDefault();
                if (item != null) {
                    item.Value = value;
                    repo.Update(item);
                    return;
                }
                repo.Insert(new NameAndValue() {
                    Name = name,
                    Value = value
                });
            }
        }


        /// <summary>
        /// Reads from the same per-database file as SavePluginSettingObject and returns defaults
        /// when no entry has that name.
        /// </summary>
        public string GetPluginSettingObject(string name, string defaults = "") {
            using (var repo = new LiteRepo<NameAndValue>(GetLiteDatabase(_pluginName, false))) {
                var item = repo.Fetch(x => x.Name == name).FirstOrDefault();
                if (item != null) {
                    return item.Value;
                }
                return defaults;
            }
        }
    }
}
