/*
 * Holds user and registration details and saves them in two formats. Read and Write store plain
 * XML through XmlFileSerializer. Decryption and Encryption store the same XML encrypted with
 * RijndaelManager under the class's static password, and a file must be read back with the pair
 * that wrote it. Both readers raise ActivationException with FailedToReadFile for a missing file.
 * Decryption can instead return a fresh default instance when asked not to throw.
 */
using System;
using System.ComponentModel;
using System.IO;
using System.Xml.Serialization;
using VALRIVIA.Framework.Security.Cryptography;
using VALRIVIA.Framework.Serialization;

namespace Midarel.DynaDoctor.Activation
{
    /// <summary>
    /// ユーザー情報を表すリソースを管理します。
    /// </summary>
    public class UserInformation
    {
        /// <summary>
        /// <see cref="UserInformation"/> クラスのインスタンスを初期化します。
        /// </summary>
        public UserInformation()
        {
            Country = string.Empty;
            Sales = string.Empty;
            UserName = string.Empty;
            MailAddress = string.Empty;
            Section = string.Empty;
            Title = string.Empty;
            Telephone = string.Empty;
            MachineKey = string.Empty;
            // LicenseKey alone gets a real value: a new random GUID string in the hyphenated
            // 36-character form, so separately created default instances differ in practice.
            LicenseKey = Guid.NewGuid().ToString();
            License = string.Empty;
            Password = string.Empty;
            AssemblyTitle = string.Empty;
            AssemblyVersion = string.Empty;
            // Dates start at DateTime.MinValue rather than the current time, so callers set
            // Created and Updated themselves.
            Created = DateTime.MinValue;
            Updated = DateTime.MinValue;
        }

        [DefaultValue("")]
        public string Country { get; set; }

        [DefaultValue("")]
        public string Sales { get; set; }

        [DefaultValue("")]
        public string UserName { get; set; }

        [DefaultValue("")]
        public string MailAddress { get; set; }

        [DefaultValue("")]
        public string Section { get; set; }

        [DefaultValue("")]
        public string Title { get; set; }

        [DefaultValue("")]
        public string Telephone { get; set; }

        [DefaultValue("")]
        public string MachineKey { get; set; }

        [DefaultValue("")]
        public string LicenseKey { get; set; }

        [DefaultValue("")]
        public string License { get; set; }

        [DefaultValue("")]
        public string Password { get; set; }

        [DefaultValue("")]
        public string AssemblyTitle { get; set; }

        [DefaultValue("")]
        public string AssemblyVersion { get; set; }

        public DateTime Created { get; set; }

        public DateTime Updated { get; set; }

        public static UserInformation Read(string path)
        {
            if (path == null)
            {
                throw new ArgumentNullException(nameof(path));
            }
            if (path.Length == 0)
            {
                throw new ArgumentException("path");
            }
            // Unlike LicenseResource.Read, a missing file comes up as ActivationException carrying
            // FailedToReadFile (E001).
            if (File.Exists(path) == false)
            {
                throw new ActivationException(ActivationErrorCode.FailedToReadFile);
            }

            var serializer = new XmlFileSerializer<UserInformation>();

            // The serializer gives null for a file it cannot read as this XML (text, empty); that is
            // thrown as the InvalidOperationException the wizard reports as a parse failure.
            var userInformation = serializer.Deserialize(path) ?? throw new InvalidOperationException();

            return userInformation;
        }

        public static void Write(string path, UserInformation graph)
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

            var serializer = new XmlFileSerializer<UserInformation>();

            // Writes plain XML, the format Read expects.
            serializer.Serialize(path, graph);
        }

        /// <summary>
        /// With throwException false, every exception inside the try is swallowed and a new default
        /// instance is returned. This includes the argument and missing-file checks.
        /// </summary>
        public static UserInformation Decryption(string path, bool throwException = true)
        {
            try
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
                    throw new ActivationException(ActivationErrorCode.FailedToReadFile);
                }

                using (var cipherStream = new MemoryStream())
                {
                    // The whole file is loaded into memory before decryption.
                    byte[] cipher = File.ReadAllBytes(path);

                    var rijndaelManager = new RijndaelManager();
                    rijndaelManager.Decrypt(cipherStream, cipher, password);

                    var serializer = new XmlFileSerializer<UserInformation>();
                    // ToArray copies the decrypted bytes into a fresh stream that starts at offset
                    // 0, whatever position Decrypt left cipherStream at.
                    return (UserInformation)serializer.Deserialize(new MemoryStream(cipherStream.ToArray()));
                }
            }
            catch (Exception)
            {
                if (throwException)
                {
                    // Rethrows with the original stack trace intact.
                    throw;
                }
                else
                {
                    // The fallback matches a plain new UserInformation(), including a freshly
                    // generated LicenseKey.
                    return new UserInformation();
                }
            }
        }

        public static void Encryption(string path, UserInformation graph)
        {
            // Arguments are checked before the target file is opened, so a bad call leaves any
            // existing file unchanged.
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

            using (var textStream = new MemoryStream())
            {
                // データをシリアライズする

                var serializer = new XmlFileSerializer<UserInformation>();
                // ToArray below returns the full buffer regardless of position, so no rewind is
                // needed after serializing, unlike LicenseResourceManager.Serialize.
                serializer.Serialize(textStream, graph);

                // データを暗号化する

                using (var stream = new FileStream(path, FileMode.Create, FileAccess.Write))
                {
                    var rijndaelManager = new RijndaelManager();
                    // The FileStream opened with FileMode.Create overwrites an existing file, and
                    // the using block closes it once the encrypted bytes are written.
                    rijndaelManager.Encrypt(stream, textStream.ToArray(), password);
                }
            }
        }

        /// <summary>
        /// Rijndael アルゴリズムで暗号化する際のパスワードです。
        /// </summary>
        /// <remarks>
        /// パスワードを使用して、Rijndael アルゴリズムの既定のキーと初期化ベクター (IV) を作成します。
        /// 同じプロセスを使用して、復号アプリケーションをパスワードから IV と キーを派生させることができます。
        /// </remarks>
        private static readonly string password = "<ENCRYPTION_PASSWORD>";
    }
}
