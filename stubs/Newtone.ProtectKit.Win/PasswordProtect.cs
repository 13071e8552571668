// Stand-in for Newtone.ProtectKit.Win.PasswordProtect (copy-protection kit): it always refuses, never reports activated and makes no key.
using System;
using System.IO;
using System.Security.Cryptography;
using System.Text;

namespace Newtone.ProtectKit.Win
{
    /// <summary>
    /// The kit's password protection. This stand-in holds what the caller gives it, reports the
    /// machine's own PC ID, and refuses every password: the product is never activated here.
    /// </summary>
    public class PasswordProtect
    {
        /// <summary>Initialize succeeded.</summary>
        private const int Success = 0;
        /// <summary>The resource file given to Initialize was not found.</summary>
        private const int ResourceFileNotFound = 2;
        /// <summary>Called before Initialize.</summary>
        private const int NotInitialized = 3;
        /// <summary>No valid password is registered on this machine.</summary>
        private const int NotRegistered = 4;

        private bool initialized;
        private string applicationName;
        private string passwordPcID;

        /// <summary>The kit's function DLL, as the caller set it.</summary>
        public string DllFileName { get; set; }

        /// <summary>The protect key, as the caller set it.</summary>
        public MemoryStream Stream { get; set; }

        /// <summary>Remaining count from the last QueryProtectInfomation: always 0.</summary>
        public int Count { get; private set; }

        /// <summary>Remaining days from the last QueryProtectInfomation: always 0.</summary>
        public int Days { get; private set; }

        /// <summary>Remaining months from the last QueryProtectInfomation: always 0.</summary>
        public int Months { get; private set; }

        /// <summary>Expiration from the last QueryProtectInfomation: always 0.</summary>
        public int Expiration { get; private set; }

        /// <summary>Starts the kit on the resource file; returns 0 when the file exists.</summary>
        public int Initialize(string applicationName, string resourceFile)
        {
            initialized = false;
            if (string.IsNullOrEmpty(resourceFile) || !File.Exists(resourceFile))
            {
                return ResourceFileNotFound;
            }
            this.applicationName = applicationName;
            initialized = true;
            return Success;
        }

        /// <summary>The lockword: a digest of the application name and the protect key the caller set.</summary>
        public string GetLockword()
        {
            if (!initialized) return string.Empty;
            var key = Stream == null ? new byte[0] : Stream.ToArray();
            var name = Encoding.UTF8.GetBytes(applicationName ?? string.Empty);
            var data = new byte[name.Length + key.Length];
            name.CopyTo(data, 0);
            key.CopyTo(data, name.Length);
            return Digest(data);
        }

        /// <summary>This machine's PC ID, a digest of its name, user domain, processor count and OS.</summary>
        public string QueryPcID()
        {
            var text = Environment.MachineName + "|" + Environment.UserDomainName + "|" + Environment.ProcessorCount + "|" + Environment.OSVersion.VersionString;
            return Digest(Encoding.UTF8.GetBytes(text));
        }

        /// <summary>Records the PC ID a password is to be tied to; no password is ever accepted for it.</summary>
        public bool SetPcIDofPassword(string pcID)
        {
            if (!initialized || string.IsNullOrEmpty(pcID)) return false;
            passwordPcID = pcID;
            return true;
        }

        /// <summary>Registers a password: always refused.</summary>
        public bool SetPassword(string password)
        {
            return false;
        }

        /// <summary>0 would mean activated; this kit answers not initialized or not registered.</summary>
        public int QueryProtect()
        {
            return initialized ? NotRegistered : NotInitialized;
        }

        /// <summary>Refreshes Count, Days, Months and Expiration: all 0, as nothing is registered.</summary>
        public bool QueryProtectInfomation()
        {
            if (!initialized) return false;
            Count = 0;
            Days = 0;
            Months = 0;
            Expiration = 0;
            return true;
        }

        public int QueryRemainCount()
        {
            return 0;
        }

        public int QueryRemainDays()
        {
            return 0;
        }

        public int QueryRemainMonths()
        {
            return 0;
        }

        /// <summary>Removes the registration: only the recorded PC ID, as no password is ever held.</summary>
        public bool DeleteRegistry()
        {
            if (!initialized) return false;
            passwordPcID = null;
            return true;
        }

        /// <summary>Ends the kit.</summary>
        public bool Finish()
        {
            if (!initialized) return false;
            initialized = false;
            return true;
        }

        private static string Digest(byte[] data)
        {
            using (var sha = SHA1.Create())
            {
                var hash = sha.ComputeHash(data);
                var sb = new StringBuilder();
                for (int i = 0; i < 8; i++)
                {
                    if (i > 0 && i % 2 == 0) sb.Append('-');
                    sb.Append(hash[i].ToString("X2"));
                }
                return sb.ToString();
            }
        }
    }
}
