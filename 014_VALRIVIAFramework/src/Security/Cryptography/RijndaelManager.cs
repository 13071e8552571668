/*
 * Encrypts and decrypts byte arrays with a key derived from a password. Encrypt writes a new
 * random salt and IV in front of the ciphertext. Decrypt reads them back from the same positions
 * and derives the same key from them. Both use CreateAlgorithm, so the cipher settings and key
 * size always match on both sides.
 */
using System.IO;
using System.Security.Cryptography;

namespace VALRIVIA.Framework.Security.Cryptography
{
    /// <summary>
    /// パスワードから導いた鍵による Rijndael (AES, 256 ビット鍵, CBC, PKCS7) の暗号化と復号を行います。
    /// </summary>
    /// <remarks>
    /// 暗号文は「ソルト 16 バイト + IV 16 バイト + 暗号化したデータ」です。鍵はパスワードとソルトから
    /// PBKDF2 (Rfc2898DeriveBytes, 10000 回) で導きます。
    /// </remarks>
    public class RijndaelManager
    {
        private const int SaltSize = 16;
        private const int Iterations = 10000;

        /// <summary>
        /// データを暗号化してストリームに書き込みます。
        /// </summary>
        /// <param name="output">暗号文を書き込むストリーム。</param>
        /// <param name="plain">暗号化するデータ。</param>
        /// <param name="password">パスワード。</param>
        public void Encrypt(Stream output, byte[] plain, string password)
        {
            // A new salt on each call means the same password and data give a different key, and
            // so a different output, every time.
            byte[] salt = new byte[SaltSize];
            using (RandomNumberGenerator random = RandomNumberGenerator.Create())
                random.GetBytes(salt);

            using (Rijndael rijndael = CreateAlgorithm(password, salt))
            {
                // A random IV per call, written out in clear after the salt so Decrypt can read it
                // back.
                rijndael.GenerateIV();
                // The order salt, then IV, then ciphertext must match the offsets used in Decrypt.
                output.Write(salt, 0, salt.Length);
                output.Write(rijndael.IV, 0, rijndael.IV.Length);
                using (ICryptoTransform encryptor = rijndael.CreateEncryptor())
                {
                    // PKCS7 always adds padding: 5 bytes become one 16-byte block and 16 bytes
                    // become 32, so 5 bytes of input give 16 + 16 + 16 = 48 bytes of output.
                    byte[] cipher = encryptor.TransformFinalBlock(plain, 0, plain.Length);
                    output.Write(cipher, 0, cipher.Length);
                }
            }
        }

        /// <summary>
        /// 暗号文を復号してストリームに書き込みます。
        /// </summary>
        /// <param name="output">復号したデータを書き込むストリーム。</param>
        /// <param name="cipher">Encrypt で作成した暗号文。</param>
        /// <param name="password">暗号化に使用したパスワード。</param>
        /// <exception cref="CryptographicException">暗号文が短すぎるか、パスワードが一致しません。</exception>
        public void Decrypt(Stream output, byte[] cipher, string password)
        {
            // The header is 32 bytes: a 16-byte salt plus a 16-byte IV, the IV size being the
            // 128-bit block size.
            int headerSize = SaltSize * 2;
            // A buffer of exactly 32 bytes passes this check but has an empty body, and
            // TransformFinalBlock then throws CryptographicException.
            if (cipher == null || cipher.Length < headerSize)
                throw new CryptographicException("The data is too short to be a cipher text.");

            byte[] salt = new byte[SaltSize];
            byte[] iv = new byte[SaltSize];
            System.Buffer.BlockCopy(cipher, 0, salt, 0, SaltSize);
            System.Buffer.BlockCopy(cipher, SaltSize, iv, 0, SaltSize);

            using (Rijndael rijndael = CreateAlgorithm(password, salt))
            {
                rijndael.IV = iv;
                using (ICryptoTransform decryptor = rijndael.CreateDecryptor())
                {
                    // With a wrong password the derived key differs, and removing the padding
                    // usually fails with CryptographicException.
                    byte[] plain = decryptor.TransformFinalBlock(cipher, headerSize, cipher.Length - headerSize);
                    output.Write(plain, 0, plain.Length);
                }
            }
        }

        private static Rijndael CreateAlgorithm(string password, byte[] salt)
        {
            Rijndael rijndael = Rijndael.Create();
            // A 128-bit block makes this Rijndael the same as AES and fixes the IV at 16 bytes.
            rijndael.BlockSize = 128;
            rijndael.Mode = CipherMode.CBC;
            rijndael.Padding = PaddingMode.PKCS7;
            // A null password is treated as an empty string, so Encrypt and Decrypt with null both
            // derive the same key.
            using (Rfc2898DeriveBytes derive = new Rfc2898DeriveBytes(password ?? string.Empty, salt, Iterations))
                rijndael.Key = derive.GetBytes(32);
            return rijndael;
        }
    }
}
