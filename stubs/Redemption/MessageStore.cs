// Stands in for the Redemption MAPI library: implements the Interop.Redemption interfaces the
// add-in calls over a message store kept on disk. The root directory is RDO_STORE_ROOT, else
// <ApplicationData>/RDOStore. Each first-level directory is a store (optional file .storekind with
// its TxStoreKind number), each sub-directory a folder (optional file .itemtype with its item type
// number) and each .eml file a message (From: and Subject: headers).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace Interop.Redemption
{
    public static class RedemptionLoader
    {
        /// <summary>Read on every call, so a changed RDO_STORE_ROOT applies to the next Logon.</summary>
        public static string StoreRoot
        {
            get
            {
                var root = Environment.GetEnvironmentVariable("RDO_STORE_ROOT");
                return string.IsNullOrEmpty(root)
                    ? Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "RDOStore") : root;
            }
        }

        public static RDOSession new_RDOSession() { return new OnDisk.Session(); }
    }
}

namespace Interop.Redemption.OnDisk
{
    internal static class Errors
    {
        internal static COMException NotFound(string what) { return new COMException(what + " not found", unchecked((int)0x8004010F)); }
    }

    public class Session : RDOSession
    {
        public const string DefaultStoreName = "Personal Folders";
        private static readonly Dictionary<rdoDefaultFolders, string> DefaultFolders = new Dictionary<rdoDefaultFolders, string>
        {
            { rdoDefaultFolders.olFolderInbox, "Inbox" }, { rdoDefaultFolders.olFolderOutbox, "Outbox" },
            { rdoDefaultFolders.olFolderDrafts, "Drafts" }, { rdoDefaultFolders.olFolderSentMail, "Sent Items" },
            { rdoDefaultFolders.olFolderDeletedItems, "Deleted Items" }
        };
        private string root;

        public bool LoggedOn { get; private set; }

        /// <summary>The store root taken at Logon.</summary>
        public string Root
        {
            get
            {
                if (!LoggedOn) throw new COMException("The session is not logged on", unchecked((int)0x80040111));
                return root;
            }
        }

        /// <summary>Opens the store root and creates the default store and its folders when missing.</summary>
        public void Logon(object ProfileName, object Password, object ShowDialog, object NewSession, object ParentWndHandle, object NoMailbox)
        {
            // This stub ignores all six arguments and takes its directory only from
            // RedemptionLoader.StoreRoot, unlike Redemption, which logs on to the named MAPI
            // profile.
            root = Path.GetFullPath(RedemptionLoader.StoreRoot);
            foreach (var name in DefaultFolders.Values) Directory.CreateDirectory(Path.Combine(root, DefaultStoreName, name));
            LoggedOn = true;
        }

        public void Logoff() { LoggedOn = false; }

        public RDOFolder GetDefaultFolder(rdoDefaultFolders FolderType)
        {
            string name;
            // Only these five default folders exist in this stub. Any other kind, such as the
            // calendar or contacts, throws not-found, whereas Redemption returns that folder of
            // the default store.
            if (!DefaultFolders.TryGetValue(FolderType, out name)) throw Errors.NotFound("Default folder " + FolderType);
            return OpenFolder(DefaultStoreName, name);
        }

        public RDOStores Stores { get { return new Stores(Root); } }

        /// <summary>All stores, the default one first.</summary>
        public IEnumerable<Store> AllStores
        {
            get
            {
                return Directory.GetDirectories(Root).Select(Path.GetFileName).Where(n => !n.StartsWith("."))
                    .OrderBy(n => n != DefaultStoreName).ThenBy(n => n, StringComparer.OrdinalIgnoreCase)
                    .Select(n => new Store(root, n));
            }
        }

        /// <summary>Path \\Store\Folder\Sub; throws when it does not exist.</summary>
        public RDOFolder GetFolderFromPath(string FolderPath)
        {
            var parts = (FolderPath ?? "").Trim('\\').Split('\\');
            if (parts[0].Length == 0) throw Errors.NotFound("Folder '" + FolderPath + "'");
            return OpenFolder(parts);
        }

        private Folder OpenFolder(params string[] parts)
        {
            var folder = new Folder(Root, parts[0], parts.Skip(1).ToArray());
            if (!Directory.Exists(folder.Dir)) throw Errors.NotFound("Folder '" + folder.FolderPath + "'");
            return folder;
        }

        /// <summary>EntryID: the file's path below the root with '/' separators.</summary>
        public RDOMail GetMessageFromID(string EntryID, object EntryIDStore)
        {
            // EntryIDStore is ignored here, so the message is looked up only by its path below the
            // root. Redemption uses that argument to open the message in the given store.
            var file = Path.Combine(Root, (EntryID ?? "").Replace('/', Path.DirectorySeparatorChar));
            if (!File.Exists(file)) throw Errors.NotFound("Message '" + EntryID + "'");
            return new Mail(root, file);
        }

        /// <summary>Takes the host's mail item (Outlook stand-in) and opens the same message.</summary>
        public object GetRDOObjectFromOutlookObject(object OutlookObject)
        {
            var item = OutlookObject as Microsoft.Office.Interop.Outlook.MailItem;
            if (item == null) throw new COMException("Not a mail item", unchecked((int)0x80070057));
            return GetMessageFromID(item.EntryID, item.StoreID);
        }

        /// <summary>Modal folder tree; null on Cancel. ParentWnd, Flags and ItemType are accepted and ignored.</summary>
        public RDOFolder PickFolder(object FolderToSelect, object Caption, object ParentWnd, object Flags, object ItemType)
        {
            using (var dialog = new PickFolderDialog(AllStores, FolderToSelect as RDOFolder, Caption as string))
                return dialog.ShowDialog() == DialogResult.OK ? dialog.SelectedFolder : null;
        }
    }

    public class Stores : RDOStores
    {
        private readonly string root;
        public Stores(string root) { this.root = root; }
        public RDOStore DefaultStore { get { return new Store(root, Session.DefaultStoreName); } }
    }

    public class Store : RDOStore
    {
        private readonly string root;
        public Store(string root, string name) { this.root = root; Name = name; }
        public string Name { get; private set; }
        public string Dir { get { return Path.Combine(root, Name); } }
        /// <summary>The store directory's name.</summary>
        public string EntryID { get { return Name; } }
        /// <summary>
        /// A store without a .storekind file is reported as skPstUnicode in this stub, whatever it
        /// holds, whereas Redemption reports the store's actual kind.
        /// </summary>
        public TxStoreKind StoreKind { get { return (TxStoreKind)Folder.ReadNumber(Path.Combine(Dir, ".storekind"), (int)TxStoreKind.skPstUnicode); } }
        public RDOFolder IPMRootFolder { get { return new Folder(root, Name, new string[0]); } }
    }

    public class Folder : RDOFolder2
    {
        private readonly string root, store;
        private readonly string[] path;

        public Folder(string root, string store, string[] path) { this.root = root; this.store = store; this.path = path; }

        public string Dir { get { return Path.Combine(new[] { root, store }.Concat(path).ToArray()); } }
        public string Name { get { return path.Length == 0 ? store : path[path.Length - 1]; } }
        public string FolderPath { get { return "\\\\" + string.Join("\\", new[] { store }.Concat(path)); } }
        public int DefaultItemType { get { return ReadNumber(Path.Combine(Dir, ".itemtype"), 0); } }
        public RDOStore Store { get { return new Store(root, store); } }
        public RDOFolders Folders { get { return new Folders(this); } }

        public IEnumerable<Folder> SubFolders
        {
            get
            {
                return Directory.GetDirectories(Dir).Select(Path.GetFileName).Where(n => !n.StartsWith("."))
                    .OrderBy(n => n, StringComparer.OrdinalIgnoreCase).Select(Child);
            }
        }

        public Folder Child(string name) { return new Folder(root, store, path.Concat(new[] { name }).ToArray()); }

        internal static int ReadNumber(string file, int missing) { return File.Exists(file) ? int.Parse(File.ReadAllText(file).Trim()) : missing; }
    }

    public class Folders : RDOFolders
    {
        private readonly Folder parent;
        public Folders(Folder parent) { this.parent = parent; }

        /// <summary>Creates the sub-directory; Type (any number or enum, 0 = mail) goes to .itemtype.</summary>
        public RDOFolder Add(string Name, object Type)
        {
            var folder = parent.Child(Name);
            if (Directory.Exists(folder.Dir)) throw new COMException("A folder named '" + Name + "' already exists", unchecked((int)0x80040604));
            Directory.CreateDirectory(folder.Dir);
            int type = Type == null || Type is Missing || Type is DBNull ? 0 : Convert.ToInt32(Type);
            if (type != 0) File.WriteAllText(Path.Combine(folder.Dir, ".itemtype"), type.ToString());
            return folder;
        }
    }

    public class Mail : RDOMail
    {
        private readonly string root;
        public Mail(string root, string file) { this.root = root; FilePath = file; }

        public string FilePath { get; private set; }
        public string EntryID { get { return FilePath.Substring(root.TrimEnd(Path.DirectorySeparatorChar).Length + 1).Replace(Path.DirectorySeparatorChar, '/'); } }
        public RDOStore Store { get { return new Store(root, EntryID.Split('/')[0]); } }
        public string Subject { get { return Header("Subject"); } }
        public string SenderName { get { return From()[0]; } }
        public string SenderEmailAddress { get { return From()[1]; } }

        /// <summary>Moves the file into the folder's directory, renaming it when the name is taken.</summary>
        public RDOMail Move(RDOFolder DestFolder)
        {
            var dir = ((Folder)DestFolder).Dir;
            string name = Path.GetFileNameWithoutExtension(FilePath), ext = Path.GetExtension(FilePath);
            var target = Path.Combine(dir, name + ext);
            if (target == FilePath) return this;
            for (int i = 1; File.Exists(target); i++) target = Path.Combine(dir, name + "-" + i + ext);
            File.Move(FilePath, target);
            FilePath = target;
            return this;
        }

        /// <summary>Value of a header line (with folded continuation lines); "" if absent.</summary>
        private string Header(string name)
        {
            string value = null;
            foreach (var line in File.ReadLines(FilePath))
            {
                if (line.Length == 0) break;
                if (value != null && (line[0] == ' ' || line[0] == '\t')) value += " " + line.Trim();
                else if (value != null) break;
                else if (line.StartsWith(name + ":", StringComparison.OrdinalIgnoreCase)) value = line.Substring(name.Length + 1).Trim();
            }
            return value ?? "";
        }

        /// <summary>"Name &lt;address&gt;" or a bare address: { name, address }.</summary>
        private string[] From()
        {
            var from = Header("From");
            int lt = from.IndexOf('<'), gt = from.IndexOf('>');
            if (lt < 0 || gt < lt) return new[] { from, from };
            string name = from.Substring(0, lt).Trim().Trim('"').Trim(), address = from.Substring(lt + 1, gt - lt - 1).Trim();
            return new[] { name.Length > 0 ? name : address, address };
        }
    }
}
