/*
 * Multi-map that keeps a list of values for each key in a SortedDictionary, so keys come out in
 * the order of the key type's default comparer. Add creates a key's list on first use and appends
 * after that, and the other members expose the dictionary and its lists directly.
 */
using System.Collections.Generic;

namespace VALRIVIA.Framework.Collections
{
    /// <summary>
    /// 1 つのキーに複数の値を関連付けるマップです。キーは昇順に列挙されます。
    /// </summary>
    /// <typeparam name="TKey">キーの型。</typeparam>
    /// <typeparam name="TValue">値の型。</typeparam>
    public class GenericMultiMap<TKey, TValue>
    {
        #region フィールド変数

        private readonly SortedDictionary<TKey, List<TValue>> _map = new SortedDictionary<TKey, List<TValue>>();

        #endregion

        #region プロパティ

        /// <summary>
        /// キーの数を取得します。
        /// </summary>
        public int Count
        {
            // Counts keys, not values: Add(k, 1) followed by Add(k, 2) gives 1.
            get { return _map.Count; }
        }

        /// <summary>
        /// 指定したキーに関連付けられた値のリストを取得します。
        /// </summary>
        /// <exception cref="KeyNotFoundException">キーが存在しません。</exception>
        public List<TValue> this[TKey key]
        {
            // Returns the stored list itself, so changes made to it, including clearing it, change
            // the map's contents for that key.
            get { return _map[key]; }
        }

        /// <summary>
        /// キーを昇順で取得します。
        /// </summary>
        public ICollection<TKey> Keys
        {
            // Live views of the dictionary: they reflect later Adds and are in key order.
            get { return _map.Keys; }
        }

        /// <summary>
        /// キーごとの値のリストを取得します。
        /// </summary>
        public ICollection<List<TValue>> Values
        {
            get { return _map.Values; }
        }

        #endregion

        #region メソッド

        /// <summary>
        /// キーに値を追加します。既存のキーには値が追記されます。
        /// </summary>
        public void Add(TKey key, TValue value)
        {
            List<TValue> values;
            // A missing key gets an empty list before the value is appended. Values for one key
            // keep their insertion order, and duplicates are kept.
            if (!_map.TryGetValue(key, out values))
            {
                values = new List<TValue>();
                _map.Add(key, values);
            }
            values.Add(value);
        }

        /// <summary>
        /// 指定したキーが含まれているかどうかを判断します。
        /// </summary>
        public bool ContainsKey(TKey key)
        {
            return _map.ContainsKey(key);
        }

        #endregion
    }
}
