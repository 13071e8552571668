/*
 * Declares the protection backend that ActivationController and ProtectInfomation call: setup
 * through FunctionFile, ProtectKey and Initialize, then status queries, registration and Finish.
 * Initialize and QueryProtect return integer codes, and the controller treats 0 as success.
 */
using System.IO;

namespace Midarel.DynaDoctor.Activation
{
    /// <summary>
    /// 製品アクティベーションの機能を提供する方法を定義します。
    /// </summary>
    public interface IActivationProvider
    {
        string FunctionFile { get; set; }

        MemoryStream ProtectKey { get; set; }

        int Count { get; }

        int Days { get; }

        int Months { get; }

        int Expiration { get; }

        int Initialize(string applicationName, string resourceFile);

        string GetLockword();

        string GetMachineKey();

        bool SetMachineKey(string machineKey);

        int QueryProtect();

        bool QueryProtectInfomation();

        int QueryRemainCount();

        int QueryRemainDays();

        int QueryRemainMonths();

        bool SetPassword(string password);

        bool DeleteRegistry();

        bool Finish();
    }
}
