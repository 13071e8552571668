/*
 * Callbacks the presenter and builder use to confirm a run and to report build, conversion and
 * progress state; the builder also casts the view to ISynchronizeInvoke.
 */
using System;
using Midarel.DynaDoctor.Entity;
using VALRIVIA.Framework.Common;
using VALRIVIA.Framework.UI.Forms.Control;

namespace Midarel.DynaDoctor.Views
{
    /// <summary>
    /// CSV変換画面のIFコントローラが利用するインターフェイス。
    /// </summary>
	public interface IMainView
    {
        void BuildStateChanged(ProcessState state);

        void ConvertStateChanged(ProcessState state, string destination, Exception exception);

        void DataProgressChanged(int percentage, string message);

        void FileProgressChanged(int percentage, string message);

        /// <summary>
        /// Returning false stops Output before any work starts.
        /// </summary>
        bool ConfirmExecute();
    }
}
