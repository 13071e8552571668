/*
 * Opens SQLite connections built from a DataSource's connection string, after adjusting path
 * separators for the current OS. It exposes the provider connection internally so DbCommand can
 * bind to it, and BeginTransaction returns a DbTransaction wrapper around the provider
 * transaction.
 */
using System;
using System.Data;
using System.IO;
using Mono.Data.Sqlite;

namespace VALRIVIA.Framework.Dao.SQLite
{
    /// <summary>
    /// SQLite データベースへの接続を表します。
    /// </summary>
    public class DbConnection : IDisposable
    {
        private readonly SqliteConnection _connection;

        /// <summary>
        /// 接続情報を指定して初期化します。
        /// </summary>
        public DbConnection(DataSource dataSource)
        {
            // Parsing the string into a builder lets only the Data Source part be rewritten while
            // the other settings are kept.
            SqliteConnectionStringBuilder builder = new SqliteConnectionStringBuilder(dataSource.ConnectionString);
            // 設定ファイルのパスは Windows 形式 ("{0}\Report.db") のため、ネイティブの SQLite に渡す前に区切り文字をそろえます。
            if (Path.DirectorySeparatorChar != '\\' && builder.DataSource != null)
                builder.DataSource = builder.DataSource.Replace('\\', Path.DirectorySeparatorChar);
            // The connection is only created here and is not opened, so Open must be called before
            // running commands.
            _connection = new SqliteConnection(builder.ConnectionString);
        }

        /// <summary>
        /// 接続の状態を取得します。
        /// </summary>
        public ConnectionState State
        {
            get { return _connection.State; }
        }

        internal SqliteConnection Connection
        {
            get { return _connection; }
        }

        /// <summary>
        /// 接続を開きます。
        /// </summary>
        public void Open()
        {
            _connection.Open();
        }

        /// <summary>
        /// 接続を閉じます。
        /// </summary>
        public void Close()
        {
            _connection.Close();
        }

        /// <summary>
        /// トランザクションを開始します。
        /// </summary>
        public DbTransaction BeginTransaction()
        {
            // The provider transaction is wrapped directly, so DbCommand can later unwrap it from
            // the DbTransaction argument.
            return new DbTransaction(_connection.BeginTransaction());
        }

        /// <summary>
        /// 接続を閉じて破棄します。
        /// </summary>
        public void Dispose()
        {
            // Dispose also closes the connection if it is open.
            _connection.Dispose();
        }
    }
}
