/*
 * Reads the serial port on a background thread and splits the incoming bytes into frames by
 * silence. Bytes are gathered until no data has come for longer than FrameInterval seconds, and
 * then they become one Frame. Start reopens the port, sets its read timeout to zero and starts the
 * worker; Stop sets the shared stop flag, waits up to 500 ms for the worker and closes the port.
 * Each frame is built on a thread-pool thread through an asynchronous delegate call, and its
 * callback raises ReceiveCompleted, going through SynchronizingObject when one is set.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Threading;
using System.Collections.Generic;

namespace VALRIVIA.Framework.Device.Serial
{
    /// <summary>
    /// 受信完了イベントを処理するメソッドを表します。
    /// </summary>
    public delegate void ReceiveCompletedEventHandler(object sender, ReceiveCompletedEventArgs e);

    /// <summary>
    /// 通信フレームイベントに必要なデータを格納したクラスです。
    /// </summary>
    public class ReceiveCompletedEventArgs : EventArgs
    {
        private Frame _frame;
        /// <summary>
        /// In this class State always carries the AsyncState of the receive call, which is the
        /// ReceiveDelegate instance.
        /// </summary>
        private object _state;

        /// <summary>
        /// 受信データを取得します。
        /// </summary>
        /// <value>受信データ。</value>
        public Frame Frame
        {
            get { return _frame; }
        }

        /// <summary>
        /// アプリケーションが指定した引数を取得します。
        /// </summary>
        /// <value>アプリケーションが指定した引数。</value>
        public object State
        {
            get { return _state; }
        }

        internal ReceiveCompletedEventArgs(Frame frame, object state)
        {
            _frame = frame;
            _state = state;
        }
    }

    /// <summary>
    /// 受信データの間隔でフレームを分析する方法で受信するシリアルポート制御クラスです。
    /// </summary>
    public class IntervalController : AbstractSerial
    {
        #region フィールド変数

        private ISynchronizeInvoke _synchronizingObject;
        private ReceiveCompletedEventHandler _receiveCompleted;

        private bool _isStoped;

        private Thread _thread;

        /// <summary>
        /// Silence threshold in seconds, compared with the stopwatch time since the last read or
        /// the last frame check.
        /// </summary>
        private double _frameInterval = 0.0034375;
        /// <summary>
        /// Reused read buffer; Start replaces it with an array of ReadBufferSize bytes when that
        /// size is positive, and otherwise the current array stays.
        /// </summary>
        private byte[] _buffer = new byte[8192];
        #endregion

        #region プロパティ

        /// <summary>
        /// フレーム判定のインターバルを秒単位で取得または設定します。
        /// </summary>
        public double FrameInterval
        {
            get { return _frameInterval; }
            set { _frameInterval = value; }
        }

        /// <summary>
        /// Invokeを実行するコントロールを設定します。
        /// </summary>
        public ISynchronizeInvoke SynchronizingObject
        {
            get { return _synchronizingObject; }
            set { _synchronizingObject = value; }
        }

        #endregion

        #region イベント

        /// <summary>
        /// 受信完了時に発生するイベントです。
        /// </summary>
        public event ReceiveCompletedEventHandler ReceiveCompleted
        {
            add { _receiveCompleted += value; }
            remove { _receiveCompleted -= value; }
        }

        #endregion

        #region Delegate

        private delegate Frame ReceiveDelegate(TimeSpan interval, byte[] value, int retry);

        #endregion

        #region コンストラクタ

        /// <summary>
        /// IntervalController クラスの新しいインスタンスを初期化します。
        /// </summary>
        public IntervalController()
            : this(new SerialSetting())
        {
        }

        /// <summary>
        /// IntervalController クラスの新しいインスタンスを初期化します。
        /// </summary>
        /// <param name="setting">シリアル通信の詳細を指定する SerialSetting クラスのオブジェクト。</param>
        public IntervalController(SerialSetting setting)
            : base(setting)
        {
        }

        #endregion

        #region パブリック メソッド

        /// <summary>
        /// シリアル通信を開始
        /// </summary>
        public virtual void Start()
        {
            // The flag is set before the join so that a worker from an earlier Start leaves its
            // loop; the join has no time limit.
            _isStoped = true;
            if (_thread != null)
                _thread.Join();

            if (IsOpen)
                Close();

            Open();

            _isStoped = false;
            // A zero read timeout keeps each read from waiting for data, and the worker measures
            // silence through the TimeoutException path of its loop.
            SerialPort.ReadTimeout = 0;
            if (SerialSetting.ReadBufferSize > 0)
                _buffer = new byte[SerialSetting.ReadBufferSize];
            _thread = new Thread(new ThreadStart(BackgroundWorkerMethod));
            _thread.IsBackground = true;
            _thread.Priority = ThreadPriority.Normal;
            _thread.Start();
        }

        /// <summary>
        /// シリアル通信を停止
        /// </summary>
        public virtual void Stop()
        {
            _isStoped = true;

            if (_thread != null)
            {
                // Waits at most 500 ms, and the port is closed afterwards even if the worker has
                // not yet left its loop.
                _thread.Join(500);                
            }

            if (IsOpen)
                Close();
        }

        #endregion

        /// <summary>
        /// バックグラウンドワーカーメソッド
        /// </summary>
        private void BackgroundWorkerMethod()
        {
            ReceiveDelegate receiveDelegate = new ReceiveDelegate(Receive);

            // count is the number of empty reads since the last frame check and becomes the
            // frame's Retry value; prevTime marks when the previous frame was built and is used
            // for its Interval.
            int count = 0;
            DateTime prevTime = DateTime.Now;
            List<byte> receivdBytes = new List<byte>();
            Stopwatch stopwatch = new Stopwatch();
            stopwatch = Stopwatch.StartNew();

            while (true)
            {
                Thread.Sleep(1);

                if (_isStoped)
                    return;

                try
                {
                    // A read that returns no bytes still falls through and restarts the stopwatch,
                    // the same as a read that returns data.
                    byte[] buffer = ReadByte();
                    if (buffer != null)
                        receivdBytes.AddRange(buffer);

                    // ポートからデータ受信したので、ストップウォッチを再開（リセット）
                    stopwatch = Stopwatch.StartNew();
                }
                catch (TimeoutException)
                {
                    count++;
                    
                    // Seconds since the last data or the last frame check, computed from raw
                    // stopwatch ticks: 34,375 ticks at a frequency of 10,000,000 give 0.0034375 s,
                    // which is not yet greater than the default threshold, so the loop keeps
                    // waiting.
                    double et = (double)stopwatch.ElapsedTicks / (double)Stopwatch.Frequency;
                    if (et > _frameInterval)
                    {
                        if (receivdBytes.Count > 0)
                        {
                            DateTime time = DateTime.Now;
                            TimeSpan interval = time - prevTime;
                            prevTime = time;

                            // ToArray copies the gathered bytes before Clear, so the frame keeps
                            // its data while the list is reused; the delegate is passed as state
                            // so the callback can call EndInvoke on it.
                            receiveDelegate.BeginInvoke(
                                interval,
                                receivdBytes.ToArray(),
                                count,
                                new AsyncCallback(OnReceiveCompleted),
                                receiveDelegate
                            );
                            receivdBytes.Clear();
                        }

                        // Both are reset even when no bytes were pending, so during a long silence
                        // the check runs once per threshold period rather than on every pass.
                        count = 0;
                        // ポートからデータ受信が可能になったので、ストップウォッチを再起動
                        stopwatch = Stopwatch.StartNew();
                    }
                }
                catch (ThreadAbortException)
                {
                    break;
                }
                catch (Exception)
                {
                    throw;
                }
             }
        }

        /// <summary>
        /// 受信バイト配列を取得します
        /// </summary>
        private byte[] ReadByte()
        {
            // Copies only the bytes read out of the shared buffer into a new array, because the
            // next read overwrites that buffer; a length of zero or less gives null.
            int length = base.Read(_buffer, 0, _buffer.Length);

            if (length <= 0)
                return null;

            byte[] bytes = new byte[length];
            Buffer.BlockCopy(_buffer, 0, bytes, 0, bytes.Length);
            
            return bytes;
        }

        /// <summary>
        /// 通信フレームを取得します。
        /// </summary>
        private void OnReceiveCompleted(IAsyncResult ar)
        {
            ReceiveDelegate dlg = (ReceiveDelegate)ar.AsyncState;
            Frame frame = dlg.EndInvoke(ar);
            object state = ar.AsyncState;

            if (_receiveCompleted != null)
            {
                // With SynchronizingObject set, the handlers are queued on its thread through
                // BeginInvoke and this callback does not wait for them; otherwise they run on the
                // callback's thread-pool thread.
                if (_synchronizingObject != null)
                    _synchronizingObject.BeginInvoke(
                        _receiveCompleted,
                        new object[] {
                            this,
                            new ReceiveCompletedEventArgs(frame, state)
                           });
                else
                    _receiveCompleted(this, new ReceiveCompletedEventArgs(frame, state));
            }
        }

        private Frame Receive(TimeSpan interval, byte[] value, int retry)
        {
            return new Frame(DateTime.Now, interval, value, retry);
        }
    }
}
