/*
 * Base class for serializable entities: it raises PropertyChanged and makes shallow copies of
 * derived instances.
 */
using System;
using System.ComponentModel;

namespace VALRIVIA.Framework
{
    /// <summary>
    /// エンティティの基本クラスです。プロパティ変更の通知と簡易コピーを提供します。
    /// </summary>
    [Serializable]
    public abstract class AbstractEntity : INotifyPropertyChanged
    {
        #region イベント

        /// <summary>
        /// プロパティ値が変更されたときに発生します。
        /// </summary>
        [field: NonSerialized]
        public event PropertyChangedEventHandler PropertyChanged;

        #endregion

        #region メソッド

        /// <summary>
        /// PropertyChanged イベントを発生させます。
        /// </summary>
        /// <param name="propertyName">変更されたプロパティの名前。</param>
        protected void NotifyPropertyChanged(string propertyName)
        {
            // The handler is copied into a local first, so an unsubscription on another thread
            // between the null check and the call cannot leave a null delegate to invoke.
            PropertyChangedEventHandler handler = PropertyChanged;
            if (handler != null)
                handler(this, new PropertyChangedEventArgs(propertyName));
        }

        /// <summary>
        /// 現在のオブジェクトの簡易コピーを作成します。
        /// </summary>
        /// <returns>現在のオブジェクトの簡易コピー。</returns>
        protected object ShallowClone()
        {
            // MemberwiseClone copies each field by reference, including the event's backing field,
            // so the copy shares reference-type members and has the same subscribers as the
            // original.
            return MemberwiseClone();
        }

        #endregion
    }
}
