/*
 * Runs CSV conversion for the screen. Output asks the view to confirm, then builds the controller
 * on a thread-pool task through CsvOutputControllerBuilder. It forwards build, conversion,
 * data-progress and file-progress events to the matching view methods, then calls Execute.
 */
using System;
using Midarel.DynaDoctor.Controller;
using Midarel.DynaDoctor.Entity;
using Midarel.DynaDoctor.ViewModels;
using Midarel.DynaDoctor.Views;

namespace Midarel.DynaDoctor.Presenter
{
    /// <summary>
    /// CSV変換画面のプレゼンター
    /// </summary>
	public class CsvOutputPresenter
	{
        private IMainView _view;
        private CsvOutputViewModel _context;
        private Parameter _parameter;

        /// <summary>
        /// CSV変換画面のプレゼンター初期化
        /// </summary>
        /// <param name="view">CSV変換画面</param>
        /// <param name="context">CSV変換画面ViewModel</param>
        /// <param name="parameter">グローバルパラメータ</param>
        public CsvOutputPresenter(IMainView view, CsvOutputViewModel context, Parameter parameter)
        {
            this._view = view;
            this._context = context;
            this._parameter = parameter;
        }

        public void Output()
        {
            // Declining confirmation returns before any file is read or any task starts.
            if (!this._view.ConfirmExecute())
            {
                return;
            }

            // 変換処理を非同期で開始する。
            System.Threading.Tasks.Task.Run(() =>
                {
                    // Building runs on the task's thread, so the loading done in the builder does
                    // not block the caller.
                    AbstractOutputController controller = this.BuildOutputController();
                    if (controller == null)
                    {
                        // A null controller means the build failed; the builder has already
                        // reported Aborted to the view.
                        return;
                    }
                    // Handlers are attached before Execute, so no state or progress event raised
                    // during execution is missed.
                    controller.ConvertStateChanged += (s, e) =>
                    {
                        this._view.ConvertStateChanged(e.State, e.Destination, e.Exception);
                    };
                    controller.DataProgressChanged += (s, e) =>
                        {
                            this._view.DataProgressChanged(e.Percentage, e.Message);
                        };
                    controller.ProgressChanged += (s, e) =>
                    {
                        this._view.FileProgressChanged(e.Percentage, e.Message);
                    };
                    controller.Execute();
                });
        }

        private AbstractOutputController BuildOutputController()
        {
            var builder = new CsvOutputControllerBuilder()
            {
                Context = this._context,
                Parameter = this._parameter,
                View = this._view,
            };
            // Build state events reach the view through this handler, posted by the builder onto
            // the view's thread.
            builder.BuildStateChanged += (s, e) => this._view.BuildStateChanged(e.State);
            return builder.Build();
        }
	}
}
