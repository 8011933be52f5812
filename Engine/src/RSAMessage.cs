/*
 * Hybrid encryption plus signature checks: a fresh GUID-based key is RSA-encrypted with the
 * recipient's public key and the payload is AES-encrypted with that key, giving both parts in
 * Base64 separated by a newline. Decrypt splits on the newline, recovers the key with the private
 * key and reverses the AES step. Verify checks an SHA1 RSA signature over a string's UTF-8 bytes.
 * Keys are RSA parameters in XML form.
 */
using System;
using System.Linq;
using System.Reflection;
using System.Security.Cryptography;
using System.Text;

namespace Engine
{
    [Obfuscation(Exclude = true, ApplyToMembers = false)]
    public class RSAMessage
    {
        /// <summary>
        /// Static, so one value is shared across the whole process.
        /// </summary>
        public static string PublicKey;

        public static string Encrypt(byte[] values, string publickey)
        {
            using (var csp = new RSACryptoServiceProvider())
            {
                csp.FromXmlString(publickey);

                // A dashless GUID is 32 hex characters, so its UTF-8 form is 32 bytes and serves
                // as an AES-256 key.
                var key = Guid.NewGuid().ToString().Replace("-", "");
                var bytes = Encoding.UTF8.GetBytes(key);
                // false selects PKCS#1 v1.5 padding rather than OAEP; Decrypt passes the same
                // setting.
                var rsaEncrypted = csp.Encrypt(bytes, false);
                var aesEncrypted = EncryptAES(values, key);

                // Base64 never contains '\n', so splitting on it in Decrypt separates the two
                // parts unambiguously.
                return $"{Convert.ToBase64String(rsaEncrypted)}{'\n'}{Convert.ToBase64String(aesEncrypted)}";
            }
        }

        public static string Encrypt(string value, string publickey)
        {
            return Encrypt(Encoding.UTF8.GetBytes(value), publickey);
        }

        public static byte[] Decrypt(string message, string privatekey)
        {
            using (var csp = new RSACryptoServiceProvider())
            {
                csp.FromXmlString(privatekey);

                // Empty pieces are dropped, so a trailing newline is tolerated; fewer than two
                // pieces throw when indexed.
                var messages = message.Split('\n').Where(x => x.Length > 0).ToList();

                var key = Encoding.UTF8.GetString(csp.Decrypt(Convert.FromBase64String(messages[0]), false));
                var block = DecryptAES(Convert.FromBase64String(messages[1]), key);

                return block;
            }
        }

        public static string DecryptToString(string message, string privatekey)
        {
            return Encoding.UTF8.GetString(Decrypt(message, privatekey));
        }

        public static bool Verify(string value, string signature, string publicKey)
        {
            using (var csp = new RSACryptoServiceProvider())
            {
                csp.FromXmlString(publicKey);

                if (csp.VerifyData(Encoding.UTF8.GetBytes(value), "SHA1", Convert.FromBase64String(signature)))
                {
                    return true;
                }

                return false;
            }
        }

        private static byte[] EncryptAES(byte[] values, string key)
        {
            using (var aesAlg = Aes.Create())
            {
                // Aes.Create defaults to CBC with PKCS7 padding, so ciphertext is the input
                // rounded up to the next multiple of 16, e.g. 20 bytes become 32; DecryptAES sets
                // the same IV for round trips to work.
                aesAlg.IV = Convert.FromBase64String("OZP5GRVvaBJk9vl2Y1XVog==");
                aesAlg.Key = Encoding.UTF8.GetBytes(key);

                var cipher = aesAlg.CreateEncryptor().TransformFinalBlock(values, 0, values.Length);

                return cipher;
            }
        }

        private static byte[] DecryptAES(byte[] value, string key)
        {
            using (var aesAlg = Aes.Create())
            {
                // Mirrors EncryptAES; a wrong key or altered ciphertext usually fails the padding
                // check and throws CryptographicException.
                aesAlg.IV = Convert.FromBase64String("OZP5GRVvaBJk9vl2Y1XVog==");
                aesAlg.Key = Encoding.UTF8.GetBytes(key);

                var block = aesAlg.CreateDecryptor().TransformFinalBlock(value, 0, value.Length);

                return block;
            }
        }
    }
}
