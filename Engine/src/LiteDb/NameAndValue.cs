namespace Engine.LiteDb
{
    /// <summary>
    /// One named plug-in setting in the plug-in's own LiteDB file (PluginPersistentStorage).
    /// </summary>
    public class NameAndValue
    {
        public int Id { get; set; }
        public string Name { get; set; }
        public string Value { get; set; }
    }
}
