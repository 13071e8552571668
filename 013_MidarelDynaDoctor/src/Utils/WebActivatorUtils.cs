/*
 * A static wrapper over WebLicenseActivator. Initialize registers the application name taken from
 * resources and forwards one app-config parameter. LoginAsync then checks the network, logs in,
 * looks for an update and drives the download dialog. The other methods pass activator state
 * straight through. GetActivationLinkMessage maps the approval state to a localized message
 * through MessageManager.
 */
using System;
using System.Text;
using System.Threading.Tasks;
using System.Windows.Forms;

using VALRIVIA.Framework.UI.Forms.Control;

using ServiceTool.WebActivation;
using ServiceTool.WebActivation.Utils;

using Midarel.DynaDoctor;
using Midarel.DynaDoctor.Common;
using Midarel.DynaDoctor.Extensions;
using Midarel.DynaDoctor.Utils;

namespace Midarel.DynaDoctor.Utils
{
    public class WebActivatorUtils
    {
        public static void Initialize(System.Resources.ResourceManager resource)
        {
            var path = resource.GetString("ApplicationNameForApiUserRegist");
            // A missing or blank application name throws before the activator is initialized.
            if (string.IsNullOrWhiteSpace(path))
                throw new ArgumentException("Application name is required. This application is not available.\r\nアプリケーション名は必須です。このアプリは使用できません。");
            WebLicenseActivator.Initialize(path, null, null);

            // The value is forwarded only when the key exists in the app config.
            CommonUtils.SetWebParameterFromAppConfig("Fo2c3F!l3V32s!on");
        }

        public static async Task LoginAsync(Form owner, bool showException = false)
        {
            try
            {
                // With no network, or when login fails, the method returns quietly and no update
                // check is made.
                if (!WebLicenseActivator.IsNetworkAvailable)
                    return;

                //ユーザログイン
                if (!await WebLicenseActivator.GetLogin())
                    return;

                System.Threading.Tasks.Task.Delay(100).Wait();

                //更新チェック
                if (await WebLicenseActivator.GetUpdate())
                {
                    // A pending update shows a modal download dialog owned by the caller's form.
                    using (var dialog = new DownloadDialog())
                    {
                        //ダウンロード
                        dialog.ShowDialog(owner);
                        if (dialog.IsDownloaded)
                        {
                            //メッセージの表示はしない
                            Application.Exit();
                        }
                        else
                        {
                            //ダウンロード中断
                            //ダウンロード中断時、インクリメントしているUpdateCountを戻す
                            WebLicenseActivator.RollbackUpdateHistory(null);
                        }
                    }
                }
            }
            catch (Exception exp)
            {
                // Unless showException is set, the exception passes to the awaiting caller
                // unchanged. Otherwise it is traced and shown in an error box titled with the
                // owner's caption.
                if (!showException)
                    throw;
                Tracer.Write(exp);
                // A null or disposed owner leaves no window to show the box on, so the error is
                // only traced.
                if (owner?.IsDisposed ?? true)
                    return;
                MessageBox.Show(owner, exp.Message, owner.Text, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        public static bool CanUserRegistration()
        {
            return WebLicenseActivator.CanUserRegistration;
        }

        public static bool CanUsage()
        {
            return WebLicenseActivator.CanUsage;
        }

        public static string ExpirationdateMessage()
        {
            return WebLicenseActivator.ExpirationdateMessage;
        }

        public static bool EnabledUserInformation()
        {
            return WebLicenseActivator.EnabledUserInformation;
        }

        public static void ExecuteUpdate()
        {
            WebLicenseActivator.BeginUpdate();
        }

        public static bool HasNewSetup()
        {
            return WebLicenseActivator.HasNewSetup;
        }

        public static string GetActivationLinkMessage(MessageManager messager)
        {
            // Both the near-expiry state and the warn-remaining state format M9009 with the
            // remaining day count. Any other state returns fixed English text instead of a
            // localized message.
            switch (WebLicenseActivator.ApprovalMessageState)
            {
                case ApprovalMessageStatus.CanUsage:
                    return messager.GetMessage(MessageID.M9008);
                case ApprovalMessageStatus.DaysLimitErrorCanUsageRemain:
                    return messager.GetMessage(MessageID.M9018);
                case ApprovalMessageStatus.CanUsageWhereexpireMessageDayOrLess:
                case ApprovalMessageStatus.DaysLimitWarnCanUsageRemain:
                    return messager.GetMessage(MessageID.M9009, WebLicenseActivator.RemainDays);
                default:
                    return "Unknown.";
            }
        }

        public static string GetOsInformations()
        {
            return OpenAppUtils.GetOsInformations();
        }

    }
}
