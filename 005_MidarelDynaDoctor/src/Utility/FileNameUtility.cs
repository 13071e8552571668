/*
 * Builds numbered output file names. CreateFileName finds the first such name that does not exist
 * yet, and IncrementFileName derives the next name from an existing one.
 */
using System;
using System.IO;
using VALRIVIA.Framework.Util;

namespace Midarel.DynaDoctor.Utility
{
	/// <summary>
	/// ファイル名に関するユーティリティ機能を提供します。
	/// </summary>
	public static class FileNameUtility
	{
		/// <summary>
		/// 連番付きのファイル名生成し返します。<paramref name="zeroStart"/> が false の場合は 1 から採番を開始します。
		/// </summary>
		public static string CreateFileName(string sourceFileName, string suffix, string extension, bool zeroStart = false)
		{
			var no = zeroStart ? 0 : 1;
			var path = string.Empty;
			string fullPath;

			// Tries numbers upward until File.Exists is false. For "out\log.csv" with suffix "OU1"
			// and extension ".csv", it tries "out\log_OU1-1.csv", then "-2". With zeroStart it
			// first tries "out\log_OU1.csv".
			do
			{
				fullPath = CreateFileName(sourceFileName, suffix, extension, no++);
				path = fullPath;
			} while (System.IO.File.Exists(fullPath));

			return path;
		}

		/// <summary>
		/// 連番付きファイル名を生成し返します。
		/// </summary>
		private static string CreateFileName(string sourceFileName, string suffix, string extension, int no)
		{
			// Number 0 omits the "-n" part. The extension is appended as given, so it must include
			// its dot.
			return no < 1
				? string.Format(@"{0}\{1}_{2}{3}", Path.GetDirectoryName(sourceFileName), Path.GetFileNameWithoutExtension(sourceFileName), suffix, extension)
				: string.Format(@"{0}\{1}_{2}-{3}{4}", Path.GetDirectoryName(sourceFileName), Path.GetFileNameWithoutExtension(sourceFileName), suffix, no, extension);
		}

		/// <summary>
		/// 指定したファイル名を 1 加算したファイル名を返します。
		/// </summary>
		public static string IncrementFileName(string sourceFileName)
		{
			var index = -1;
			var baseName = Path.GetFileNameWithoutExtension(sourceFileName);

			// Finds the last digit of the base name. The text up to that digit goes to
			// StringUtils.IncrementString and any trailing text is kept: "part2a" increments
			// "part2" and re-appends "a". Without a digit, the whole base name is incremented.
			for (var i = baseName.Length - 1; i >= 0; i--)
			{
				if (Char.IsNumber(baseName[i]))
				{
					index = i;
					break;
				}
			}

			if (index == -1)
			{
				return Path.Combine(Path.GetDirectoryName(sourceFileName), StringUtils.IncrementString(baseName)) + Path.GetExtension(sourceFileName);
			}
			return Path.Combine(
				Path.GetDirectoryName(sourceFileName),
				StringUtils.IncrementString(baseName.Substring(0, index + 1))) + baseName.Substring(index + 1) + Path.GetExtension(sourceFileName);
		}
	}
}
