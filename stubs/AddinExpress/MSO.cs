// Stand-in for the Add-in Express framework, namespace AddinExpress.MSO: the add-in module base class
// that the host program connects, and the ribbon and command-bar components the add-in declares.
// Only the members the add-in calls, plus ConnectHost/DisconnectHost and RaiseClick for the host.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Threading;
using System.Windows.Forms;
using AddinExpress.OL;

namespace AddinExpress.MSO
{
    public enum ADXHostBitness { Bitness32, Bitness64 }
    [Flags] public enum ADXOfficeHostApp { ohaOutlook = 0x20 }
    /// <summary>Where a ribbon control is shown: 1/32768 = Outlook inspectors, 16777216 = Outlook explorer.</summary>
    [Flags] public enum ADXRibbons { OutlookMailRead = 1, OutlookMailCompose = 32768, OutlookExplorer = 16777216 }
    public enum ADXRibbonXControlSize { RibbonControlSizeRegular, RibbonControlSizeLarge }
    [Flags] public enum ADXOlExplorerItemTypes { olMailItem = 1, olPostItem = 64 }
    [Flags] public enum ADXOlInspectorItemTypes { olMailItem = 512, olPostItem = 1024 }
    public enum ADXMsoBarProtection { msoBarNoProtection = 0, msoBarNoCustomize = 1 }
    public enum ADXMsoButtonStyle { msoButtonAutomatic = 0, msoButtonIcon = 1, msoButtonCaption = 2, msoButtonIconAndCaption = 3 }

    /// <summary>Runs code later on the UI thread (the message loop of the thread that connected the host).</summary>
    internal static class UiThread
    {
        private static SynchronizationContext context;
        internal static void Capture() { context = SynchronizationContext.Current ?? new WindowsFormsSynchronizationContext(); }
        internal static void Post(Action action)
        {
            if (context == null) Capture();
            context.Post(_ => action(), null);
        }
    }

    public class ADXSendMessageEventArgs : EventArgs
    {
        public ADXSendMessageEventArgs(int message, int wParam, int lParam) { Message = message; WParam = wParam; LParam = lParam; }
        public int Message { get; private set; }
        public int WParam { get; private set; }
        public int LParam { get; private set; }
    }

    public class ADXAddinModule : Component
    {
        internal readonly List<ADXOlFormsManager> FormsManagers = new List<ADXOlFormsManager>();

        /// <summary>The module the host has connected.</summary>
        public static ADXAddinModule CurrentInstance { get; private set; }
        /// <summary>
        /// Both methods are empty in this stub. In Add-in Express they write and remove the
        /// registry entries through which Office finds and loads the add-in.
        /// </summary>
        public static void ADXRegister(Type t) { }
        public static void ADXUnregister(Type t) { }

        public object HostApplication { get; private set; }
        public ADXHostBitness HostBitness { get; private set; }
        public string Namespace { get; set; }
        public ADXOfficeHostApp SupportedApps { get; set; }

        public event EventHandler AddinInitialize;
        public event EventHandler AddinStartupComplete;
        public event EventHandler AddinBeginShutdown;
        public event EventHandler AddinFinalize;
        public event EventHandler<ADXSendMessageEventArgs> OnSendMessage;

        public virtual IContainer GetContainer() { return null; }
        public virtual void UninstallControls() { }

        /// <summary>Raises OnSendMessage later on the UI thread.</summary>
        public void SendMessage(int message, int wParam, int lParam)
        {
            UiThread.Post(() => OnSendMessage?.Invoke(this, new ADXSendMessageEventArgs(message, wParam, lParam)));
        }

        /// <summary>Called by the host: connects the module, then attaches its forms managers to the active explorer.</summary>
        public void ConnectHost(object application, ADXHostBitness bitness)
        {
            UiThread.Capture();
            HostApplication = application;
            HostBitness = bitness;
            CurrentInstance = this;
            AddinInitialize?.Invoke(this, EventArgs.Empty);
            AddinStartupComplete?.Invoke(this, EventArgs.Empty);
            var explorer = (application as Microsoft.Office.Interop.Outlook._Application)?.ActiveExplorer();
            if (explorer != null)
                foreach (var manager in FormsManagers.ToArray()) manager.Attach(explorer);
        }

        /// <summary>Called by the host when it closes.</summary>
        public void DisconnectHost()
        {
            AddinBeginShutdown?.Invoke(this, EventArgs.Empty);
            AddinFinalize?.Invoke(this, EventArgs.Empty);
            if (CurrentInstance == this) CurrentInstance = null;
        }
    }

    public interface IRibbonControl { string Id { get; } }
    public interface IRibbonUI { void Invalidate(); }
    public delegate void ADXRibbonClickHandler(object sender, IRibbonControl control, bool pressed);

    /// <summary>Common base of the ribbon components; the host shows them by their type.</summary>
    public abstract class ADXRibbonComponent : Component, IRibbonControl
    {
        protected ADXRibbonComponent(IContainer container) { container?.Add(this); }
        public Collection<ADXRibbonComponent> Controls { get; } = new Collection<ADXRibbonComponent>();
        public string Id { get; set; }
        public string IdMso { get; set; }
        public string Caption { get; set; }
        public int Image { get; set; } = -1;
        public ImageList ImageList { get; set; }
        public Color ImageTransparentColor { get; set; }
        public ADXRibbons Ribbons { get; set; }
        public ADXRibbonXControlSize Size { get; set; }
        public object Tag { get; set; }

        public event ADXRibbonClickHandler OnClick;
        /// <summary>Raised by Invalidate: the host shows the control's captions again.</summary>
        public event EventHandler Invalidated;
        public void Invalidate() { Invalidated?.Invoke(this, EventArgs.Empty); }
        /// <summary>Called by the host when the user clicks the control.</summary>
        public void RaiseClick() { OnClick?.Invoke(this, this, false); }
        /// <summary>The image the control shows, or null.</summary>
        public Image GetImage() { return ImageList != null && Image >= 0 && Image < ImageList.Images.Count ? ImageList.Images[Image] : null; }
    }

    public class ADXRibbonTab : ADXRibbonComponent { public ADXRibbonTab(IContainer container) : base(container) { } }
    public class ADXRibbonGroup : ADXRibbonComponent { public ADXRibbonGroup(IContainer container) : base(container) { } }
    public class ADXRibbonSplitButton : ADXRibbonComponent { public ADXRibbonSplitButton(IContainer container) : base(container) { } }
    public class ADXRibbonMenu : ADXRibbonComponent { public ADXRibbonMenu(IContainer container) : base(container) { } }
    public class ADXRibbonButton : ADXRibbonComponent { public ADXRibbonButton(IContainer container) : base(container) { } }
    public class ADXRibbonMenuSeparator : ADXRibbonComponent { public ADXRibbonMenuSeparator(IContainer container) : base(container) { } }

    // Command bars (toolbars of Outlook versions without ribbon). The host shows the ribbon, so these
    // only hold their settings.
    public class ADXCommandBar : Component
    {
        public ADXCommandBar(IContainer container) { container?.Add(this); }
        public string CommandBarName { get; set; }
        public string CommandBarTag { get; set; }
        public Collection<ADXCommandBarControl> Controls { get; } = new Collection<ADXCommandBarControl>();
        public ADXMsoBarProtection Protection { get; set; }
        public bool Temporary { get; set; }
        public int UpdateCounter { get; set; }
        public bool UseForRibbon { get; set; } = true;
        public bool Visible { get; set; }
    }

    public class ADXOlExplorerCommandBar : ADXCommandBar
    {
        public ADXOlExplorerCommandBar(IContainer container) : base(container) { }
        public ADXOlExplorerItemTypes ItemTypes { get; set; }
    }

    public class ADXOlInspectorCommandBar : ADXCommandBar
    {
        public ADXOlInspectorCommandBar(IContainer container) : base(container) { }
    }

    public abstract class ADXCommandBarControl : Component
    {
        protected ADXCommandBarControl(IContainer container) { container?.Add(this); }
        public string Caption { get; set; }
        public bool BeginGroup { get; set; }
        public string ControlTag { get; set; }
        public ADXOlExplorerItemTypes OlExplorerItemTypes { get; set; }
        public ADXOlInspectorItemTypes OlInspectorItemTypes { get; set; }
        public bool Temporary { get; set; }
        public int UpdateCounter { get; set; }
    }

    public delegate void ADXClickHandler(object sender);

    public class ADXCommandBarButton : ADXCommandBarControl
    {
        public ADXCommandBarButton(IContainer container) : base(container) { }
        public int Image { get; set; } = -1;
        public ImageList ImageList { get; set; }
        public Color ImageTransparentColor { get; set; }
        public ADXMsoButtonStyle Style { get; set; }
        /// <summary>
        /// Nothing in this stub ever raises Click. Add-in Express raises it when the user clicks
        /// the command-bar button.
        /// </summary>
        public event ADXClickHandler Click;
    }

    public class ADXCommandBarPopup : ADXCommandBarControl
    {
        public ADXCommandBarPopup(IContainer container) : base(container) { }
        public Collection<ADXCommandBarControl> Controls { get; } = new Collection<ADXCommandBarControl>();
    }
}
