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
        public string Title { get; set; }
        public string Description { get; set; }
        public string Price { get; set; }
        /// <summary>The ad's pictures, base64.</summary>
        public System.Collections.Generic.List<string> Images { get; set; } = new System.Collections.Generic.List<string>();

        public override string ToString()
        {
            return JsonConvert.SerializeObject(this);
        }
    }
}
