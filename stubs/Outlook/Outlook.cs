// Stand-in for the Outlook object model (Microsoft.Office.Interop.Outlook): Outlook itself, the host
// program, is not rebuilt. This holds only what the add-in calls (Application, ActiveExplorer with
// Selection and IsPaneVisible, ActiveInspector with CurrentItem and Close, the enums used) and what
// the host stand-in (stubs/OutlookHost) needs to hand its windows in.
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace Microsoft.Office.Interop.Outlook
{
    public enum OlPane { olOutlookBar = 1, olFolderList = 2, olPreview = 3, olNavigationPane = 4 }
    public enum OlInspectorClose { olSave = 0, olDiscard = 1, olPromptForSave = 2 }
    public enum OlItemType { olMailItem = 0, olAppointmentItem = 1, olContactItem = 2, olTaskItem = 3 }

    public interface _Application
    {
        string Name { get; }
        string Version { get; }
        Explorer ActiveExplorer();
        Inspector ActiveInspector();
    }

    /// <summary>The host application object; the host stand-in sets the active windows.</summary>
    public class Application : _Application
    {
        public string Name { get { return "Outlook"; } }
        public string Version { get; set; } = "16.0.0.0";
        public Explorer Explorer { get; set; }
        public Inspector Inspector { get; set; }
        public Explorer ActiveExplorer() { return Explorer; }
        public Inspector ActiveInspector() { return Inspector; }
    }

    /// <summary>A mail as the host shows it: identified by its entry ID and its store's ID.</summary>
    public class MailItem
    {
        public MailItem(string entryID, string storeID) { EntryID = entryID; StoreID = storeID; }
        public string EntryID { get; private set; }
        public string StoreID { get; private set; }
    }

    public class Selection
    {
        private readonly List<object> items = new List<object>();
        public int Count { get { return items.Count; } }
        /// <summary>1-based, as in Outlook.</summary>
        [IndexerName("Item")]
        public object this[int index] { get { return items[index - 1]; } }
        public void Set(IEnumerable<object> selected) { items.Clear(); items.AddRange(selected); }
    }

    public class Explorer
    {
        public Selection Selection { get; } = new Selection();
        public bool PreviewVisible { get; set; } = true;
        /// <summary>The explorer window and the region where task panes are shown.</summary>
        public Form Window { get; set; }
        public Control PaneHost { get; set; }
        public bool IsPaneVisible(OlPane pane) { return pane != OlPane.olPreview || PreviewVisible; }
    }

    public class Inspector
    {
        public object CurrentItem { get; set; }
        public Form Window { get; set; }
        public void Close(OlInspectorClose saveMode) { if (Window != null) Window.Close(); }
    }
}
