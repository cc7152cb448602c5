// Part of the stand-in for the DevExpress bars (DevExpress.XtraBars): turns a manager's bars and
// item links into real WinForms strips (MenuStrip, ToolStrip, StatusStrip) and their items, keeps
// those items in step with the items' captions, images, check state, visibility and enabled
// state, and routes their clicks back to the item links.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace DevExpress.XtraBars
{
    /// <summary>
    /// Builds a bar's strip in RealizeBar, replacing it when its type no longer matches the bar's
    /// kind, and docks it on its side of the form. RenderBar and RebuildAll clear a strip's items
    /// and make them again through RenderLink and CreateView, which tag each strip item with its
    /// link and record it in both the link's and the item's Views lists, so that RefreshItem and
    /// RefreshLink can copy state back in through ApplyState. LinkAdded, LinkRemoved and
    /// BeginGroupChanged change those items in place, and LinkAdded instead calls
    /// manager.ScheduleRebuild when the link that follows has no strip item in a host. An MDI child
    /// list is filled only when its menu opens.
    /// </summary>
    internal enum StripKind
    {
        MenuBar,
        DropDown,
        ToolBar,
        StatusBar
    }

    internal static class BarRendering
    {
        /// <summary>Creates (or re-creates, when its role changed) the strip of a bar and puts it on its side of the form.</summary>
        internal static void RealizeBar(BarManager manager, Bar bar)
        {
            if (!manager.IsRealized) return;
            var kind = bar.Kind;
            ToolStrip strip = bar.Strip;
            bool fits = strip != null &&
                ((kind == BarKind.MainMenu && strip is MenuStrip) ||
                 (kind == BarKind.StatusBar && strip is StatusStrip) ||
                 (kind == BarKind.Tool && !(strip is MenuStrip) && !(strip is StatusStrip)));
            if (!fits)
            {
                if (strip != null)
                {
                    strip.Parent?.Controls.Remove(strip);
                    strip.Dispose();
                }
                switch (kind)
                {
                    case BarKind.MainMenu:
                        strip = new MenuStrip();
                        break;
                    case BarKind.StatusBar:
                        strip = new StatusStrip();
                        break;
                    default:
                        strip = new ToolStrip { GripStyle = ToolStripGripStyle.Visible };
                        break;
                }
                strip.Dock = DockStyle.None;
                strip.AutoSize = false;
                strip.Tag = bar;
                strip.Text = bar.Text;
                strip.Name = string.IsNullOrEmpty(bar.BarName) ? bar.Text : bar.BarName;
                strip.RenderMode = ToolStripRenderMode.Professional;
                bar.Strip = strip;
            }
            var status = strip as StatusStrip;
            if (status != null) status.SizingGrip = bar.OptionsBar.DrawSizeGrip;
            var host = manager.DockControls.ForSide(bar.Side);
            if (host != null && !ReferenceEquals(strip.Parent, host)) host.Controls.Add(strip);
            host?.PerformDockLayout();
        }

        /// <summary>Called when a bar's place or visibility changed.</summary>
        internal static void RefreshBar(Bar bar)
        {
            var m = bar.Manager;
            if (m == null || !m.IsRealized || bar.Strip == null) return;
            var status = bar.Strip as StatusStrip;
            if (status != null) status.SizingGrip = bar.OptionsBar.DrawSizeGrip;
            var host = m.DockControls.ForSide(bar.Side);
            if (host != null && !ReferenceEquals(bar.Strip.Parent, host)) host.Controls.Add(bar.Strip);
            (bar.Strip.Parent as BarDockControl)?.PerformDockLayout();
        }

        /// <summary>Makes the strip items of one bar again.</summary>
        internal static void RenderBar(BarManager manager, Bar bar)
        {
            var strip = bar.Strip;
            if (strip == null) return;
            var old = strip.Items.Cast<ToolStripItem>().ToList();
            foreach (var o in old)
                foreach (var sv in Subtree(o))
                {
                    var l = sv.Tag as BarItemLink;
                    if (l == null) continue;
                    l.Views.Remove(sv);
                    l.Item.Views.Remove(sv);
                }
            strip.SuspendLayout();
            strip.Items.Clear();
            foreach (var o in old) o.Dispose();
            RenderLinks(manager, bar.ItemLinks, strip.Items, KindOf(bar), null);
            strip.ResumeLayout(true);
            (strip.Parent as BarDockControl)?.PerformDockLayout();
        }

        internal static void RebuildAll(BarManager manager)
        {
            foreach (var item in manager.Items) item.Views.Clear();
            var visited = new HashSet<BarItemLink>();
            foreach (var bar in manager.Bars)
            {
                foreach (var l in bar.ItemLinks) ClearLinkViews(l, visited);
            }
            foreach (var bar in manager.Bars)
            {
                var strip = bar.Strip;
                if (strip == null) continue;
                var old = strip.Items.Cast<ToolStripItem>().ToList();
                strip.SuspendLayout();
                strip.Items.Clear();
                foreach (var o in old) o.Dispose();
                RenderLinks(manager, bar.ItemLinks, strip.Items, KindOf(bar), null);
                strip.ResumeLayout(true);
                (strip.Parent as BarDockControl)?.PerformDockLayout();
            }
        }

        private static StripKind KindOf(Bar bar)
        {
            return bar.Kind == BarKind.MainMenu ? StripKind.MenuBar
                 : bar.Kind == BarKind.StatusBar ? StripKind.StatusBar
                 : StripKind.ToolBar;
        }

        private static void ClearLinkViews(BarItemLink link, HashSet<BarItemLink> visited)
        {
            if (!visited.Add(link)) return;
            link.Views.Clear();
            var sub = link.Item as BarSubItem;
            if (sub == null) return;
            foreach (var l in sub.ItemLinks) ClearLinkViews(l, visited);
        }

        private sealed class Host
        {
            public ToolStripItemCollection Target;
            public StripKind Kind;
            public ToolStripDropDownItem Parent;
        }

        /// <summary>The strip item collections that show a bar's or a submenu's links.</summary>
        private static IEnumerable<Host> HostsOf(BarItemLinkCollection links)
        {
            if (links.OwnerBar != null)
            {
                var bar = links.OwnerBar;
                if (bar.Strip != null) yield return new Host { Target = bar.Strip.Items, Kind = KindOf(bar) };
            }
            else if (links.OwnerSubItem != null)
            {
                foreach (var v in links.OwnerSubItem.Views.OfType<ToolStripDropDownItem>().ToArray())
                    yield return new Host { Target = v.DropDownItems, Kind = StripKind.DropDown, Parent = v };
            }
        }

        /// <summary>Shows a new link in every strip item collection of its bar or submenu, at its place.</summary>
        internal static void LinkAdded(BarItemLinkCollection links, BarItemLink link)
        {
            var manager = links.FindManager();
            if (manager == null || !manager.IsRealized) return;
            int index = links.IndexOf(link);
            foreach (var host in HostsOf(links).ToList())
            {
                int at = host.Target.Count;
                if (index >= 0 && index < links.Count - 1)
                {
                    var next = links[index + 1];
                    var nextView = next.Views.FirstOrDefault(v => host.Target.Contains(v));
                    if (nextView == null)
                    {
                        manager.ScheduleRebuild();
                        return;
                    }
                    at = host.Target.IndexOf(nextView);
                }
                RenderLink(manager, link, host.Target, host.Kind, host.Parent, at);
            }
            LayoutHosts(links);
        }

        /// <summary>Takes a removed link's strip items (and those of its submenu) away.</summary>
        internal static void LinkRemoved(BarItemLinkCollection links, BarItemLink link)
        {
            foreach (var v in link.Views.ToArray())
            {
                foreach (var sv in Subtree(v))
                {
                    var l = sv.Tag as BarItemLink;
                    if (l == null) continue;
                    l.Views.Remove(sv);
                    l.Item.Views.Remove(sv);
                }
                v.Owner?.Items.Remove(v);
                v.Dispose();
            }
            link.Views.Clear();
            LayoutHosts(links);
        }

        private static void LayoutHosts(BarItemLinkCollection links)
        {
            var strip = links.OwnerBar?.Strip;
            (strip?.Parent as BarDockControl)?.PerformDockLayout();
        }

        private static IEnumerable<ToolStripItem> Subtree(ToolStripItem view)
        {
            yield return view;
            var dd = view as ToolStripDropDownItem;
            if (dd == null) yield break;
            foreach (ToolStripItem child in dd.DropDownItems.Cast<ToolStripItem>().ToList())
                foreach (var x in Subtree(child)) yield return x;
        }

        /// <summary>Adds or removes the separator in front of a link's strip items.</summary>
        internal static void BeginGroupChanged(BarItemLink link)
        {
            foreach (var v in link.Views.ToArray())
            {
                if (v is ToolStripSeparator) continue;
                var owner = v.Owner;
                if (owner == null) continue;
                int idx = owner.Items.IndexOf(v);
                var before = idx > 0 ? owner.Items[idx - 1] as ToolStripSeparator : null;
                bool hasOwn = before != null && ReferenceEquals(before.Tag, link);
                if (link.BeginGroup && !hasOwn && idx > 0)
                {
                    var sep = new ToolStripSeparator { Tag = link };
                    link.Views.Insert(0, sep);
                    link.Item.Views.Add(sep);
                    owner.Items.Insert(idx, sep);
                    ApplyState(sep);
                }
                else if (!link.BeginGroup && hasOwn)
                {
                    link.Views.Remove(before);
                    link.Item.Views.Remove(before);
                    owner.Items.Remove(before);
                    before.Dispose();
                }
            }
        }

        private static void RenderLinks(BarManager manager, BarItemLinkCollection links, ToolStripItemCollection target,
            StripKind kind, ToolStripDropDownItem parent)
        {
            foreach (var link in links) RenderLink(manager, link, target, kind, parent, target.Count);
        }

        /// <summary>Makes the strip items of one link (a separator first when it begins a group) at a position.</summary>
        private static void RenderLink(BarManager manager, BarItemLink link, ToolStripItemCollection target,
            StripKind kind, ToolStripDropDownItem parent, int at)
        {
            var item = link.Item;
            if (link.BeginGroup && at > 0)
            {
                var sep = new ToolStripSeparator { Tag = link };
                link.Views.Add(sep);
                item.Views.Add(sep);
                target.Insert(at++, sep);
                ApplyState(sep);
            }
            var view = CreateView(manager, link, kind, parent);
            view.Tag = link;
            view.Name = item.Name;
            link.Views.Add(view);
            item.Views.Add(view);
            target.Insert(at, view);
            ApplyState(view);
            var sub = item as BarSubItem;
            var dd = view as ToolStripDropDownItem;
            if (sub != null && dd != null)
            {
                RenderLinks(manager, sub.ItemLinks, dd.DropDownItems, StripKind.DropDown, dd);
            }
        }

        private static ToolStripItem CreateView(BarManager manager, BarItemLink link, StripKind kind, ToolStripDropDownItem parent)
        {
            var item = link.Item;
            ToolStripItem view;
            if (item is BarSubItem)
            {
                view = kind == StripKind.MenuBar || kind == StripKind.DropDown
                    ? (ToolStripItem)new ToolStripMenuItem()
                    : new ToolStripDropDownButton();
            }
            else if (item is BarMdiChildrenListItem)
            {
                if (parent != null)
                {
                    var placeholder = new ToolStripSeparator();
                    var owner = parent;
                    owner.DropDownOpening += (s, e) => FillMdiList(manager, owner, placeholder);
                    return placeholder;
                }
                var mi = new ToolStripMenuItem();
                mi.DropDownItems.Add(new ToolStripSeparator());
                var ph = (ToolStripSeparator)mi.DropDownItems[0];
                mi.DropDownOpening += (s, e) => FillMdiList(manager, mi, ph);
                view = mi;
            }
            else if (item is BarStaticItem)
            {
                if (kind == StripKind.StatusBar)
                {
                    var st = (BarStaticItem)item;
                    var lbl = new ToolStripStatusLabel();
                    lbl.Spring = st.AutoSize == BarStaticItemSize.Spring;
                    if (!lbl.Spring && st.Width > 0)
                    {
                        lbl.AutoSize = false;
                        lbl.Width = st.Width;
                    }
                    view = lbl;
                }
                else
                {
                    view = new ToolStripLabel();
                }
            }
            else if (kind == StripKind.MenuBar || kind == StripKind.DropDown)
            {
                view = new ToolStripMenuItem();
            }
            else
            {
                view = new ToolStripButton();
            }

            if (!(item is BarSubItem) && !(item is BarStaticItem))
            {
                view.Click += (s, e) => link.PerformClick();
            }
            return view;
        }

        /// <summary>Lists the MDI children after the placeholder when the menu opens; the active one is checked.</summary>
        private static void FillMdiList(BarManager manager, ToolStripDropDownItem owner, ToolStripSeparator placeholder)
        {
            var items = owner.DropDownItems;
            for (int i = items.Count - 1; i >= 0; i--)
                if (items[i].Tag is MdiListEntry) items.RemoveAt(i);
            var form = manager.Form as Form;
            var children = form != null && form.IsMdiContainer ? form.MdiChildren : new Form[0];
            var link = placeholder.Tag as BarItemLink;
            bool linkShown = link == null || IsShown(link);
            int at = items.IndexOf(placeholder);
            placeholder.Available = linkShown && children.Length > 0 && at > 0;
            if (!linkShown || at < 0) return;
            for (int i = 0; i < children.Length; i++)
            {
                var child = children[i];
                var entry = new ToolStripMenuItem(string.Format("&{0} {1}", i + 1, child.Text))
                {
                    Tag = new MdiListEntry(),
                    Checked = ReferenceEquals(child, form.ActiveMdiChild)
                };
                entry.Click += (s, e) => { child.Activate(); };
                items.Insert(at + 1 + i, entry);
            }
        }

        private sealed class MdiListEntry
        {
        }

        private static bool IsShown(BarItemLink link)
        {
            return link.Visible && link.Item.Visibility != BarItemVisibility.Never;
        }

        /// <summary>Copies an item's state into one of its strip items.</summary>
        private static void ApplyState(ToolStripItem view)
        {
            var link = view.Tag as BarItemLink;
            if (link == null) return;
            var item = link.Item;
            bool shown = IsShown(link);
            if (view is ToolStripSeparator)
            {
                // The MDI list placeholder shows only while it has entries (see FillMdiList).
                view.Available = shown && !(item is BarMdiChildrenListItem);
                return;
            }
            view.Available = shown;
            view.Enabled = item.Enabled;
            view.Text = item.Caption;
            view.ToolTipText = string.IsNullOrEmpty(item.Hint) ? null : item.Hint;
            var image = item.GetImage();
            view.Image = image;
            if (view is ToolStripButton || view is ToolStripDropDownButton)
            {
                view.DisplayStyle = image != null ? ToolStripItemDisplayStyle.Image : ToolStripItemDisplayStyle.Text;
            }
            var button = item as BarButtonItem;
            if (button != null)
            {
                bool check = button.ButtonStyle == BarButtonStyle.Check && button.Down;
                var mi = view as ToolStripMenuItem;
                if (mi != null) mi.Checked = check;
                var tb = view as ToolStripButton;
                if (tb != null) tb.Checked = check;
            }
            var st = item as BarStaticItem;
            var lbl = view as ToolStripStatusLabel;
            if (st != null && lbl != null)
            {
                lbl.TextAlign = st.TextAlignment == StringAlignment.Far ? ContentAlignment.MiddleRight
                              : st.TextAlignment == StringAlignment.Center ? ContentAlignment.MiddleCenter
                              : ContentAlignment.MiddleLeft;
                if (!lbl.Spring && st.Width > 0)
                {
                    lbl.AutoSize = false;
                    lbl.Width = st.Width;
                }
            }
        }

        internal static void RefreshItem(BarItem item)
        {
            foreach (var v in item.Views.ToArray()) ApplyState(v);
        }

        internal static void RefreshAll(BarManager manager)
        {
            if (manager == null) return;
            foreach (var item in manager.Items) RefreshItem(item);
        }

        internal static void RefreshLink(BarItemLink link)
        {
            foreach (var v in link.Views.ToArray())
            {
                ApplyState(v);
                // A strip does not always lay itself out again when an item's Available changes.
                v.Owner?.PerformLayout();
            }
        }
    }
}
