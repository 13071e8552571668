/*
 * Shows and edits the proxy setting kept by WebLicenseActivator. Initialize loads the stored
 * ProxySetting into the controls through LoadProxySetting, then sets which inputs are enabled.
 * Three CheckedChanged handlers keep the nested panels and credential boxes enabled or disabled to
 * match the radio buttons and check box. On OK, CreateSaveProxyData builds a new ProxySetting from
 * the controls, maps the two option radios to a ProxySettingType, and hands it to SaveProxySetting
 * before the dialog closes.
 */
using ServiceTool.WebActivation;
using ServiceTool.WebActivation.Models;
using System;
using System.Diagnostics.CodeAnalysis;
using System.Windows.Forms;
using Midarel.DynaDoctor.UI.Forms.Control;
using Midarel.DynaDoctor.Utils;

namespace Midarel.DynaDoctor
{
    /// <summary>
    /// プロキシサーバー設定ダイアログ
    /// </summary>
    public partial class ProxyServerSettingDialog : BaseWindow
    {
        #region コンストラクタ

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public ProxyServerSettingDialog()
        {
            // The designer controls must exist before the handlers below are attached to them.
            // Otherwise each += would throw a NullReferenceException on a null field.
            InitializeComponent();

            // コントロールのイベント登録
            this.OKButton.Click += new EventHandler(this.OKButton_Click);
            this.CancelButton.Click += new EventHandler(this.CancelButton_Click);
            // Both radios of a pair share one handler, and so do the two option radios. Each
            // handler reads the current Checked state rather than the sender, so the result is the
            // same whichever button of the pair raised the event.
            this.NotUseProxyRadioButton.CheckedChanged += new EventHandler(this.UseProxyRadioButton_CheckedChanged);
            this.UseProxyRadioButton.CheckedChanged += new EventHandler(this.UseProxyRadioButton_CheckedChanged);
            this.UseProxyServerRadioButton.CheckedChanged += new EventHandler(this.ProxyServerOptionRadioButton_CheckedChanged);
            this.SetManuallyRadioButton.CheckedChanged += new EventHandler(this.ProxyServerOptionRadioButton_CheckedChanged);
            this.UseAuthorizationSettingCheckBox.CheckedChanged += new EventHandler(this.UseAuthorizationSettingCheckBox_CheckedChanged);
        }

        #endregion


        #region 初期化

        /// <summary>
        /// 初期化
        /// </summary>
        protected override void Initialize()
        {
            // 初期化（基底）
            base.Initialize();

            // 左上のアイコン設定
            this.SetTopFormIcon();
            // WindowsフォームのTopAndTargetコントロールのフォントにCultureInfoから取得したフォントを設定する
            this.StyleManager.SetFormFontAllTargetControls<Label>();

            // プロキシ設定情報の読み込み
            this.LoadProxySetting();

            // 各IPアドレス、ポート番号入力コントロールの初期有効制御
            this.ProxyInfoDetailPanel.Enabled = this.SetManuallyRadioButton.Checked;
            // CheckedChanged fires only when a value actually changes. If the stored
            // UseAuthorizationSetting is false, the box stays unchecked and no event fires, so
            // these boxes would stay enabled without this explicit assignment.
            this.InformationTextBox.Enabled = this.UseAuthorizationSettingCheckBox.Checked;
            this.PasswordTextBox.Enabled = this.UseAuthorizationSettingCheckBox.Checked;

        }

        /// <summary>
        /// リソース読み込み
        /// </summary>
        protected override void LoadResource()
        {
            // リソース読み込み用のCultureInfoを取得
            this.CultureEntity = CommonUtils.GetCultureEntity();
            // リソース読み込み
            base.LoadResource();
        }


        #endregion

        #region イベント

        /// <summary>
        /// OKボタンクリック
        /// </summary>
        /// <param name="sender">イベント発生オブジェクト</param>
        /// <param name="e">イベント情報</param>
        private void OKButton_Click(object sender, EventArgs e)
        {
            // For a modal dialog, assigning DialogResult closes it. It is set only after
            // SaveProxySetting returns, so a failed save shows the error and leaves the dialog
            // open. The saved data is read from every input, disabled or not, so address, port and
            // credentials are saved even when the proxy is off.
            try
            {
                // プロキシ設定を保存する
                WebLicenseActivator.SaveProxySetting(this.CreateSaveProxyData());

                // ダイアログの戻り値を設定
                this.DialogResult = DialogResult.OK;
                
            }
            catch (Exception ex)
            {
                // 共通エラー処理
                ShowException(ex);
            }

        }

        /// <summary>
        /// Cancelボタンクリック
        /// </summary>
        /// <param name="sender">イベント発生オブジェクト</param>
        /// <param name="e">イベント情報</param>
        private void CancelButton_Click(object sender, EventArgs e)
        {
            // Closing with Cancel discards any edits, because the setting is only written in
            // OKButton_Click.
            try
            {
                // ダイアログの戻り値を設定
                this.DialogResult = DialogResult.Cancel;
            }
            catch (Exception ex)
            {
                // 共通エラー処理
                ShowException(ex);
            }
        }

        /// <summary>
        /// プロキシを使用するラジオボタン
        /// </summary>
        /// <param name="sender">発生元</param>
        /// <param name="e">イベント引数</param>
        private void UseProxyRadioButton_CheckedChanged(object sender, EventArgs e)
        {
            // Fired by both the Use and Do-not-use radios, so one handler covers turning the proxy
            // on and off.
            try
            {
                // プロキシ設定パネルの有効制御
                this.ProxySettingPanel.Enabled =
                    this.UseProxyRadioButton.Checked;
            }
            catch (Exception ex)
            {
                // 共通エラー処理
                this.ShowException(ex);
            }
        }

        /// <summary>
        /// プロキシサーバー設定方法 変更時
        /// </summary>
        /// <param name="sender">発生元</param>
        /// <param name="e">イベント引数</param>
        private void ProxyServerOptionRadioButton_CheckedChanged(object sender, EventArgs e)
        {
            // Only Set Manually enables the address, port and credential inputs. Both
            // Windows-proxy mode and the case with no option radio checked leave them disabled.
            try
            {
                // 各IPアドレス、ポート番号入力コントロールの有効制御
                this.ProxyInfoDetailPanel.Enabled =
                    this.SetManuallyRadioButton.Checked;
            }
            catch (Exception ex)
            {
                // 共通エラー処理
                this.ShowException(ex);
            }
        }

        /// <summary>
        /// 認証設定を使用するチェックボックス 変更時
        /// </summary>
        /// <param name="sender">発生元</param>
        /// <param name="e">イベント引数</param>
        private void UseAuthorizationSettingCheckBox_CheckedChanged(object sender, EventArgs e)
        {
            // InformationTextBox holds the user ID, as LoadProxySetting and CreateSaveProxyData
            // show.
            try
            {
                // ユーザID/パスワード入力欄の有効制御
                this.InformationTextBox.Enabled = 
                    this.UseAuthorizationSettingCheckBox.Checked;
                this.PasswordTextBox.Enabled = 
                    this.UseAuthorizationSettingCheckBox.Checked;
            }
            catch (Exception ex)
            {
                // 共通エラー処理
                this.ShowException(ex);
            }
        }

        #endregion

        #region メソッド

        /// <summary>
        /// プロキシ設定情報を読み込む。<see cref="WebLicenseActivator"/>
        /// </summary>
        private void LoadProxySetting()
        {
            // プロキシ設定情報を取得
            ProxySetting proxySetting = WebLicenseActivator.ProxySetting;
            // プロキシを使用する有無
            this.UseProxyRadioButton.Checked = proxySetting.UseProxySetting;
            // Exactly one of these two becomes true, so one of them raises CheckedChanged and the
            // handler syncs ProxySettingPanel's enabled state.
            this.NotUseProxyRadioButton.Checked = !proxySetting.UseProxySetting;
            // プロキシ設定方法
            this.UseProxyServerRadioButton.Checked = proxySetting.UseType == ProxySettingType.UseProxyServerOnWindows;
            // If UseType is NotUseProxyServer, neither option radio is checked. Saving without
            // picking one then yields NotUseProxyServer again through GetProxySettingType.
            this.SetManuallyRadioButton.Checked = proxySetting.UseType == ProxySettingType.SetManually;
            // IPアドレス/ポート番号
            this.AddressTextBox.Text = proxySetting.Address;
            // Port is kept and saved as text, with no number check in this dialog.
            this.PortTextBox.Text = proxySetting.Port;
            // 認証設定を使用する/ユーザID/パスワード
            this.UseAuthorizationSettingCheckBox.Checked = proxySetting.UseAuthorizationSetting;
            this.InformationTextBox.Text = proxySetting.UserID;
            // The password is shown in a plain TextBox with no masking character set in the
            // designer.
            this.PasswordTextBox.Text = proxySetting.Password;
        }

        /// <summary>
        /// プロキシ設定情報を作成する
        /// </summary>
        /// <returns>プロキシ設定情報</returns>
        private ProxySetting CreateSaveProxyData()
        {
            // 基底のプロキシ情報
            ProxySetting result = new ProxySetting
            {
                // プロキシ使用
                UseProxySetting = this.UseProxyRadioButton.Checked,
                // プロキシ設定方法
                UseType = this.GetProxySettingType(),
                // IPアドレス/ポート番号
                Address = this.AddressTextBox.Text,
                Port = this.PortTextBox.Text,
                // 認証設定を使用する/ユーザID/パスワード
                UseAuthorizationSetting = this.UseAuthorizationSettingCheckBox.Checked,
                UserID = this.InformationTextBox.Text,
                Password = this.PasswordTextBox.Text
            };

            // プロキシ情報を返す
            return result;
        }

        /// <summary>
        /// 設定方法を取得する
        /// </summary>
        /// <returns>設定方法</returns>
        private ProxySettingType GetProxySettingType()
        {
            // 設定方法の判定
            if (this.UseProxyServerRadioButton.Checked)
            {
                // The Windows option is tested first, so it wins if both radios somehow report
                // Checked.
                return ProxySettingType.UseProxyServerOnWindows;

            }
            else if (this.SetManuallyRadioButton.Checked)
            {
                return ProxySettingType.SetManually;
            }

            // Reached only when neither option radio is checked, for example after loading a
            // NotUseProxyServer setting.
            return ProxySettingType.NotUseProxyServer;
        }

        #endregion

        #region 破棄

        /// <summary>
        /// 使用されているリソースに対し、後片付けを実行します。
        /// </summary>
        /// <param name="disposing">マネージ リソースなら true を指定し、アンマネージ リソースなら false を指定します。</param>
        protected override void Dispose(bool disposing)
        {
            // The shown InitializeComponent never assigns components, so in that case it stays
            // null and this branch is skipped.
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
            }
            // The base form's own cleanup runs on both the disposing and the finalizer path.
            base.Dispose(disposing);
        }
        #endregion
    }
}
