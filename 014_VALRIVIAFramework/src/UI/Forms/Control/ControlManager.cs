/*
 * Moves texts between a form's controls and menu items and a ResourceEntity, keyed by the owning
 * form's Name and the component's Name. Save appends one entry for each component that has a key
 * and a non-empty text. Load looks each key up with Find and writes the content back, going
 * through BasicLabel.Value for framework labels so their formatter applies. Only forms, labels,
 * ButtonBase controls, group boxes, tab pages, and tool strip items other than hosts and
 * separators take part. Components without a Name, or not on a named form, are skipped.
 */
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;
using VALRIVIA.Framework.Globalization.Localizer;

namespace VALRIVIA.Framework.UI.Forms.Control
{
    /// <summary>
    /// コントロールとメニュー項目の文言を ResourceEntity に保存し、また ResourceEntity から設定します。
    /// 項目の Value は「フォーム名.コントロール名」(フォーム自身はフォーム名)、Content は Text です。
    /// </summary>
    public class ControlManager
    {
        #region フィールド変数

        private readonly IEnumerable<Component> _controls;
        /// <summary>
        /// Starts as an empty entity, so Save works without setting Resource first.
        /// </summary>
        private ResourceEntity _resource = new ResourceEntity();

        #endregion

        /// <summary>
        /// 対象のコントロールを指定して初期化します。
        /// </summary>
        /// <param name="controls">対象のコントロールとメニュー項目 (BasicForm.ChildControls)。</param>
        public ControlManager(IEnumerable<Component> controls)
        {
            // The sequence is kept as given and enumerated again on every Save and Load.
            _controls = controls;
        }

        /// <summary>
        /// 文言の保存先または読み込み元を取得または設定します。
        /// </summary>
        public ResourceEntity Resource
        {
            get { return _resource; }
            set { _resource = value; }
        }

        /// <summary>
        /// 対象の文言を Resource に追加します。
        /// </summary>
        public void Save()
        {
            foreach (Component component in _controls)
            {
                string key = GetKey(component);
                string text = GetText(component);
                // Save only appends, so calling it twice on the same Resource adds each key twice.
                if (key != null && !string.IsNullOrEmpty(text))
                    _resource.Items.Add(new ResourceItem { Value = key, Content = text });
            }
        }

        /// <summary>
        /// Resource にある文言を対象に設定します。Resource に無い対象はそのままです。
        /// </summary>
        internal void Load()
        {
            foreach (Component component in _controls)
            {
                string key = GetKey(component);
                // A null from GetText marks an unsupported type, so Find is skipped for it. An
                // empty text still counts as supported here, unlike in Save.
                ResourceItem item = key == null || GetText(component) == null ? null : _resource.Find(key);
                if (item == null)
                    continue;

                // BasicLabel is tested first because it is also a Label, and its text must go
                // through Value.
                BasicLabel label = component as BasicLabel;
                if (label != null)
                    label.Value = item.Content;
                else if (component is ToolStripItem)
                    ((ToolStripItem)component).Text = item.Content;
                else
                    ((System.Windows.Forms.Control)component).Text = item.Content;
            }
        }

        private static string GetText(Component component)
        {
            ToolStripItem item = component as ToolStripItem;
            if (item != null)
                return (item is ToolStripControlHost || item is ToolStripSeparator) ? null : item.Text;

            System.Windows.Forms.Control control = component as System.Windows.Forms.Control;
            // ButtonBase covers Button, CheckBox and RadioButton.
            if (control is Form || control is Label || control is ButtonBase || control is GroupBox || control is TabPage)
                return control.Text;

            return null;
        }

        private static string GetKey(Component component)
        {
            string name;
            System.Windows.Forms.Control owner;
            ToolStripItem item = component as ToolStripItem;
            if (item != null)
            {
                name = item.Name;
                // A nested item's Owner is its drop-down rather than the strip on the form, so the
                // walk climbs to the top-level item; the key still uses the original item's Name
                // taken above.
                while (item.OwnerItem != null)
                    item = item.OwnerItem;
                owner = item.Owner;
            }
            else
            {
                owner = (System.Windows.Forms.Control)component;
                name = owner.Name;
            }

            // Owner is null for an item not yet placed on a strip, which gives no key.
            Form form = owner == null ? null : (owner as Form ?? owner.FindForm());
            if (form == null || string.IsNullOrEmpty(name) || string.IsNullOrEmpty(form.Name))
                return null;

            // For example, form "MainForm" with button "okButton" gives "MainForm.okButton", and
            // the form itself gives "MainForm".
            return ReferenceEquals(form, component) ? form.Name : form.Name + "." + name;
        }
    }
}
