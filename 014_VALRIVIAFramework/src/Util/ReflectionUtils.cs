using System.Reflection;

namespace VALRIVIA.Framework.Util
{
    /// <summary>
    /// リフレクションの補助メソッドを含むユーティリティクラスです。
    /// </summary>
    public static class ReflectionUtils
    {
        /// <summary>
        /// オブジェクトのパブリック プロパティの値を名前で取得します。
        /// </summary>
        /// <param name="name">プロパティ名。</param>
        /// <param name="obj">対象のオブジェクト。</param>
        /// <returns>プロパティの値。オブジェクトが null かプロパティが無い場合は null。</returns>
        public static object GetPropertyValue(string name, object obj)
        {
            if (obj == null || string.IsNullOrEmpty(name))
                return null;

            PropertyInfo property = obj.GetType().GetProperty(name, BindingFlags.Public | BindingFlags.Instance);
            return property == null ? null : property.GetValue(obj, null);
        }
    }
}
