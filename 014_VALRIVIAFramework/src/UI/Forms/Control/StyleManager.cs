/*
 * Takes a snapshot of a set of controls and wraps each one in a StyleItem, so formatting code can
 * work through a single list. The controls are enumerated once, in the constructor, so later
 * changes to the source sequence are not seen.
 */
using System.Collections.Generic;

namespace VALRIVIA.Framework.UI.Forms.Control
{
    /// <summary>
    /// フォームのコントロールを書式設定の対象としてまとめます。
    /// </summary>
    public class StyleManager
    {
        private readonly List<StyleItem> _controls = new List<StyleItem>();

        /// <summary>
        /// 対象のコントロールを指定して初期化します。
        /// </summary>
        public StyleManager(IEnumerable<System.Windows.Forms.Control> controls)
        {
            // A null sequence throws here. A null element is wrapped like any other.
            foreach (System.Windows.Forms.Control control in controls)
                _controls.Add(new StyleItem(control));
        }

        /// <summary>
        /// 対象のコントロールを取得します。
        /// </summary>
        public IList<StyleItem> Controls
        {
            // Returns the internal list itself, so callers that add or remove items change this
            // manager's contents.
            get { return _controls; }
        }
    }

    /// <summary>
    /// StyleManager の対象の 1 つのコントロールを表します。
    /// </summary>
    public class StyleItem
    {
        internal StyleItem(System.Windows.Forms.Control control)
        {
            Control = control;
        }

        /// <summary>
        /// 対象のコントロールを取得します。
        /// </summary>
        public System.Windows.Forms.Control Control { get; private set; }
    }
}
