/*
 * Fills a DataSet from a select command by delegating to a provider DbDataAdapter, and accepts
 * either the framework's SQLite command wrapper or a provider command.
 */
using System;
using System.Data;
using System.Data.Common;

namespace VALRIVIA.Framework.Dao.SQLite
{
    /// <summary>
    /// SELECT の結果を DataSet に読み込むアダプターです。
    /// </summary>
    public class DataAdapter : IDisposable
    {
        private readonly DbDataAdapter _adapter;
        private IDbCommand _selectCommand;

        /// <summary>
        /// プロバイダーのアダプターを指定して初期化します。
        /// </summary>
        public DataAdapter(DbDataAdapter adapter)
        {
            _adapter = adapter;
        }

        /// <summary>
        /// 読み込みに使う SELECT 文のコマンドを取得または設定します。
        /// </summary>
        public IDbCommand SelectCommand
        {
            get { return _selectCommand; }
            set
            {
                _selectCommand = value;
                DbCommand command = value as DbCommand;
                // The framework DbCommand wrapper is unwrapped to its SqliteCommand. Anything else
                // is cast to System.Data.Common.DbCommand, which throws InvalidCastException for
                // other IDbCommand types, while null clears the adapter's command.
                _adapter.SelectCommand = command != null ? command.Command : (System.Data.Common.DbCommand)value;
            }
        }

        /// <summary>
        /// SelectCommand の結果を DataSet に読み込みます。
        /// </summary>
        /// <returns>読み込んだ行数。</returns>
        public int Fill(DataSet dataSet)
        {
            // The returned count is the number of rows added or refreshed in the DataSet.
            return _adapter.Fill(dataSet);
        }

        /// <summary>
        /// アダプターを破棄します。
        /// </summary>
        public void Dispose()
        {
            _adapter.Dispose();
        }
    }
}
