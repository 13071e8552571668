using System;

namespace VALRIVIA.Framework.Globalization.Localizer
{
    /// <summary>
    /// 1 つの言語の文言ファイル (画面の文言とメッセージ) を表します。XmlFileSerializer で読み書きされます。
    /// </summary>
    /// <remarks>
    /// XML の形 (例):
    /// <code>
    /// &lt;CultureEntity&gt;
    ///   &lt;Name&gt;en&lt;/Name&gt;
    ///   &lt;ControlResource&gt;&lt;Items&gt;
    ///     &lt;Item&gt;&lt;Value&gt;MenuWindow.ReportButton&lt;/Value&gt;&lt;Content&gt;Report&lt;/Content&gt;&lt;/Item&gt;
    ///   &lt;/Items&gt;&lt;/ControlResource&gt;
    ///   &lt;MessageResource&gt;&lt;Items&gt;
    ///     &lt;Item&gt;&lt;Value&gt;214&lt;/Value&gt;&lt;Content&gt;Please wait...&lt;/Content&gt;&lt;/Item&gt;
    ///   &lt;/Items&gt;&lt;/MessageResource&gt;
    /// &lt;/CultureEntity&gt;
    /// </code>
    /// ControlResource の Value は「フォーム名.コントロール名」(メニュー項目なども同じ)、Content はその Text です。
    /// MessageResource の Value はメッセージ番号、Content はメッセージ (String.Format の {0} などを含められます)、
    /// Description は任意でメッセージ ボックスの見出しです。
    /// </remarks>
    [Serializable]
    public class CultureEntity
    {
        private ResourceEntity _controlResource = new ResourceEntity();
        private ResourceEntity _messageResource = new ResourceEntity();

        /// <summary>
        /// 言語の 2 文字のコード ("en"、"ja" など) を取得または設定します。
        /// </summary>
        public string Name { get; set; }

        /// <summary>
        /// コントロールの文言を取得または設定します。
        /// </summary>
        public ResourceEntity ControlResource
        {
            get { return _controlResource; }
            set { _controlResource = value ?? new ResourceEntity(); }
        }

        /// <summary>
        /// メッセージを取得または設定します。
        /// </summary>
        public ResourceEntity MessageResource
        {
            get { return _messageResource; }
            set { _messageResource = value ?? new ResourceEntity(); }
        }
    }
}
