/*
 * Converts LicenseResource to and from an encrypted file or stream. The path overloads check their
 * arguments, open a FileStream and hand off to the stream overloads. Reading goes through
 * Deserialize, which buffers the whole stream, decrypts it with RijndaelManager and parses the
 * XML. Writing goes through Serialize, which builds the XML in memory and encrypts it to the
 * target. Both directions pass the same password field, so data can only be read back with the
 * value it was written with.
 */
using System;
using System.IO;
using System.Xml.Serialization;
using VALRIVIA.Framework.Serialization;
using VALRIVIA.Framework.Security.Cryptography;

namespace Midarel.DynaDoctor.Activation
{
    /// <summary>
    /// <see cref="LicenseResource"/> の読み取り、及び、書き込み処理を行います。
    /// </summary>
    internal class LicenseResourceManager
    {
        public LicenseResource Read(string path)
        {
            if (path == null)
            {
                throw new ArgumentNullException(nameof(path));
            }
            if (path.Length == 0)
            {
                throw new ArgumentException("path");
            }
            if (File.Exists(path) == false)
            {
                throw new FileLoadException();
            }

            // FileShare.Read lets other readers open the file meanwhile; the using block closes it
            // after Read returns the parsed object.
            using (Stream stream = new FileStream(path, FileMode.Open, FileAccess.Read, FileShare.Read))
            {
                return Read(stream);
            }
        }

        public LicenseResource Read(Stream stream)
        {
            if (stream == null)
            {
                throw new ArgumentNullException(nameof(stream));
            }

            return Deserialize(stream);
        }

        public void Write(string path, LicenseResource graph)
        {
            if (path == null)
            {
                throw new ArgumentNullException(nameof(path));
            }
            if (path.Length == 0)
            {
                throw new ArgumentException("path");
            }
            if (graph == null)
            {
                throw new ArgumentNullException(nameof(graph));
            }

            // FileMode.Create truncates or creates the file before any data is written.
            using (Stream stream = new FileStream(path, FileMode.Create, FileAccess.Write, FileShare.Read))
            {
                Write(stream, graph);
            }
        }

        public void Write(Stream stream, LicenseResource graph)
        {
            if (stream == null)
            {
                throw new ArgumentNullException(nameof(stream));
            }
            if (graph == null)
            {
                throw new ArgumentNullException(nameof(graph));
            }

            Serialize(stream, graph);
        }

        private LicenseResource Deserialize(Stream stream)
        {
            // 暗号化を解除する

            using (var cipherStream = new MemoryStream())
            {
                // The buffer size comes from stream.Length, so a stream that cannot report its
                // length throws NotSupportedException here.
                byte[] cipherText = new byte[stream.Length];
                stream.Read(cipherText, 0, cipherText.Length);

                var rijndaelManager = new RijndaelManager();
                rijndaelManager.Decrypt(cipherStream, cipherText, password);

                // ToArray copies the decrypted bytes into a fresh stream at offset 0 for the
                // serializer, whatever position Decrypt left cipherStream at.
                using (var textStream = new MemoryStream(cipherStream.ToArray()))
                {
                    var serializer = new XmlSerializer(typeof(LicenseResource));
                    return (LicenseResource)serializer.Deserialize(textStream);
                }
            }
        }

        private void Serialize(Stream stream, LicenseResource graph)
        {
            // データをシリアライズする

            using (var textStream = new MemoryStream())
            {
                var serializer = new XmlSerializer(typeof(LicenseResource));
                serializer.Serialize(textStream, graph);

                byte[] cipher = new byte[textStream.Length];
                // Serializing leaves the position at the end. Without rewinding, Read would copy
                // nothing and an all-zero buffer of the right length would be encrypted.
                textStream.Seek(0, SeekOrigin.Begin);
                textStream.Read(cipher, 0, cipher.Length);

                var rijndaelManager = new RijndaelManager();
                // The encrypted bytes go to the caller's stream, which this method leaves open.
                rijndaelManager.Encrypt(stream, cipher, password);
            }
        }

        /// <summary>
        /// Rijndael アルゴリズムで暗号化する際のパスワードです。
        /// </summary>
        /// <remarks>
        /// パスワードを使用して、Rijndael アルゴリズムの既定のキーと初期化ベクター (IV) を作成します。
        /// 同じプロセスを使用して、復号アプリケーションをパスワードから IV と キーを派生させることができます。
        /// </remarks>
        private readonly string password = "<ENCRYPTION_PASSWORD>";
    }
}
