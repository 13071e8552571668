using System;

namespace VALRIVIA.Framework.Device
{
	/// <summary>
    /// デバイスへのアクセサー要求を定義するインターフェイスを表します。
    /// <para>サポートするデバイスへのアクセサー要求の実装に使用します。</para>
    /// </summary>
	public interface IDevice
    {
        #region プロパティ

        /// <summary>
        /// デバイスが接続されているかどうかを示す値を取得します。
        /// <para>デバイスが接続されている場合は true; それ以外の場合は false。</para>
        /// </summary>
        /// <value>デバイスが接続されているかどうかを示す値。</value>
		bool IsOpen { get; }
        #endregion

        #region メソッド

        /// <summary>
        /// デバイスを閉じます。
        /// </summary>
		void Close();

        /// <summary>
        /// デバイスを開きます。
        /// </summary>
		void Open();

        /// <summary>
        /// データをデバイスから読み取ります
        /// </summary>
        /// <param name="buffer">読み込んだデータが格納されるバッファ。</param>
        /// <param name="offset">バッファ内でデータを格納し始める、指定した配列の 0 から始まるバイト オフセット。</param>
        /// <param name="count">読み取る最大バイト数。</param>
        /// <returns>読み取られたバイト数。</returns>
		/// <exception cref="System.ArgumentException"><paramref name="offset"/> の長さが <paramref name="buffer"/> の長さよりも大きいか、<paramref name="offset"/> + <paramref name="count"/> が <paramref name="buffer"/> の長さを超える。</exception>
        ///	<exception cref="System.ArgumentNullException"><paramref name="buffer"/> は null 参照 (Visual Basic では Nothing) です。</exception>
        ///	<exception cref="System.ArgumentOutOfRangeException"><paramref name="offset"/> または <paramref name="count"/> がゼロより小さいです。</exception>
        ///	<exception cref="System.InvalidOperationException">デバイスが開いていません。</exception>
		///	<exception cref="System.IO.IOException">デバイスで不定のエラーが発生しました。</exception>
		///	<exception cref="System.TimeoutException">読み取り操作はデバイスで完了できませんでした。</exception>
        int Read(byte[] buffer, int offset, int count);

        /// <summary>
        /// デバイスにデータを書き込みます
        /// </summary>
        /// <param name="buffer">データが格納されているバイト配列。</param>
        /// <param name="offset">バイト配列内でデータの書き込みが開始される、バイトベースのオフセット。</param>
        /// <param name="count">最大で書き込む計算をする対象のバイト数。</param>
		/// <exception cref="System.ArgumentException"><paramref name="offset"/> の長さが <paramref name="buffer"/> の長さよりも大きいか、<paramref name="offset"/> + <paramref name="count"/> が <paramref name="buffer"/> の長さを超える。</exception>
        ///	<exception cref="System.ArgumentNullException"><paramref name="buffer"/> は null 参照 (Visual Basic では Nothing) です。</exception>
        ///	<exception cref="System.ArgumentOutOfRangeException"><paramref name="offset"/> または <paramref name="count"/> がゼロより小さいです。</exception>
        ///	<exception cref="System.InvalidOperationException">デバイスが開いていません。</exception>
		///	<exception cref="System.IO.IOException">デバイスで不定のエラーが発生しました。</exception>
		///	<exception cref="System.TimeoutException">書き込み操作はデバイスで完了しませんでした。</exception>
        void Write(byte[] buffer, int offset, int count);
        #endregion
    }
}
