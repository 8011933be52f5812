/*
 * Bundles a machine's processor id, MAC and IP address with user and database keys, a response and
 * a signature; ToJson turns all seven properties into one JSON object with names as declared.
 */
using System.Reflection;
using Newtonsoft.Json;

namespace Engine
{
    [Obfuscation(Exclude = true, ApplyToMembers = false)]
    public class UnknownUser
    {
        public string ProcessorId { get; set; }
        public string MacAddress { get; set; }
        public string IpAddress { get; set; }
        public string UserKey { get; set; }
        public string DatabaseKey { get; set; }
        public string Response { get; set; }
        public string Signature { get; set; }

        public string ToJson()
        {
            return JsonConvert.SerializeObject(this);
        }
    }
}
