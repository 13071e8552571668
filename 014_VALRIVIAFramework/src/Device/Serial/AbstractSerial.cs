/*
 * Base for serial devices: it opens a SerialPort from the current SerialSetting and reads and
 * writes raw bytes through it. Open builds a new port each time from the settings and keeps it,
 * while Close and Dispose close and release it. Read and Write need an open port and throw
 * InvalidOperationException otherwise.
 */
using System;
using System.IO.Ports;

namespace VALRIVIA.Framework.Device.Serial
{
    /// <summary>
    /// SerialPort によるシリアル通信の基本クラスです。
    /// </summary>
    public abstract class AbstractSerial : IDevice, IDisposable
    {
        #region フィールド変数

        private SerialSetting _serialSetting;
        private SerialPort _serialPort;

        #endregion

        #region プロパティ

        /// <summary>
        /// シリアル通信の設定を取得または設定します。次の Open から有効になります。
        /// </summary>
        public SerialSetting SerialSetting
        {
            get { return _serialSetting; }
            set { _serialSetting = value; }
        }

        /// <summary>
        /// 使用中の SerialPort を取得します。Open するまでは null です。
        /// </summary>
        protected SerialPort SerialPort
        {
            get { return _serialPort; }
        }

        /// <summary>
        /// ポートが開いているかどうかを示す値を取得します。
        /// </summary>
        public bool IsOpen
        {
            // False both before Open and after Close, because Close sets the port to null.
            get { return (_serialPort != null) && _serialPort.IsOpen; }
        }

        #endregion

        #region コンストラクタ

        /// <summary>
        /// AbstractSerial クラスの新しいインスタンスを初期化します。
        /// </summary>
        /// <param name="setting">シリアル通信の詳細を指定する SerialSetting クラスのオブジェクト。</param>
        protected AbstractSerial(SerialSetting setting)
        {
            _serialSetting = setting;
        }

        #endregion

        #region メソッド

        /// <summary>
        /// SerialSetting の内容でポートを開きます。
        /// </summary>
        public virtual void Open()
        {
            // The setting is read once into a local, so a change made to SerialSetting during this
            // call does not mix old and new values.
            SerialSetting s = _serialSetting;
            SerialPort port = new SerialPort(s.PortName, s.BaudRate, s.Parity, s.DataBits, s.StopBits);
            port.Handshake = s.HandShake;
            port.DtrEnable = s.DtrEnable;
            port.RtsEnable = s.RtsEnable;
            // A size of 0 or less keeps SerialPort's default buffer size.
            if (s.ReadBufferSize > 0) port.ReadBufferSize = s.ReadBufferSize;
            if (s.WriteBufferSize > 0) port.WriteBufferSize = s.WriteBufferSize;
            port.ReadTimeout = s.ReadTimeout;
            port.WriteTimeout = s.WriteTimeout;
            // The port is stored only after Open succeeds, so if it throws (for example when the
            // port is busy) IsOpen stays false.
            port.Open();
            _serialPort = port;
        }

        /// <summary>
        /// ポートを閉じます。
        /// </summary>
        public virtual void Close()
        {
            // Calling Close with no open port does nothing, so Close and Dispose can be called
            // more than once.
            if (_serialPort == null)
                return;

            _serialPort.Close();
            _serialPort.Dispose();
            _serialPort = null;
        }

        /// <summary>
        /// ポートからデータを読み取ります。
        /// </summary>
        public int Read(byte[] buffer, int offset, int count)
        {
            if (_serialPort == null)
                throw new InvalidOperationException("The port is not open.");

            // Returns the number of bytes read, which can be fewer than count; if nothing arrives
            // within ReadTimeout, SerialPort throws TimeoutException.
            return _serialPort.Read(buffer, offset, count);
        }

        /// <summary>
        /// ポートにデータを書き込みます。
        /// </summary>
        public void Write(byte[] buffer, int offset, int count)
        {
            if (_serialPort == null)
                throw new InvalidOperationException("The port is not open.");

            // Blocks until the bytes are queued; SerialPort throws TimeoutException if that takes
            // longer than WriteTimeout.
            _serialPort.Write(buffer, offset, count);
        }

        /// <summary>
        /// ポートを閉じてリソースを解放します。
        /// </summary>
        public void Dispose()
        {
            Close();
        }

        #endregion
    }
}
