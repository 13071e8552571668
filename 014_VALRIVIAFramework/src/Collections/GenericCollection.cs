/*
 * List-based collection that adds copy and order-independent comparison helpers for derived
 * collection types.
 */
using System;
using System.Collections.Generic;

namespace VALRIVIA.Framework.Collections
{
    /// <summary>
    /// XmlSerializer で読み書きできる汎用コレクションの基本クラスです。
    /// </summary>
    /// <typeparam name="T">要素の型。</typeparam>
    [Serializable]
    public class GenericCollection<T> : List<T>
    {
        #region コンストラクタ

        /// <summary>
        /// GenericCollection クラスの新しいインスタンスを初期化します。
        /// </summary>
        public GenericCollection()
        {
        }

        /// <summary>
        /// 初期量を指定して GenericCollection クラスの新しいインスタンスを初期化します。
        /// </summary>
        public GenericCollection(int capacity)
            : base(capacity)
        {
        }

        /// <summary>
        /// 指定したコレクションの要素をコピーして GenericCollection クラスの新しいインスタンスを初期化します。
        /// </summary>
        public GenericCollection(IEnumerable<T> collection)
            : base(collection)
        {
        }

        #endregion

        #region メソッド

        /// <summary>
        /// コレクションのコピーを作成します。派生クラスが ICloneable を実装している場合はその Clone を使用し、
        /// それ以外の場合は同じ要素を持つ同じ型の新しいコレクションを返します。
        /// </summary>
        /// <returns>コレクションのコピー。</returns>
        protected object CloneableClone()
        {
            // If a derived class implements ICloneable, its own Clone decides the copy. That Clone
            // must not call this method, or the two would call each other without end.
            ICloneable cloneable = this as ICloneable;
            if (cloneable != null)
                return cloneable.Clone();

            // GetType gives the derived runtime type, so the copy has the same class; that class
            // needs a public parameterless constructor for Activator.CreateInstance.
            GenericCollection<T> copy = (GenericCollection<T>)Activator.CreateInstance(GetType());
            // Only the references are copied, so the copy shares its elements with the original.
            copy.AddRange(this);
            return copy;
        }

        /// <summary>
        /// 順序を問わず、other と等しい要素を同じ数だけ保持しているかどうかを返します。
        /// </summary>
        /// <param name="other">比較するコレクション。</param>
        /// <returns>等しい要素を同じ数だけ保持している場合は true。</returns>
        protected bool HasSameItems(IEnumerable<T> other)
        {
            // Works on a copy of other so that removing matches does not change the caller's
            // collection.
            List<T> remaining = new List<T>(other);
            foreach (T item in this)
            {
                // Each item uses up one equal element (compared with Equals). For this = [a, a, b]
                // and other = [a, b], the second a finds nothing left and the result is false.
                if (!remaining.Remove(item))
                    return false;
            }
            // Elements left over mean other has more, for example other = [a, a, b, c] leaves c
            // and returns false.
            return remaining.Count == 0;
        }

        #endregion
    }
}
