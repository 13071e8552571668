using System;
using System.Xml.Serialization;

namespace Midarel.DynaDoctor.Filters
{
	/// <summary>
	/// 筛选器设置项。
	/// </summary>
	public class FilterSetting : ICloneable, IComparable, System.IComparable<FilterSetting>, IEquatable<FilterSetting>
	{
		/// <summary>
		/// 默认的构造函数。
		/// </summary>
		public FilterSetting()
		{
			// GetHashCode calls GetHashCode on these three strings, so they must stay non-null
			// after construction as well.
			Section = string.Empty;
			Key = string.Empty;
			ReplaceName = string.Empty;
		}

		/// <summary>
		/// 检查数据需要定位的区域。
		/// 不区分大小写。
		/// </summary>
		[XmlAttribute]
		public string Section { get; set; }

		/// <summary>
		/// 检查数据需要定位的值的键。
		/// 不区分大小写。
		/// </summary>
		[XmlAttribute]
		public string Key { get; set; }

		/// <summary>
		/// 排列顺序。
		/// </summary>
		[XmlAttribute]
		public int Order { get; set; }

		/// <summary>
		/// 字典中的替换名称。
		/// </summary>
		[XmlAttribute]
		public string ReplaceName { get; set; }

		/// <summary>
		/// 是否使用键的正则表达式。
		/// </summary>
		[XmlAttribute]
		public bool UseKeyRegex { get; set; }

		/// <summary>
		/// 获取一个与本对象完全相同的副本。
		/// </summary>
		/// <returns>返回描述对象当前状态的副本。</returns>
		public FilterSetting Clone()
		{
			return new FilterSetting
			{
				Section = Section,
				Key = Key,
				Order = Order,
				ReplaceName = ReplaceName,
				UseKeyRegex = UseKeyRegex,
			};
		}

		#region [  ICloneable  ]

		object ICloneable.Clone()
		{
			return Clone();
		}

		#endregion

		#region [  IComparable  ]

		/// <summary>
		/// 与另一个对象进行比较。
		/// </summary>
		/// <param name="obj">与当前对象进行比较的对象。</param>
		/// <returns>一个有符号整数，指示当前对象是否小于、等于或大于 obj 参数指定的对象。</returns>
		public int CompareTo(object obj)
		{
			// An object that is not a FilterSetting becomes null here, so it throws
			// ArgumentNullException rather than sorting first.
			return CompareTo(obj as FilterSetting);
		}

		/// <summary>
		/// 与同一类型的另一个对象进行比较。
		/// </summary>
		/// <param name="other">与当前对象进行比较的对象。</param>
		/// <returns>一个有符号整数，指示当前对象是否小于、等于或大于 other 参数指定的对象。</returns>
		public int CompareTo(FilterSetting other)
		{
			if (other == null)
			{
				throw new ArgumentNullException("other");
			}

			int result;

			// Sorting uses Section, then Key, then Order only; entries differing just in
			// ReplaceName or UseKeyRegex compare as 0 while Equals returns false.
			result = string.CompareOrdinal(Section, other.Section);
			if (result != 0)
			{
				return result;
			}

			result = string.CompareOrdinal(Key, other.Key);
			if (result != 0)
			{
				return result;
			}

			result = Order.CompareTo(other.Order);
			if (result != 0)
			{
				return result;
			}

			return result;
		}

		#endregion

		#region [  IEquatable  ]

		/// <summary>
		/// 确定指定的对象是否等于当前对象。
		/// </summary>
		/// <param name="obj">要与当前对象进行比较的对象。</param>
		/// <returns>如果指定的对象等于当前对象，则为 true，否则为 false。</returns>
		public override bool Equals(object obj)
		{
			// An object that is not a FilterSetting is never equal.
			return Equals(obj as FilterSetting);
		}

		/// <summary>
		/// 确定指定的对象是否等于当前对象。
		/// </summary>
		/// <param name="other">要与当前对象进行比较的对象。</param>
		/// <returns>如果指定的对象等于当前对象，则为 true，否则为 false。</returns>
		public bool Equals(FilterSetting other)
		{
			if (other == null)
			{
				return false;
			}

			return Section == other.Section
				&& Key == other.Key
				&& Order == other.Order
				&& ReplaceName == other.ReplaceName
				&& UseKeyRegex == other.UseKeyRegex
				;
		}

		#endregion

		/// <summary>
		/// 返回用于特定类型的哈希代码。
		/// </summary>
		/// <returns>一个哈希代码值。</returns>
		public override int GetHashCode()
		{
			// Uses the same five fields as Equals, so equal entries hash equally. With XOR, a
			// Section and Key holding the same text cancel each other out.
			return 31
				^ Section.GetHashCode()
				^ Key.GetHashCode()
				^ Order.GetHashCode()
				^ ReplaceName.GetHashCode()
				^ UseKeyRegex.GetHashCode()
				;
		}
	}
}
