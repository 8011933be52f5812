/*
 * Holds license terms with an RSA public key and a Base64 signature, and confirms the signature
 * covers the UTF-8 bytes of Terms.ToString() under SHA1. Sign fills Signature from a private key
 * over the same bytes, so any change to how terms render as text stops existing signatures from
 * verifying.
 */
using System;
using System.Reflection;
using System.Security.Cryptography;
using System.Text;
using Newtonsoft.Json;

namespace Engine
{
    [Obfuscation(Exclude = true, ApplyToMembers = false)]
    public class License
    {
        public LicenseTerms Terms { get; set; }
        public string PublicKey { get; set; }
        public string Signature { get; set; }

        public bool Verify()
        {
            using (var csp = new RSACryptoServiceProvider())
            {
                csp.FromXmlString(PublicKey);

                // Returns false on mismatch; a null Terms, bad key XML or non-Base64 signature
                // throws instead.
                if (csp.VerifyData(Encoding.UTF8.GetBytes(Terms.ToString()), "SHA1", Convert.FromBase64String(Signature)))
                {
                    return true;
                }

                return false;
            }
        }

        private void Sign(string privateKey)
        {
            using (var csp = new RSACryptoServiceProvider())
            {
                csp.FromXmlString(privateKey);

                var data = Encoding.UTF8.GetBytes(Terms.ToString());
                var signed = csp.SignData(data, "SHA1");

                Signature = Convert.ToBase64String(signed);
            }
        }
    }
}
