/*
 * Runs a background loop that polls the serial port, hands each received chunk to a subclass
 * through Enqueue, and sends whatever the subclass's Dequeue returns. Start stops any running
 * worker, reopens the port and starts a new background thread. Stop sets the shared stop flag,
 * waits for the thread to finish and closes the port. Each pass of the loop sleeps 10 ms, reads
 * once and writes at most one array, so how fast Enqueue and Dequeue return limits throughput.
 */
using System;
using System.Threading;

namespace VALRIVIA.Framework.Device.Serial
{
    /// <summary>
    /// キュー方式によるポーリングが充分に高速な場合に適したシリアル通信車クラスです。
    /// </summary>
    /// <remarks>
    /// <para>[Description]</para>
    /// <para>Thread 以下の BackgroundWorker でメインスレッドから分離された Polling が行われます。このため、QueuingController クラスの Enqueue() の実行時間および、Dequeue() の実行時間そのものが通信速度に大きく影響することになるので注意してください。</para>
    /// </remarks>
    public abstract class AbstractQueuingController : AbstractSerial
    {
        #region フィールド変数

        /// <summary>
        /// Shared stop flag, set by Start and Stop on the caller's thread and read by the worker
        /// once per pass, right after its sleep.
        /// </summary>
        private bool _isStoped;

        private Thread _thread;

        #endregion

        /// <summary>
        /// 受信バイト配列をキューにエンキューします。
        /// </summary>
        protected abstract void Enqueue(byte[] receivedBytes);

        /// <summary>
        /// 送信キューから送信するバイト配列をデキューします。
        /// </summary>
        protected abstract byte[] Dequeue();

        #region コンストラクタ

        /// <summary>
        /// AbstractQueuingController クラスの新しいインスタンスを初期化します。
        /// </summary>
        protected AbstractQueuingController() : this(new SerialSetting())
        {
        }

        /// <summary>
        /// AbstractQueuingController クラスの新しいインスタンスを初期化します。
        /// </summary>
        /// <param name="setting">シリアル通信の詳細を指定する SerialSetting クラスのオブジェクト。</param>
        protected AbstractQueuingController(SerialSetting setting)
            : base(setting)
        {
        }

        #endregion

        /// <summary>
        /// シリアル通信を開始
        /// </summary>
        public virtual void Start()
        {
            if (_thread != null && _thread.IsAlive)
            {
                _isStoped = true;
                // Waits with no time limit, so Start blocks until the old worker finishes its
                // current pass, including any read or write under way.
                _thread.Join(Timeout.Infinite);
            }
            if (IsOpen)
                Close();

            Open();

            _isStoped = false;
            // A new worker is made on each Start; an earlier worker that is still running is
            // stopped above before the port is closed.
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
                _thread.Join(Timeout.Infinite);              
            }
           if (IsOpen)
                Close();
        }

        private void BackgroundWorkerMethod()
        {
            byte[] buffer = new byte[SerialSetting.ReadBufferSize];
            int timeoutCount = 0;

            while (true)
            {
                try
                {
                    Thread.Sleep(10);

                    if (_isStoped) break;
             
                    // Reads up to ReadBufferSize bytes into the reused buffer, then copies only
                    // the bytes read into a new array so the next read cannot overwrite the queued
                    // chunk; a read of zero bytes queues an empty array.
                    int length = base.Read(buffer, 0, buffer.Length);
                    byte[] receivedBytes = new byte[length];
                    Buffer.BlockCopy(buffer, 0, receivedBytes, 0, receivedBytes.Length);

                    Enqueue(receivedBytes);

                    timeoutCount = 0;
                }
                catch (TimeoutException)
                {
                    // A TimeoutException only counts as a quiet read; control still falls through
                    // to the send step below, so queued data goes out even when nothing arrives.
                    timeoutCount++;
                }
                catch (Exception)
                {
                    throw;
                }

                try
                {
                    // At most one array is sent per pass, so five queued arrays need at least five
                    // passes and at least 50 ms of sleeping.
                    byte[] sendBytes = Dequeue();
                    if (sendBytes != null)
                    {
                        base.Write(sendBytes, 0, sendBytes.Length);
                    }
                }
                catch (Exception)
                {
                    throw;
                }
            }
        }
    }
}
