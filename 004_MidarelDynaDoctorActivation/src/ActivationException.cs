using System;
using System.Runtime.Serialization;

namespace Midarel.DynaDoctor.Activation
{
    #region -- ActivationErrorCode --

    /// <summary>
    /// <see cref="ActivationException"/> クラスで使用されるエラーコードを定義します。
    /// </summary>
    public class ActivationErrorCode
    {
        /// <summary>
        /// <see cref="ActivationErrorCode"/> クラスのインスタンスを初期化します。
        /// </summary>
        /// <param name="no">エラー番号</param>
        internal ActivationErrorCode(string no)
        {
            // No is the whole identity of the code, and ToString returns it unchanged.
            No = no;
        }

        /// <summary>
        /// このエラーコードが示唆するエラー番号を取得します。
        /// </summary>
        /// <value>
        /// このエラーコードが示唆するエラー番号。
        /// </value>
        public string No { get; private set; }

        /// <summary>
        /// この <see cref="ActivationErrorCode"/> を表す <see cref="String"/> を返します。
        /// </summary>
        /// <returns>文字列が返ります。</returns>
        public override string ToString()
        {
            return No;
        }

        #region - Fields -

        /// <summary>
        /// エラーがないことを表す値を取得します。
        /// </summary>
        public static readonly ActivationErrorCode Nothing = new ActivationErrorCode("000");

        /// <summary>
        /// ファイルの読み込みに失敗したことを表す値を取得します。
        /// </summary>
        public static readonly ActivationErrorCode FailedToReadFile = new ActivationErrorCode("E001");

        /// <summary>
        /// ファイルの解析に失敗したことを表す値を取得します。
        /// </summary>
        public static readonly ActivationErrorCode FailedToParseFile = new ActivationErrorCode("E002");

        /// <summary>
        /// 初期化が行われていないことを表す値を取得します。
        /// </summary>
        public static readonly ActivationErrorCode NotInitialized = new ActivationErrorCode("E003");

        /// <summary>
        /// ユニークキーの設定に失敗したことを表す値を取得します。
        /// </summary>
        public static readonly ActivationErrorCode FailedToSetUniqueKey = new ActivationErrorCode("E004");

        /// <summary>
        /// パスワードの設定に失敗したことを表す値を取得します。
        /// </summary>
        public static readonly ActivationErrorCode FailedToSetPassword = new ActivationErrorCode("E005");

        #endregion
    }

    #endregion

    #region -- ActivationException --

    /// <summary>
    /// <see cref="ActivationController"/> クラスでスローされる例外です。
    /// </summary>
    public class ActivationException : Exception
    {
        /// <summary>
        /// Defaults to Nothing ("000"). Exceptions built from a message alone therefore carry no
        /// error code. Only the ActivationErrorCode constructor sets one.
        /// </summary>
        public ActivationErrorCode ErrorCode { get; private set; } = ActivationErrorCode.Nothing;

        #region -- Constructors --

        /// <summary>
        /// <see cref="ActivationException"/> クラスの初期化処理を行います。
        /// </summary>
        public ActivationException()
        {
        }

        /// <summary>
        /// 指定したエラー メッセージを使用して、<see cref="ActivationException"/> クラスのインスタンスを初期化します。
        /// </summary>
        /// <param name="message">例外を記述するエラー メッセージ。</param>
        public ActivationException(string message)
            : base(message)
        {
        }

        /// <summary>
        /// 指定したエラー コードを使用して、<see cref="ActivationException"/> クラスのインスタンスを初期化します。
        /// </summary>
        /// <param name="errorCode">例外を出力したエラー コード。</param>
        public ActivationException(ActivationErrorCode errorCode)
        {
            // The message is left as the base default, so callers identify this failure through
            // ErrorCode.
            ErrorCode = errorCode;
        }

        /// <summary>
        /// シリアル化されたデータを使用して、<see cref="ActivationException"/> クラスのインスタンスを初期化します。
        /// </summary>
        /// <param name="info">スローされている例外に関するデータを保持している SerializationInfo。</param>
        /// <param name="context">転送元または転送先に関するコンテキスト情報を含んでいる StreamingContext。</param>
        protected ActivationException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        {
        }

        /// <summary>
        /// 指定したエラー メッセージと、この例外の原因となった内部例外への参照を使用して、<see cref="ActivationException"/> クラスのインスタンスを初期化します。
        /// </summary>
        /// <param name="message">例外を記述するエラー メッセージ。</param>
        /// <param name="innerException">現在の例外の原因となる内部例外。 内部例外が指定されていない場合は、null 参照 (Visual Basic では Nothing)。</param>
        public ActivationException(string message, Exception innerException)
            : base(message, innerException)
        {
        }

        #endregion
    }

    #endregion
}
