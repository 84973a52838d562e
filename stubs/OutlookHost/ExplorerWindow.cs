// Stand-in for Outlook's explorer and inspector windows: the add-in's ribbon controls, a folder
// chooser over the message store on disk, the messages of the chosen folder (selection = the
// explorer's Selection), a region for task panes, and an inspector window per opened mail.
using System;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using AddinExpress.MSO;
using Interop.Redemption;
using Outlook = Microsoft.Office.Interop.Outlook;

namespace OutlookHost
{
    public class ExplorerWindow : Form
    {
        private readonly FlowLayoutPanel pnlRibbon = new FlowLayoutPanel { Name = "pnlRibbon", Dock = DockStyle.Top, AutoSize = true, Padding = new Padding(4) };
        private readonly ComboBox cbFolders = new ComboBox { Name = "cbFolders", DropDownStyle = ComboBoxStyle.DropDownList, Width = 400, Location = new Point(60, 4) };
        private readonly ListView lvMessages = new ListView { Name = "lvMessages", Dock = DockStyle.Fill, View = View.Details, FullRowSelect = true, MultiSelect = true, HideSelection = false };
        private readonly Panel pnlPane = new Panel { Name = "pnlPane", Dock = DockStyle.Right, Width = 360, Visible = false };
        /// <summary>The host's own session on the message store, logged on at the first LoadFolders.</summary>
        private RDOSession session;

        public Outlook.Application App { get; private set; }
        public ADXAddinModule Module { get; private set; }

        public ExplorerWindow(Outlook.Application app)
        {
            App = app;
            Name = "ExplorerWindow";
            Text = "Outlook";
            Size = new Size(1100, 650);
            lvMessages.Columns.Add("colFrom", "From", 250);
            lvMessages.Columns.Add("colSubject", "Subject", 400);
            lvMessages.SelectedIndexChanged += (s, e) => UpdateSelection();
            // Only the first selected mail is opened, while Outlook opens a window for each
            // selected item.
            lvMessages.ItemActivate += (s, e) => { if (lvMessages.SelectedItems.Count > 0) OpenInspector((Outlook.MailItem)lvMessages.SelectedItems[0].Tag); };
            var pnlFolder = new Panel { Name = "pnlFolder", Dock = DockStyle.Top, Height = 30 };
            pnlFolder.Controls.Add(new Label { Text = "Folder:", Location = new Point(6, 8), AutoSize = true });
            pnlFolder.Controls.Add(cbFolders);
            cbFolders.SelectedIndexChanged += (s, e) => LoadMessages();
            cbFolders.DropDown += (s, e) => LoadFolders();
            Controls.Add(lvMessages);
            Controls.Add(pnlPane);
            Controls.Add(pnlFolder);
            Controls.Add(pnlRibbon);
            App.Explorer = new Outlook.Explorer { Window = this, PaneHost = pnlPane };
            FormClosed += (s, e) => Module?.DisconnectHost();
        }

        /// <summary>Connects the add-in (it may attach its task panes here) and shows its explorer ribbon controls.</summary>
        public void ConnectAddin(ADXAddinModule module)
        {
            Module = module;
            module.ConnectHost(App, Environment.Is64BitProcess ? ADXHostBitness.Bitness64 : ADXHostBitness.Bitness32);
            RibbonStrip.Build(pnlRibbon, module, RibbonStrip.Explorer, RefreshView);
            RefreshView();
        }

        /// <summary>Reads the folders and the messages of the chosen folder again (the add-in may have moved mails).</summary>
        public void RefreshView()
        {
            LoadFolders();
            LoadMessages();
        }

        private void LoadFolders()
        {
            var root = Path.GetFullPath(RedemptionLoader.StoreRoot);
            if (session == null) { session = RedemptionLoader.new_RDOSession(); session.Logon(); }
            var folders = Directory.Exists(root)
                ? Directory.GetDirectories(root, "*", SearchOption.AllDirectories).Select(d => Relative(root, d)).OrderBy(d => d).ToArray()
                : new string[0];
            if (folders.SequenceEqual(cbFolders.Items.Cast<string>())) return;
            var current = cbFolders.SelectedItem as string;
            cbFolders.Items.Clear();
            cbFolders.Items.AddRange(folders);
            cbFolders.SelectedItem = folders.Contains(current) ? current : folders.FirstOrDefault(f => f.EndsWith("/Inbox")) ?? folders.FirstOrDefault();
        }

        private void LoadMessages()
        {
            var root = Path.GetFullPath(RedemptionLoader.StoreRoot);
            var dir = cbFolders.SelectedItem == null ? null : Path.Combine(root, (string)cbFolders.SelectedItem);
            lvMessages.BeginUpdate();
            lvMessages.Items.Clear();
            if (dir != null && Directory.Exists(dir))
            {
                foreach (var file in Directory.GetFiles(dir, "*.eml").OrderBy(f => f))
                {
                    // The entry ID is the message file's path relative to the store root with '/'
                    // separators, e.g. "Personal/Inbox/a.eml", and its first segment, "Personal",
                    // is taken as the store ID, whereas Outlook's IDs are opaque hex strings.
                    var entryID = Relative(root, file);
                    var storeID = entryID.Split('/')[0];
                    var mail = session.GetMessageFromID(entryID, storeID);
                    lvMessages.Items.Add(new ListViewItem(new[] { mail.SenderName, mail.Subject }) { Name = entryID, Tag = new Outlook.MailItem(entryID, storeID) });
                }
            }
            lvMessages.EndUpdate();
            UpdateSelection();
        }

        private static string Relative(string root, string path)
        {
            return path.Substring(root.TrimEnd(Path.DirectorySeparatorChar).Length + 1).Replace(Path.DirectorySeparatorChar, '/');
        }

        private void UpdateSelection()
        {
            App.Explorer.Selection.Set(lvMessages.SelectedItems.Cast<ListViewItem>().Select(i => i.Tag));
        }

        /// <summary>Opens an inspector window for the mail: sender, subject and the add-in's inspector ribbon controls.</summary>
        public Form OpenInspector(Outlook.MailItem item)
        {
            var mail = session.GetMessageFromID(item.EntryID, item.StoreID);
            var window = new Form { Name = "InspectorWindow", Text = mail.Subject + " - Message", Size = new Size(600, 300) };
            var inspector = new Outlook.Inspector { CurrentItem = item, Window = window };
            var info = new TableLayoutPanel { Dock = DockStyle.Fill, ColumnCount = 1, Padding = new Padding(8) };
            info.Controls.Add(new Label { Name = "lblSender", AutoSize = true, Text = "From: " + mail.SenderName });
            info.Controls.Add(new Label { Name = "lblSubject", AutoSize = true, Text = "Subject: " + mail.Subject });
            var ribbon = new FlowLayoutPanel { Name = "pnlRibbon", Dock = DockStyle.Top, AutoSize = true, Padding = new Padding(4) };
            window.Controls.Add(info);
            window.Controls.Add(ribbon);
            if (Module != null) RibbonStrip.Build(ribbon, Module, RibbonStrip.Inspector, RefreshView);
            window.Activated += (s, e) => App.Inspector = inspector;
            window.FormClosed += (s, e) => { if (App.Inspector == inspector) App.Inspector = null; RefreshView(); };
            App.Inspector = inspector;
            window.Show(this);
            return window;
        }
    }
}
