/*
 * Static helpers for the forms. They load the localized culture document, copy icons and fonts
 * from owning forms, and pass an app setting on to the web license activator. SetTopFormIcon
 * relies on GetTopForm, which follows Owner links to the outermost form.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

using VALRIVIA.Framework.Globalization.Localizer;
using VALRIVIA.Framework.Serialization;
using VALRIVIA.Framework.UI.Forms.Control;
using VALRIVIA.Framework.Util;
using AppUtils = VALRIVIA.Framework.Util.AppUtils;

using ServiceTool.WebActivation;

using Midarel.DynaDoctor.Common.Util;

namespace Midarel.DynaDoctor.Utils
{
    internal static class CommonUtils
    {
        internal static CultureEntity GetCultureEntity()
        {
            var path = LocalizeUtil.GetLocalizedPath("culture", true);
            // A null or empty path means no localized culture file exists for the current
            // language, and this is reported as an InvalidOperationException.
            if (string.IsNullOrEmpty(path))
            {
                throw new InvalidOperationException($"文書ファイルが見つかりませんでした。Language: {Preference.Language}");
            }
            var serializer = new XmlFileSerializer<CultureEntity>();
            return serializer.Deserialize(path);
        }

        internal static void SetTopFormIcon(this Form self)
        {
            // A form with no owner keeps its own icon.
            if (self.Owner == null) return;
            var TopForm = GetTopForm(self.Owner);
            self.Icon = TopForm.Icon;
        }

        internal static void SetFormFont(Control self)
        {
            var form = self.FindForm();
            if (form == null) return;
            // Only the font family comes from the form; the control's own size, style, unit and
            // GDI settings are kept.
            self.Font = new Font(form.Font.Name, self.Font.Size, self.Font.Style, self.Font.Unit, self.Font.GdiCharSet, self.Font.GdiVerticalFont);
        }

        internal static void SetFormFontAllTargetControls<T>(this StyleManager manager)
            where T : Control
        {
            foreach (var control in manager?.Controls.Select(x => x.Control).OfType<T>())
            {
                SetFormFont(control);
            }
        }

        internal static void SetWebParameterFromAppConfig(string key)
        {
            var value = AppUtils.GetAppSetting(key);
            // A missing setting leaves the activator parameter unset rather than passing null.
            if (value == null) return;
            WebLicenseActivator.SetParameter(key, value);
        }

        internal static Form GetTopForm(Form item)
        {
            // For example, if A owns B and B owns C, GetTopForm(C) recurses through B and returns
            // A.
            return item.Owner != null ? GetTopForm(item.Owner) : item;
        }

    }
}
