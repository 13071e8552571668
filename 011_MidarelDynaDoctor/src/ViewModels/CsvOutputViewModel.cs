/*
 * Exposes the CSV output folder, stored directly in the shared parameter's
 * RecordSetting.SaveFolder. Setting it here therefore changes the folder the builder combines into
 * destination paths.
 */
using System.IO;
using Midarel.DynaDoctor.Entity;

namespace Midarel.DynaDoctor.ViewModels
{
    /// <summary>
    /// CSV変換画面のViewModel
    /// </summary>
    public class CsvOutputViewModel : ViewModelBase
    {
        /// <summary>
        /// パラメータ
        /// </summary>
        private Parameter Parameter { get; }

        /// <summary>
        /// CSV出力先
        /// </summary>
        public string CsvOutputPath
        {
            get
            {
                return Parameter.RecordSetting.SaveFolder;
            }

            set
            {
                // PropertyChanged is raised only when the value actually differs.
                if (Parameter.RecordSetting.SaveFolder != value)
                {
                    Parameter.RecordSetting.SaveFolder = value;
                    OnPropertyChanged(nameof(CsvOutputPath));
                }
            }
        }

        /// <summary>
        /// 変換実行可能か
        /// </summary>
        public bool CanOutput
        {
            get
            {
                // Existence is re-checked on every read, and an empty path gives false; no change
                // notification is raised for this property.
                return Directory.Exists(CsvOutputPath);
            }
        }

        /// <summary>
        /// 変換東のViewModelのインスタンスを生成する。
        /// </summary>
        /// <param name="parameter">パラメータ</param>
        public CsvOutputViewModel(Parameter parameter)
        {
            this.Parameter = parameter;
            // Construction overwrites any folder already held in the parameter with an empty
            // string, leaving CanOutput false until a folder is chosen.
            CsvOutputPath = string.Empty;
        }
    }
}
