// Stand-in for ServiceTool.WebActivation.Models (web licence server client): user, legacy user and proxy setting data.
using System;
using System.IO;

namespace ServiceTool.WebActivation.Models
{
    /// <summary>The user information held for registration.</summary>
    public class WebUserInformation
    {
        public string RegistrationID { get; set; }
        public string Region { get; set; }
        public string Country { get; set; }
        public string CompanyName { get; set; }
        public string FirstName { get; set; }
        public string LastName { get; set; }
        public string UserName { get; set; }
        public string MailAddress { get; set; }
        public string Add1 { get; set; }
        public string Add2 { get; set; }
        public string Telephone { get; set; }

        public bool HasRegistrationID
        {
            get { return !string.IsNullOrEmpty(RegistrationID); }
        }

        public WebUserInformation Clone()
        {
            return (WebUserInformation)MemberwiseClone();
        }
    }

    /// <summary>The user information an older version saved.</summary>
    public class LegacyUserInformation
    {
        public string Country { get; set; }
        public string Sales { get; set; }
        public string UserName { get; set; }
        public string MailAddress { get; set; }
        public string Section { get; set; }
        public string Title { get; set; }
        public string Telephone { get; set; }

        /// <summary>The legacy file is encrypted by the server's client; this stand-in does not read it.</summary>
        public static LegacyUserInformation Decryption(string path, bool throwOnError)
        {
            throw new InvalidDataException("The legacy user information file cannot be read by this client: " + path);
        }

        /// <summary>The first name out of the single user name, by the name order given.</summary>
        public string GetFirstName(bool isTopLastName)
        {
            var parts = SplitName();
            return parts.Length < 2 ? parts[0] : (isTopLastName ? parts[1] : parts[0]);
        }

        /// <summary>The last name out of the single user name, by the name order given.</summary>
        public string GetLastName(bool isTopLastName)
        {
            var parts = SplitName();
            return parts.Length < 2 ? string.Empty : (isTopLastName ? parts[0] : parts[1]);
        }

        private string[] SplitName()
        {
            var parts = (UserName ?? string.Empty).Trim().Split(new[] { ' ', '\u3000' }, 2, StringSplitOptions.RemoveEmptyEntries);
            return parts.Length > 0 ? parts : new[] { string.Empty };
        }
    }

    public enum ProxySettingType
    {
        NotUseProxyServer,
        UseProxyServerOnWindows,
        SetManually,
    }

    /// <summary>The proxy the client would use to reach the server.</summary>
    public class ProxySetting
    {
        public ProxySetting()
        {
            UseType = ProxySettingType.NotUseProxyServer;
            Address = string.Empty;
            Port = string.Empty;
            UserID = string.Empty;
            Password = string.Empty;
        }

        public bool UseProxySetting { get; set; }
        public ProxySettingType UseType { get; set; }
        public string Address { get; set; }
        public string Port { get; set; }
        public bool UseAuthorizationSetting { get; set; }
        public string UserID { get; set; }
        public string Password { get; set; }
    }
}
