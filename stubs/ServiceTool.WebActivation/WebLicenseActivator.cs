// Stand-in for ServiceTool.WebActivation.WebLicenseActivator (web licence server client): the server is never reached and every licence or registration call refuses.
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using ServiceTool.WebActivation.Models;

namespace ServiceTool.WebActivation
{
    /// <summary>The approval state the server last reported.</summary>
    public enum ApprovalMessageStatus
    {
        CanUsage,
        CanUsageWhereexpireMessageDayOrLess,
        DaysLimitWarnCanUsageRemain,
        DaysLimitErrorCanUsageRemain,
    }

    /// <summary>
    /// The licence server's client. There is no server here: the network is never available,
    /// nothing is registered and no usage is allowed.
    /// </summary>
    public static class WebLicenseActivator
    {
        private static readonly Dictionary<string, string> parameters = new Dictionary<string, string>();
        private static ProxySetting proxySetting = new ProxySetting();

        /// <summary>The application name given to Initialize.</summary>
        public static string ApplicationName { get; private set; }

        public static void Initialize(string applicationName, string version, string userFolder)
        {
            if (string.IsNullOrWhiteSpace(applicationName)) throw new ArgumentException("applicationName");
            ApplicationName = applicationName;
        }

        public static void SetParameter(string key, string value)
        {
            parameters[key] = value;
        }

        /// <summary>The server is never reachable from this client.</summary>
        public static bool IsNetworkAvailable
        {
            get { return false; }
        }

        public static bool CanUsage
        {
            get { return false; }
        }

        public static bool CanUserRegistration
        {
            get { return false; }
        }

        public static bool CanDirectUserInformation
        {
            get { return false; }
        }

        public static bool CanSendRegistration
        {
            get { return false; }
        }

        public static bool EnabledUserInformation
        {
            get { return false; }
        }

        public static bool HasNewSetup
        {
            get { return false; }
        }

        public static int RemainDays
        {
            get { return 0; }
        }

        /// <summary>No days remain, so the state is the days-limit error.</summary>
        public static ApprovalMessageStatus ApprovalMessageState
        {
            get { return ApprovalMessageStatus.DaysLimitErrorCanUsageRemain; }
        }

        /// <summary>No expiration date is known, as the server was never reached.</summary>
        public static string ExpirationdateMessage
        {
            get { return string.Empty; }
        }

        public static ProxySetting ProxySetting
        {
            get { return proxySetting; }
        }

        /// <summary>Keeps the proxy setting for this process.</summary>
        public static void SaveProxySetting(ProxySetting setting)
        {
            if (setting == null) throw new ArgumentNullException("setting");
            proxySetting = setting;
        }

        public static Task<bool> GetLogin()
        {
            return Task.FromResult(false);
        }

        public static Task<bool> GetUpdate()
        {
            return Task.FromResult(false);
        }

        /// <summary>Starting an update needs the server: refused.</summary>
        public static void BeginUpdate()
        {
            throw new InvalidOperationException("The licence server is not available.");
        }

        /// <summary>No update was counted, so there is nothing to roll back.</summary>
        public static void RollbackUpdateHistory(string history)
        {
        }

        /// <summary>The user of this machine; no registration ID, as nothing was ever registered.</summary>
        public static WebUserInformation GetUserInformation(bool fromServer)
        {
            return new WebUserInformation
            {
                UserName = Environment.UserName,
                Country = System.Globalization.RegionInfo.CurrentRegion.TwoLetterISORegionName,
            };
        }

        /// <summary>The information to send: a copy of the current one (legacy files are not read here).</summary>
        public static WebUserInformation RegistCommonUserImformation(WebUserInformation current, string legacyPath)
        {
            return current == null ? GetUserInformation(false) : current.Clone();
        }

        /// <summary>Registration needs the server: the task fails.</summary>
        public static Task<bool> UserRegistration(WebUserInformation user)
        {
            var source = new TaskCompletionSource<bool>();
            source.SetException(new InvalidOperationException("The licence server is not available."));
            return source.Task;
        }
    }
}
