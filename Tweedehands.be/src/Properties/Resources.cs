// The plug-in's JavaScript resources (Properties/Resources.resx, the scripts in Scripts/), as the plug-in reads them.
namespace Tweedehands.be.Properties
{
    internal static class Resources
    {
        private static readonly System.Resources.ResourceManager Manager = new System.Resources.ResourceManager("Tweedehands.be.Properties.Resources", typeof(Resources).Assembly);

        internal static string tools => Manager.GetString("tools");
        internal static string Helper => Manager.GetString("Helper");
        internal static string delete_helper => Manager.GetString("delete_helper");
    }
}
