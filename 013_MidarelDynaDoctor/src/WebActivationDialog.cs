/*
 * A Windows Forms wizard dialog that collects a user's registration details and sends them through
 * WebLicenseActivator. The designer builds two panels inside a hidden tab control, and the code
 * shows one page at a time by moving a panel onto the form and the other back into its tab page.
 * Initialize binds the combos, loads stored or legacy user data into the fields, and only then
 * attaches the change handlers. Those handlers enable the send button only when every required
 * field is filled and both mail addresses match. CurrentUserInfo is shared state: it is loaded
 * once, updated by the combo handler, and finally passed to RegistCommonUserImformation when
 * sending.
 */
using System;
using System.ComponentModel;
using System.IO;
using System.Windows.Forms;
using global::ServiceTool.WebActivation;
using global::ServiceTool.WebActivation.Models;
using Midarel.DynaDoctor.Common.Util;
using Midarel.DynaDoctor.Extensions;
using Midarel.DynaDoctor.UI.Forms.Control;
using Midarel.DynaDoctor.Utils;
using Button = System.Windows.Forms.Button;
using ComboBox = System.Windows.Forms.ComboBox;
using LinkLabel = System.Windows.Forms.LinkLabel;
using Panel = System.Windows.Forms.Panel;
using TextBox = System.Windows.Forms.TextBox;
using System.Linq;
using VALRIVIA.Framework.Util;
using AppUtils = VALRIVIA.Framework.Util.AppUtils;
using StringUtils = Midarel.DynaDoctor.Common.Util.StringUtils;
using System.Threading.Tasks;

namespace Midarel.DynaDoctor
{
    /// <summary>
    /// WEBアクティベーションダイアログです。
    /// </summary>
    public class WebActivationDialog : BaseWindow
    {
        private IContainer components = null;

        /// <summary>
        /// Set by CheckUserAuthentication and dereferenced without a null check by
        /// LoadUserInformation, the combo handler, the next button and SendUserRequestAsync, so it
        /// must be assigned before any of them runs.
        /// </summary>
        private WebUserInformation CurrentUserInfo { get; set; }
        /// <summary>
        /// Each get builds a new array of the same six boxes. CheckInputUserInfo, the read-only
        /// lock and the TextChanged wiring all use this list, so adding a box here changes all
        /// three at once.
        /// </summary>
        private TextBox[] RequiredInputTexts
        {
            get => new TextBox[]
            {
                this.CompanyTextBox,
                this.FirstNameTextBox,
                this.LastNameTextBox,
                this.MailAddressTextBox,
                this.ConfirmMailAddressTextBox,
                this.TelephoneTextBox,
            };
        }
        /// <summary>
        /// Both combos must have a selected item before sending is allowed. They are also disabled
        /// together when registration cannot be sent.
        /// </summary>
        private ComboBox[] RequiredSelectedBoxes
        {
            get => new ComboBox[]
            {
                this.RegionComboBox,
                this.CountryComboBox,
            };
        }
        /// <summary>
        /// When true, the last name comes first in CombineUserName, and the legacy name is split in
        /// that order.
        /// </summary>
        private bool IsTopLastName
        {
            get => Preference.IsJapanese;
        }

        private string CombineUserName
        {
            // For example, first "Ann" and last "Lee" give "Lee Ann" when IsTopLastName is true
            // and "Ann Lee" otherwise, with one space between the two parts.
            get => this.IsTopLastName ? this.LastNameTextBox.Text + " " + this.FirstNameTextBox.Text : this.FirstNameTextBox.Text + " " + this.LastNameTextBox.Text;
        }

        private string LegacyUserInfoPath
        {
            // The file sits in the application directory and is named after the entry assembly. An
            // assembly named "Tool" gives "Tool.Information.bin" there. The same path is read on
            // load and passed to the registration builder on send.
            get => Path.Combine(AppUtils.GetAppPath(), AppUtils.GetEntryAssembly().GetName().Name + ".Information.bin");
        }

        /// <summary>
        /// WEBアクティベーションダイアログクラスの新しいインスタンスを初期化します。
        /// </summary>
        public WebActivationDialog()
        {
            // Only the button clicks are wired here. Field handlers are attached later in
            // Initialize, after the stored data has been loaded.
            this.InitializeComponent();

            this.WizardSelectNextButton.Click += this.WizardSelectNextButton_Click;
            this.ActivationAddressLinkLabel.Click += this.ActivationAddressLinkLabel_Click;
            this.ActivationAddressButton.Click += this.ActivationAddressButton_Click;
            this.UserInfoSendButton.Click += this.UserInfoSendButton_Click;
            this.UserInfoBackButton.Click += this.UserInfoBackButton_Click;
            this.UserInfoAuthenticatButton.Click += this.UserInfoAuthenticatButton_Click;
            this.ProxySettingButton.Click += this.ProxySettingButton_Click;
        }

        /// <summary>
        /// The source items must expose Key and Value properties, because Key becomes SelectedValue
        /// and Value becomes the shown text. Resetting SelectedIndex to -1 clears the first item
        /// that binding selects, so a required combo stays empty until a value is chosen.
        /// </summary>
        internal static void SetComboBoxDataSource(ComboBox box, object source)
        {
            box.DisplayMember = "Value";
            box.ValueMember = "Key";
            box.DataSource = source;
            box.SelectedIndex = -1;
        }

        /// <summary>
        /// フォームの初期化を行います。
        /// </summary>
        protected override void Initialize()
        {
            // The order matters. Combos are bound before CheckUserAuthentication so
            // LoadUserInformation's SelectedValue assignments find matching items. Handlers are
            // attached after loading, so filling the fields raises no change events;
            // CheckInputUserInfo is therefore called once at the end to set the initial button
            // state.
            base.Initialize();

            // システムで使用するアイコンの設定
            CommonUtils.SetTopFormIcon(this);

            // FontSizeを各ラベルにのみ設定する
            CommonUtils.SetFormFontAllTargetControls<Label>(this.StyleManager);

            // ラベルのフォントを設定する。
            this.LicenseCreateRadioButton.Font = this.LicenseCreateRadioButton.Font.AddSize(3);
            this.CreateSubMessageLabel.Font = this.CreateSubMessageLabel.Font.AddSize(1);
            this.BeforeActivationLabel.Font = this.BeforeActivationLabel.Font.AddSize(0.5f);
            // The same message ID is passed to the mail-link format and copied by the clipboard
            // button, so all three show one address.
            this.ActivationAddressLinkLabel.Text = this.MessageManager.GetMessage(MessageID.M9002);
            // Moves the first wizard panel out of its hidden tab page onto the form, which makes
            // it the visible page.
            this.WizardSelectPanel.Parent = this;
            this.LicenseCreateRadioButton.Checked = true;
            this.LicenseCreateRadioButton.Focus();

            // Comboの初期化
            WebActivationDialog.SetComboBoxDataSource(this.RegionComboBox, ComboBoxItemProvider.RegionComboItems());
            WebActivationDialog.SetComboBoxDataSource(this.CountryComboBox, ComboBoxItemProvider.CountryComboItems());

            // 言語によって表示名とオブジェクトを入れ替える
            if (this.IsTopLastName)
            {
                // Tableのインデックスを逆にする
                this.SplitNameTablePanel.SetColumn(this.FirstNamePanel, 0);
                this.SplitNameTablePanel.SetColumn(this.LastNamePanel, 1);
            }

            // This may immediately swap to the user-information page and lock the fields.
            this.CheckUserAuthentication();

            this.RequiredInputTexts.Iterate(t => t.TextChanged += this.UserInfoTextBox_TextChanged);
            this.RequiredSelectedBoxes.Iterate(b => b.SelectedValueChanged += this.UserInfoComboBox_SelectedValueChanged);

            // Only the two name boxes get this check, and only Validating can cancel the focus
            // change.
            this.FirstNameTextBox.Validating += this.UserInfoNameTextBox_Validating;
            this.LastNameTextBox.Validating += this.UserInfoNameTextBox_Validating;

            this.MailAddressTextBox.Validated += this.MailAddressTextBox_Validated;
            this.ConfirmMailAddressTextBox.Validated += this.MailAddressTextBox_Validated;

            this.CheckInputUserInfo();
        }

        // 言語変更
        protected override void LoadResource()
        {
            // The culture entity is assigned before the base class loads its resources.
            this.CultureEntity = CommonUtils.GetCultureEntity();
            base.LoadResource();
        }

        private void CheckUserAuthentication()
        {
            // LoadUserInformation reads HasRegistrationID from this object right away, so the call
            // must return an instance.
            this.CurrentUserInfo = WebLicenseActivator.GetUserInformation(false);
            this.LoadUserInformation();
            // In this mode the first page is skipped. The select panel goes back into its tab page
            // and the user panel goes onto the form. Back is hidden because there is no earlier
            // page, and the view-only dialog button is shown instead.
            if(WebLicenseActivator.CanDirectUserInformation)
            {
                this.WizardSelectPanel.Parent = this.WizardSelectTabPage;
                this.UserInfoPanel.Parent = this;
                this.UserInfoAuthenticatButton.Visible = true;
                this.UserInfoBackButton.Visible = false;
            }

            // When registration cannot be sent, the page becomes view-only. Send and the message
            // are hidden, inputs are locked, and the single combined name box replaces the split
            // first and last name panels.
            var isAgree = WebLicenseActivator.CanSendRegistration;
            this.UserInfoSendButton.Visible = isAgree;
            this.UserInfoMessageTablePanel.Visible = isAgree;
            if (!isAgree)
            {
                this.RequiredInputTexts.Iterate(t => t.ReadOnly = true);
                this.RequiredSelectedBoxes.Iterate(b => b.Enabled = false);
                this.SectionTextBox.ReadOnly = true;
                this.TitleTextBox.ReadOnly = true;
                this.UserNameLabel.Visible = true;
                this.UserNameTextBox.Visible = this.UserNameLabel.Visible;

                this.FirstNamePanel.Visible = false;
                this.LastNamePanel.Visible = this.FirstNamePanel.Visible;
            }
        }

        private void LoadUserInformation()
        {
            // Stored registration data takes precedence over the legacy file. Both mail boxes get
            // the same address, so the match check passes without retyping.
            if (this.CurrentUserInfo.HasRegistrationID)
            {
                this.IdTextBox.Text = this.CurrentUserInfo.RegistrationID;
                this.RegionComboBox.SelectedValue = this.CurrentUserInfo.Region;
                this.CountryComboBox.SelectedValue = this.CurrentUserInfo.Country;
                this.FirstNameTextBox.Text = this.CurrentUserInfo.FirstName;
                this.LastNameTextBox.Text = this.CurrentUserInfo.LastName;
                this.UserNameTextBox.Text = this.CurrentUserInfo.UserName;
                this.CompanyTextBox.Text = this.CurrentUserInfo.CompanyName;
                this.MailAddressTextBox.Text = this.CurrentUserInfo.MailAddress;
                this.ConfirmMailAddressTextBox.Text = this.CurrentUserInfo.MailAddress;
                this.SectionTextBox.Text = this.CurrentUserInfo.Add1;
                this.TitleTextBox.Text = this.CurrentUserInfo.Add2;
                this.TelephoneTextBox.Text = this.CurrentUserInfo.Telephone;
                // Puts the caret at the start of the read-only ID box.
                this.IdTextBox.SelectionStart = 0;
            }
            else if (System.IO.File.Exists(this.LegacyUserInfoPath))
            {
                var legacyUserInfo = LegacyUserInformation.Decryption(this.LegacyUserInfoPath, false);
                this.CountryComboBox.SelectedValue = legacyUserInfo.Country;
                // The legacy Sales value is shown in the company box.
                this.CompanyTextBox.Text = legacyUserInfo.Sales;
                this.UserNameTextBox.Text = legacyUserInfo.UserName;
                this.MailAddressTextBox.Text = legacyUserInfo.MailAddress;
                this.SectionTextBox.Text = legacyUserInfo.Section;
                this.TitleTextBox.Text = legacyUserInfo.Title;
                this.TelephoneTextBox.Text = legacyUserInfo.Telephone;
                // These two values are copied into CurrentUserInfo directly, because the combo
                // handler that normally records Country is not attached yet.
                this.CurrentUserInfo.UserName = legacyUserInfo.UserName;
                this.CurrentUserInfo.Country = legacyUserInfo.Country;
                this.FirstNameTextBox.Text = legacyUserInfo.GetFirstName(this.IsTopLastName);
                this.LastNameTextBox.Text = legacyUserInfo.GetLastName(this.IsTopLastName);
            }
        }

        private void CheckInputUserInfo()
        {
            // Case-sensitive ordinal comparison: "a@x" and "A@x" do not match, so send stays
            // disabled. The same check runs from each text, combo and mail-validation handler.
            var isAgree = this.RequiredInputTexts.All(t => t.HasText()) && this.RequiredSelectedBoxes.All(b => b.SelectedItem != null) && string.Equals(this.MailAddressTextBox.Text, this.ConfirmMailAddressTextBox.Text, StringComparison.Ordinal);
            this.UserInfoSendButton.Enabled = isAgree;
        }

        #region イベントハンドラ
        /// <summary>
        /// アクティベーションアドレスリンククリック
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ActivationAddressLinkLabel_Click(object sender, EventArgs e)
        {
            try
            {
                // Formats M9001 with the link-label address, a URL-encoded M9003 text and an empty
                // third argument. Process.Start then hands the result to the shell to open.
                string mailPath = string.Format(this.MessageManager.GetMessage(MessageID.M9001), this.MessageManager.GetMessage(MessageID.M9002), StringExtensions.URLEncode(this.MessageManager.GetMessage(MessageID.M9003)), string.Empty);
                System.Diagnostics.Process.Start(mailPath);
            }
            catch (Exception ex)
            {
                this.ShowException(ex);
            }
        }

        private void ActivationAddressButton_Click(object sender, EventArgs e)
        {
            try
            {
                // The second argument keeps the copied text on the clipboard after the application
                // exits.
                Clipboard.SetDataObject(this.ActivationAddressLinkLabel.Text, true);
            }
            catch (Exception ex)
            {
                this.ShowException(ex);
            }
        }

        private void WizardSelectNextButton_Click(object sender, EventArgs e)
        {
            // GetType with throwOnError true throws if the type is absent, and the catch below
            // reports that.
            try
            {
                // UserRegistrationDialog is the program's (012) class, and the program references this library,
                // so the dialog is created from the running program.
                using (var registration = (Form)Activator.CreateInstance(System.Reflection.Assembly.GetEntryAssembly().GetType("Midarel.DynaDoctor.UserRegistrationDialog", true)))
                {
                    // Cancelling the registration dialog leaves the wizard on its first page.
                    if (registration.ShowDialog(this) != DialogResult.OK) return;
                }
                this.WizardSelectPanel.Parent = this.WizardSelectTabPage;
                this.UserInfoPanel.Parent = this;
                this.IdTextBox.Focus();
                // Re-selects both combos from the values held in CurrentUserInfo after the panels
                // are swapped.
                this.RegionComboBox.SelectedValue = this.CurrentUserInfo.Region;
                this.CountryComboBox.SelectedValue = this.CurrentUserInfo.Country;
            }
            catch (Exception ex)
            {
                this.ShowException(ex);
            }
        }

        /// <summary>
        /// Disabling the whole form during the await prevents a second send or field edits while
        /// the request runs. The finally block re-enables it on every path.
        /// </summary>
        private async void UserInfoSendButton_Click(object sender, EventArgs e)
        {
            try
            {
                this.Enabled = false;
                await this.SendUserRequestAsync();
            }
            catch (Exception ex)
            {
                this.ShowException(ex);
            }
            finally
            {
                this.Enabled = true;
            }
        }

        private void UserInfoBackButton_Click(object sender, EventArgs e)
        {
            try
            {
                // Reverses the panel swap done by the next button.
                this.WizardSelectPanel.Parent = this;
                this.UserInfoPanel.Parent = this.UserInfoTabPage;
                this.LicenseCreateRadioButton.Focus();
            }
            catch (Exception ex)
            {
                this.ShowException(ex);
            }
        }

        private void UserInfoAuthenticatButton_Click(object sender, EventArgs e)
        {
            try
            {
                // 閲覧のみのモードにする
                using (dynamic registration = Activator.CreateInstance(System.Reflection.Assembly.GetEntryAssembly().GetType("Midarel.DynaDoctor.UserRegistrationDialog", true)))
                {
                    registration.ReadTextOnly = true;
                    registration.ShowDialog(this);
                }
            }
            catch (Exception ex)
            {
                this.ShowException(ex);
            }
        }

        private void UserInfoTextBox_TextChanged(object sender, EventArgs e)
        {
            try
            {
                this.CheckInputUserInfo();
            }
            catch(Exception ex)
            {
                this.ShowException(ex);
            }
        }

        private void UserInfoComboBox_SelectedValueChanged(object sender, EventArgs e)
        {
            try
            {
                // 入力チェック
                this.CheckInputUserInfo();

                // 適切なものをセットする
                if (sender == this.RegionComboBox) this.CurrentUserInfo.Region = string.Format("{0}", this.RegionComboBox.SelectedValue);
                else if (sender == this.CountryComboBox) this.CurrentUserInfo.Country = string.Format("{0}", this.CountryComboBox.SelectedValue);
            }
            catch (Exception ex)
            {
                this.ShowException(ex);
            }
        }

        private void UserInfoNameTextBox_Validating(object sender, CancelEventArgs e)
        {
            try
            {
                // Only the two name boxes are attached to this handler, so the cast target is
                // always a TextBox.
                var textbox = sender as TextBox;

                char invalidChar = '\0';
                // The helper reports the offending character through the ref argument, and that
                // character goes into the message.
                if (StringUtils.HasInvalidFileNameChar(textbox.Text, ref invalidChar))
                {
                    throw new ApplicationException(this.MessageManager.GetMessage(MessageID.M9015, invalidChar));
                }
            }
            catch (ApplicationException appEx)
            {
                this.ShowApplicationException(appEx);
                // Cancelling keeps focus in the name box until the character is removed. Other
                // exceptions are shown but do not cancel.
                e.Cancel = true;
            }
            catch (Exception ex)
            {
                this.ShowException(ex);
            }
        }

        private void MailAddressTextBox_Validated(object sender, EventArgs e)
        {
            try
            {
                this.CheckInputUserInfo();
            }
            catch(Exception ex)
            {
                this.ShowException(ex);
            }
        }

        private void ProxySettingButton_Click(object sender, EventArgs e)
        {
            try
            {
                // Shown modally, and disposed when closed.
                using (var proxy = new ProxyServerSettingDialog())
                {
                    proxy.ShowDialog(this);
                }
            }
            catch (Exception ex)
            {
                this.ShowException(ex);
            }
        }

        #endregion

        #region Methods
        private async Task SendUserRequestAsync()
        {
            // Starts from a record built from CurrentUserInfo and the legacy file path, then
            // overwrites its fields with the current control values.
            var user = WebLicenseActivator.RegistCommonUserImformation(this.CurrentUserInfo, this.LegacyUserInfoPath);

            // ユーザー情報の更新
            user.Region = this.RegionComboBox.SelectedValue.ToString();
            user.Country = this.CountryComboBox.SelectedValue.ToString();
            user.CompanyName = this.CompanyTextBox.Text;
            user.FirstName = this.FirstNameTextBox.Text;
            user.LastName = this.LastNameTextBox.Text;
            user.MailAddress = this.MailAddressTextBox.Text;
            user.Add1 = this.SectionTextBox.Text;
            user.Add2 = this.TitleTextBox.Text;
            user.Telephone = this.TelephoneTextBox.Text;
            // The stored user name is always rebuilt from the split name boxes in display order,
            // not taken from UserNameTextBox.
            user.UserName = this.CombineUserName;

            // The continuation runs on the UI synchronization context, so message boxes and Close
            // run on the form's thread. The continuation handles the request's own fault, so that
            // exception does not reach the button handler's catch.
            await WebLicenseActivator.UserRegistration(user).ContinueWith(task =>
            {
                if(task.Exception == null)
                {
                    // True means success: a confirmation is shown and the dialog closes. False
                    // shows a warning and keeps the dialog open for another try.
                    if(task.Result)
                    {
                        this.MessageManager.Show(MessageID.M9017, MessageBoxButtons.OK, MessageBoxIcon.Information);
                        this.Close();
                    }
                    else 
                    {
                        this.MessageManager.Show(MessageID.M9016, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    }
                }
                else
                {
                    if(task.Exception is AggregateException traceEx)
                    {
                        // A faulted request is logged, and the user sees the same warning as a
                        // false result.
                        this.TraceWrite(traceEx);
                        this.MessageManager.Show(MessageID.M9016, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    }
                    else
                    {
                        this.ShowException(task.Exception);
                    }
                }
            }, TaskScheduler.FromCurrentSynchronizationContext());
        }
        #endregion

        /// <summary>
        /// フォームのクリーン アップを行います。
        /// </summary>
        /// <param name="disposing">マネージ リソースが破棄される場合true、破棄されない場合はfalse。</param>
        protected override void Dispose(bool disposing)
        {
            // Disposes the component container when disposing, then lets the base form dispose its
            // controls.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// コンポーネント デザイナで生成されたコード
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(WebActivationDialog));
            this.WizardTabControl = new System.Windows.Forms.TabControl();
            this.WizardSelectTabPage = new System.Windows.Forms.TabPage();
            this.WizardSelectPanel = new System.Windows.Forms.Panel();
            this.BeforeActivationLabel = new System.Windows.Forms.Label();
            this.CreateSubMessageLabel = new System.Windows.Forms.Label();
            this.ActivationAddressFlowLayoutPanel = new System.Windows.Forms.FlowLayoutPanel();
            this.ActivationAddressLabel = new System.Windows.Forms.Label();
            this.ActivationAddressLinkLabel = new System.Windows.Forms.LinkLabel();
            this.ActivationAddressButton = new System.Windows.Forms.Button();
            this.FlowLayoutPanel1 = new System.Windows.Forms.FlowLayoutPanel();
            this.WizardSelectNextButton = new System.Windows.Forms.Button();
            this.LicenseCreateRadioButton = new System.Windows.Forms.RadioButton();
            this.UserInfoTabPage = new System.Windows.Forms.TabPage();
            this.UserInfoPanel = new System.Windows.Forms.Panel();
            this.UserInfoButtonBasePanel = new System.Windows.Forms.Panel();
            this.ProxySettingButton = new System.Windows.Forms.Button();
            this.FlowLayoutPanel2 = new System.Windows.Forms.FlowLayoutPanel();
            this.UserInfoSendButton = new System.Windows.Forms.Button();
            this.UserInfoBackButton = new System.Windows.Forms.Button();
            this.UserInfoAuthenticatButton = new System.Windows.Forms.Button();
            this.UserInfoBaseTablePanel = new System.Windows.Forms.TableLayoutPanel();
            this.ConfirmMailAddressTextBox = new System.Windows.Forms.TextBox();
            this.ConfirmMailAddressLabel = new System.Windows.Forms.Label();
            this.SplitNameTablePanel = new System.Windows.Forms.TableLayoutPanel();
            this.FirstNamePanel = new System.Windows.Forms.TableLayoutPanel();
            this.FirstNameTextBox = new System.Windows.Forms.TextBox();
            this.FirstNameLabel = new System.Windows.Forms.Label();
            this.LastNamePanel = new System.Windows.Forms.TableLayoutPanel();
            this.LastNameTextBox = new System.Windows.Forms.TextBox();
            this.LastNameLabel = new System.Windows.Forms.Label();
            this.TelephoneTextBox = new System.Windows.Forms.TextBox();
            this.UserNameTextBox = new System.Windows.Forms.TextBox();
            this.TelephoneLabel = new System.Windows.Forms.Label();
            this.SectionTextBox = new System.Windows.Forms.TextBox();
            this.UserNameLabel = new System.Windows.Forms.Label();
            this.CountryComboBox = new System.Windows.Forms.ComboBox();
            this.TitleLabel = new System.Windows.Forms.Label();
            this.RegionLabel = new System.Windows.Forms.Label();
            this.IdLabel = new System.Windows.Forms.Label();
            this.SectionLabel = new System.Windows.Forms.Label();
            this.IdTextBox = new System.Windows.Forms.TextBox();
            this.RegionComboBox = new System.Windows.Forms.ComboBox();
            this.CountryLabel = new System.Windows.Forms.Label();
            this.MailAddressTextBox = new System.Windows.Forms.TextBox();
            this.CompanyLabel = new System.Windows.Forms.Label();
            this.MailAddressLabel = new System.Windows.Forms.Label();
            this.CompanyTextBox = new System.Windows.Forms.TextBox();
            this.TitleTextBox = new System.Windows.Forms.TextBox();
            this.UserInfoMessageTablePanel = new System.Windows.Forms.TableLayoutPanel();
            this.UserInfoMessageLabel = new System.Windows.Forms.Label();
            this.UserInfoMessageSubLabel = new System.Windows.Forms.Label();
            this.WizardTabControl.SuspendLayout();
            this.WizardSelectTabPage.SuspendLayout();
            this.WizardSelectPanel.SuspendLayout();
            this.ActivationAddressFlowLayoutPanel.SuspendLayout();
            this.FlowLayoutPanel1.SuspendLayout();
            this.UserInfoTabPage.SuspendLayout();
            this.UserInfoPanel.SuspendLayout();
            this.UserInfoButtonBasePanel.SuspendLayout();
            this.FlowLayoutPanel2.SuspendLayout();
            this.UserInfoBaseTablePanel.SuspendLayout();
            this.SplitNameTablePanel.SuspendLayout();
            this.FirstNamePanel.SuspendLayout();
            this.LastNamePanel.SuspendLayout();
            this.UserInfoMessageTablePanel.SuspendLayout();
            this.SuspendLayout();
            // 
            // WizardTabControl
            // 
            this.WizardTabControl.Controls.Add(this.WizardSelectTabPage);
            this.WizardTabControl.Controls.Add(this.UserInfoTabPage);
            this.WizardTabControl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.WizardTabControl.Location = new System.Drawing.Point(0, 0);
            this.WizardTabControl.Name = "WizardTabControl";
            this.WizardTabControl.SelectedIndex = 0;
            this.WizardTabControl.Size = new System.Drawing.Size(486, 373);
            this.WizardTabControl.TabIndex = 0;
            this.WizardTabControl.Visible = false;
            // 
            // WizardSelectTabPage
            // 
            this.WizardSelectTabPage.Controls.Add(this.WizardSelectPanel);
            this.WizardSelectTabPage.Location = new System.Drawing.Point(4, 22);
            this.WizardSelectTabPage.Name = "WizardSelectTabPage";
            this.WizardSelectTabPage.Padding = new System.Windows.Forms.Padding(3);
            this.WizardSelectTabPage.Size = new System.Drawing.Size(478, 347);
            this.WizardSelectTabPage.TabIndex = 0;
            this.WizardSelectTabPage.Text = "select";
            this.WizardSelectTabPage.UseVisualStyleBackColor = true;
            // 
            // WizardSelectPanel
            // 
            this.WizardSelectPanel.Controls.Add(this.BeforeActivationLabel);
            this.WizardSelectPanel.Controls.Add(this.CreateSubMessageLabel);
            this.WizardSelectPanel.Controls.Add(this.ActivationAddressFlowLayoutPanel);
            this.WizardSelectPanel.Controls.Add(this.FlowLayoutPanel1);
            this.WizardSelectPanel.Controls.Add(this.LicenseCreateRadioButton);
            this.WizardSelectPanel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.WizardSelectPanel.Location = new System.Drawing.Point(3, 3);
            this.WizardSelectPanel.Name = "WizardSelectPanel";
            this.WizardSelectPanel.Size = new System.Drawing.Size(472, 341);
            this.WizardSelectPanel.TabIndex = 0;
            // 
            // BeforeActivationLabel
            // 
            this.BeforeActivationLabel.AutoSize = true;
            this.BeforeActivationLabel.Location = new System.Drawing.Point(84, 216);
            this.BeforeActivationLabel.Name = "BeforeActivationLabel";
            this.BeforeActivationLabel.Padding = new System.Windows.Forms.Padding(0, 0, 0, 2);
            this.BeforeActivationLabel.Size = new System.Drawing.Size(113, 14);
            this.BeforeActivationLabel.TabIndex = 2;
            this.BeforeActivationLabel.Text = "for inct message add";
            this.BeforeActivationLabel.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // CreateSubMessageLabel
            // 
            this.CreateSubMessageLabel.AutoSize = true;
            this.CreateSubMessageLabel.Location = new System.Drawing.Point(101, 121);
            this.CreateSubMessageLabel.Name = "CreateSubMessageLabel";
            this.CreateSubMessageLabel.Padding = new System.Windows.Forms.Padding(0, 8, 0, 0);
            this.CreateSubMessageLabel.Size = new System.Drawing.Size(101, 20);
            this.CreateSubMessageLabel.TabIndex = 1;
            this.CreateSubMessageLabel.Text = "(web access for ...)";
            // 
            // ActivationAddressFlowLayoutPanel
            // 
            this.ActivationAddressFlowLayoutPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ActivationAddressFlowLayoutPanel.Controls.Add(this.ActivationAddressLabel);
            this.ActivationAddressFlowLayoutPanel.Controls.Add(this.ActivationAddressLinkLabel);
            this.ActivationAddressFlowLayoutPanel.Controls.Add(this.ActivationAddressButton);
            this.ActivationAddressFlowLayoutPanel.Location = new System.Drawing.Point(81, 236);
            this.ActivationAddressFlowLayoutPanel.Name = "ActivationAddressFlowLayoutPanel";
            this.ActivationAddressFlowLayoutPanel.Size = new System.Drawing.Size(332, 31);
            this.ActivationAddressFlowLayoutPanel.TabIndex = 3;
            // 
            // ActivationAddressLabel
            // 
            this.ActivationAddressLabel.AutoSize = true;
            this.ActivationAddressLabel.Location = new System.Drawing.Point(3, 0);
            this.ActivationAddressLabel.Name = "ActivationAddressLabel";
            this.ActivationAddressLabel.Padding = new System.Windows.Forms.Padding(8, 8, 0, 0);
            this.ActivationAddressLabel.Size = new System.Drawing.Size(72, 20);
            this.ActivationAddressLabel.TabIndex = 0;
            this.ActivationAddressLabel.Text = "e-mail Add:";
            // 
            // ActivationAddressLinkLabel
            // 
            this.ActivationAddressLinkLabel.AutoSize = true;
            this.ActivationAddressLinkLabel.Location = new System.Drawing.Point(81, 0);
            this.ActivationAddressLinkLabel.Name = "ActivationAddressLinkLabel";
            this.ActivationAddressLinkLabel.Padding = new System.Windows.Forms.Padding(0, 8, 0, 0);
            this.ActivationAddressLinkLabel.Size = new System.Drawing.Size(150, 20);
            this.ActivationAddressLinkLabel.TabIndex = 1;
            this.ActivationAddressLinkLabel.TabStop = true;
            this.ActivationAddressLinkLabel.Text = "activation@vendor.example";
            // 
            // ActivationAddressButton
            // 
            this.ActivationAddressButton.Image = ((System.Drawing.Image)(resources.GetObject("ActivationAddressButton.Image")));
            this.ActivationAddressButton.Location = new System.Drawing.Point(237, 3);
            this.ActivationAddressButton.Name = "ActivationAddressButton";
            this.ActivationAddressButton.Size = new System.Drawing.Size(26, 23);
            this.ActivationAddressButton.TabIndex = 2;
            this.ActivationAddressButton.UseVisualStyleBackColor = true;
            // 
            // FlowLayoutPanel1
            // 
            this.FlowLayoutPanel1.AutoSize = true;
            this.FlowLayoutPanel1.Controls.Add(this.WizardSelectNextButton);
            this.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft;
            this.FlowLayoutPanel1.Location = new System.Drawing.Point(0, 298);
            this.FlowLayoutPanel1.Name = "FlowLayoutPanel1";
            this.FlowLayoutPanel1.Padding = new System.Windows.Forms.Padding(6, 6, 6, 8);
            this.FlowLayoutPanel1.Size = new System.Drawing.Size(472, 43);
            this.FlowLayoutPanel1.TabIndex = 4;
            // 
            // WizardSelectNextButton
            // 
            this.WizardSelectNextButton.Location = new System.Drawing.Point(382, 9);
            this.WizardSelectNextButton.Name = "WizardSelectNextButton";
            this.WizardSelectNextButton.Size = new System.Drawing.Size(75, 23);
            this.WizardSelectNextButton.TabIndex = 0;
            this.WizardSelectNextButton.Text = "next";
            this.WizardSelectNextButton.UseVisualStyleBackColor = true;
            // 
            // LicenseCreateRadioButton
            // 
            this.LicenseCreateRadioButton.AutoSize = true;
            this.LicenseCreateRadioButton.Location = new System.Drawing.Point(83, 99);
            this.LicenseCreateRadioButton.Name = "LicenseCreateRadioButton";
            this.LicenseCreateRadioButton.Size = new System.Drawing.Size(118, 16);
            this.LicenseCreateRadioButton.TabIndex = 0;
            this.LicenseCreateRadioButton.TabStop = true;
            this.LicenseCreateRadioButton.Text = "create license info";
            this.LicenseCreateRadioButton.UseVisualStyleBackColor = true;
            // 
            // UserInfoTabPage
            // 
            this.UserInfoTabPage.Controls.Add(this.UserInfoPanel);
            this.UserInfoTabPage.Location = new System.Drawing.Point(4, 22);
            this.UserInfoTabPage.Name = "UserInfoTabPage";
            this.UserInfoTabPage.Padding = new System.Windows.Forms.Padding(3);
            this.UserInfoTabPage.Size = new System.Drawing.Size(478, 347);
            this.UserInfoTabPage.TabIndex = 1;
            this.UserInfoTabPage.Text = "user info";
            this.UserInfoTabPage.UseVisualStyleBackColor = true;
            // 
            // UserInfoPanel
            // 
            this.UserInfoPanel.Controls.Add(this.UserInfoButtonBasePanel);
            this.UserInfoPanel.Controls.Add(this.UserInfoBaseTablePanel);
            this.UserInfoPanel.Controls.Add(this.UserInfoMessageTablePanel);
            this.UserInfoPanel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.UserInfoPanel.Location = new System.Drawing.Point(3, 3);
            this.UserInfoPanel.Name = "UserInfoPanel";
            this.UserInfoPanel.Size = new System.Drawing.Size(472, 341);
            this.UserInfoPanel.TabIndex = 0;
            // 
            // UserInfoButtonBasePanel
            // 
            this.UserInfoButtonBasePanel.Controls.Add(this.ProxySettingButton);
            this.UserInfoButtonBasePanel.Controls.Add(this.FlowLayoutPanel2);
            this.UserInfoButtonBasePanel.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.UserInfoButtonBasePanel.Location = new System.Drawing.Point(0, 300);
            this.UserInfoButtonBasePanel.Name = "UserInfoButtonBasePanel";
            this.UserInfoButtonBasePanel.Padding = new System.Windows.Forms.Padding(6, 4, 6, 8);
            this.UserInfoButtonBasePanel.Size = new System.Drawing.Size(472, 41);
            this.UserInfoButtonBasePanel.TabIndex = 3;
            // 
            // ProxySettingButton
            // 
            this.ProxySettingButton.Location = new System.Drawing.Point(13, 9);
            this.ProxySettingButton.Name = "ProxySettingButton";
            this.ProxySettingButton.Padding = new System.Windows.Forms.Padding(5, 0, 5, 0);
            this.ProxySettingButton.Size = new System.Drawing.Size(110, 23);
            this.ProxySettingButton.TabIndex = 4;
            this.ProxySettingButton.Text = "proxy";
            this.ProxySettingButton.UseVisualStyleBackColor = true;
            // 
            // FlowLayoutPanel2
            // 
            this.FlowLayoutPanel2.AutoSize = true;
            this.FlowLayoutPanel2.Controls.Add(this.UserInfoSendButton);
            this.FlowLayoutPanel2.Controls.Add(this.UserInfoBackButton);
            this.FlowLayoutPanel2.Controls.Add(this.UserInfoAuthenticatButton);
            this.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Right;
            this.FlowLayoutPanel2.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft;
            this.FlowLayoutPanel2.Location = new System.Drawing.Point(199, 4);
            this.FlowLayoutPanel2.Name = "FlowLayoutPanel2";
            this.FlowLayoutPanel2.Padding = new System.Windows.Forms.Padding(0, 0, 6, 0);
            this.FlowLayoutPanel2.Size = new System.Drawing.Size(267, 29);
            this.FlowLayoutPanel2.TabIndex = 2;
            this.FlowLayoutPanel2.WrapContents = false;
            // 
            // UserInfoSendButton
            // 
            this.UserInfoSendButton.Location = new System.Drawing.Point(183, 3);
            this.UserInfoSendButton.Name = "UserInfoSendButton";
            this.UserInfoSendButton.Size = new System.Drawing.Size(75, 23);
            this.UserInfoSendButton.TabIndex = 1;
            this.UserInfoSendButton.Text = "send";
            this.UserInfoSendButton.UseVisualStyleBackColor = true;
            // 
            // UserInfoBackButton
            // 
            this.UserInfoBackButton.Location = new System.Drawing.Point(102, 3);
            this.UserInfoBackButton.Name = "UserInfoBackButton";
            this.UserInfoBackButton.Size = new System.Drawing.Size(75, 23);
            this.UserInfoBackButton.TabIndex = 0;
            this.UserInfoBackButton.Text = "back";
            this.UserInfoBackButton.UseVisualStyleBackColor = true;
            // 
            // UserInfoAuthenticatButton
            // 
            this.UserInfoAuthenticatButton.AutoSize = true;
            this.UserInfoAuthenticatButton.Location = new System.Drawing.Point(3, 3);
            this.UserInfoAuthenticatButton.Name = "UserInfoAuthenticatButton";
            this.UserInfoAuthenticatButton.Padding = new System.Windows.Forms.Padding(5, 0, 5, 0);
            this.UserInfoAuthenticatButton.Size = new System.Drawing.Size(93, 23);
            this.UserInfoAuthenticatButton.TabIndex = 2;
            this.UserInfoAuthenticatButton.Text = "license agree";
            this.UserInfoAuthenticatButton.UseVisualStyleBackColor = true;
            this.UserInfoAuthenticatButton.Visible = false;
            // 
            // UserInfoBaseTablePanel
            // 
            this.UserInfoBaseTablePanel.AutoSize = true;
            this.UserInfoBaseTablePanel.ColumnCount = 2;
            this.UserInfoBaseTablePanel.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120F));
            this.UserInfoBaseTablePanel.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.UserInfoBaseTablePanel.Controls.Add(this.ConfirmMailAddressTextBox, 1, 7);
            this.UserInfoBaseTablePanel.Controls.Add(this.ConfirmMailAddressLabel, 0, 7);
            this.UserInfoBaseTablePanel.Controls.Add(this.SplitNameTablePanel, 0, 5);
            this.UserInfoBaseTablePanel.Controls.Add(this.TelephoneTextBox, 1, 10);
            this.UserInfoBaseTablePanel.Controls.Add(this.UserNameTextBox, 1, 4);
            this.UserInfoBaseTablePanel.Controls.Add(this.TelephoneLabel, 0, 10);
            this.UserInfoBaseTablePanel.Controls.Add(this.SectionTextBox, 1, 8);
            this.UserInfoBaseTablePanel.Controls.Add(this.UserNameLabel, 0, 4);
            this.UserInfoBaseTablePanel.Controls.Add(this.CountryComboBox, 1, 2);
            this.UserInfoBaseTablePanel.Controls.Add(this.TitleLabel, 0, 9);
            this.UserInfoBaseTablePanel.Controls.Add(this.RegionLabel, 0, 1);
            this.UserInfoBaseTablePanel.Controls.Add(this.IdLabel, 0, 0);
            this.UserInfoBaseTablePanel.Controls.Add(this.SectionLabel, 0, 8);
            this.UserInfoBaseTablePanel.Controls.Add(this.IdTextBox, 1, 0);
            this.UserInfoBaseTablePanel.Controls.Add(this.RegionComboBox, 1, 1);
            this.UserInfoBaseTablePanel.Controls.Add(this.CountryLabel, 0, 2);
            this.UserInfoBaseTablePanel.Controls.Add(this.MailAddressTextBox, 1, 6);
            this.UserInfoBaseTablePanel.Controls.Add(this.CompanyLabel, 0, 3);
            this.UserInfoBaseTablePanel.Controls.Add(this.MailAddressLabel, 0, 6);
            this.UserInfoBaseTablePanel.Controls.Add(this.CompanyTextBox, 1, 3);
            this.UserInfoBaseTablePanel.Controls.Add(this.TitleTextBox, 1, 9);
            this.UserInfoBaseTablePanel.Dock = System.Windows.Forms.DockStyle.Top;
            this.UserInfoBaseTablePanel.Location = new System.Drawing.Point(0, 32);
            this.UserInfoBaseTablePanel.Name = "UserInfoBaseTablePanel";
            this.UserInfoBaseTablePanel.Padding = new System.Windows.Forms.Padding(6, 4, 4, 0);
            this.UserInfoBaseTablePanel.RowCount = 11;
            this.UserInfoBaseTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.UserInfoBaseTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.UserInfoBaseTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.UserInfoBaseTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.UserInfoBaseTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.UserInfoBaseTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.UserInfoBaseTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.UserInfoBaseTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.UserInfoBaseTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.UserInfoBaseTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.UserInfoBaseTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.UserInfoBaseTablePanel.Size = new System.Drawing.Size(472, 281);
            this.UserInfoBaseTablePanel.TabIndex = 1;
            // 
            // ConfirmMailAddressTextBox
            // 
            this.ConfirmMailAddressTextBox.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ConfirmMailAddressTextBox.Location = new System.Drawing.Point(129, 184);
            this.ConfirmMailAddressTextBox.MaxLength = 100;
            this.ConfirmMailAddressTextBox.Name = "ConfirmMailAddressTextBox";
            this.ConfirmMailAddressTextBox.Size = new System.Drawing.Size(340, 19);
            this.ConfirmMailAddressTextBox.TabIndex = 14;
            // 
            // ConfirmMailAddressLabel
            // 
            this.ConfirmMailAddressLabel.AutoSize = true;
            this.ConfirmMailAddressLabel.Dock = System.Windows.Forms.DockStyle.Left;
            this.ConfirmMailAddressLabel.Location = new System.Drawing.Point(9, 181);
            this.ConfirmMailAddressLabel.Name = "ConfirmMailAddressLabel";
            this.ConfirmMailAddressLabel.Size = new System.Drawing.Size(108, 25);
            this.ConfirmMailAddressLabel.TabIndex = 13;
            this.ConfirmMailAddressLabel.Text = "confirm mail add (*)";
            this.ConfirmMailAddressLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // SplitNameTablePanel
            // 
            this.SplitNameTablePanel.AutoSize = true;
            this.SplitNameTablePanel.ColumnCount = 2;
            this.UserInfoBaseTablePanel.SetColumnSpan(this.SplitNameTablePanel, 2);
            this.SplitNameTablePanel.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.SplitNameTablePanel.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.SplitNameTablePanel.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.SplitNameTablePanel.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.SplitNameTablePanel.Controls.Add(this.FirstNamePanel, 0, 0);
            this.SplitNameTablePanel.Controls.Add(this.LastNamePanel, 1, 0);
            this.SplitNameTablePanel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.SplitNameTablePanel.Location = new System.Drawing.Point(6, 131);
            this.SplitNameTablePanel.Margin = new System.Windows.Forms.Padding(0);
            this.SplitNameTablePanel.Name = "SplitNameTablePanel";
            this.SplitNameTablePanel.RowCount = 1;
            this.SplitNameTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.SplitNameTablePanel.Size = new System.Drawing.Size(466, 25);
            this.SplitNameTablePanel.TabIndex = 10;
            // 
            // FirstNamePanel
            // 
            this.FirstNamePanel.AutoSize = true;
            this.FirstNamePanel.ColumnCount = 2;
            this.FirstNamePanel.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120F));
            this.FirstNamePanel.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.FirstNamePanel.Controls.Add(this.FirstNameTextBox, 1, 0);
            this.FirstNamePanel.Controls.Add(this.FirstNameLabel, 0, 0);
            this.FirstNamePanel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.FirstNamePanel.Location = new System.Drawing.Point(0, 0);
            this.FirstNamePanel.Margin = new System.Windows.Forms.Padding(0);
            this.FirstNamePanel.Name = "FirstNamePanel";
            this.FirstNamePanel.RowCount = 1;
            this.FirstNamePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.FirstNamePanel.Size = new System.Drawing.Size(233, 25);
            this.FirstNamePanel.TabIndex = 0;
            // 
            // FirstNameTextBox
            // 
            this.FirstNameTextBox.Dock = System.Windows.Forms.DockStyle.Fill;
            this.FirstNameTextBox.Location = new System.Drawing.Point(123, 3);
            this.FirstNameTextBox.MaxLength = 30;
            this.FirstNameTextBox.Name = "FirstNameTextBox";
            this.FirstNameTextBox.Size = new System.Drawing.Size(107, 19);
            this.FirstNameTextBox.TabIndex = 1;
            // 
            // FirstNameLabel
            // 
            this.FirstNameLabel.AutoSize = true;
            this.FirstNameLabel.Dock = System.Windows.Forms.DockStyle.Left;
            this.FirstNameLabel.Location = new System.Drawing.Point(3, 0);
            this.FirstNameLabel.Name = "FirstNameLabel";
            this.FirstNameLabel.Size = new System.Drawing.Size(75, 25);
            this.FirstNameLabel.TabIndex = 0;
            this.FirstNameLabel.Text = "first name (*)";
            this.FirstNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LastNamePanel
            // 
            this.LastNamePanel.AutoSize = true;
            this.LastNamePanel.ColumnCount = 2;
            this.LastNamePanel.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120F));
            this.LastNamePanel.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.LastNamePanel.Controls.Add(this.LastNameTextBox, 1, 0);
            this.LastNamePanel.Controls.Add(this.LastNameLabel, 0, 0);
            this.LastNamePanel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LastNamePanel.Location = new System.Drawing.Point(233, 0);
            this.LastNamePanel.Margin = new System.Windows.Forms.Padding(0);
            this.LastNamePanel.Name = "LastNamePanel";
            this.LastNamePanel.RowCount = 1;
            this.LastNamePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.LastNamePanel.Size = new System.Drawing.Size(233, 25);
            this.LastNamePanel.TabIndex = 1;
            // 
            // LastNameTextBox
            // 
            this.LastNameTextBox.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LastNameTextBox.Location = new System.Drawing.Point(123, 3);
            this.LastNameTextBox.MaxLength = 30;
            this.LastNameTextBox.Name = "LastNameTextBox";
            this.LastNameTextBox.Size = new System.Drawing.Size(107, 19);
            this.LastNameTextBox.TabIndex = 1;
            // 
            // LastNameLabel
            // 
            this.LastNameLabel.AutoSize = true;
            this.LastNameLabel.Dock = System.Windows.Forms.DockStyle.Right;
            this.LastNameLabel.Location = new System.Drawing.Point(44, 0);
            this.LastNameLabel.Name = "LastNameLabel";
            this.LastNameLabel.Size = new System.Drawing.Size(73, 25);
            this.LastNameLabel.TabIndex = 0;
            this.LastNameLabel.Text = "last name (*)";
            this.LastNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // TelephoneTextBox
            // 
            this.TelephoneTextBox.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TelephoneTextBox.Location = new System.Drawing.Point(129, 259);
            this.TelephoneTextBox.MaxLength = 30;
            this.TelephoneTextBox.Name = "TelephoneTextBox";
            this.TelephoneTextBox.Size = new System.Drawing.Size(340, 19);
            this.TelephoneTextBox.TabIndex = 20;
            // 
            // UserNameTextBox
            // 
            this.UserNameTextBox.Dock = System.Windows.Forms.DockStyle.Fill;
            this.UserNameTextBox.Location = new System.Drawing.Point(129, 109);
            this.UserNameTextBox.MaxLength = 100;
            this.UserNameTextBox.Name = "UserNameTextBox";
            this.UserNameTextBox.ReadOnly = true;
            this.UserNameTextBox.Size = new System.Drawing.Size(340, 19);
            this.UserNameTextBox.TabIndex = 9;
            this.UserNameTextBox.Visible = false;
            // 
            // TelephoneLabel
            // 
            this.TelephoneLabel.AutoSize = true;
            this.TelephoneLabel.Dock = System.Windows.Forms.DockStyle.Left;
            this.TelephoneLabel.Location = new System.Drawing.Point(9, 256);
            this.TelephoneLabel.Name = "TelephoneLabel";
            this.TelephoneLabel.Size = new System.Drawing.Size(53, 25);
            this.TelephoneLabel.TabIndex = 19;
            this.TelephoneLabel.Text = "phone (*)";
            this.TelephoneLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // SectionTextBox
            // 
            this.SectionTextBox.Dock = System.Windows.Forms.DockStyle.Fill;
            this.SectionTextBox.Location = new System.Drawing.Point(129, 209);
            this.SectionTextBox.MaxLength = 30;
            this.SectionTextBox.Name = "SectionTextBox";
            this.SectionTextBox.Size = new System.Drawing.Size(340, 19);
            this.SectionTextBox.TabIndex = 16;
            // 
            // UserNameLabel
            // 
            this.UserNameLabel.AutoSize = true;
            this.UserNameLabel.Dock = System.Windows.Forms.DockStyle.Left;
            this.UserNameLabel.Location = new System.Drawing.Point(9, 106);
            this.UserNameLabel.Name = "UserNameLabel";
            this.UserNameLabel.Size = new System.Drawing.Size(48, 25);
            this.UserNameLabel.TabIndex = 8;
            this.UserNameLabel.Text = "name all";
            this.UserNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.UserNameLabel.Visible = false;
            // 
            // CountryComboBox
            // 
            this.CountryComboBox.Dock = System.Windows.Forms.DockStyle.Fill;
            this.CountryComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.CountryComboBox.FormattingEnabled = true;
            this.CountryComboBox.Location = new System.Drawing.Point(129, 58);
            this.CountryComboBox.Name = "CountryComboBox";
            this.CountryComboBox.Size = new System.Drawing.Size(340, 20);
            this.CountryComboBox.TabIndex = 5;
            // 
            // TitleLabel
            // 
            this.TitleLabel.AutoSize = true;
            this.TitleLabel.Dock = System.Windows.Forms.DockStyle.Left;
            this.TitleLabel.Location = new System.Drawing.Point(9, 231);
            this.TitleLabel.Name = "TitleLabel";
            this.TitleLabel.Size = new System.Drawing.Size(20, 25);
            this.TitleLabel.TabIndex = 17;
            this.TitleLabel.Text = "job";
            this.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // RegionLabel
            // 
            this.RegionLabel.AutoSize = true;
            this.RegionLabel.Dock = System.Windows.Forms.DockStyle.Left;
            this.RegionLabel.Location = new System.Drawing.Point(9, 29);
            this.RegionLabel.Name = "RegionLabel";
            this.RegionLabel.Size = new System.Drawing.Size(54, 26);
            this.RegionLabel.TabIndex = 2;
            this.RegionLabel.Text = "region (*)";
            this.RegionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // IdLabel
            // 
            this.IdLabel.AutoSize = true;
            this.IdLabel.Dock = System.Windows.Forms.DockStyle.Left;
            this.IdLabel.Location = new System.Drawing.Point(9, 4);
            this.IdLabel.Name = "IdLabel";
            this.IdLabel.Size = new System.Drawing.Size(14, 25);
            this.IdLabel.TabIndex = 0;
            this.IdLabel.Text = "id";
            this.IdLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // SectionLabel
            // 
            this.SectionLabel.AutoSize = true;
            this.SectionLabel.Dock = System.Windows.Forms.DockStyle.Left;
            this.SectionLabel.Location = new System.Drawing.Point(9, 206);
            this.SectionLabel.Name = "SectionLabel";
            this.SectionLabel.Size = new System.Drawing.Size(20, 25);
            this.SectionLabel.TabIndex = 15;
            this.SectionLabel.Text = "div";
            this.SectionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // IdTextBox
            // 
            this.IdTextBox.Dock = System.Windows.Forms.DockStyle.Fill;
            this.IdTextBox.Location = new System.Drawing.Point(129, 7);
            this.IdTextBox.MaxLength = 100;
            this.IdTextBox.Name = "IdTextBox";
            this.IdTextBox.ReadOnly = true;
            this.IdTextBox.Size = new System.Drawing.Size(340, 19);
            this.IdTextBox.TabIndex = 1;
            // 
            // RegionComboBox
            // 
            this.RegionComboBox.Dock = System.Windows.Forms.DockStyle.Fill;
            this.RegionComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.RegionComboBox.FormattingEnabled = true;
            this.RegionComboBox.Location = new System.Drawing.Point(129, 32);
            this.RegionComboBox.Name = "RegionComboBox";
            this.RegionComboBox.Size = new System.Drawing.Size(340, 20);
            this.RegionComboBox.TabIndex = 3;
            // 
            // CountryLabel
            // 
            this.CountryLabel.AutoSize = true;
            this.CountryLabel.Dock = System.Windows.Forms.DockStyle.Left;
            this.CountryLabel.Location = new System.Drawing.Point(9, 55);
            this.CountryLabel.Name = "CountryLabel";
            this.CountryLabel.Size = new System.Drawing.Size(61, 26);
            this.CountryLabel.TabIndex = 4;
            this.CountryLabel.Text = "country (*)";
            this.CountryLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // MailAddressTextBox
            // 
            this.MailAddressTextBox.Dock = System.Windows.Forms.DockStyle.Fill;
            this.MailAddressTextBox.Location = new System.Drawing.Point(129, 159);
            this.MailAddressTextBox.MaxLength = 100;
            this.MailAddressTextBox.Name = "MailAddressTextBox";
            this.MailAddressTextBox.Size = new System.Drawing.Size(340, 19);
            this.MailAddressTextBox.TabIndex = 12;
            // 
            // CompanyLabel
            // 
            this.CompanyLabel.AutoSize = true;
            this.CompanyLabel.Dock = System.Windows.Forms.DockStyle.Left;
            this.CompanyLabel.Location = new System.Drawing.Point(9, 81);
            this.CompanyLabel.Name = "CompanyLabel";
            this.CompanyLabel.Size = new System.Drawing.Size(68, 25);
            this.CompanyLabel.TabIndex = 6;
            this.CompanyLabel.Text = "company (*)";
            this.CompanyLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // MailAddressLabel
            // 
            this.MailAddressLabel.AutoSize = true;
            this.MailAddressLabel.Dock = System.Windows.Forms.DockStyle.Left;
            this.MailAddressLabel.Location = new System.Drawing.Point(9, 156);
            this.MailAddressLabel.Name = "MailAddressLabel";
            this.MailAddressLabel.Size = new System.Drawing.Size(66, 25);
            this.MailAddressLabel.TabIndex = 11;
            this.MailAddressLabel.Text = "mail add (*)";
            this.MailAddressLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // CompanyTextBox
            // 
            this.CompanyTextBox.Dock = System.Windows.Forms.DockStyle.Fill;
            this.CompanyTextBox.Location = new System.Drawing.Point(129, 84);
            this.CompanyTextBox.MaxLength = 40;
            this.CompanyTextBox.Name = "CompanyTextBox";
            this.CompanyTextBox.Size = new System.Drawing.Size(340, 19);
            this.CompanyTextBox.TabIndex = 7;
            // 
            // TitleTextBox
            // 
            this.TitleTextBox.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TitleTextBox.Location = new System.Drawing.Point(129, 234);
            this.TitleTextBox.MaxLength = 30;
            this.TitleTextBox.Name = "TitleTextBox";
            this.TitleTextBox.Size = new System.Drawing.Size(340, 19);
            this.TitleTextBox.TabIndex = 18;
            // 
            // UserInfoMessageTablePanel
            // 
            this.UserInfoMessageTablePanel.AutoSize = true;
            this.UserInfoMessageTablePanel.ColumnCount = 1;
            this.UserInfoMessageTablePanel.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.UserInfoMessageTablePanel.Controls.Add(this.UserInfoMessageLabel, 0, 0);
            this.UserInfoMessageTablePanel.Controls.Add(this.UserInfoMessageSubLabel, 0, 1);
            this.UserInfoMessageTablePanel.Dock = System.Windows.Forms.DockStyle.Top;
            this.UserInfoMessageTablePanel.Location = new System.Drawing.Point(0, 0);
            this.UserInfoMessageTablePanel.Margin = new System.Windows.Forms.Padding(0);
            this.UserInfoMessageTablePanel.Name = "UserInfoMessageTablePanel";
            this.UserInfoMessageTablePanel.Padding = new System.Windows.Forms.Padding(8, 8, 2, 0);
            this.UserInfoMessageTablePanel.RowCount = 2;
            this.UserInfoMessageTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.UserInfoMessageTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.UserInfoMessageTablePanel.Size = new System.Drawing.Size(472, 32);
            this.UserInfoMessageTablePanel.TabIndex = 0;
            // 
            // UserInfoMessageLabel
            // 
            this.UserInfoMessageLabel.AutoSize = true;
            this.UserInfoMessageLabel.Location = new System.Drawing.Point(11, 8);
            this.UserInfoMessageLabel.Name = "UserInfoMessageLabel";
            this.UserInfoMessageLabel.Size = new System.Drawing.Size(30, 12);
            this.UserInfoMessageLabel.TabIndex = 0;
            this.UserInfoMessageLabel.Text = "info1";
            // 
            // UserInfoMessageSubLabel
            // 
            this.UserInfoMessageSubLabel.AutoSize = true;
            this.UserInfoMessageSubLabel.Location = new System.Drawing.Point(11, 20);
            this.UserInfoMessageSubLabel.Name = "UserInfoMessageSubLabel";
            this.UserInfoMessageSubLabel.Size = new System.Drawing.Size(30, 12);
            this.UserInfoMessageSubLabel.TabIndex = 1;
            this.UserInfoMessageSubLabel.Text = "info2";
            // 
            // WebActivationDialog
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit;
            this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ClientSize = new System.Drawing.Size(486, 373);
            this.Controls.Add(this.WizardTabControl);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "WebActivationDialog";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "web active";
            this.WizardTabControl.ResumeLayout(false);
            this.WizardSelectTabPage.ResumeLayout(false);
            this.WizardSelectPanel.ResumeLayout(false);
            this.WizardSelectPanel.PerformLayout();
            this.ActivationAddressFlowLayoutPanel.ResumeLayout(false);
            this.ActivationAddressFlowLayoutPanel.PerformLayout();
            this.FlowLayoutPanel1.ResumeLayout(false);
            this.UserInfoTabPage.ResumeLayout(false);
            this.UserInfoPanel.ResumeLayout(false);
            this.UserInfoPanel.PerformLayout();
            this.UserInfoButtonBasePanel.ResumeLayout(false);
            this.UserInfoButtonBasePanel.PerformLayout();
            this.FlowLayoutPanel2.ResumeLayout(false);
            this.FlowLayoutPanel2.PerformLayout();
            this.UserInfoBaseTablePanel.ResumeLayout(false);
            this.UserInfoBaseTablePanel.PerformLayout();
            this.SplitNameTablePanel.ResumeLayout(false);
            this.SplitNameTablePanel.PerformLayout();
            this.FirstNamePanel.ResumeLayout(false);
            this.FirstNamePanel.PerformLayout();
            this.LastNamePanel.ResumeLayout(false);
            this.LastNamePanel.PerformLayout();
            this.UserInfoMessageTablePanel.ResumeLayout(false);
            this.UserInfoMessageTablePanel.PerformLayout();
            this.ResumeLayout(false);

        }

        /// <summary>
        /// Hidden at design time. Its two tab pages act as storage for whichever wizard panel is
        /// not currently on the form.
        /// </summary>
        internal TabControl WizardTabControl;
        internal TabPage WizardSelectTabPage;
        internal Panel WizardSelectPanel;
        internal FlowLayoutPanel ActivationAddressFlowLayoutPanel;
        internal Label ActivationAddressLabel;
        internal LinkLabel ActivationAddressLinkLabel;
        internal Button ActivationAddressButton;
        internal FlowLayoutPanel FlowLayoutPanel1;
        internal Button WizardSelectNextButton;
        internal RadioButton LicenseCreateRadioButton;
        internal TabPage UserInfoTabPage;
        internal Panel UserInfoPanel;
        internal TableLayoutPanel LastNamePanel;
        internal Label LastNameLabel;
        internal TextBox LastNameTextBox;
        internal TableLayoutPanel FirstNamePanel;
        internal Label FirstNameLabel;
        internal TextBox FirstNameTextBox;
        internal Label UserNameLabel;
        internal TextBox UserNameTextBox;
        internal FlowLayoutPanel FlowLayoutPanel2;
        internal Button UserInfoSendButton;
        internal Button UserInfoBackButton;
        internal Button UserInfoAuthenticatButton;
        internal TextBox TelephoneTextBox;
        internal Label TelephoneLabel;
        internal TextBox TitleTextBox;
        internal Label TitleLabel;
        internal TextBox SectionTextBox;
        internal Label SectionLabel;
        internal TextBox MailAddressTextBox;
        internal Label MailAddressLabel;
        internal TextBox CompanyTextBox;
        internal Label CompanyLabel;
        internal Label CountryLabel;
        internal Label BeforeActivationLabel;
        internal Label CreateSubMessageLabel;
        internal Label UserInfoMessageLabel;
        internal Label UserInfoMessageSubLabel;
        private TableLayoutPanel UserInfoMessageTablePanel;
        internal TextBox IdTextBox;
        internal Label IdLabel;
        private TableLayoutPanel UserInfoBaseTablePanel;
        private ComboBox CountryComboBox;
        internal Label RegionLabel;
        private ComboBox RegionComboBox;
        private TableLayoutPanel SplitNameTablePanel;
        internal TextBox ConfirmMailAddressTextBox;
        internal Label ConfirmMailAddressLabel;
        internal Button ProxySettingButton;
        private Panel UserInfoButtonBasePanel;
    }
}
