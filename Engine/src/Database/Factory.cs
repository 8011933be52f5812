/*
 * Creates ADO.NET connections for SQLite, MySQL or PostgreSQL from two static properties: the
 * connection string and the current database type. The shorter overloads fill in omitted arguments
 * from those properties. The full overload records the type it is given as the current one.
 */
using System.Data.Common;
using System.Data.SQLite;
using MySql.Data.MySqlClient;
using Npgsql;

namespace Engine.Database
{
    public static class Factory
    {
        public static string Connectionstring { get; set; }
        public static DatabaseType CurrentDatabaseType { get; set; }
        public enum DatabaseType
        {
            Sqlite,
            MySql,
            PostgreSql
        }
        public static DatabaseType GetDatabaseType()
        {
            return CurrentDatabaseType;
        }

        public static DbConnection GetDbConnection()
        {
            return GetDbConnection(CurrentDatabaseType, Connectionstring);
        }

        public static DbConnection GetDbConnection(DatabaseType value)
        {
            return GetDbConnection(value, Connectionstring);
        }

        public static DbConnection GetDbConnection(DatabaseType value, string connectionString)
        {
            // This overwrites the shared type, so one call with another type changes what later
            // parameterless calls return.
            CurrentDatabaseType = value;
            if (value == DatabaseType.MySql)
            {
                return new MySqlConnection(connectionString);
            }

            if (value == DatabaseType.PostgreSql)
            {
                return new NpgsqlConnection(connectionString);
            }

            // Any type other than MySql or PostgreSql ends up here.
            return SqliteConnection(connectionString);
        }

        /// <summary>
        /// The served System.Data.SQLite reads "foreign keys=true" from the connection string but does not apply it
        /// when the connection opens, so the pragma is set then.
        /// </summary>
        public static SQLiteConnection SqliteConnection(string connectionString)
        {
            var connection = new SQLiteConnection(connectionString);
            if (connectionString.IndexOf("foreign keys=true", System.StringComparison.OrdinalIgnoreCase) >= 0)
                connection.StateChange += (s, e) => { if (e.CurrentState == System.Data.ConnectionState.Open) DatabaseController.ForeignKeys(true, connection); };
            return connection;
        }
    }
}
