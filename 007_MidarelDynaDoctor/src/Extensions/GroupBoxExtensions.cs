/*
 * Extension methods that use a GroupBox's radio buttons as an enum picker, with each button
 * holding its value in Tag. Only the GroupBox's own Controls are searched, so radio buttons nested
 * in a panel inside it are ignored.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;

namespace Midarel.DynaDoctor.Extensions
{
    public static class GroupBoxExtensions
    {
        /// <summary>
        /// インスタンスでチェックされているラジオボタンが存在するか否かを判定する。
        /// </summary>
        /// <returns>
        /// インスタンスにチェックされているラジオボタンがあるときにTrue。
        /// それ以外にFalse。
        /// </returns>
        public static bool AnyChecked(this GroupBox self)
        {
            return (from r in self.Controls.OfType<RadioButton>()
                    where r.Checked
                    select r).Any();
        }

        /// <summary>
        /// インスタンスでチェックされているラジオボタンが1つもない場合、
        /// 使用可能かつ表示状態にあるラジオボタンの先頭のものをチェックされている状態にする。
        /// </summary>
        public static void CheckAnyOne(this GroupBox self)
        {
            if (self.AnyChecked())
            {
                return;
            }
            // Visible buttons come first, then enabled ones, then by TabIndex; if no button is
            // both visible and enabled, a hidden or disabled one is still checked rather than
            // none.
            RadioButton first = (from c in self.Controls.OfType<RadioButton>()
             orderby (c.Visible ? 0 : 1), (c.Enabled ? 0 : 1), c.TabIndex
             select c).FirstOrDefault();
            if (first != null)
            {
                first.Checked = true;
            }
        }

        /// <summary>
        /// インスタンスで指定した値を持つラジオボタンをチェックされている状態にする。
        /// 指定した値を有するラジオボタンが存在しない場合、何もしない。
        /// 使用可能かつ表示状態にあるラジオボタンが1つもない場合、何もしない。
        /// </summary>
        public static void SetChecked(this GroupBox self, Enum value)
        {
            // Equals on the boxed enum matches only a Tag of the same enum type and value, so an
            // int Tag holding the same number does not match.
            RadioButton target = self.Controls.
                OfType<RadioButton>().
                Where(x => x.Enabled && x.Visible).
                FirstOrDefault(x => value.Equals(x.Tag));
            if (target != null)
            {
                target.Checked = true;
            }
        }

        /// <summary>
        /// インスタンスでチェックされているラジオに設定されている値を取得する。
        /// チェックされているラジオが存在しないとき defaultValue を取得する。
        /// </summary>
        public static T GetCheckValue<T>(this GroupBox self,
                                         T defaultValue = default(T)) where T : struct
        {
            var r = self.Controls.OfType<RadioButton>().FirstOrDefault(x => x.Checked);
            if (r == null || r.Tag == null)
            {
                return defaultValue;
            }
            // Converts Tag to T with the Visual Basic runtime's conversion helper rather than a
            // direct unbox.
            return Conversions.ToGenericParameter<T>(r.Tag);
        }
    }
}
