/*
 * Runs a list of child output controllers one after another and presents them to listeners as a
 * single output. Execute raises Start, then for each child in list order attaches relay handlers,
 * runs the child, waits for queued notifications and detaches the handlers again.
 * ChildConvertStateChanged is the shared point: it records any Abort in _aborted and passes on
 * every child state except Start and Ended. After each child that finishes without an abort, a
 * file-based percentage is reported, and Ended is raised only once the whole list has run.
 */
using System.Collections.Generic;
using VALRIVIA.Framework.Common;
using VALRIVIA.Framework.UI.Forms.Control;

namespace Midarel.DynaDoctor.Controller
{
    /// <summary>
    /// 子の出力コントローラを順に実行する複合出力コントローラ。
    /// </summary>
    public class OutputCompositeController : AbstractOutputController
    {
        /// <summary>
        /// 子の出力コントローラ
        /// </summary>
        private readonly List<AbstractOutputController> _children = new List<AbstractOutputController>();

        /// <summary>
        /// 子の出力が中止されたとき true
        /// </summary>
        private bool _aborted;

        /// <summary>
        /// 子の出力コントローラの集合を取得する。
        /// </summary>
        public List<AbstractOutputController> Children
        {
            // The live list is returned, so callers add children through it, and Execute runs them
            // in the order they were added.
            get { return _children; }
        }

        /// <summary>
        /// 子の出力コントローラを追加順に実行する。
        /// </summary>
        public override void Execute()
        {
            // Clears an abort recorded by an earlier run, so that a previous abort does not stop
            // this run after its first child.
            _aborted = false;
            OnConvertStateChange(ProcessState.Start);
            for (int i = 0; i < _children.Count; i++)
            {
                // 子の状態とデータ進捗をこのコントローラの通知として中継する。
                var child = _children[i];
                // The handlers are attached per run and detached after the child, so a child that
                // is reused or shared does not keep relaying into this controller or relay twice.
                child.ConvertStateChanged += ChildConvertStateChanged;
                child.DataProgressChanged += _dataProgressChanged;
                child.Execute();
                // 子の通知は SynchronizingObject へ非同期に送られるため、届き終えてから中止を確かめる。
                if (SynchronizingObject != null) SynchronizingObject.Invoke(new System.Action(() => { }), null);
                // These lines run only when child.Execute returns; if it throws, the handlers stay
                // attached to that child.
                child.ConvertStateChanged -= ChildConvertStateChanged;
                child.DataProgressChanged -= _dataProgressChanged;
                // 中止した子の後は出力せず、Ended も通知しない(中止の通知がこの出力の結果になる)。
                if (_aborted) return;

                // 子の数を全体とするファイル単位の進捗率
                OnProgressChange((i + 1) * 100 / _children.Count);
            }
            // Reached only when no child aborted, so Ended here means every child completed.
            OnConvertStateChange(ProcessState.Ended);
        }

        /// <summary>
        /// 子の開始と終了は通知せず、それ以外の状態を中継する。中止は記録する。
        /// </summary>
        private void ChildConvertStateChanged(object sender, ConvertStateChangedEventArgs e)
        {
            // The |= keeps the flag set once any Abort arrives, even if the same child reports
            // another state later.
            _aborted |= e.State == ProcessState.Abort;
            // The composite raises its own Start and Ended in Execute, so the children's are
            // dropped to avoid reporting one start and one end per child.
            if (e.State == ProcessState.Start || e.State == ProcessState.Ended)
            {
                return;
            }
            // The child is passed on as sender, so listeners can tell which child produced the
            // state.
            _convertStateChanged(sender, e);
        }
    }
}
