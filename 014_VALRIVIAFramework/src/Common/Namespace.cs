namespace VALRIVIA.Framework.Common
{
    // フレームワーク共通の名前空間です。呼び出し元 (SerialSetting など) が using で参照するため宣言しています。
}
