/*
 * Searches the machine-wide Windows uninstall registry entries for one whose DisplayName is
 * "Lorvimex" and whose URLUpdateInfo is non-empty. For the first such entry it returns an
 * unstarted Process that runs msiexec with that entry's key name as the product to remove, using
 * basic UI. The caller must start the process. Null is returned when no entry qualifies.
 */
using System.Diagnostics;
using Microsoft.Win32;


namespace Engine
{
    public class Uninstaller
    {
        public static Process UninstallOldLorvimex()
        {
            const string uninstallsPath = @"SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall";
            using (var uninstallPath = Registry.LocalMachine.OpenSubKey(uninstallsPath))
            {
                // Mono has no such key: then no old installation exists.
                if (uninstallPath == null) return null;
                foreach (var name in uninstallPath.GetSubKeyNames())
                {
                    using (var guidPath = uninstallPath.OpenSubKey(name))
                    {
                        try
                        {
                            // DisplayName must equal "Lorvimex" exactly, case included; a missing
                            // value skips the entry, and any read error is swallowed below.
                            if (guidPath.GetValue("DisplayName")?.Equals("Lorvimex") != true) continue;

                            // A matching name without URLUpdateInfo is skipped and the search goes
                            // on; a non-string value makes the cast throw, and the catch treats
                            // that as a skip.
                            if (!string.IsNullOrEmpty((string) guidPath.GetValue("URLUpdateInfo")))
                            {
                                return new Process
                                {
                                    StartInfo =
                                    {
                                        FileName = "msiexec.exe",
                                        Arguments = "/x " + name + " /qb"
                                    }
                                };
                            }
                        }
                        catch (System.Exception)
                        {
                            //just continue
                        }
                    }
                }
            }
            // Reached when the key exists but no subkey qualifies.
            return null;
        }
    }
}
