using System;
using System.Linq;
using System.Windows.Forms;

namespace VALRIVIA.Framework.UI.Forms.Control
{
    /// <summary>
    /// 中のラジオ ボタンを選択肢として扱うグループ ボックスです。各ラジオ ボタンの Tag が選択肢の値です。
    /// </summary>
    public class BasicGroupBox : GroupBox
    {
        /// <summary>
        /// いずれかのラジオ ボタンが選択されているかどうかを取得します。
        /// </summary>
        public bool AnyChecked
        {
            get { return RadioButtons().Any(button => button.Checked); }
        }

        /// <summary>
        /// どのラジオ ボタンも選択されていない場合、有効な先頭 (TabIndex 順) のラジオ ボタンを選択します。
        /// </summary>
        public void CheckAnyOne()
        {
            if (AnyChecked)
                return;

            RadioButton first = RadioButtons().Where(button => button.Enabled).OrderBy(button => button.TabIndex).FirstOrDefault();
            if (first != null)
                first.Checked = true;
        }

        /// <summary>
        /// 選択されているラジオ ボタンの Tag を取得します。
        /// </summary>
        /// <param name="defaultValue">選択が無いか Tag が T でない場合に返す値。</param>
        public T GetCheckValue<T>(T defaultValue)
        {
            RadioButton checkedButton = RadioButtons().FirstOrDefault(button => button.Checked);
            if (checkedButton != null && checkedButton.Tag is T)
                return (T)checkedButton.Tag;

            return defaultValue;
        }

        /// <summary>
        /// Tag が指定した値と等しいラジオ ボタンを選択します。該当が無い場合は何もしません。
        /// </summary>
        public void SetChecked(object value)
        {
            RadioButton target = RadioButtons().FirstOrDefault(button => Equals(button.Tag, value));
            if (target != null)
                target.Checked = true;
        }

        private System.Collections.Generic.IEnumerable<RadioButton> RadioButtons()
        {
            return Controls.OfType<RadioButton>();
        }
    }
}
