// Stand-in for ServiceTool.WebActivation.Utils.DownloadDialog (web licence server client): there is no server to download from, so it closes at once with nothing downloaded.
using System;
using System.Windows.Forms;

namespace ServiceTool.WebActivation.Utils
{
    public class DownloadDialog : Form
    {
        public DownloadDialog()
        {
            Text = "Download";
        }

        /// <summary>True once a new setup has been downloaded; never, here.</summary>
        public bool IsDownloaded { get; private set; }

        protected override void OnShown(EventArgs e)
        {
            base.OnShown(e);
            DialogResult = DialogResult.Cancel;
            Close();
        }
    }
}
