using VALRIVIA.Framework.Collections;

namespace Midarel.DynaDoctor.Filters
{
	/// <summary>
	/// フィルタリング関連の処理を提供します。
	/// </summary>
	public class FilterSettingCollection : GenericCollection<FilterSetting>
	{
	}
}
