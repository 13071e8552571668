/*
 * Reports facts about the running application from the entry assembly: its folder, its attributes
 * and values from the configuration file. When there is no entry assembly, the lookups fall back
 * to the framework library's own assembly, and missing attributes become empty ones, so callers
 * never receive null.
 */
using System;
using System.Configuration;
using System.IO;
using System.Reflection;

namespace VALRIVIA.Framework.Util
{
    /// <summary>
    /// 実行中のアプリケーションの情報を取得するユーティリティクラスです。
    /// </summary>
    public static class AppUtils
    {
        /// <summary>
        /// アプリケーション構成ファイルの appSettings から値を取得します。
        /// </summary>
        /// <param name="key">キー。</param>
        /// <returns>設定値。キーが無い場合は null。</returns>
        public static string GetAppSetting(string key)
        {
            return ConfigurationManager.AppSettings[key];
        }

        /// <summary>
        /// アプリケーションの実行ファイルがあるフォルダのパスを取得します。
        /// </summary>
        public static string GetAppPath()
        {
            Assembly entry = Assembly.GetEntryAssembly();
            // Location is empty for an assembly not loaded from a file, so that case also falls
            // through to the application base folder.
            if (entry != null && !string.IsNullOrEmpty(entry.Location))
                return Path.GetDirectoryName(entry.Location);

            // BaseDirectory ends with a separator. Trimming it gives the same form as
            // GetDirectoryName, with no trailing separator.
            return AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar);
        }

        /// <summary>
        /// エントリ アセンブリを取得します。エントリ アセンブリが無い場合はこのライブラリのアセンブリを返します。
        /// </summary>
        public static Assembly GetEntryAssembly()
        {
            // GetEntryAssembly can be null, for example when the process was started by unmanaged
            // code. This library's assembly is then used instead.
            return Assembly.GetEntryAssembly() ?? Assembly.GetExecutingAssembly();
        }

        /// <summary>
        /// エントリ アセンブリの著作権属性を取得します。
        /// </summary>
        public static AssemblyCopyrightAttribute GetAssemblyCopyrightAttribute()
        {
            return GetAttribute<AssemblyCopyrightAttribute>() ?? new AssemblyCopyrightAttribute(string.Empty);
        }

        /// <summary>
        /// エントリ アセンブリのタイトル属性を取得します。
        /// </summary>
        public static AssemblyTitleAttribute GetAssemblyTitleAttribute()
        {
            return GetAttribute<AssemblyTitleAttribute>() ?? new AssemblyTitleAttribute(string.Empty);
        }

        private static T GetAttribute<T>() where T : System.Attribute
        {
            // GetCustomAttribute returns null when the assembly has no attribute of type T.
            return (T)System.Attribute.GetCustomAttribute(GetEntryAssembly(), typeof(T));
        }
    }
}
