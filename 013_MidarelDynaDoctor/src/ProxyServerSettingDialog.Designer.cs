using System.Drawing;
using System.Windows.Forms;
using Midarel.DynaDoctor.Utils;

namespace Midarel.DynaDoctor
{
    partial class ProxyServerSettingDialog
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        internal RadioButton NotUseProxyRadioButton;
        private TableLayoutPanel ProxyInfoBaseTablePanel;
        internal Panel ButtonPanel;
        private TableLayoutPanel ProxyInfoSettingTablePanel;
        internal RadioButton UseProxyServerRadioButton;
        internal RadioButton SetManuallyRadioButton;
        private TableLayoutPanel ProxyInfoDetailTablePanel;
        internal Button OKButton;
        internal Label ProxySubMessageLabel;
        internal Label AddressLabel;
        internal RadioButton UseProxyRadioButton;
        internal Label PortLabel;
        internal Label ProxyServerIpAddressLabel;
        internal Label InformationLabel;
        internal Label PasswordLabel;
        internal CheckBox UseAuthorizationSettingCheckBox;
        internal TextBox PortTextBox;
        internal TextBox AddressTextBox;
        internal TextBox InformationTextBox;
        internal TextBox PasswordTextBox;
        internal Panel ProxySettingPanel;
        internal Panel ProxyInfoDetailPanel;
        internal Button CancelButton;

        #region ダイアログ初期化処理

        /// <summary>
        /// デザイナ サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.NotUseProxyRadioButton = new System.Windows.Forms.RadioButton();
            this.ProxyInfoBaseTablePanel = new System.Windows.Forms.TableLayoutPanel();
            this.UseProxyRadioButton = new System.Windows.Forms.RadioButton();
            this.ProxySettingPanel = new System.Windows.Forms.Panel();
            this.ProxyInfoSettingTablePanel = new System.Windows.Forms.TableLayoutPanel();
            this.SetManuallyRadioButton = new System.Windows.Forms.RadioButton();
            this.UseProxyServerRadioButton = new System.Windows.Forms.RadioButton();
            this.ProxyInfoDetailPanel = new System.Windows.Forms.Panel();
            this.ProxyInfoDetailTablePanel = new System.Windows.Forms.TableLayoutPanel();
            this.PortTextBox = new System.Windows.Forms.TextBox();
            this.AddressLabel = new System.Windows.Forms.Label();
            this.PortLabel = new System.Windows.Forms.Label();
            this.InformationLabel = new System.Windows.Forms.Label();
            this.PasswordLabel = new System.Windows.Forms.Label();
            this.UseAuthorizationSettingCheckBox = new System.Windows.Forms.CheckBox();
            this.AddressTextBox = new System.Windows.Forms.TextBox();
            this.InformationTextBox = new System.Windows.Forms.TextBox();
            this.PasswordTextBox = new System.Windows.Forms.TextBox();
            this.ProxyServerIpAddressLabel = new System.Windows.Forms.Label();
            this.ProxySubMessageLabel = new System.Windows.Forms.Label();
            this.ButtonPanel = new System.Windows.Forms.Panel();
            this.CancelButton = new System.Windows.Forms.Button();
            this.OKButton = new System.Windows.Forms.Button();
            this.ProxyInfoBaseTablePanel.SuspendLayout();
            this.ProxySettingPanel.SuspendLayout();
            this.ProxyInfoSettingTablePanel.SuspendLayout();
            this.ProxyInfoDetailPanel.SuspendLayout();
            this.ProxyInfoDetailTablePanel.SuspendLayout();
            this.ButtonPanel.SuspendLayout();
            this.SuspendLayout();
            // 
            // NotUseProxyRadioButton
            // 
            this.NotUseProxyRadioButton.AutoSize = true;
            this.NotUseProxyRadioButton.Location = new System.Drawing.Point(13, 3);
            this.NotUseProxyRadioButton.Name = "NotUseProxyRadioButton";
            this.NotUseProxyRadioButton.Size = new System.Drawing.Size(126, 17);
            this.NotUseProxyRadioButton.TabIndex = 0;
            this.NotUseProxyRadioButton.TabStop = true;
            this.NotUseProxyRadioButton.Text = "Do not use Proxy";
            this.NotUseProxyRadioButton.UseVisualStyleBackColor = true;
            // 
            // ProxyInfoBaseTablePanel
            // 
            this.ProxyInfoBaseTablePanel.ColumnCount = 2;
            this.ProxyInfoBaseTablePanel.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10F));
            this.ProxyInfoBaseTablePanel.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.ProxyInfoBaseTablePanel.Controls.Add(this.UseProxyRadioButton, 1, 1);
            this.ProxyInfoBaseTablePanel.Controls.Add(this.NotUseProxyRadioButton, 1, 0);
            this.ProxyInfoBaseTablePanel.Controls.Add(this.ProxySettingPanel, 1, 2);
            this.ProxyInfoBaseTablePanel.Controls.Add(this.ButtonPanel, 1, 3);
            this.ProxyInfoBaseTablePanel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ProxyInfoBaseTablePanel.Location = new System.Drawing.Point(0, 0);
            this.ProxyInfoBaseTablePanel.Name = "ProxyInfoBaseTablePanel";
            this.ProxyInfoBaseTablePanel.RowCount = 4;
            this.ProxyInfoBaseTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.ProxyInfoBaseTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.ProxyInfoBaseTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 274F));
            this.ProxyInfoBaseTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 99F));
            this.ProxyInfoBaseTablePanel.Size = new System.Drawing.Size(615, 367);
            this.ProxyInfoBaseTablePanel.TabIndex = 0;
            // 
            // UseProxyRadioButton
            // 
            this.UseProxyRadioButton.AutoSize = true;
            this.UseProxyRadioButton.Location = new System.Drawing.Point(13, 26);
            this.UseProxyRadioButton.Name = "UseProxyRadioButton";
            this.UseProxyRadioButton.Size = new System.Drawing.Size(85, 17);
            this.UseProxyRadioButton.TabIndex = 1;
            this.UseProxyRadioButton.TabStop = true;
            this.UseProxyRadioButton.Text = "Use Proxy";
            this.UseProxyRadioButton.UseVisualStyleBackColor = true;
            // 
            // ProxySettingPanel
            // 
            this.ProxySettingPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.ProxySettingPanel.Controls.Add(this.ProxyInfoSettingTablePanel);
            this.ProxySettingPanel.Location = new System.Drawing.Point(13, 49);
            this.ProxySettingPanel.Name = "ProxySettingPanel";
            this.ProxySettingPanel.Size = new System.Drawing.Size(592, 265);
            this.ProxySettingPanel.TabIndex = 2;
            // 
            // ProxyInfoSettingTablePanel
            // 
            this.ProxyInfoSettingTablePanel.ColumnCount = 1;
            this.ProxyInfoSettingTablePanel.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.ProxyInfoSettingTablePanel.Controls.Add(this.SetManuallyRadioButton, 0, 3);
            this.ProxyInfoSettingTablePanel.Controls.Add(this.UseProxyServerRadioButton, 0, 2);
            this.ProxyInfoSettingTablePanel.Controls.Add(this.ProxyInfoDetailPanel, 0, 5);
            this.ProxyInfoSettingTablePanel.Controls.Add(this.ProxySubMessageLabel, 0, 0);
            this.ProxyInfoSettingTablePanel.Location = new System.Drawing.Point(14, 7);
            this.ProxyInfoSettingTablePanel.Name = "ProxyInfoSettingTablePanel";
            this.ProxyInfoSettingTablePanel.RowCount = 6;
            this.ProxyInfoSettingTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.ProxyInfoSettingTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.ProxyInfoSettingTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.ProxyInfoSettingTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.ProxyInfoSettingTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.ProxyInfoSettingTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.ProxyInfoSettingTablePanel.Size = new System.Drawing.Size(563, 250);
            this.ProxyInfoSettingTablePanel.TabIndex = 0;
            // 
            // SetManuallyRadioButton
            // 
            this.SetManuallyRadioButton.AutoSize = true;
            this.SetManuallyRadioButton.Location = new System.Drawing.Point(3, 52);
            this.SetManuallyRadioButton.Name = "SetManuallyRadioButton";
            this.SetManuallyRadioButton.Size = new System.Drawing.Size(100, 17);
            this.SetManuallyRadioButton.TabIndex = 2;
            this.SetManuallyRadioButton.TabStop = true;
            this.SetManuallyRadioButton.Text = "Set Manually";
            this.SetManuallyRadioButton.UseVisualStyleBackColor = true;
            // 
            // UseProxyServerRadioButton
            // 
            this.UseProxyServerRadioButton.AutoSize = true;
            this.UseProxyServerRadioButton.Location = new System.Drawing.Point(3, 29);
            this.UseProxyServerRadioButton.Name = "UseProxyServerRadioButton";
            this.UseProxyServerRadioButton.Size = new System.Drawing.Size(202, 17);
            this.UseProxyServerRadioButton.TabIndex = 1;
            this.UseProxyServerRadioButton.TabStop = true;
            this.UseProxyServerRadioButton.Text = "Use a proxy server on Windows";
            this.UseProxyServerRadioButton.UseVisualStyleBackColor = true;
            // 
            // ProxyInfoDetailPanel
            // 
            this.ProxyInfoDetailPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.ProxyInfoDetailPanel.Controls.Add(this.ProxyInfoDetailTablePanel);
            this.ProxyInfoDetailPanel.Location = new System.Drawing.Point(3, 75);
            this.ProxyInfoDetailPanel.Name = "ProxyInfoDetailPanel";
            this.ProxyInfoDetailPanel.Size = new System.Drawing.Size(557, 169);
            this.ProxyInfoDetailPanel.TabIndex = 3;
            // 
            // ProxyInfoDetailTablePanel
            // 
            this.ProxyInfoDetailTablePanel.ColumnCount = 2;
            this.ProxyInfoDetailTablePanel.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120F));
            this.ProxyInfoDetailTablePanel.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.ProxyInfoDetailTablePanel.Controls.Add(this.PortTextBox, 1, 1);
            this.ProxyInfoDetailTablePanel.Controls.Add(this.AddressLabel, 0, 0);
            this.ProxyInfoDetailTablePanel.Controls.Add(this.PortLabel, 0, 1);
            this.ProxyInfoDetailTablePanel.Controls.Add(this.InformationLabel, 0, 6);
            this.ProxyInfoDetailTablePanel.Controls.Add(this.PasswordLabel, 0, 7);
            this.ProxyInfoDetailTablePanel.Controls.Add(this.UseAuthorizationSettingCheckBox, 0, 5);
            this.ProxyInfoDetailTablePanel.Controls.Add(this.AddressTextBox, 1, 0);
            this.ProxyInfoDetailTablePanel.Controls.Add(this.InformationTextBox, 1, 6);
            this.ProxyInfoDetailTablePanel.Controls.Add(this.PasswordTextBox, 1, 7);
            this.ProxyInfoDetailTablePanel.Controls.Add(this.ProxyServerIpAddressLabel, 0, 2);
            this.ProxyInfoDetailTablePanel.Location = new System.Drawing.Point(3, 3);
            this.ProxyInfoDetailTablePanel.Name = "ProxyInfoDetailTablePanel";
            this.ProxyInfoDetailTablePanel.RowCount = 8;
            this.ProxyInfoDetailTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.ProxyInfoDetailTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.ProxyInfoDetailTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.ProxyInfoDetailTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.ProxyInfoDetailTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.ProxyInfoDetailTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.ProxyInfoDetailTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.ProxyInfoDetailTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.ProxyInfoDetailTablePanel.Size = new System.Drawing.Size(549, 154);
            this.ProxyInfoDetailTablePanel.TabIndex = 0;
            // 
            // PortTextBox
            // 
            this.PortTextBox.Location = new System.Drawing.Point(123, 28);
            this.PortTextBox.Name = "PortTextBox";
            this.PortTextBox.Size = new System.Drawing.Size(420, 19);
            this.PortTextBox.TabIndex = 3;
            // 
            // AddressLabel
            // 
            this.AddressLabel.AutoSize = true;
            this.AddressLabel.Location = new System.Drawing.Point(3, 0);
            this.AddressLabel.Name = "AddressLabel";
            this.AddressLabel.Size = new System.Drawing.Size(86, 13);
            this.AddressLabel.TabIndex = 0;
            this.AddressLabel.Text = "Address (URL)";
            // 
            // PortLabel
            // 
            this.PortLabel.AutoSize = true;
            this.PortLabel.Location = new System.Drawing.Point(3, 25);
            this.PortLabel.Name = "PortLabel";
            this.PortLabel.Size = new System.Drawing.Size(32, 13);
            this.PortLabel.TabIndex = 2;
            this.PortLabel.Text = "Port";
            // 
            // InformationLabel
            // 
            this.InformationLabel.AutoSize = true;
            this.InformationLabel.Location = new System.Drawing.Point(3, 86);
            this.InformationLabel.Name = "InformationLabel";
            this.InformationLabel.Size = new System.Drawing.Size(71, 13);
            this.InformationLabel.TabIndex = 6;
            this.InformationLabel.Text = "Information";
            // 
            // PasswordLabel
            // 
            this.PasswordLabel.AutoSize = true;
            this.PasswordLabel.Location = new System.Drawing.Point(3, 111);
            this.PasswordLabel.Name = "PasswordLabel";
            this.PasswordLabel.Size = new System.Drawing.Size(61, 13);
            this.PasswordLabel.TabIndex = 8;
            this.PasswordLabel.Text = "Paswword";
            // 
            // UseAuthorizationSettingCheckBox
            // 
            this.UseAuthorizationSettingCheckBox.AutoSize = true;
            this.ProxyInfoDetailTablePanel.SetColumnSpan(this.UseAuthorizationSettingCheckBox, 2);
            this.UseAuthorizationSettingCheckBox.Location = new System.Drawing.Point(3, 66);
            this.UseAuthorizationSettingCheckBox.Name = "UseAuthorizationSettingCheckBox";
            this.UseAuthorizationSettingCheckBox.Size = new System.Drawing.Size(175, 17);
            this.UseAuthorizationSettingCheckBox.TabIndex = 5;
            this.UseAuthorizationSettingCheckBox.Text = "Use Authorization Setting";
            this.UseAuthorizationSettingCheckBox.UseVisualStyleBackColor = true;
            // 
            // AddressTextBox
            // 
            this.AddressTextBox.Location = new System.Drawing.Point(123, 3);
            this.AddressTextBox.Name = "AddressTextBox";
            this.AddressTextBox.Size = new System.Drawing.Size(420, 19);
            this.AddressTextBox.TabIndex = 1;
            // 
            // InformationTextBox
            // 
            this.InformationTextBox.Location = new System.Drawing.Point(123, 89);
            this.InformationTextBox.Name = "InformationTextBox";
            this.InformationTextBox.Size = new System.Drawing.Size(420, 19);
            this.InformationTextBox.TabIndex = 7;
            // 
            // PasswordTextBox
            // 
            this.PasswordTextBox.Location = new System.Drawing.Point(123, 114);
            this.PasswordTextBox.Name = "PasswordTextBox";
            this.PasswordTextBox.Size = new System.Drawing.Size(420, 19);
            this.PasswordTextBox.TabIndex = 9;
            // 
            // ProxyServerIpAddressLabel
            // 
            this.ProxyServerIpAddressLabel.AutoSize = true;
            this.ProxyInfoDetailTablePanel.SetColumnSpan(this.ProxyServerIpAddressLabel, 2);
            this.ProxyServerIpAddressLabel.Location = new System.Drawing.Point(3, 50);
            this.ProxyServerIpAddressLabel.Name = "ProxyServerIpAddressLabel";
            this.ProxyServerIpAddressLabel.Size = new System.Drawing.Size(207, 13);
            this.ProxyServerIpAddressLabel.TabIndex = 4;
            this.ProxyServerIpAddressLabel.Text = "Proxy Server IP Address (xxxx.xxxx)";
            // 
            // ProxySubMessageLabel
            // 
            this.ProxySubMessageLabel.AutoSize = true;
            this.ProxySubMessageLabel.ForeColor = System.Drawing.Color.Red;
            this.ProxySubMessageLabel.Location = new System.Drawing.Point(3, 0);
            this.ProxySubMessageLabel.Name = "ProxySubMessageLabel";
            this.ProxySubMessageLabel.Size = new System.Drawing.Size(536, 26);
            this.ProxySubMessageLabel.TabIndex = 0;
            this.ProxySubMessageLabel.Text = "Please set off the cache to <tools.vendor.example> in the settin" +
                "g of the proxy sercer.";
            // 
            // ButtonPanel
            // 
            this.ButtonPanel.Controls.Add(this.CancelButton);
            this.ButtonPanel.Controls.Add(this.OKButton);
            this.ButtonPanel.Location = new System.Drawing.Point(13, 323);
            this.ButtonPanel.Name = "ButtonPanel";
            this.ButtonPanel.Size = new System.Drawing.Size(602, 44);
            this.ButtonPanel.TabIndex = 3;
            // 
            // CancelButton
            // 
            this.CancelButton.Location = new System.Drawing.Point(428, 4);
            this.CancelButton.Name = "CancelButton";
            this.CancelButton.Size = new System.Drawing.Size(75, 23);
            this.CancelButton.TabIndex = 1;
            this.CancelButton.Text = "Cancel";
            this.CancelButton.UseVisualStyleBackColor = true;
            // 
            // OKButton
            // 
            this.OKButton.Location = new System.Drawing.Point(511, 4);
            this.OKButton.Name = "OKButton";
            this.OKButton.Size = new System.Drawing.Size(75, 23);
            this.OKButton.TabIndex = 2;
            this.OKButton.Text = "OK";
            this.OKButton.UseVisualStyleBackColor = true;
            // 
            // ProxyServerSettingDialog
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit;
            this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ClientSize = new System.Drawing.Size(615, 367);
            this.Controls.Add(this.ProxyInfoBaseTablePanel);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "ProxyServerSettingDialog";
            this.ShowIcon = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "ProxyServerSetting";
            this.ProxyInfoBaseTablePanel.ResumeLayout(false);
            this.ProxyInfoBaseTablePanel.PerformLayout();
            this.ProxySettingPanel.ResumeLayout(false);
            this.ProxyInfoSettingTablePanel.ResumeLayout(false);
            this.ProxyInfoSettingTablePanel.PerformLayout();
            this.ProxyInfoDetailPanel.ResumeLayout(false);
            this.ProxyInfoDetailTablePanel.ResumeLayout(false);
            this.ProxyInfoDetailTablePanel.PerformLayout();
            this.ButtonPanel.ResumeLayout(false);
            this.ResumeLayout(false);

        }
        #endregion
    }
}
