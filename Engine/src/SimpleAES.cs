/*
 * Encrypts and decrypts byte arrays and strings with Rijndael, using a fixed 32-byte key and
 * 16-byte initialization vector held in the class. Strings go through UTF-8 and Base64, so
 * Decrypt(string) accepts only Base64 text produced by Encrypt(string) with the same key and
 * vector.
 */
using System;
using System.IO;
using System.Security.Cryptography;
using System.Text;

namespace Engine
{
    public class SimpleAes
    {
        private readonly ICryptoTransform _decryptor;
        private readonly UTF8Encoding _encoder;
        private readonly ICryptoTransform _encryptor;

        private static readonly byte[] Key =
        {
            0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00,
            0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00,
            0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00,
            0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00
        };

        private static readonly byte[] Vector =
        {
            0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00,
            0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00
        };

        /// <summary>
        /// The encryptor and decryptor are built once per instance and reused by every call.
        /// </summary>
        public SimpleAes()
        {
            var rm = new RijndaelManaged();
            _encryptor = rm.CreateEncryptor(Key, Vector);
            _decryptor = rm.CreateDecryptor(Key, Vector);
            _encoder = new UTF8Encoding();
        }

        public string Encrypt(string unencrypted)
        {
            return Convert.ToBase64String(Encrypt(_encoder.GetBytes(unencrypted)));
        }

        public string Decrypt(string encrypted)
        {
            return _encoder.GetString(Decrypt(Convert.FromBase64String(encrypted)));
        }

        public byte[] Encrypt(byte[] buffer)
        {
            return Transform(buffer, _encryptor);
        }

        public byte[] Decrypt(byte[] buffer)
        {
            return Transform(buffer, _decryptor);
        }

        /// <summary>
        /// The CryptoStream must be disposed before ToArray, because closing it writes the final
        /// padded block; MemoryStream still returns its bytes after being closed.
        /// </summary>
        protected byte[] Transform(byte[] buffer, ICryptoTransform transform)
        {
            var stream = new MemoryStream();
            using (var cs = new CryptoStream(stream, transform, CryptoStreamMode.Write))
                cs.Write(buffer, 0, buffer.Length);
            return stream.ToArray();
        }
    }
}
