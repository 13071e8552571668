/*
 * Matches indication items against filter settings by section, key and order. It returns each
 * match's Clone, with the setting's replacement name applied.
 */
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;
using Midarel.DynaDoctor.Entity;

namespace Midarel.DynaDoctor.Filters
{
	/// <summary>
	/// インジケーションのフィルタリング処理を提供します。
	/// </summary>
	public class IndicationFilterEngine
	{
		/// <summary>
		/// <paramref name="settings"/> でフィルタリングされた <paramref name="source"/> を返します。
		/// </summary>
		public IEnumerable<IndicationItem> Filter(IndicationCollection source, FilterSettingCollection settings)
		{
			// Settings form the outer loop, so results are grouped in settings order, and an item
			// matching two settings appears twice. ToList fixes the clones, so the renames below
			// persist; a re-run query would clone again and lose them.
			var indications =
				(from setting in settings
				from entity in source
				from item in entity.Items
				where IsMatch(entity, item, setting)
				select new { item = item.Clone(), setting }).ToList();

			foreach (var indication in indications)
			{
				if (!string.IsNullOrEmpty(indication.setting.ReplaceName))
				{
					indication.item.Name = indication.setting.ReplaceName;
				}
			}
			return indications.Select(q => q.item);
		}

		private bool IsMatch(IndicationEntity entity, IndicationItem item, FilterSetting setting)
		{
			// With UseKeyRegex, Key is a pattern that may match anywhere in item.Key; otherwise
			// the keys must be equal.
			return entity.Section == setting.Section
				&& (setting.UseKeyRegex ? Regex.IsMatch(item.Key, setting.Key, RegexOptions.Compiled) : item.Key == setting.Key)
				&& item.Order == setting.Order;
		}
	}
}
