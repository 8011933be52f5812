using System;
using System.Reflection;
using Newtonsoft.Json;

namespace Engine
{
    /// <summary>
    /// The terms of a licence as the licence server sends them (JSON). ToString gives the text the signature covers.
    /// </summary>
    [Obfuscation(Exclude = true, ApplyToMembers = false)]
    public class LicenseTerms
    {
        public Guid Key { get; set; }
        public Guid UID { get; set; }
        public string Name { get; set; }
        public string Error { get; set; }
        public DateTime Generated { get; set; }
        public DateTime StartDate { get; set; }
        public DateTime EndDate { get; set; }
        public int Credits { get; set; }
        public bool Demo { get; set; }

        public override string ToString()
        {
            return JsonConvert.SerializeObject(this);
        }
    }
}
