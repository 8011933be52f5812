using System.Reflection;
using Newtonsoft.Json;

namespace Engine
{
    /// <summary>
    /// An announcement the program is sent in an AdMessage; ToString gives the text the signature covers.
    /// </summary>
    [Obfuscation(Exclude = true, ApplyToMembers = false)]
    public class AppAd
    {
        public override string ToString()
        {
            return JsonConvert.SerializeObject(this);
        }
    }
}
