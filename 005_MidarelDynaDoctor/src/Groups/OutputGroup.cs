/*
 * Describes an outdoor or indoor output group with its unit number, file-name suffix and filter
 * settings, loaded by XML serialization. Generate expands a template group for one unit by cloning
 * it and putting the unit number into the suffix and each setting's section.
 */
using System;
using System.Linq;
using System.Xml.Serialization;
using Midarel.DynaDoctor.Filters;

namespace Midarel.DynaDoctor.Groups
{
	/// <summary>
	/// 出力グループを表現するクラスです。
	/// </summary>
	public class OutputGroup : ICloneable
	{
		private FilterSettingCollection filterSettings;

		/// <summary>
		/// <see cref="OutputGroup"/> クラスのインスタンスを初期化します。
		/// </summary>
		public OutputGroup()
		{
			// The collection is created here and exposed only through a getter, so it is never
			// null and XmlSerializer fills it by adding items.
			filterSettings = new FilterSettingCollection();
			this.Suffix = "";
		}

		/// <summary>
		/// OutputGroup の種類を参照または設定します。
		/// </summary>
		[XmlAttribute]
		public OutputGroupType Type { get; set; }

		/// <summary>
		/// ユニットの N 数を参照または設定します。
		/// </summary>
		[XmlAttribute]
		public int UnitNo { get; set; }

		/// <summary>
		/// ファイル名で利用する接尾辞を参照または設定します。
		/// </summary>
		[XmlAttribute]
		public string Suffix { get; set; }

		/// <summary>
		/// フィルタリング設定のコレクションを参照します。
		/// </summary>
		[XmlArrayItem(typeof(FilterSetting))]
		public FilterSettingCollection FilterSettings
		{
			get { return filterSettings; }
		}

		public OutputGroup Clone()
		{
			var group = new OutputGroup
			{
				Type = this.Type,
				UnitNo = this.UnitNo,
				Suffix = this.Suffix,
			};

			// The clone gets its own collection holding each setting's Clone, so Generate edits
			// the entries of the clone's collection rather than the template's collection.
			group.FilterSettings.AddRange(this.filterSettings.Select(s => s.Clone()));

			return group;
		}

		object ICloneable.Clone()
		{
			return this.Clone();
		}

		/// <summary>
		/// ユニット no から出力グループを作成します
		/// </summary>
		/// <param name="no">ユニット no</param>
		public OutputGroup Generate(int no)
		{
			// Replaces every "{no}" in the text. For example, with no 2 a suffix "_U{no}" becomes
			// "_U2" and a section "Outdoor{no}" becomes "Outdoor2".
			Func<string, string> convertNo = s => s.Replace("{no}", no.ToString());

			var group = this.Clone();
			group.UnitNo = no;
			group.Suffix = convertNo(group.Suffix);
			foreach (var s in group.FilterSettings)
			{
				s.Section = convertNo(s.Section);
			}

			return group;
		}
	}
}
