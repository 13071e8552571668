/*
 * Splits maxCount items into consecutive ranges of at most the split count. The first range uses
 * basePath, and each later range uses IncrementFileName of the previous name.
 */
using System;
using System.Collections.Generic;
using Midarel.DynaDoctor.Utility;

namespace Midarel.DynaDoctor.Ranges
{
	/// <summary>
	/// ファイル分割した出力範囲の <see cref="OutputRange"/> を生成します。
	/// </summary>
	public class SplitOutputRangeFactory : IOutputRangeFactory
	{
		private readonly int _splitCount;

		/// <summary>
		/// <see cref="SplitOutputRangeFactory"/> クラスのインスタンスを初期化します。
		/// </summary>
		/// <param name="splitCount">分割数</param>
		public SplitOutputRangeFactory(int splitCount)
		{
			// A split count of zero or below becomes 1, so the loop always advances.
			_splitCount = Math.Max(1, splitCount);
		}

		/// <summary>
		/// 出力範囲を作成します。
		/// </summary>
		/// <param name="basePath">ベースとなるファイル名</param>
		/// <param name="maxCount">最大データ数</param>
		public IEnumerable<OutputRange> Create(string basePath, int maxCount)
		{
			// Because Create is an iterator, this check runs only when the result is first
			// enumerated.
			if (basePath == null)
			{
				throw new ArgumentNullException("basePath");
			}
			string destination = basePath;
			for (int i = 0; i < maxCount; i += _splitCount)
			{
				// The last range is cut short: maxCount 25 with split 10 gives (0,10), (10,10),
				// (20,5). A maxCount of zero or less gives no ranges.
				var count = i + (_splitCount - 1) >= maxCount ? maxCount - i : _splitCount;
				yield return new OutputRange(destination, i, count);
				destination = FileNameUtility.IncrementFileName(destination);
			}
		}
	}
}
