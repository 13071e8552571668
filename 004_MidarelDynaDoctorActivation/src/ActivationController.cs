/*
 * Wraps an IActivationProvider and gates every provider call behind the IsInitialized flag.
 * Initialize must run first. It checks a LicenseResource, passes its DLL path and key bytes to the
 * provider, starts the provider, and compares lockwords before it sets the flag. After that, the
 * machine-key, protect-information and Registration methods call the provider directly; each
 * throws ActivationException when the flag is false, and most also throw when the provider reports
 * failure. Finish clears the flag, so any later use needs a fresh Initialize.
 */
using System;
using System.IO;
using Newtone.ProtectKit.Win;

namespace Midarel.DynaDoctor.Activation
{
    /// <summary>
    /// 製品アクティベーションの制御を行うクラスです。
    /// </summary>
    public class ActivationController
    {
        /// <summary>
        /// 製品アクティベーション関係のライブラリファイルです。
        /// </summary>
        private readonly string applicationName = "DynaDoctor.Library.Activation.dll";

        /// <summary>
        /// <see cref="ActivationController"/> クラスのインスタンスを初期化します。
        /// </summary>
        public ActivationController()
        {
            IsInitialized = false;
        }

        /// <summary>
        /// <see cref="ActivationController"/> クラスのインスタンスを初期化します。
        /// </summary>
        /// <param name="provider">製品のアクティベーションを制御するアクティベーション プロバイダーです。</param>
        public ActivationController(IActivationProvider provider)
            : this()
        {
            // Chaining to this() resets IsInitialized first, and the argument then replaces the
            // default provider. A null argument is stored as is and only fails at the first
            // provider call.
            this.provider = provider;
        }

        /// <summary>
        /// 初期化が完了しているかを示す値を取得します。
        /// </summary>
        /// <value>
        /// 初期化が完了している場合は true、完了していない場合は false。
        /// </value>
        public bool IsInitialized { get; private set; }

        /// <summary>
        /// 製品がアクティベーションされているかを示す値を取得します。
        /// </summary>
        /// <value>
        /// 製品がアクティベーションされている場合は true、アクティベーションされていない場合は false。
        /// </value>
        public bool IsActivated
        {
            get
            {
                if (IsInitialized == false)
                {
                    return false;
                }

                // Only a QueryProtect code of 0 means activated; any other code, positive or
                // negative, gives false.
                return provider.QueryProtect() == 0;
            }
        }

        #region -- Methods --

        /// <summary>
        /// アクティベーション制御を初期化します。
        /// </summary>
        /// <param name="info">製品のアクティベーションに必要な情報。</param>
        public void Initialize(LicenseResource info)
        {
            // All argument checks run before any state changes, so invalid info leaves a
            // controller that was already initialized intact.
            if (info == null)
            {
                throw new ArgumentNullException(nameof(info));
            }
            if (string.IsNullOrEmpty(info.FunctionFile))
            {
                throw new ArgumentException("プロテクトキット本体の DLL が指定されていません。", nameof(info));
            }
            if (string.IsNullOrEmpty(info.ResourceFile))
            {
                throw new ArgumentException("プロテクト情報を保持するファイルが指定されていません。", nameof(info));
            }

            // Cleared before the provider is reconfigured, so a re-initialization that throws
            // below leaves the controller uninitialized rather than running on half-applied
            // settings.
            IsInitialized = false;

            provider.FunctionFile = info.FunctionFile;
            // A null ProtectKey makes this constructor throw ArgumentNullException after
            // FunctionFile has already been assigned.
            var stream = new MemoryStream(info.ProtectKey);
            provider.ProtectKey = stream;

            // The library name comes from the applicationName field, not from info; any non-zero
            // return is put into the exception message, so a return of 5 names error code 5.
            int result = provider.Initialize(applicationName, info.ResourceFile);
            if (result != 0)
            {
                throw new ActivationException("プロテクトの初期化処理がエラーコード " + result + " で終了しました。");
            }
            // Plain string equality, so case and whitespace must match exactly; a mismatch leaves
            // IsInitialized false.
            if (provider.GetLockword() != info.Lockword)
            {
                throw new ActivationException("ロックワードが異なります。");
            }

            IsInitialized = true;
        }

        /// <summary>
        /// コンピュータ固有のキーを取得します。
        /// </summary>
        /// <returns>コンピュータ固有のキーが返ります。</returns>
        public string GetMachineKey()
        {
            if (IsInitialized == false)
            {
                throw new ActivationException("コンピュータの固有キーを取得する前に初期化が完了していません。");
            }

            return provider.GetMachineKey();
        }

        /// <summary>
        /// プロテクト情報を取得します。
        /// </summary>
        /// <returns>プロテクト情報が返ります。</returns>
        public ProtectInfomation GetProtectInfomation()
        {
            if (IsInitialized == false)
            {
                throw new ActivationException("プロテクト情報を取得する前に初期化が完了していません。");
            }
            // The provider must load protection data before the ProtectInfomation wrapper is
            // built, because that wrapper keeps the provider and reads its values on each property
            // access instead of copying them.
            if (provider.QueryProtectInfomation() == false)
            {
                throw new ActivationException("プロテクト情報の取得に失敗しました。");
            }

            return new ProtectInfomation(provider);
        }

        /// <summary>
        /// ライセンスの登録を行います。
        /// </summary>
        /// <param name="password">登録するパスワード。</param>
        public void Registration(string password)
        {
            if (IsInitialized == false)
            {
                throw new ActivationException(ActivationErrorCode.NotInitialized);
            }
            if (provider.SetPassword(password) == false)
            {
                throw new ActivationException(ActivationErrorCode.FailedToSetPassword);
            }
        }

        /// <summary>
        /// ライセンスの登録を行います。
        /// </summary>
        /// <param name="machineKey">登録するコンピュータ固有のキー。</param>
        /// <param name="password">登録するパスワード。</param>
        public void Registration(string machineKey, string password)
        {
            if (IsInitialized == false)
            {
                throw new ActivationException(ActivationErrorCode.NotInitialized);
            }
            // The machine key is set before the password; if setting it fails, SetPassword is
            // never called.
            if (provider.SetMachineKey(machineKey) == false)
            {
                throw new ActivationException(ActivationErrorCode.FailedToSetUniqueKey);
            }
            if (provider.SetPassword(password) == false)
            {
                throw new ActivationException(ActivationErrorCode.FailedToSetPassword);
            }
        }

        /// <summary>
        /// ライセンスを解除します。
        /// </summary>
        public void Registration()
        {
            // This parameterless overload unregisters: it removes the stored registration through
            // DeleteRegistry.
            if (IsInitialized == false)
            {
                throw new ActivationException("アクティベーションの解除前に初期化が行われていません。");
            }
            if (provider.DeleteRegistry() == false)
            {
                throw new ActivationException("パスワードの設定解除に失敗しました。");
            }
        }

        /// <summary>
        /// ライセンスの更新処理、及び、初期化処理に必要なリソースの解放を行います。
        /// </summary>
        public void Update()
        {
            // The && chain short-circuits, so GetProtectInfomation runs only when the controller
            // is initialized and activated, and its own initialization check cannot fire. Finish
            // runs only when RemainDays is above 0: 30 days finishes, while 0 or -1 leaves the
            // provider open.
            if (IsInitialized && provider.QueryProtect() == 0 && GetProtectInfomation().RemainDays > 0)
            {
                Finish();
            }
        }

        /// <summary>
        /// アプリケーションの終了時に行う後処理を行います。
        /// </summary>
        public void Finish()
        {
            if (!IsInitialized)
            {
                throw new ActivationException("アプリケーションの終了前に初期化が行われていません。");
            }
            // If the provider fails to finish, IsInitialized stays true.
            if (!provider.Finish())
            {
                throw new ActivationException("アプリケーションの終了に失敗ししました。");
            }
            IsInitialized = false;
        }

        #endregion

        /// <summary>
        /// Default provider for both constructors, because this initializer runs before either
        /// constructor body; only the constructor that takes an IActivationProvider replaces it.
        /// </summary>
        private IActivationProvider provider = new PasswordProtectProvider();
    }
}
