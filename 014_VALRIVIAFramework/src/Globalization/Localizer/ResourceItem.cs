using System;
using System.Xml.Serialization;

namespace VALRIVIA.Framework.Globalization.Localizer
{
    /// <summary>
    /// 文言リソースの 1 項目を表します。Value がキー (コントロール名やメッセージ番号、選択肢の値)、
    /// Content が表示する文言です。
    /// </summary>
    [Serializable]
    public class ResourceItem
    {
        /// <summary>
        /// 表示する文言を取得または設定します。
        /// </summary>
        public string Content { get; set; }

        /// <summary>
        /// 項目のキーまたは値を取得または設定します。XML では文字列として読み書きされます。
        /// </summary>
        [XmlElement(typeof(string))]
        public object Value { get; set; }

        /// <summary>
        /// 項目の説明を取得または設定します。
        /// </summary>
        public string Description { get; set; }
    }
}
