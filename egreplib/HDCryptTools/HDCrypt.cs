/*
 * Encrypts text to a self-contained base64 string and back, deriving separate AES and HMAC keys
 * from the caller's key bytes with a fresh random salt each time. Encrypt and Decrypt share the
 * size constants and DeriveKeys, so both sides read the same layout: salt, IV, cipher bytes, then
 * a 32-byte tag over everything before it. Decrypt checks the tag before any decryption, so a
 * wrong key or altered text fails on the tag.
 */
using System;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using System.Text;

namespace HDCryptTools
{
    /// <summary>
    /// Symmetric encryption of text: AES-256-CBC with a key derived from the given bytes
    /// (PBKDF2, random salt per message) and an HMAC-SHA256 tag. The cipher text is base64 of
    /// salt, IV, cipher bytes and tag.
    /// </summary>
    public static class HDCrypt
    {
        /// <summary>
        /// Changing any of these makes earlier cipher texts unreadable, because Decrypt slices the
        /// bytes and derives the keys by them.
        /// </summary>
        private const int SaltSize = 16;
        private const int IvSize = 16;
        private const int TagSize = 32;
        private const int Iterations = 10000;

        public static string Encrypt(string plain, byte[] key)
        {
            byte[] salt = RandomBytes(SaltSize);
            byte[] iv = RandomBytes(IvSize);
            byte[] encKey, macKey;
            DeriveKeys(key, salt, out encKey, out macKey);

            byte[] cipher;
            using (var aes = Aes.Create())
            using (var encryptor = aes.CreateEncryptor(encKey, iv))
            {
                // Null plain text encrypts like an empty string. Aes defaults to CBC with PKCS7
                // padding, so "abc" pads to one 16-byte block: 16+16+16+32 = 80 bytes, or 108
                // base64 characters.
                byte[] data = Encoding.UTF8.GetBytes(plain ?? "");
                cipher = encryptor.TransformFinalBlock(data, 0, data.Length);
            }

            byte[] body = salt.Concat(iv).Concat(cipher).ToArray();
            using (var hmac = new HMACSHA256(macKey))
                return Convert.ToBase64String(body.Concat(hmac.ComputeHash(body)).ToArray());
        }

        /// <summary>
        /// Throws CryptographicException when the text was not made by Encrypt with this key.
        /// </summary>
        public static string Decrypt(string cipher, byte[] key)
        {
            byte[] all;
            try
            {
                all = Convert.FromBase64String((cipher ?? "").Trim());
            }
            catch (FormatException ex)
            {
                throw new CryptographicException("The encrypted text is not base64.", ex);
            }
            // 64 bytes is the smallest layout with an empty cipher part; real output is at least
            // 80, since padding always adds a block.
            if (all.Length < SaltSize + IvSize + TagSize)
                throw new CryptographicException("The encrypted text is too short.");

            byte[] body = all.Take(all.Length - TagSize).ToArray();
            byte[] tag = all.Skip(all.Length - TagSize).ToArray();
            byte[] salt = body.Take(SaltSize).ToArray();
            byte[] iv = body.Skip(SaltSize).Take(IvSize).ToArray();
            byte[] encKey, macKey;
            DeriveKeys(key, salt, out encKey, out macKey);

            using (var hmac = new HMACSHA256(macKey))
            {
                byte[] expected = hmac.ComputeHash(body);
                int diff = 0;
                // Compares all 32 bytes without stopping early, so the run time does not depend on
                // where the first difference lies.
                for (int i = 0; i < TagSize; i++)
                    diff |= expected[i] ^ tag[i];
                if (diff != 0)
                    throw new CryptographicException("Wrong key or damaged text.");
            }

            using (var aes = Aes.Create())
            using (var decryptor = aes.CreateDecryptor(encKey, iv))
            {
                int offset = SaltSize + IvSize;
                byte[] plain = decryptor.TransformFinalBlock(body, offset, body.Length - offset);
                return Encoding.UTF8.GetString(plain);
            }
        }

        private static void DeriveKeys(byte[] key, byte[] salt, out byte[] encKey, out byte[] macKey)
        {
            using (var kdf = new Rfc2898DeriveBytes(key ?? new byte[0], salt, Iterations))
            {
                // Both calls read one continuous PBKDF2 output, so the first 32 bytes are the AES
                // key and the next 32 the HMAC key; swapping the calls would change both keys.
                encKey = kdf.GetBytes(32);
                macKey = kdf.GetBytes(32);
            }
        }

        private static byte[] RandomBytes(int count)
        {
            var bytes = new byte[count];
            using (var rng = RandomNumberGenerator.Create())
                rng.GetBytes(bytes);
            return bytes;
        }
    }
}
