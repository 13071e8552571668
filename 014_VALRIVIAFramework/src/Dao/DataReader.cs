/*
 * Wraps a provider IDataReader to read columns by name, turning DBNull into null and then into
 * default values through Convert. GetEntity reads one row into the matching public writable
 * properties of an object. Read and GetEntity move the same underlying cursor, so the two must not
 * be mixed for the same row.
 */
using System;
using System.Data;
using System.Reflection;

namespace VALRIVIA.Framework.Dao
{
    /// <summary>
    /// 列名で値を取得できるデータ リーダーです。NULL の列は既定値 (文字列は空文字列) として返します。
    /// </summary>
    public class DataReader : IDisposable
    {
        private readonly IDataReader _reader;

        /// <summary>
        /// プロバイダーのリーダーを指定して初期化します。
        /// </summary>
        public DataReader(IDataReader reader)
        {
            _reader = reader;
        }

        /// <summary>
        /// 次の行に進みます。
        /// </summary>
        /// <returns>行がある場合は true。</returns>
        public bool Read()
        {
            return _reader.Read();
        }

        /// <summary>
        /// 列の値を取得します。NULL の場合は null を返します。
        /// </summary>
        public object GetValue(string name)
        {
            // The name is turned into a column index for the current row, so a row must have been
            // read first.
            object value = _reader.GetValue(_reader.GetOrdinal(name));
            return value == DBNull.Value ? null : value;
        }

        /// <summary>
        /// 列の値を文字列で取得します。
        /// </summary>
        public string GetString(string name)
        {
            // A null or NULL column becomes "", never null.
            return Convert.ToString(GetValue(name)) ?? string.Empty;
        }

        /// <summary>
        /// 列の値を 32 ビット整数で取得します。
        /// </summary>
        public int GetInt32(string name)
        {
            // Convert turns null into 0, so NULL and an actual 0 cannot be told apart here; the
            // same holds for GetInt64 and GetDouble.
            return Convert.ToInt32(GetValue(name));
        }

        /// <summary>
        /// 列の値を 64 ビット整数で取得します。
        /// </summary>
        public long GetInt64(string name)
        {
            return Convert.ToInt64(GetValue(name));
        }

        /// <summary>
        /// 列の値を倍精度浮動小数点数で取得します。
        /// </summary>
        public double GetDouble(string name)
        {
            return Convert.ToDouble(GetValue(name));
        }

        /// <summary>
        /// 次の行を読み、列名と同じ名前の書き込み可能なプロパティに値を設定します。
        /// </summary>
        /// <param name="entity">値を設定するオブジェクト。</param>
        /// <returns>行があった場合は true。無い場合はオブジェクトを変更せずに false。</returns>
        public bool GetEntity(object entity)
        {
            // Moves to the next row itself, so calling Read before this skips a row.
            if (!_reader.Read())
                return false;

            Type type = entity.GetType();
            for (int i = 0; i < _reader.FieldCount; i++)
            {
                // Matched without regard to case, so a column named NAME sets a property called
                // Name. Columns with no matching property, or whose property has no setter, are
                // skipped.
                PropertyInfo property = type.GetProperty(_reader.GetName(i), BindingFlags.Public | BindingFlags.Instance | BindingFlags.IgnoreCase);
                if (property == null || !property.CanWrite)
                    continue;

                object value = _reader.GetValue(i);
                // A NULL column leaves the property at its current value instead of clearing it.
                if (value == DBNull.Value)
                    continue;

                // For int? the target is int, so a long column value of 5 is stored through
                // Convert.ChangeType(5L, typeof(int)). Enum properties take their numeric value
                // through Enum.ToObject, because Convert.ChangeType cannot produce an enum.
                Type target = Nullable.GetUnderlyingType(property.PropertyType) ?? property.PropertyType;
                property.SetValue(entity, target.IsEnum ? Enum.ToObject(target, value) : Convert.ChangeType(value, target), null);
            }
            return true;
        }

        /// <summary>
        /// リーダーを閉じて破棄します。
        /// </summary>
        public void Dispose()
        {
            // Disposing this object disposes the wrapped reader too, so the caller should not use
            // it afterwards.
            _reader.Dispose();
        }
    }
}
