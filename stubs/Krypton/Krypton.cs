// Stands in for the Krypton Toolkit (ComponentFactory.Krypton.Toolkit and .Navigator): plain Windows Forms
// controls with only the members the add-in's Krypton forms (frmKTKLicense, frmKTKInfo) and modKrypton use.
// Palette settings are stored, not rendered; label fonts, colours, alignment and hotkey prefix are applied to
// the plain Label properties, and a form's caption shows Text and TextExtra.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace ComponentFactory.Krypton.Toolkit
{
    public enum PaletteModeManager
    {
        ProfessionalSystem, ProfessionalOffice2003, Office2007Blue, Office2007Silver, Office2007Black,
        Office2010Blue, Office2010Silver, Office2010Black, SparkleBlue, SparkleOrange, SparklePurple, Custom
    }

    // Only Solid has a name; the gradient styles are set as numbers (13, 15, 17, 18, 20, 26) and only stored.
    public enum PaletteColorStyle { Inherit = 0, Solid = 1 }

    public enum PaletteRelativeAlign { Inherit, Near, Center, Far }

    public enum PaletteTextHotkeyPrefix { Inherit, None }

    // Background colours of a panel, text box or combo box state.
    public class PaletteBack
    {
        public Color Color1 { get; set; }
        public Color Color2 { get; set; }
        public PaletteColorStyle ColorStyle { get; set; }
        public float ColorAngle { get; set; }
    }

    // Text settings of a label or a form header; the owner applies them when one changes.
    public class PaletteText
    {
        internal Action Changed;
        Color color1;
        Font font;
        PaletteRelativeAlign textH;
        PaletteTextHotkeyPrefix prefix;
        public Color Color1 { get => color1; set { color1 = value; Changed?.Invoke(); } }
        public Font Font { get => font; set { font = value; Changed?.Invoke(); } }
        public PaletteRelativeAlign TextH { get => textH; set { textH = value; Changed?.Invoke(); } }
        public PaletteTextHotkeyPrefix Prefix { get => prefix; set { prefix = value; Changed?.Invoke(); } }
    }

    public class PaletteContent { public PaletteText ShortText { get; } = new PaletteText(); }

    public class PaletteHeader { public PaletteContent Content { get; } = new PaletteContent(); }

    public class PaletteFormState { public PaletteHeader Header { get; } = new PaletteHeader(); }

    public class PaletteInputState { public PaletteBack Back { get; } = new PaletteBack(); }

    public class PaletteComboState { public PaletteInputState ComboBox { get; } = new PaletteInputState(); }

    public class PaletteWrapLabel
    {
        internal Action Changed;
        Font font;
        Color textColor;
        public Font Font { get => font; set { font = value; Changed?.Invoke(); } }
        public Color TextColor { get => textColor; set { textColor = value; Changed?.Invoke(); } }
    }

    // Values.Text / Values.Image of a button or label: the control's own Text and Image.
    public class ContentValues
    {
        readonly Control owner;
        internal ContentValues(Control owner) { this.owner = owner; }
        public string Text { get => owner.Text; set => owner.Text = value; }
        public Image Image
        {
            get => (owner as ButtonBase)?.Image ?? (owner as Label)?.Image;
            set { if (owner is ButtonBase b) b.Image = value; else if (owner is Label l) l.Image = value; }
        }
    }

    public class HeaderValues { public string Heading { get; set; } = ""; }

    public class ManagerStrings { public string Today { get; set; } = "Today"; }

    // Holds the global palette; forms without their own PaletteMode report it.
    public class KryptonManager : Component
    {
        internal static PaletteModeManager CurrentGlobalPaletteMode = PaletteModeManager.Office2007Blue;
        public PaletteModeManager GlobalPaletteMode { get => CurrentGlobalPaletteMode; set => CurrentGlobalPaletteMode = value; }
        public bool GlobalAllowFormChrome { get; set; } = true;
        public ManagerStrings GlobalStrings { get; } = new ManagerStrings();
    }

    // A Form whose caption is "Text - TextExtra"; Text itself returns only the main part (except while the
    // caption is handed to the window, as Mono reads it back through Text).
    public class KryptonForm : Form
    {
        string text = "", textExtra = "";
        bool settingCaption;
        PaletteModeManager? paletteMode;
        public PaletteFormState StateCommon { get; } = new PaletteFormState();
        public PaletteModeManager PaletteMode
        {
            get => paletteMode ?? KryptonManager.CurrentGlobalPaletteMode;
            set => paletteMode = value;
        }
        public override string Text { get => settingCaption ? Caption : text; set { text = value ?? ""; ShowCaption(); } }
        public string TextExtra { get => textExtra; set { textExtra = value ?? ""; ShowCaption(); } }
        string Caption => textExtra.Length == 0 ? text : text.Length == 0 ? textExtra : text + " - " + textExtra;
        void ShowCaption()
        {
            settingCaption = true;
            try { base.Text = Caption; } finally { settingCaption = false; }
        }
        protected override CreateParams CreateParams
        {
            get { var cp = base.CreateParams; cp.Caption = Caption; return cp; }
        }
    }

    public class KryptonPanel : Panel, ISupportInitialize
    {
        public PaletteBack StateCommon { get; } = new PaletteBack();
        public PaletteBack StateNormal { get; } = new PaletteBack();
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class KryptonButton : Button
    {
        public KryptonButton()
        {
            Values = new ContentValues(this);
            TextImageRelation = TextImageRelation.ImageBeforeText;
        }
        public ContentValues Values { get; }
    }

    public class KryptonDropButton : KryptonButton { }

    public class KryptonLabel : Label
    {
        public KryptonLabel()
        {
            AutoSize = true;
            BackColor = Color.Transparent;
            Values = new ContentValues(this);
            StateCommon.ShortText.Changed = ApplyPalette;
        }
        public ContentValues Values { get; }
        public PaletteContent StateCommon { get; } = new PaletteContent();
        void ApplyPalette()
        {
            var t = StateCommon.ShortText;
            // An empty Color1 or a null Font leaves the last applied ForeColor or Font in place,
            // whereas Krypton treats an empty colour as inherit and falls back to the palette's
            // value.
            if (!t.Color1.IsEmpty) ForeColor = t.Color1;
            if (t.Font != null) Font = t.Font;
            if (t.TextH != PaletteRelativeAlign.Inherit)
                TextAlign = t.TextH == PaletteRelativeAlign.Center ? ContentAlignment.MiddleCenter
                          : t.TextH == PaletteRelativeAlign.Far ? ContentAlignment.MiddleRight : ContentAlignment.MiddleLeft;
            // Any Prefix other than None, Inherit included, turns mnemonics back on, so the last
            // Prefix set decides UseMnemonic.
            UseMnemonic = t.Prefix != PaletteTextHotkeyPrefix.None;
        }
    }

    public class KryptonWrapLabel : Label
    {
        public KryptonWrapLabel()
        {
            AutoSize = true;
            BackColor = Color.Transparent;
            StateCommon.Changed = ApplyPalette;
        }
        public PaletteWrapLabel StateCommon { get; } = new PaletteWrapLabel();
        void ApplyPalette()
        {
            if (StateCommon.Font != null) Font = StateCommon.Font;
            if (!StateCommon.TextColor.IsEmpty) ForeColor = StateCommon.TextColor;
        }
    }

    // A control holding a TextBox; the inner box's ToString names KryptonTextBox (modKrypton's focus
    // handlers test for it and take the inner box's Parent as the KryptonTextBox).
    public class KryptonTextBox : Control
    {
        class InnerTextBox : TextBox
        {
            /// <summary>
            /// The returned string has the form
            /// "ComponentFactory.Krypton.Toolkit.KryptonTextBox+InnerTextBox, Text: abc", so it
            /// contains "KryptonTextBox" and shows the whole text.
            /// </summary>
            public override string ToString() => GetType().FullName + ", Text: " + Text;
        }
        public KryptonTextBox()
        {
            Controls.Add(TextBox);
            Size = new Size(100, TextBox.PreferredHeight);
        }
        public TextBox TextBox { get; } = new InnerTextBox { Dock = DockStyle.Fill };
        public override string Text { get => TextBox.Text; set => TextBox.Text = value; }
        public int SelectionStart { get => TextBox.SelectionStart; set => TextBox.SelectionStart = value; }
        public int SelectionLength { get => TextBox.SelectionLength; set => TextBox.SelectionLength = value; }
        public void SelectAll() => TextBox.SelectAll();
        public PaletteInputState StateActive { get; } = new PaletteInputState();
        public PaletteInputState StateNormal { get; } = new PaletteInputState();
        public List<ButtonSpecAny> ButtonSpecs { get; } = new List<ButtonSpecAny>();
        protected override void OnGotFocus(EventArgs e) { base.OnGotFocus(e); TextBox.Focus(); }
    }

    // A control holding a ComboBox; its BackColor shows through the inner box.
    public class KryptonComboBox : Control
    {
        readonly ComboBox combo = new ComboBox { Dock = DockStyle.Fill };
        public KryptonComboBox()
        {
            Controls.Add(combo);
            Size = new Size(121, combo.PreferredHeight);
        }
        public ComboBox.ObjectCollection Items => combo.Items;
        public int SelectedIndex { get => combo.SelectedIndex; set => combo.SelectedIndex = value; }
        public override string Text { get => combo.Text; set => combo.Text = value; }
        public void SelectAll() => combo.SelectAll();
        public bool AlwaysActive { get; set; } = true;
        public PaletteComboState StateActive { get; } = new PaletteComboState();
        public PaletteComboState StateNormal { get; } = new PaletteComboState();
        public List<ButtonSpecAny> ButtonSpecs { get; } = new List<ButtonSpecAny>();
        protected override void OnGotFocus(EventArgs e) { base.OnGotFocus(e); combo.Focus(); }
    }

    public class KryptonListItem
    {
        public KryptonListItem(string shortText) { ShortText = shortText; }
        public string ShortText { get; set; }
        public override string ToString() => ShortText;
    }

    public class KryptonGroupBox : GroupBox
    {
        /// <summary>
        /// An unset PaletteMode reads ProfessionalSystem, the enum's first member, and does not
        /// follow KryptonManager's global mode the way KryptonForm's does.
        /// </summary>
        public PaletteModeManager PaletteMode { get; set; }
    }

    public class KryptonHeaderGroup : Panel
    {
        public PaletteModeManager PaletteMode { get; set; }
        public HeaderValues ValuesPrimary { get; } = new HeaderValues();
        public HeaderValues ValuesSecondary { get; } = new HeaderValues();
        public List<ButtonSpecAny> ButtonSpecs { get; } = new List<ButtonSpecAny>();
    }

    public class ButtonSpecAny : Component { public string UniqueName { get; set; } = ""; }

    public class ButtonSpecHeaderGroup : ButtonSpecAny { }

    public class KryptonContextMenuItems : Component
    {
        public List<object> Items { get; } = new List<object>();
        public object Tag { get; set; }
    }
}

namespace ComponentFactory.Krypton.Navigator
{
    using ComponentFactory.Krypton.Toolkit;

    public class NavigatorButtons { public List<ButtonSpecAny> ButtonSpecs { get; } = new List<ButtonSpecAny>(); }

    public class KryptonNavigator : Control
    {
        public HeaderValues ValuesPrimary { get; } = new HeaderValues();
        public HeaderValues ValuesSecondary { get; } = new HeaderValues();
        public NavigatorButtons Button { get; } = new NavigatorButtons();
    }
}
