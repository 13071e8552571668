/*
 * Wraps a SqliteCommand and binds its parameters by position to "?" placeholders. A command is
 * created against the framework DbConnection, optionally inside a DbTransaction, and each wrapper
 * is unwrapped to its provider object. Public members and the explicit IDbCommand members pass
 * straight through to the same SqliteCommand, and its Command property lets DataAdapter reach the
 * inner command.
 */
using System;
using System.Data;
using Mono.Data.Sqlite;

namespace VALRIVIA.Framework.Dao.SQLite
{
    /// <summary>
    /// SQLite に対して実行する SQL 文を表します。パラメーターは "?" に位置の順で対応します。
    /// </summary>
    public class DbCommand : IDbCommand
    {
        private readonly SqliteCommand _command;

        /// <summary>
        /// 接続を指定して初期化します。
        /// </summary>
        public DbCommand(DbConnection connection)
            : this(null, connection, null)
        {
        }

        /// <summary>
        /// 接続とトランザクションを指定して初期化します。
        /// </summary>
        public DbCommand(DbConnection connection, DbTransaction transaction)
            : this(null, connection, transaction)
        {
        }

        /// <summary>
        /// SQL 文と接続を指定して初期化します。
        /// </summary>
        public DbCommand(string commandText, DbConnection connection)
            : this(commandText, connection, null)
        {
        }

        /// <summary>
        /// SQL 文、接続およびトランザクションを指定して初期化します。
        /// </summary>
        public DbCommand(string commandText, DbConnection connection, DbTransaction transaction)
        {
            // A null transaction gives the command no transaction. The connection must not be
            // null, because its inner SqliteConnection is read here.
            _command = new SqliteCommand(commandText, connection.Connection, transaction == null ? null : transaction.Transaction);
        }

        /// <summary>
        /// Internal so that other framework classes, such as DataAdapter, can use the provider
        /// command without exposing it publicly.
        /// </summary>
        internal SqliteCommand Command
        {
            get { return _command; }
        }

        /// <summary>
        /// SQL 文を取得または設定します。
        /// </summary>
        public string CommandText
        {
            get { return _command.CommandText; }
            set { _command.CommandText = value; }
        }

        /// <summary>
        /// パラメーターのコレクションを取得します。
        /// </summary>
        public IDataParameterCollection Parameters
        {
            // The provider's own collection is returned, so adding to it directly also binds
            // parameters by position.
            get { return _command.Parameters; }
        }

        /// <summary>
        /// 新しいパラメーターを作成します。コレクションへの追加は呼び出し元が行います。
        /// </summary>
        public IDbDataParameter CreateParameter()
        {
            return _command.CreateParameter();
        }

        /// <summary>
        /// 値を持つ名前のないパラメーターを追加します。パラメーターは追加した順に "?" に対応します。
        /// </summary>
        public void AddParameter(object value)
        {
            // For "UPDATE t SET a = ? WHERE id = ?", calling AddParameter("x") and then
            // AddParameter(3) binds "x" to the first ? and 3 to the second.
            IDbDataParameter parameter = _command.CreateParameter();
            // A null value is stored as DBNull.Value, which ADO.NET uses to mean SQL NULL.
            parameter.Value = value ?? DBNull.Value;
            _command.Parameters.Add(parameter);
        }

        /// <summary>
        /// SQL 文を実行し、影響を受けた行数を返します。
        /// </summary>
        public int ExecuteNonQuery()
        {
            // ExecuteNonQuery, the ExecuteReader overloads and ExecuteScalar all need the
            // connection to be open already; none of them opens it.
            return _command.ExecuteNonQuery();
        }

        /// <summary>
        /// SQL 文を実行し、結果を読み取るリーダーを返します。
        /// </summary>
        public IDataReader ExecuteReader()
        {
            return _command.ExecuteReader();
        }

        /// <summary>
        /// 動作を指定して SQL 文を実行し、結果を読み取るリーダーを返します。
        /// </summary>
        public IDataReader ExecuteReader(CommandBehavior behavior)
        {
            return _command.ExecuteReader(behavior);
        }

        /// <summary>
        /// SQL 文を実行し、最初の行の最初の列の値を返します。
        /// </summary>
        public object ExecuteScalar()
        {
            return _command.ExecuteScalar();
        }

        #region IDbCommand

        /// <summary>
        /// Setting this accepts only a SqliteConnection; any other connection type fails the cast
        /// and throws InvalidCastException.
        /// </summary>
        IDbConnection IDbCommand.Connection
        {
            get { return _command.Connection; }
            set { _command.Connection = (SqliteConnection)value; }
        }

        /// <summary>
        /// Likewise only a SqliteTransaction works here; the framework DbTransaction wrapper would
        /// fail the cast, so use the constructors to pass one.
        /// </summary>
        IDbTransaction IDbCommand.Transaction
        {
            get { return _command.Transaction; }
            set { _command.Transaction = (SqliteTransaction)value; }
        }

        /// <summary>
        /// The remaining explicit IDbCommand members pass straight through to the provider command
        /// without any extra behavior.
        /// </summary>
        int IDbCommand.CommandTimeout
        {
            get { return _command.CommandTimeout; }
            set { _command.CommandTimeout = value; }
        }

        CommandType IDbCommand.CommandType
        {
            get { return _command.CommandType; }
            set { _command.CommandType = value; }
        }

        UpdateRowSource IDbCommand.UpdatedRowSource
        {
            get { return _command.UpdatedRowSource; }
            set { _command.UpdatedRowSource = value; }
        }

        void IDbCommand.Cancel()
        {
            _command.Cancel();
        }

        void IDbCommand.Prepare()
        {
            _command.Prepare();
        }

        #endregion

        /// <summary>
        /// コマンドを破棄します。
        /// </summary>
        public void Dispose()
        {
            // Disposes only the command; the connection and transaction belong to the caller.
            _command.Dispose();
        }
    }
}
