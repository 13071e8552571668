/*
 * Supplies the two queues behind its base class's polling worker: Enqueue adds each received chunk
 * to ReceivedDataQueue, and Dequeue takes the next array from SendDataQueue. Both queues start as
 * null and must be assigned before Start, because each method locks on its queue. The lock is
 * taken on the queue object itself, so other threads that lock the same object while they fill or
 * drain it are kept apart from the worker.
 */
using System.Collections.Generic;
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
    public class GenericQueuingController : AbstractQueuingController
    {
        #region フィールド変数

        private Queue<byte[]> _receivedDataQueue = null;
        private Queue<byte[]> _sendDataQueue = null;

        #endregion

        #region プロパティ

        /// <summary>
        /// 受信キューを取得または設定します。
        /// </summary>
        public Queue<byte[]> ReceivedDataQueue
        {
            get { return _receivedDataQueue; }
            set { _receivedDataQueue = value; }
        }

        /// <summary>
        /// 送信キューを取得または設定します。
        /// </summary>
        public Queue<byte[]> SendDataQueue
        {
            get { return _sendDataQueue; }
            set { _sendDataQueue = value; }
        }

        #endregion

        #region コンストラクタ

        /// <summary>
        /// GenericQueuingController クラスの新しいインスタンスを初期化します。
        /// </summary>
        public GenericQueuingController(): this(new SerialSetting())
        {
        }

        /// <summary>
        /// GenericQueuingController クラスの新しいインスタンスを初期化します。
        /// </summary>
        /// <param name="setting">シリアル通信の詳細を指定する SerialSetting クラスのオブジェクト。</param>
        public GenericQueuingController(SerialSetting setting)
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
                // When ReadQueueLimit is positive and the queue already holds more than that many
                // chunks, every pending chunk is dropped, not only the oldest: with a limit of 3
                // the queue grows to 4, and the next chunk clears it and leaves 1.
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

                // Returning null tells the worker there is nothing to send on this pass.
                if (_sendDataQueue.Count > 0)
                    return _sendDataQueue.Dequeue();
                else
                    return null;
            }
        }
    }
}
