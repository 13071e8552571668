/*
 * Gives its base class's polling worker non-generic queues: received chunks go into
 * ReceivedDataQueue, and arrays to send are taken from SendDataQueue, one per call. Both start as
 * null and must be set before Start, since Enqueue and Dequeue lock on them. The lock is the queue
 * object itself, so other threads that lock it are excluded while the worker uses it.
 */
using System.Collections;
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
    public class QueuingController : AbstractQueuingController
    {
        #region フィールド変数

        private Queue _receivedDataQueue = null;
        private Queue _sendDataQueue = null;

        #endregion

        #region プロパティ

        /// <summary>
        /// 受信キューを取得または設定します。
        /// </summary>
        public Queue ReceivedDataQueue
        {
            get { return _receivedDataQueue; }
            set { _receivedDataQueue = value; }
        }

        /// <summary>
        /// 送信キューを取得または設定します。
        /// </summary>
        public Queue SendDataQueue
        {
            get { return _sendDataQueue; }
            set { _sendDataQueue = value; }
        }

        #endregion

        #region コンストラクタ

        /// <summary>
        /// QueuingController クラスの新しいインスタンスを初期化します。
        /// </summary>
        public QueuingController(): this(new SerialSetting())
        {
        }

        /// <summary>
        /// QueuingController クラスの新しいインスタンスを初期化します。
        /// </summary>
        /// <param name="setting">シリアル通信の詳細を指定する SerialSetting クラスのオブジェクト。</param>
        public QueuingController(SerialSetting setting)
            : base(setting)
        {
        }

        #endregion

        /// <summary>
        /// 受信バイト配列をキューにエンキューします。
        /// </summary>
        protected override void Enqueue(byte[] receivedBytes)
        {
            lock (_receivedDataQueue)
            {
                // With a positive ReadQueueLimit, a queue holding more than the limit is emptied
                // completely before the new chunk is added, so it holds at most limit + 1 items:
                // with a limit of 2 it can reach 3, and the next chunk leaves 1.
                if ((SerialSetting.ReadQueueLimit > 0) && (_receivedDataQueue.Count > SerialSetting.ReadQueueLimit))
                    _receivedDataQueue.Clear();

                _receivedDataQueue.Enqueue(receivedBytes);
            }
        }

        /// <summary>
        /// 送信キューから送信するバイト配列をデキューします。送信するバイト配列が無い場合は null を返します。
        /// </summary>
        protected override byte[] Dequeue()
        {
            lock (_sendDataQueue)
            {
                if ((SerialSetting.WriteQueueLimit > 0) && (_sendDataQueue.Count > SerialSetting.WriteQueueLimit))
                    _sendDataQueue.Clear();

                if (_sendDataQueue.Count > 0)
                    return (byte[]) _sendDataQueue.Dequeue();
                else
                    return null;
            }
        }
    }
}
