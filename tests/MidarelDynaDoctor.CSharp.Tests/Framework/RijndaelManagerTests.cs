using System.IO;
using System.Security.Cryptography;
using System.Text;
using VALRIVIA.Framework.Security.Cryptography;
using Xunit;

namespace MidarelDynaDoctor.CSharp.Tests.Framework
{
    public class RijndaelManagerTests
    {
        [Fact]
        public void DecryptRestoresWhatEncryptWroteOnlyWithTheSameKey()
        {
            byte[] plain = Encoding.UTF8.GetBytes("<LicenseResource><Lockword>abc</Lockword></LicenseResource>");
            var manager = new RijndaelManager();
            var cipher = new MemoryStream();
            manager.Encrypt(cipher, plain, "key-1");

            Assert.NotEqual(plain, cipher.ToArray());
            var decrypted = new MemoryStream();
            manager.Decrypt(decrypted, cipher.ToArray(), "key-1");
            Assert.Equal(plain, decrypted.ToArray());

            Assert.ThrowsAny<CryptographicException>(() => manager.Decrypt(new MemoryStream(), cipher.ToArray(), "key-2"));
        }
    }
}
