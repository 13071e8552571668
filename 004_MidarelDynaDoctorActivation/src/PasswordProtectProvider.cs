/*
 * Adapts the PasswordProtect component to IActivationProvider. Every member is implemented
 * explicitly, so they can only be reached through the interface, which is how ActivationController
 * holds it. Each member forwards straight to one PasswordProtect instance owned by this object. As
 * a result, the DLL path and key stream set through the properties are still in place when
 * Initialize is called on that same instance.
 */
using System.IO;
using Newtone.ProtectKit.Win;

namespace Midarel.DynaDoctor.Activation
{
    /// <summary>
    /// <see cref="PasswordProtect"/> 関連の関数をサポートする機能を提供します。
    /// </summary>
    internal class PasswordProtectProvider : IActivationProvider
    {
        /// <summary>
        /// Created together with the provider and never replaced, so its state lasts as long as
        /// this object.
        /// </summary>
        private PasswordProtect provider = new PasswordProtect();

        string IActivationProvider.FunctionFile
        {
            get { return provider.DllFileName; }
            set { provider.DllFileName = value; }
        }

        MemoryStream IActivationProvider.ProtectKey
        {
            get { return provider.Stream; }
            set { provider.Stream = value; }
        }

        int IActivationProvider.Count
        {
            get { return provider.Count; }
        }

        int IActivationProvider.Days
        {
            get { return provider.Days; }
        }

        int IActivationProvider.Months
        {
            get { return provider.Months; }
        }

        int IActivationProvider.Expiration
        {
            get { return provider.Expiration; }
        }

        int IActivationProvider.Initialize(string applicationName, string resourceFile)
        {
            return provider.Initialize(applicationName, resourceFile);
        }

        string IActivationProvider.GetLockword()
        {
            return provider.GetLockword();
        }

        string IActivationProvider.GetMachineKey()
        {
            // The interface's machine key is the component's PC ID.
            return provider.QueryPcID();
        }

        bool IActivationProvider.SetMachineKey(string machineKey)
        {
            // Setting the machine key maps to SetPcIDofPassword, which ActivationController calls
            // before SetPassword.
            return provider.SetPcIDofPassword(machineKey);
        }

        int IActivationProvider.QueryProtect()
        {
            // The integer code passes through unchanged; ActivationController reads 0 as
            // activated.
            return provider.QueryProtect();
        }

        bool IActivationProvider.QueryProtectInfomation()
        {
            return provider.QueryProtectInfomation();
        }

        int IActivationProvider.QueryRemainCount()
        {
            return provider.QueryRemainCount();
        }

        int IActivationProvider.QueryRemainDays()
        {
            return provider.QueryRemainDays();
        }

        int IActivationProvider.QueryRemainMonths()
        {
            return provider.QueryRemainMonths();
        }

        bool IActivationProvider.SetPassword(string password)
        {
            return provider.SetPassword(password);
        }

        bool IActivationProvider.DeleteRegistry()
        {
            return provider.DeleteRegistry();
        }

        bool IActivationProvider.Finish()
        {
            return provider.Finish();
        }
    }
}
