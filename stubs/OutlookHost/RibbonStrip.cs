// Stand-in for Outlook's ribbon: shows the add-in's ribbon components (tabs, groups, buttons, split
// buttons, menus) as plain buttons and drop-down menus named after the control Ids; a click raises
// the component's OnClick with the component as sender.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using AddinExpress.MSO;

namespace OutlookHost
{
    public static class RibbonStrip
    {
        public const ADXRibbons Explorer = ADXRibbons.OutlookExplorer;
        public const ADXRibbons Inspector = ADXRibbons.OutlookMailRead | ADXRibbons.OutlookMailCompose;

        private static string Caption(ADXRibbonComponent c) { return string.IsNullOrEmpty(c.Caption) ? c.Id : c.Caption; }

        /// <summary>Fills the strip with the module's ribbon tabs shown in the given ribbons; afterClick runs after every click.</summary>
        public static void Build(FlowLayoutPanel strip, ADXAddinModule module, ADXRibbons ribbons, Action afterClick)
        {
            var refreshers = new List<Action>();
            var seen = new List<ADXRibbonComponent>();
            Action refresh = () => { foreach (var r in refreshers) r(); };
            EventHandler invalidated = (s, e) => { if (!strip.IsDisposed) refresh(); };
            // Every click re-reads all captions here, whereas Office re-reads a control's label
            // only after it is invalidated; the refresh and afterClick are skipped once the strip
            // is disposed, as when the click closed its inspector window.
            Action<ADXRibbonComponent> click = c => { c.RaiseClick(); if (!strip.IsDisposed) { refresh(); afterClick?.Invoke(); } };
            Func<ADXRibbonComponent, bool> shown = c => (c.Ribbons & ribbons) != 0;
            Action<ADXRibbonComponent> watch = c => { seen.Add(c); c.Invalidated += invalidated; };

            Func<ADXRibbonComponent, Button> button = c =>
            {
                var b = new Button { Name = c.Id, AutoSize = true, Image = c.GetImage(), TextImageRelation = TextImageRelation.ImageAboveText };
                refreshers.Add(() => b.Text = Caption(c));
                return b;
            };
            Func<IEnumerable<ADXRibbonComponent>, ToolStripItem[]> menuItems = null;
            menuItems = items => items.Where(shown).Select(c =>
            {
                watch(c);
                if (c is ADXRibbonMenuSeparator) return new ToolStripSeparator { Name = c.Id };
                var item = new ToolStripMenuItem { Name = c.Id, Image = c.GetImage() };
                refreshers.Add(() => item.Text = Caption(c));
                if (c is ADXRibbonMenu) item.DropDownItems.AddRange(menuItems(c.Controls));
                else item.Click += (s, e) => click(c);
                return (ToolStripItem)item;
            }).ToArray();
            Action<Button, ADXRibbonComponent, IEnumerable<ADXRibbonComponent>> dropDown = (b, c, items) =>
            {
                b.ContextMenuStrip = new ContextMenuStrip { Name = c.Id + "_items" };
                b.ContextMenuStrip.Items.AddRange(menuItems(items));
                b.Click += (s, e) => b.ContextMenuStrip.Show(b, 0, b.Height);
                strip.Controls.Add(b);
            };

            var tabs = module.GetContainer()?.Components.OfType<ADXRibbonTab>() ?? Enumerable.Empty<ADXRibbonTab>();
            foreach (var group in tabs.Where(shown).SelectMany(t => { watch(t); return t.Controls.Where(shown); }))
            {
                watch(group);
                var label = new Label { Name = group.Id, AutoSize = true, Padding = new Padding(0, 8, 0, 0), Font = new Font(strip.Font, FontStyle.Bold) };
                refreshers.Add(() => label.Text = Caption(group) + ":");
                strip.Controls.Add(label);
                foreach (var c in group.Controls.Where(shown))
                {
                    watch(c);
                    if (c is ADXRibbonMenu)
                    {
                        var b = button(c);
                        // Refreshers run in the order added, so the caption is reset just before
                        // the arrow is appended and it never doubles.
                        refreshers.Add(() => b.Text += " \u25BC");
                        dropDown(b, c, c.Controls);
                        continue;
                    }
                    if (c is ADXRibbonMenuSeparator) continue;
                    var main = button(c);
                    main.Click += (s, e) => click(c);
                    strip.Controls.Add(main);
                    if (!(c is ADXRibbonSplitButton)) continue;
                    var arrow = new Button { Name = c.Id + "_menu", Text = "\u25BC", Width = 22 };
                    refreshers.Add(() => arrow.Height = main.GetPreferredSize(Size.Empty).Height);
                    dropDown(arrow, c, c.Controls.SelectMany(m => m is ADXRibbonMenu ? m.Controls.AsEnumerable() : new[] { m }));
                }
            }
            refresh();
            strip.Disposed += (s, e) => { foreach (var c in seen) c.Invalidated -= invalidated; };
        }
    }
}
