/*
 * Holds one received chunk of serial data together with the time it was built, the time since the
 * previous chunk and a retry count, and formats its bytes as hex text. The constructor sets all
 * four values once, and afterwards they are only read.
 */
using System;
using System.Text;

namespace VALRIVIA.Framework.Device.Serial
{
    /// <summary>
    /// 通信データを表すクラスです。
    /// </summary>
    public class Frame
    {
        #region フィールド変数

        /// <summary>
        /// These MinValue starting values are always replaced, because the only constructor assigns
        /// every field.
        /// </summary>
        private DateTime _time = DateTime.MinValue;
        private TimeSpan _interval = TimeSpan.MinValue;
        private byte[] _value;
        private int _retry;

        #endregion

        #region プロパティ

        /// <summary>
        /// 通信データの受信日時を取得します。
        /// </summary>
        /// <value>通信データの受信日時。</value>
        public DateTime Time
        {
            get { return _time; }
        }

        /// <summary>
        /// 前の通信データから経過した時間を取得します。
        /// </summary>
        /// <value>前の通信データから経過した時間。</value>
        public TimeSpan Interval
        {
            get { return _interval; }
        }

        /// <summary>
        /// 通信データのバイト配列を取得します。
        /// </summary>
        /// <value>通信データのバイト配列。</value>
        public byte[] Value
        {
            get { return _value; }
        }

        /// <summary>
        /// リトライ回数を取得します。
        /// </summary>
        /// <value>リトライ回数。</value>
        public int Retry
        {
            get { return _retry; }
        }

        #endregion

        /// <summary>
        /// Frame クラスの新しいインスタンスを初期化します。
        /// </summary>
        public Frame(DateTime time, TimeSpan interval, byte[] value, int retry)
        {
            _time = time;
            _interval = interval;
            _value = value;
            _retry = retry;
        }

        /// <summary>
        /// 現在のフレームデータを表す文字列を返します。
        /// </summary>
        public override string ToString()
        {
            StringBuilder result = new StringBuilder();

            // Writes each byte as two upper-case hex digits followed by a space, then trims the
            // trailing space: bytes 0x0A and 0xFF give "0A FF", and an empty array gives an empty
            // string.
            for (int index = 0; index <= _value.Length - 1; index++)
                result.Append(string.Format("{0:X2} ", _value[index]));

            return result.ToString().TrimEnd();
        }

        /// <summary>
        /// 現在のフレームの簡易コピーを作成します。派生クラスの型は保持され、Value の配列は共有されます。
        /// </summary>
        protected object CloneableClone()
        {
            return MemberwiseClone();
        }
    }
}
