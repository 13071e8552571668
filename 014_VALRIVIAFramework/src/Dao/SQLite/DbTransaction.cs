/*
 * Wraps a SqliteTransaction so DbCommand can use it, and passes commit, rollback and the related
 * properties through to the provider.
 */
using System.Data;
using Mono.Data.Sqlite;

namespace VALRIVIA.Framework.Dao.SQLite
{
    /// <summary>
    /// SQLite のトランザクションを表します。コミットせずに破棄するとロールバックされます。
    /// </summary>
    public class DbTransaction : IDbTransaction
    {
        private readonly SqliteTransaction _transaction;

        /// <summary>
        /// プロバイダーのトランザクション、または DbConnection.BeginTransaction の結果を指定して初期化します。
        /// </summary>
        public DbTransaction(IDbTransaction transaction)
        {
            // Passing an existing wrapper shares its provider transaction instead of nesting
            // wrappers. Any other type that is not a SqliteTransaction throws
            // InvalidCastException.
            DbTransaction wrapper = transaction as DbTransaction;
            _transaction = wrapper != null ? wrapper._transaction : (SqliteTransaction)transaction;
        }

        /// <summary>
        /// Read by DbCommand to bind the provider transaction to its SqliteCommand.
        /// </summary>
        internal SqliteTransaction Transaction
        {
            get { return _transaction; }
        }

        /// <summary>
        /// トランザクションの接続を取得します。
        /// </summary>
        public IDbConnection Connection
        {
            get { return _transaction.Connection; }
        }

        /// <summary>
        /// 分離レベルを取得します。
        /// </summary>
        public IsolationLevel IsolationLevel
        {
            get { return _transaction.IsolationLevel; }
        }

        /// <summary>
        /// トランザクションをコミットします。
        /// </summary>
        public void Commit()
        {
            // After Commit or Rollback the provider transaction is finished and should not be
            // committed or rolled back again.
            _transaction.Commit();
        }

        /// <summary>
        /// トランザクションをロールバックします。
        /// </summary>
        public void Rollback()
        {
            _transaction.Rollback();
        }

        /// <summary>
        /// トランザクションを破棄します。
        /// </summary>
        public void Dispose()
        {
            _transaction.Dispose();
        }
    }
}
