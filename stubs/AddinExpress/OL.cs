// Stand-in for the Add-in Express framework, namespace AddinExpress.OL: the forms manager that shows
// the add-in's task pane forms in the Outlook explorer's pane region (the Outlook stand-in's
// Explorer.PaneHost), its items, and the pane form base class. Only the members the add-in calls.
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using AddinExpress.MSO;
using Microsoft.Office.Interop.Outlook;

namespace AddinExpress.OL
{
    public enum ADXOlCachingStrategy { formCacheNone = 0, formCacheAll = 1, formCacheOutlookShutDown = 2 }
    [Flags] public enum ADXOlExplorerAllowedDropRegions { None = 0 }
    [Flags] public enum ADXOlExplorerItemTypes { olMailItem = 1, olPostItem = 64 }
    public enum ADXOlExplorerLayout { elUnknown = 0, elOneColumn = 1, elThreePanes = 13 }
    public enum ADXOlInspectorMode { ioHidden = 0, ioVisible = 1 }
    public enum ADXRegionState { rsNormal = 0, rsExpanded = 1, rsCollapsed = 2 }
    public enum ADXRegionBorderStyle { rbsNone = 0, rbsHairline = 1 }

    public class ADXPostMessageReceivedEventArgs : EventArgs
    {
        public ADXPostMessageReceivedEventArgs(int wParam, int lParam) { WParam = wParam; LParam = lParam; }
        public int WParam { get; private set; }
        public int LParam { get; private set; }
    }

    public class ADXOlFormsManager : Component
    {
        private bool initialized;
        public ADXOlFormsManager(IContainer container) { container?.Add(this); Items = new ADXOlFormsCollection(this); }
        public ADXOlFormsCollection Items { get; private set; }
        internal ADXAddinModule Owner { get; private set; }
        /// <summary>Raised when the manager first attaches to an explorer.</summary>
        public event Action OnInitialize;

        public void SetOwner(ADXAddinModule owner)
        {
            Owner = owner;
            if (!owner.FormsManagers.Contains(this)) owner.FormsManagers.Add(this);
        }

        internal void Attach(Explorer explorer)
        {
            if (!initialized) { initialized = true; OnInitialize?.Invoke(); }
            foreach (var item in Items.ToArray()) item.ApplyTo(explorer);
        }
    }

    public class ADXOlFormsCollection : Collection<ADXOlFormsCollectionItem>
    {
        private readonly ADXOlFormsManager manager;
        internal ADXOlFormsCollection(ADXOlFormsManager manager) { this.manager = manager; }
        protected override void InsertItem(int index, ADXOlFormsCollectionItem item) { item.Manager = manager; base.InsertItem(index, item); }
        protected override void RemoveItem(int index) { this[index].Release(); base.RemoveItem(index); }
        protected override void ClearItems() { foreach (var item in this) item.Release(); base.ClearItems(); }
    }

    public class ADXOlFormsCollectionItem : Component
    {
        private ADXOlForm form;
        public ADXOlFormsCollectionItem(IContainer container) { container?.Add(this); }
        internal ADXOlFormsManager Manager { get; set; }
        public string FormClassName { get; set; }
        public bool AlwaysShowHeader { get; set; }
        public ADXOlCachingStrategy Cached { get; set; }
        public bool CloseButton { get; set; }
        public ADXRegionState DefaultRegionState { get; set; }
        public ADXOlExplorerAllowedDropRegions ExplorerAllowedDropRegions { get; set; }
        public ADXOlExplorerItemTypes ExplorerItemTypes { get; set; }
        public ADXOlExplorerLayout ExplorerLayout { get; set; }
        public ADXOlInspectorMode InspectorMode { get; set; }
        public ADXRegionBorderStyle RegionBorder { get; set; }
        public bool RestoreFromMinimizedState { get; set; }
        public bool UseOfficeThemeForBackground { get; set; }

        /// <summary>The form this item has created (shown or hidden), or null.</summary>
        public ADXOlForm GetCurrentForm() { return form != null && !form.IsDisposed ? form : null; }

        /// <summary>Creates the form (or reuses the cached one) and shows it in the explorer's pane region.</summary>
        public void ApplyTo(object explorer)
        {
            var host = ((Explorer)explorer).PaneHost;
            if (GetCurrentForm() == null)
            {
                var owner = Manager?.Owner;
                var assemblies = owner != null ? new[] { owner.GetType().Assembly } : AppDomain.CurrentDomain.GetAssemblies();
                var type = assemblies.Select(a => a.GetType(FormClassName)).First(t => t != null);
                form = (ADXOlForm)Activator.CreateInstance(type);
                form.AttachToPane(host, CloseButton);
            }
            form.Show();
        }

        internal void Release() { GetCurrentForm()?.Dispose(); form = null; }
    }

    /// <summary>A task pane form: shown as a child of the pane region, below a header with its Text and a close button.</summary>
    public class ADXOlForm : Form
    {
        public class ADXAfterFormHideEventArgs : EventArgs { }
        public class ADXCloseButtonClickEventArgs : EventArgs { public bool CloseForm { get; set; } = true; }

        private Panel frame;
        private bool shown, showing, vetoed, layoutResumed;

        public ADXOlForm() { TopLevel = false; FormBorderStyle = FormBorderStyle.None; }

        public event Action ADXBeforeFormShow;
        public event EventHandler<ADXAfterFormHideEventArgs> ADXAfterFormHide;
        public event EventHandler<ADXCloseButtonClickEventArgs> ADXCloseButtonClick;
        public event EventHandler<ADXPostMessageReceivedEventArgs> ADXPostMessageReceived;

        /// <summary>Raises ADXPostMessageReceived later on the UI thread.</summary>
        public void ADXPostMessage(int wParam, int lParam)
        {
            UiThread.Post(() => { if (!IsDisposed) ADXPostMessageReceived?.Invoke(this, new ADXPostMessageReceivedEventArgs(wParam, lParam)); });
        }

        internal void AttachToPane(Control host, bool closeButton)
        {
            frame = new Panel { Name = "pane_" + Name, Dock = DockStyle.Fill, Visible = false };
            var header = new Panel { Name = "pnlPaneHeader", Dock = DockStyle.Top, Height = 24, BackColor = SystemColors.ActiveCaption };
            var title = new Label { Name = "lblPaneTitle", Dock = DockStyle.Fill, TextAlign = ContentAlignment.MiddleLeft, Text = Text };
            TextChanged += (s, e) => title.Text = Text;
            header.Controls.Add(title);
            if (closeButton)
            {
                var close = new Button { Name = "btnPaneClose", Text = "X", Dock = DockStyle.Right, Width = 24 };
                close.Click += (s, e) => CloseButtonClicked();
                header.Controls.Add(close);
            }
            // No layout until first shown: the pane region's size is known only then, and the
            // anchored controls would be squeezed by the small hidden frame.
            SuspendLayout();
            base.Dock = DockStyle.Fill;
            frame.Controls.Add(this);
            frame.Controls.Add(header);
            BringToFront();
            host.Controls.Add(frame);
            FormClosed += (s, e) => SetVisibleCore(false);
            Disposed += (s, e) => { var f = frame; if (f == null) return; frame = null; f.Controls.Remove(this); f.Dispose(); if (!host.IsDisposed) host.Visible = host.Controls.OfType<Control>().Any(c => c.Visible); };
        }

        /// <summary>The header's close button: hides the pane unless a handler sets CloseForm to False.</summary>
        public void CloseButtonClicked()
        {
            var e = new ADXCloseButtonClickEventArgs();
            ADXCloseButtonClick?.Invoke(this, e);
            if (e.CloseForm) Hide();
        }

        protected override void SetVisibleCore(bool value)
        {
            if (frame == null || frame.IsDisposed) { base.SetVisibleCore(value); return; }
            if (value && !shown)
            {
                // Made visible first (the pane stays hidden), so a Hide() in a handler is a real change.
                showing = true; vetoed = false;
                base.SetVisibleCore(true);
                try { ADXBeforeFormShow?.Invoke(); } finally { showing = false; }
                if (vetoed || IsDisposed) return;
                shown = true;
                frame.Visible = true;
                frame.Parent.Visible = true;
                if (!layoutResumed) { layoutResumed = true; ResumeLayout(true); }
            }
            else if (!value)
            {
                base.SetVisibleCore(false);
                if (showing) { vetoed = true; return; }
                if (!shown) return;
                shown = false;
                frame.Visible = false;
                frame.Parent.Visible = frame.Parent.Controls.OfType<Control>().Any(c => c.Visible);
                ADXAfterFormHide?.Invoke(this, new ADXAfterFormHideEventArgs());
            }
        }
    }
}
