/*
 * Holds the items of one localized resource and looks them up by the string form of each item's
 * Value.
 */
using System;
using System.Collections.Generic;
using System.Xml.Serialization;

namespace VALRIVIA.Framework.Globalization.Localizer
{
    /// <summary>
    /// 文言リソースの項目の集まりを表します。
    /// </summary>
    [Serializable]
    public class ResourceEntity
    {
        /// <summary>
        /// There is only a getter, but XmlSerializer fills the existing list on load, so it does
        /// not need a setter.
        /// </summary>
        private readonly List<ResourceItem> _items = new List<ResourceItem>();

        /// <summary>
        /// 項目のリストを取得します。
        /// </summary>
        [XmlArrayItem("Item")]
        public List<ResourceItem> Items
        {
            get { return _items; }
        }

        /// <summary>
        /// 指定したキーの項目を取得します。キーは Value を文字列にしたものと比べます。
        /// </summary>
        /// <returns>見つかった項目。無い場合は null。</returns>
        internal ResourceItem Find(string key)
        {
            // Exact, case-sensitive match on Convert.ToString of Value: a key "214" finds Value
            // "214" but not " 214". Items with a null Value are skipped, and with duplicate keys
            // the first one wins.
            return _items.Find(item => item.Value != null && string.Equals(Convert.ToString(item.Value), key, StringComparison.Ordinal));
        }
    }
}
