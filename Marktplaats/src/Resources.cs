// The plug-in's JavaScript resources (Resources.resx, the scripts in Scripts/), as the plug-in reads them.
namespace Marktplaats
{
    internal static class Resources
    {
        private static readonly System.Resources.ResourceManager Manager = new System.Resources.ResourceManager("Marktplaats.Resources", typeof(Resources).Assembly);

        internal static string tools => Manager.GetString("tools");
        internal static string Helper => Manager.GetString("Helper");
        internal static string delete_helper => Manager.GetString("delete_helper");
    }
}
