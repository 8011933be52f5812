/*
 * Server reply with a result flag, message text and signature, serialized by Json.NET with default
 * settings so property names appear as declared.
 */
using System.Reflection;
using Newtonsoft.Json;

namespace Engine
{
    [Obfuscation(Exclude = true, ApplyToMembers = false)]
    public class ServerMessage
    {
        public bool Result { get; set; }
        public string Message { get; set; }
        public string Signature { get; set; }

        public string ToJson()
        {
            return JsonConvert.SerializeObject(this);
        }
    }
}
