// 文言ファイル (CultureEntity の XML) のうち、このクラスが読むのは MessageResource です:
//   <CultureEntity>
//     <Name>en</Name>
//     <ControlResource><Items>
//       <Item><Value>フォーム名.コントロール名</Value><Content>表示する文字列</Content></Item>
//     </Items></ControlResource>
//     <MessageResource><Items>
//       <Item><Value>メッセージ番号</Value><Content>メッセージ ({0} などの書式項目可)</Content><Description>見出し (任意)</Description></Item>
//     </Items></MessageResource>
//   </CultureEntity>
// フォームのタイトルは Value にフォーム名だけを書きます。ControlResource は BasicForm.LoadResource が読みます。
using System;
using System.Globalization;
using System.Windows.Forms;
using VALRIVIA.Framework.Globalization.Localizer;

namespace VALRIVIA.Framework.UI.Forms.Control
{
    /// <summary>
    /// 文言ファイルのメッセージを番号で取得し、メッセージ ボックスに表示します。
    /// </summary>
    public class MessageManager
    {
        #region フィールド変数

        /// <summary>
        /// Never null, because the constructor replaces a null entity with an empty one.
        /// </summary>
        private readonly CultureEntity _cultureEntity;
        private readonly IWin32Window _owner;

        #endregion

        #region コンストラクタ

        /// <summary>
        /// MessageManager クラスの新しいインスタンスを初期化します。
        /// </summary>
        /// <param name="cultureEntity">メッセージを含む文言。null の場合はメッセージがありません。</param>
        /// <param name="owner">メッセージ ボックスのオーナー。null も指定できます。</param>
        public MessageManager(CultureEntity cultureEntity, IWin32Window owner)
        {
            // A null entity becomes an empty CultureEntity, so later lookups never dereference
            // null. Every id then behaves as unknown.
            _cultureEntity = cultureEntity ?? new CultureEntity();
            _owner = owner;
        }

        #endregion

        #region メソッド

        /// <summary>
        /// 指定した番号のメッセージを取得します。
        /// </summary>
        /// <returns>メッセージ。番号が無い場合は空文字列。</returns>
        public string GetMessage(int id)
        {
            ResourceItem item = Find(id);
            // An unknown id and an item with null Content both give an empty string, never null.
            return item == null ? string.Empty : (item.Content ?? string.Empty);
        }

        /// <summary>
        /// 指定した番号のメッセージの書式項目を引数で置き換えて取得します。
        /// </summary>
        public string GetMessage(int id, params object[] args)
        {
            string message = GetMessage(id);
            // With no arguments the text comes back unformatted, so literal braces in it are left
            // alone. With arguments, "{0} files" and 3 give "3 files". Braces that do not form
            // valid format items make string.Format throw FormatException.
            return (args == null || args.Length == 0) ? message : string.Format(CultureInfo.CurrentCulture, message, args);
        }

        /// <summary>
        /// 指定した番号のメッセージを OK ボタンだけのメッセージ ボックスに表示します。
        /// </summary>
        public DialogResult Show(int id)
        {
            return Show(id, MessageBoxButtons.OK, MessageBoxIcon.None);
        }

        /// <summary>
        /// 指定した番号のメッセージをメッセージ ボックスに表示します。
        /// </summary>
        public DialogResult Show(int id, MessageBoxButtons buttons, MessageBoxIcon icon)
        {
            return Show(id, buttons, icon, MessageBoxDefaultButton.Button1);
        }

        /// <summary>
        /// 列挙体などで指定した番号のメッセージをメッセージ ボックスに表示します。
        /// </summary>
        public DialogResult Show(object id, MessageBoxButtons buttons, MessageBoxIcon icon)
        {
            // An enum member converts to its underlying number, so a member with value 1001 looks
            // up the item whose Value is "1001".
            return Show(Convert.ToInt32(id, CultureInfo.InvariantCulture), buttons, icon);
        }

        /// <summary>
        /// 既定のボタンを指定して、指定した番号のメッセージをメッセージ ボックスに表示します。
        /// 見出しはメッセージの Description、無い場合はオーナーのフォームのタイトルです。
        /// </summary>
        public DialogResult Show(int id, MessageBoxButtons buttons, MessageBoxIcon icon, MessageBoxDefaultButton defaultButton)
        {
            ResourceItem item = Find(id);
            // The caption is the item's Description when that is non-empty. Otherwise it is the
            // owner form's title, or an empty string.
            string caption = item != null && !string.IsNullOrEmpty(item.Description) ? item.Description : OwnerText();
            // The text is looked up again through GetMessage, so an unknown id still shows a box,
            // with an empty message.
            return MessageBox.Show(_owner, GetMessage(id), caption, buttons, icon, defaultButton);
        }

        private ResourceItem Find(int id)
        {
            // The key is the id in invariant decimal text, for example 12 as "12" and -5 as "-5".
            // It must match an item's Value exactly as written.
            return _cultureEntity.MessageResource.Find(id.ToString(CultureInfo.InvariantCulture));
        }

        private string OwnerText()
        {
            // The owner may be any window handle wrapper. Only a Form has a title to borrow, so
            // anything else, including null, gives an empty caption.
            Form form = _owner as Form;
            return form == null ? string.Empty : form.Text;
        }

        #endregion
    }
}
