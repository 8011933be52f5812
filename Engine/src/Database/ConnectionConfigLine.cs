/*
 * One history entry: a connection string and its optional key.
 */
namespace Engine.Database {
    public class ConnectionConfigLine {
        public string ConnectionString { get; set; }
        public string Key { get; set; }

    }
}
