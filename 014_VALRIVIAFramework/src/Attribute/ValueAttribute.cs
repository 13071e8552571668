/*
 * Attribute that attaches one display string to a field or property, such as an enum member; it
 * can be applied at most once per member.
 */
using System;

namespace VALRIVIA.Framework.Attribute
{
    /// <summary>
    /// 列挙体のメンバーなどに表示用の値を関連付ける属性です。
    /// </summary>
    [AttributeUsage(AttributeTargets.Field | AttributeTargets.Property, AllowMultiple = false)]
    public sealed class ValueAttribute : System.Attribute
    {
        private readonly string _value;

        /// <summary>
        /// ValueAttribute クラスの新しいインスタンスを初期化します。
        /// </summary>
        /// <param name="value">関連付ける値。</param>
        public ValueAttribute(string value)
        {
            // The value is stored as given, so null is kept and later returned by Value.
            _value = value;
        }

        /// <summary>
        /// 関連付けられた値を取得します。
        /// </summary>
        public string Value
        {
            get { return _value; }
        }
    }
}
