/*
 * Base class for view models: it raises PropertyChanged for a named property, which data binding
 * listens to.
 */
using System.ComponentModel;

namespace Midarel.DynaDoctor.ViewModels
{
    /// <summary>
    /// 画面ViewModelの基底クラス
    /// </summary>
    public abstract class ViewModelBase : INotifyPropertyChanged
    {
        /// <summary>
        /// プロパティ値変更で発生するイベント
        /// </summary>
        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// プロパティ値の変更を通知する。
        /// </summary>
        /// <param name="propertyName">変更されたプロパティ名</param>
        protected void OnPropertyChanged(string propertyName)
        {
            // The ?. skips the call when nothing is subscribed; the name is passed as given and is
            // not checked against the real properties.
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }
    }
}
