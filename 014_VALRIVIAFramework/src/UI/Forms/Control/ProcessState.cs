/*
 * Defines the states a process can report and two immutable event payloads for reporting it. One
 * is a state change that can carry an exception or a message. The other is a progress change
 * carrying a percentage and text. Both argument classes take every value in their constructor and
 * expose it only through getters, so a handler cannot change what the raiser passed. Several enum
 * members share a meaning. Their numbers follow declaration order from Ready = 0, so inserting or
 * moving a member renumbers every later one.
 */
using System;

namespace VALRIVIA.Framework.UI.Forms.Control
{
    /// <summary>
    /// 処理の状態を表します。呼び出し元ごとに使う名前が異なるため、同じ意味の名前が複数あります。
    /// </summary>
    public enum ProcessState
    {
        /// <summary>準備完了。</summary>
        Ready,
        /// <summary>読み込み。</summary>
        Load,
        /// <summary>開始。</summary>
        Start,
        /// <summary>実行。</summary>
        Execute,
        /// <summary>変換開始。</summary>
        BeginConvert,
        /// <summary>変換中。</summary>
        NowConvert,
        /// <summary>実行中。</summary>
        Running,
        /// <summary>処理中。</summary>
        Processing,
        /// <summary>処理中。</summary>
        Doing,
        /// <summary>一時停止。</summary>
        Suspend,
        /// <summary>終了処理中。</summary>
        Closing,
        /// <summary>完了。</summary>
        Complete,
        /// <summary>完了。</summary>
        Completed,
        /// <summary>完了。</summary>
        Done,
        /// <summary>完了。</summary>
        Finish,
        /// <summary>終了。</summary>
        Ended,
        /// <summary>処理済み。</summary>
        Processed,
        /// <summary>成功。</summary>
        Succeeded,
        /// <summary>取り消し。</summary>
        Cancel,
        /// <summary>取り消し済み。</summary>
        Canceled,
        /// <summary>取り消し済み。</summary>
        Cancelled,
        /// <summary>中断。</summary>
        Abort,
        /// <summary>中断済み。</summary>
        Aborted,
        /// <summary>エラー。</summary>
        Error,
        /// <summary>失敗。</summary>
        Failed,
        /// <summary>異常。</summary>
        Fault,
        /// <summary>異常終了。</summary>
        Faulted
    }

    /// <summary>
    /// 処理の状態が変化したときのイベントを処理するメソッドを表します。
    /// </summary>
    public delegate void ProcessStateChangedEventHandler(object sender, ProcessStateChangedEventArgs e);

    /// <summary>
    /// 処理の状態の変化を通知するイベントのデータを格納します。
    /// </summary>
    public class ProcessStateChangedEventArgs : EventArgs
    {
        /// <summary>
        /// Assigned once by the private constructor. Whatever the chosen public overload does not
        /// supply stays null.
        /// </summary>
        private readonly ProcessState _state;
        private readonly Exception _exception;
        private readonly string _message;

        /// <summary>
        /// 状態を指定して初期化します。
        /// </summary>
        public ProcessStateChangedEventArgs(ProcessState state)
            : this(state, null, null)
        {
        }

        /// <summary>
        /// 状態と発生した例外を指定して初期化します。
        /// </summary>
        public ProcessStateChangedEventArgs(ProcessState state, Exception exception)
            : this(state, exception, null)
        {
        }

        /// <summary>
        /// 状態とメッセージを指定して初期化します。
        /// </summary>
        public ProcessStateChangedEventArgs(ProcessState state, string message)
            : this(state, null, message)
        {
        }

        /// <summary>
        /// Every public constructor funnels here, and each passes null for at least one of
        /// exception and message. From outside this class, the two are therefore never both set.
        /// </summary>
        private ProcessStateChangedEventArgs(ProcessState state, Exception exception, string message)
        {
            _state = state;
            _exception = exception;
            _message = message;
        }

        /// <summary>
        /// 処理の状態を取得します。
        /// </summary>
        public ProcessState State
        {
            get { return _state; }
        }

        /// <summary>
        /// 処理で発生した例外を取得します。無い場合は null。
        /// </summary>
        public Exception Exception
        {
            // Null when the arguments were built with the state-only or state-and-message
            // constructor.
            get { return _exception; }
        }

        /// <summary>
        /// 状態に添えられたメッセージを取得します。無い場合は null。
        /// </summary>
        public string Message
        {
            // Null when the arguments were built with the state-only or state-and-exception
            // constructor.
            get { return _message; }
        }
    }

    /// <summary>
    /// 進捗が変化したときのイベントを処理するメソッドを表します。
    /// </summary>
    public delegate void ProgressChangedEventHandler(object sender, ProgressChangedEventArgs e);

    /// <summary>
    /// 進捗の変化を通知するイベントのデータを格納します。
    /// </summary>
    public class ProgressChangedEventArgs : EventArgs
    {
        private readonly int _percentage;
        private readonly string _message;

        /// <summary>
        /// 進捗率とメッセージを指定して初期化します。
        /// </summary>
        public ProgressChangedEventArgs(int percentage, string message)
        {
            // Stored exactly as passed. Nothing here keeps the value within 0 to 100, so a raiser
            // that sends 150 or -1 hands that number to handlers unchanged.
            _percentage = percentage;
            _message = message;
        }

        /// <summary>
        /// 進捗率 (0 から 100) を取得します。
        /// </summary>
        public int Percentage
        {
            // Handlers that feed this into a progress bar must clamp it themselves.
            get { return _percentage; }
        }

        /// <summary>
        /// 進捗のメッセージを取得します。
        /// </summary>
        public string Message
        {
            get { return _message; }
        }
    }
}
