using System.Data.Common;
using Mono.Data.Sqlite;

namespace VALRIVIA.Framework.Dao.SQLite
{
    /// <summary>
    /// SQLite データベースへの接続情報を表します。
    /// </summary>
    /// <remarks>
    /// プロバイダーは Mono.Data.Sqlite です。その SQLite は暗号化に対応していないため、Password は保持するだけで
    /// 接続には使われず、データベース ファイルは暗号化なしで開かれます。
    /// </remarks>
    public class DataSource
    {
        /// <summary>
        /// 接続文字列 ("Data Source=..." など) を取得または設定します。
        /// </summary>
        public string ConnectionString { get; set; }

        /// <summary>
        /// データベースのパスワードを取得または設定します。
        /// </summary>
        public string Password { get; set; }

        /// <summary>
        /// プロバイダーのファクトリを取得します。
        /// </summary>
        public DbProviderFactory DbProviderFactory
        {
            get { return SqliteFactory.Instance; }
        }
    }
}
