/*
 * Report naming a plugin, group, categories and version with success and failure counts under a
 * key; ToJson turns all its properties into one JSON object with names as declared.
 */
using System.Reflection;
using Newtonsoft.Json;

namespace Engine
{
    [Obfuscation(Exclude = true, ApplyToMembers = false)]
    public class StatisticsMessage
    {
        public string Key { get; set; }
        public int Success { get; set; }
        public int Failed { get; set; }
        public string Plugin { get; set; }
        public string GroupName { get; set; }
        public string Categories { get; set; }

        public string Version { get; set; }

        public string ToJson()
        {
            return JsonConvert.SerializeObject(this);
        }
    }
}
