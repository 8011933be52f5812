/*
 * Declares a static CopyDatabase method that takes a source and a target string.
 */
namespace Engine.Database
{
    public class Copy
    {
        public static void CopyDatabase(string source, string target)
        {
        }
    }
}
