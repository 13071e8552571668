/*
 * Holds the port settings used by the serial controllers, with defaults of port 1, 9600 baud, 8
 * data bits and one stop bit. Parity and handshake start at their enums' zero members, which are
 * None, and DTR and RTS start off. Buffer sizes default to 8192 bytes, timeouts to 1000 ms and
 * both queue limits to 0. No value is range-checked; each is stored as given.
 */
using VALRIVIA.Framework.Common;
using System.ComponentModel;
using System.IO.Ports;

namespace VALRIVIA.Framework.Device.Serial
{
    /// <summary>
    /// SerialController クラスで使用する設定情報を表すクラスです。
    /// </summary>
    public class SerialSetting : AbstractEntity
    {
        private int _portNo = 1;
        private int _baudRate = 9600;
        private int _dataBits = 8;
        private bool _dtrEnable;
        private Handshake _handShake;
        private Parity _parity;
        private bool _rtsEnable;
        private StopBits _stopBits = StopBits.One;

        private int _readBufferSize = 8192;
        private int _writeBufferSize = 8192;

        private int _readTimeout = 1000;
        private int _writeTimeout = 1000;

        /// <summary>
        /// 接続するポート番号を取得または設定します。
        /// </summary>
        public int PortNo
        {
            get { return _portNo; }
            set { _portNo = value; }
        }

        /// <summary>
        /// 接続するポート名を取得します。
        /// </summary>
        public string PortName
        {
            // Built from PortNo on every read, so PortNo 3 gives "COM3"; any number is accepted,
            // including 0 and negative values.
            get { return string.Format("COM{0}", _portNo); }
        }

        /// <summary>
        /// 通信速度を取得または設定します。
        /// </summary>
        public int BaudRate
        {
            get { return _baudRate; }
            set { _baudRate = value; }
        }

        /// <summary>
        /// 1 バイトのデータ ビット数を取得または設定します。
        /// </summary>
        public int DataBits
        {
            get { return _dataBits; }
            set { _dataBits = value; }
        }

        /// <summary>
        /// データ端末レディ (DTR) 信号を使用するかどうかを指定する値を取得または設定します。
        /// </summary>
        public bool DtrEnable
        {
            get { return _dtrEnable; }
            set { _dtrEnable = value; }
        }
        
        /// <summary>
        /// シリアル ポートの送受信に使用されるハンドシェイク プロトコルを取得または設定します。
        /// </summary>
        public Handshake HandShake
        {
            get { return _handShake; }
            set { _handShake = value; }
        }

        /// <summary>
        /// シリアル ポートのパリティービットを取得または設定します。
        /// </summary>
        public Parity Parity
        {
            get { return _parity; }
            set { _parity = value; }
        }

        /// <summary>
        /// 送信要求 (RTS) 信号を使用するかどうかを指定する値を取得または設定します。
        /// </summary>
        public bool RtsEnable
        {
            get { return _rtsEnable; }
            set { _rtsEnable = value; }
        }

        /// <summary>
        /// 1 つの非同期シリアル バイトが送信される、                
        /// ビット数を取得または設定します。
        /// </summary>
        public StopBits StopBits
        {
            get { return _stopBits; }
            set { _stopBits = value; }
        }

        /// <summary>
        /// 受信バッファのサイズを取得または設定します。
        /// </summary>
        public int ReadBufferSize
        {
            // Sets the length of the array each queuing worker reads into, so it also caps how
            // many bytes one queued chunk can hold; IntervalController uses it only when it is
            // positive.
            get { return _readBufferSize; }
            set { _readBufferSize = value; }
        }

        /// <summary>
        /// 送信バッファのサイズを取得または設定します。
        /// </summary>
        public int WriteBufferSize
        {
            get { return _writeBufferSize; }
            set { _writeBufferSize = value; }
        }

        /// <summary>
        /// 受信キューの上限値。0の場合は無制限。
        /// </summary>
		[DefaultValue(0)]
        public int ReadQueueLimit
        {
            // The zero value comes from the auto-property default; DefaultValue only records it as
            // metadata and does not set it. A positive limit makes Enqueue empty the receive queue
            // once the queue holds more than the limit.
            get; set;
        }

        /// <summary>
        /// 送信キューの上限値。0の場合は無制限。
        /// </summary>
		[DefaultValue(0)]
        public int WriteQueueLimit
        {
            // A positive limit makes Dequeue empty the send queue, dropping every pending array,
            // once the queue holds more than the limit.
            get; set;
        }

        /// <summary>
        /// 読み取り操作が完了するまでのミリ秒単位の時間を取得または設定します。
        /// </summary>
        public int ReadTimeout
        {
            // IntervalController.Start sets the open port's read timeout to zero after Open, so
            // this value does not govern that controller's reads while it runs.
            get { return _readTimeout; }
            set { _readTimeout = value; }
        }

        /// <summary>
        /// 書き込み操作が完了するまでのミリ秒単位の時間を取得または設定します。
        /// </summary>
        public int WriteTimeout
        {
            get { return _writeTimeout; }
            set { _writeTimeout = value; }
        }
    }
}
