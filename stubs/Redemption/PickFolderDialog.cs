// Stands in for the Redemption MAPI library: its folder picker, a modal dialog with the tree of all
// stores and folders. Control names (PickFolderDialog, tvFolders, btnOK, btnCancel) are fixed so
// tests can find and click them; each tree node's Name is its folder's FolderPath.
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace Interop.Redemption.OnDisk
{
    public class PickFolderDialog : Form
    {
        private readonly TreeView tvFolders = new TreeView { Name = "tvFolders", Dock = DockStyle.Fill, HideSelection = false };
        private readonly string startPath;

        public PickFolderDialog(IEnumerable<Store> stores, RDOFolder startFolder, string title)
        {
            Name = "PickFolderDialog";
            Text = string.IsNullOrEmpty(title) ? "Select Folder" : title;
            ClientSize = new Size(340, 380);
            StartPosition = FormStartPosition.CenterScreen;
            MinimizeBox = MaximizeBox = ShowInTaskbar = false;
            var btnOK = new Button { Name = "btnOK", Text = "OK", DialogResult = DialogResult.OK };
            var btnCancel = new Button { Name = "btnCancel", Text = "Cancel", DialogResult = DialogResult.Cancel };
            var buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 36, FlowDirection = FlowDirection.RightToLeft };
            buttons.Controls.AddRange(new Control[] { btnCancel, btnOK });
            Controls.Add(tvFolders);
            Controls.Add(buttons);
            AcceptButton = btnOK;
            CancelButton = btnCancel;
            foreach (var store in stores) AddNode(tvFolders.Nodes, (Folder)store.IPMRootFolder).Expand();
            startPath = startFolder == null ? null : startFolder.FolderPath;
        }

        /// <summary>The folder selected when the dialog closed, or null when none was.</summary>
        public RDOFolder2 SelectedFolder { get; private set; }

        private static TreeNode AddNode(TreeNodeCollection nodes, Folder folder)
        {
            var node = nodes.Add(folder.FolderPath, folder.Name);
            node.Tag = folder;
            foreach (var child in folder.SubFolders) AddNode(node.Nodes, child);
            return node;
        }

        protected override void OnLoad(System.EventArgs e)
        {
            base.OnLoad(e);
            var found = startPath == null ? new TreeNode[0] : tvFolders.Nodes.Find(startPath, true);
            if (found.Length > 0)
            {
                tvFolders.SelectedNode = found[0];
                found[0].EnsureVisible();
            }
            ActiveControl = tvFolders;
        }

        protected override void OnFormClosing(FormClosingEventArgs e)
        {
            // Taken here: the tree may drop its selection once the window is gone.
            SelectedFolder = tvFolders.SelectedNode == null ? null : (RDOFolder2)tvFolders.SelectedNode.Tag;
            base.OnFormClosing(e);
        }
    }
}
