/*
 * Checks BasicForm.LoadResource. A ControlManager saves the texts of one TestWindow's child
 * controls into a culture's ControlResource. The test upper-cases every saved content, then
 * applies that culture to a second, fresh window. The label and the nested menu item must then
 * show the upper-cased texts, while the text box keeps its own text. The items are stored under
 * names like "TestWindow.OpenItem", joining the form and control names.
 */
using System.Windows.Forms;
using VALRIVIA.Framework.Globalization.Localizer;
using VALRIVIA.Framework.UI.Forms.Control;
using Xunit;

// Mono's WinForms is not safe for forms made on several threads at once, so the test classes run one at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace MidarelDynaDoctor.CSharp.Tests.Framework
{
    /// <summary>
    /// Needs a display (xvfb-run -a), as every forms test.
    /// </summary>
    public class BasicFormTests
    {
        /// <summary>
        /// Every instance builds the same named controls, so texts saved from one window find their
        /// controls by name in another.
        /// </summary>
        private class TestWindow : BasicForm
        {
            public readonly BasicLabel TitleLabel = new BasicLabel { Name = "TitleLabel", Text = "title" };
            public readonly ToolStripMenuItem OpenItem = new ToolStripMenuItem("open") { Name = "OpenItem" };
            public readonly TextBox InputBox = new TextBox { Name = "InputBox", Text = "typed" };

            public TestWindow()
            {
                Name = "TestWindow";
                // OpenItem sits in the drop-down of a menu item rather than directly in Controls,
                // so saving and loading must reach nested menu items.
                var file = new ToolStripMenuItem("file") { Name = "FileItem" };
                file.DropDownItems.Add(OpenItem);
                var menu = new MenuStrip { Name = "MainMenu" };
                menu.Items.Add(file);
                Controls.AddRange(new Control[] { TitleLabel, InputBox, menu });
            }

            /// <summary>
            /// Sets the culture first, because LoadResource reads its texts from CultureEntity.
            /// </summary>
            public void ApplyCulture(CultureEntity culture)
            {
                CultureEntity = culture;
                LoadResource();
            }
        }

        [Fact]
        public void LoadResourceSetsTheTextsSavedUnderFormAndControlNames()
        {
            var saved = new CultureEntity { Name = "en" };
            using (var window = new TestWindow())
                new ControlManager(window.ChildControls) { Resource = saved.ControlResource }.Save();
            // Upper-casing makes the loaded texts differ from the constructor's texts, so the
            // later asserts can only pass if LoadResource applied the resource.
            foreach (ResourceItem item in saved.ControlResource.Items)
                item.Content = item.Content.ToUpperInvariant();

            using (var window = new TestWindow())
            {
                window.ApplyCulture(saved);
                Assert.Equal("TITLE", window.TitleLabel.Text);
                Assert.Equal("OPEN", window.OpenItem.Text);
                // The text box must keep "typed", so a text box's text is not taken from the
                // resource.
                Assert.Equal("typed", window.InputBox.Text);
            }
            Assert.Contains(saved.ControlResource.Items, item => (string)item.Value == "TestWindow.OpenItem");
        }
    }
}
