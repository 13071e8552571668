/*
 * Base form that, at run time, loads localized texts from its CultureEntity into every control and
 * menu item it finds when the form loads. If SavePosition is set, it also restores its saved
 * position on load and saves it again on close. ChildControls walks the control tree depth-first
 * and adds each ToolStrip's items right after that strip; ControlManager and StyleManager are both
 * built from that list. Setting CultureEntity swaps in a new MessageManager, and it must happen
 * before OnLoad for LoadResource to use it. CloseBox reaches the window only through CreateParams,
 * which is why a live handle is recreated when it changes.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using VALRIVIA.Framework.Globalization.Localizer;

namespace VALRIVIA.Framework.UI.Forms.Control
{
    /// <summary>
    /// フレームワークの標準のフォームです。文言ファイル (CultureEntity) による文言の設定、メッセージの取得、
    /// 位置の保存と復元を行います。
    /// </summary>
    public class BasicForm : Form
    {
        #region フィールド変数

        /// <summary>
        /// Added to CreateParams.ClassStyle only while CloseBox is false.
        /// </summary>
        private const int CS_NOCLOSE = 0x200;

        private CultureEntity _cultureEntity;
        private MessageManager _messageManager;
        private StyleManager _styleManager;
        private PositionManager _positionManager;
        private bool _autoSizingGrip;
        private bool _closeBox = true;

        #endregion

        #region コンストラクタ

        /// <summary>
        /// BasicForm クラスの新しいインスタンスを初期化します。
        /// </summary>
        public BasicForm()
        {
            // A MessageManager with no culture entity exists from the start, so the MessageManager
            // property never returns null even before CultureEntity is set.
            _messageManager = new MessageManager(null, this);
            _positionManager = new PositionManager(this);
        }

        #endregion

        #region プロパティ

        /// <summary>
        /// 文言ファイルの内容を取得または設定します。設定すると MessageManager がこの文言のメッセージを使います。
        /// </summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public CultureEntity CultureEntity
        {
            get { return _cultureEntity; }
            set
            {
                _cultureEntity = value;
                // A new MessageManager is made on every set, including a null value; code that
                // kept the previous MessageManager keeps using the old culture's messages.
                _messageManager = new MessageManager(value, this);
            }
        }

        /// <summary>
        /// 文言ファイルのメッセージを扱う MessageManager を取得します。
        /// </summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public MessageManager MessageManager
        {
            get { return _messageManager; }
        }

        /// <summary>
        /// フォームのコントロールをまとめた StyleManager を取得します。
        /// </summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public StyleManager StyleManager
        {
            get
            {
                // Built once, on first access, from the controls that exist at that moment, with
                // the form itself filtered out; controls added afterward are not in it.
                if (_styleManager == null)
                    _styleManager = new StyleManager(ChildControls.OfType<System.Windows.Forms.Control>().Where(control => control != this));
                return _styleManager;
            }
        }

        /// <summary>
        /// フォーム自身、すべての子孫のコントロールおよびツール ストリップの項目を取得します。
        /// </summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public IList<Component> ChildControls
        {
            get
            {
                // A new list is built on every read, so each access walks the whole tree again.
                // The order is the form first, then depth-first, for example form, toolStrip, its
                // items, panel, then the button inside panel.
                List<Component> result = new List<Component>();
                result.Add(this);
                AddChildren(this, result);
                return result;
            }
        }

        /// <summary>
        /// フォームを閉じるときに位置と大きさを保存し、次に開くときに復元するかどうかを取得または設定します。
        /// </summary>
        [DefaultValue(false)]
        public bool SavePosition { get; set; }

        /// <summary>
        /// 位置と大きさを保存および復元する PositionManager を取得します。
        /// </summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public PositionManager PositionManager
        {
            get { return _positionManager; }
        }

        /// <summary>
        /// 大きさを変更できるフォームにサイズ変更グリップを表示するかどうかを取得または設定します。
        /// </summary>
        [DefaultValue(false)]
        public bool AutoSizingGrip
        {
            get { return _autoSizingGrip; }
            set
            {
                _autoSizingGrip = value;
                // Auto shows the grip according to the form's border style, while Hide keeps it
                // hidden even on a resizable form.
                SizeGripStyle = value ? SizeGripStyle.Auto : SizeGripStyle.Hide;
            }
        }

        /// <summary>
        /// タイトル バーの閉じるボタンを有効にするかどうかを取得または設定します。
        /// </summary>
        [DefaultValue(true)]
        public bool CloseBox
        {
            get { return _closeBox; }
            set
            {
                _closeBox = value;
                // Without a handle, CreateParams is read when the handle is first created anyway;
                // only an existing window must be recreated to pick up the new class style.
                if (IsHandleCreated)
                    RecreateHandle();
            }
        }

        /// <inheritdoc/>
        protected override CreateParams CreateParams
        {
            get
            {
                CreateParams createParams = base.CreateParams;
                if (!_closeBox)
                    createParams.ClassStyle |= CS_NOCLOSE;
                return createParams;
            }
        }

        #endregion

        #region メソッド

        /// <summary>
        /// 文言ファイルの文言をコントロールに設定します。派生クラスは CultureEntity を設定してからこのメソッドを呼びます。
        /// </summary>
        protected virtual void LoadResource()
        {
            // With no culture entity, controls keep their designer texts.
            if (_cultureEntity == null)
                return;

            // ControlManager keys texts by form and control name, so controls without a Name keep
            // their designer text.
            ControlManager manager = new ControlManager(ChildControls);
            manager.Resource = _cultureEntity.ControlResource;
            manager.Load();
        }

        /// <summary>
        /// フォームを最前面に表示してアクティブにします。最小化されている場合は元に戻します。
        /// </summary>
        public void BringToForeground()
        {
            // The window is restored before it is brought to the front and activated, so it
            // becomes visible rather than staying on the taskbar.
            if (WindowState == FormWindowState.Minimized)
                WindowState = FormWindowState.Normal;

            BringToFront();
            Activate();
        }

        /// <inheritdoc/>
        protected override void OnLoad(EventArgs e)
        {
            // The DesignMode check keeps the designer from replacing texts and moving the form
            // from saved settings.
            if (!DesignMode)
            {
                // Texts and saved bounds are applied before base.OnLoad, so Load event handlers
                // already see the localized texts and the restored position.
                LoadResource();
                if (SavePosition)
                    _positionManager.Load();
            }
            base.OnLoad(e);
        }

        /// <inheritdoc/>
        protected override void OnFormClosed(FormClosedEventArgs e)
        {
            // Saving in OnFormClosed means a close cancelled in FormClosing saves nothing.
            if (!DesignMode && SavePosition)
                _positionManager.Save();
            base.OnFormClosed(e);
        }

        private static void AddChildren(System.Windows.Forms.Control parent, List<Component> result)
        {
            foreach (System.Windows.Forms.Control control in parent.Controls)
            {
                result.Add(control);
                // ToolStrip items are not in Controls, so they are collected separately; the
                // strip's own Controls are still walked afterward by the recursive call.
                ToolStrip toolStrip = control as ToolStrip;
                if (toolStrip != null)
                    AddItems(toolStrip.Items, result);
                AddChildren(control, result);
            }
        }

        private static void AddItems(ToolStripItemCollection items, List<Component> result)
        {
            foreach (ToolStripItem item in items)
            {
                result.Add(item);
                ToolStripDropDownItem dropDownItem = item as ToolStripDropDownItem;
                // Only items with children are descended into. For example, a File menu with a
                // Recent submenu holding one entry adds File, Recent, then that entry.
                if (dropDownItem != null && dropDownItem.HasDropDownItems)
                    AddItems(dropDownItem.DropDownItems, result);
            }
        }

        #endregion
    }
}
