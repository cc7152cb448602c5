// Stands in for the DevExpress navigation bar (DevExpress.XtraNavBar: NavBarControl, NavBarGroup,
// NavBarItem, NavBarItemLink, NavBarLinkEventArgs/Handler, NavBarGroupStyle, NavBarImage, and
// DevExpress.XtraNavBar.ViewInfo.AdvExplorerBarViewInfoRegistrator) that 001's Switchboard
// inherits. The control paints its groups as captioned, collapsible sections holding their item
// links (small icons in a list, or large icons above their captions), and raises the item's
// LinkClicked when a link is clicked.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraNavBar.ViewInfo
{
    /// <summary>Names the explorer-bar look (captioned, collapsible groups) that NavBarControl paints.</summary>
    public class AdvExplorerBarViewInfoRegistrator
    {
    }
}

namespace DevExpress.XtraNavBar
{
    using DevExpress.XtraNavBar.ViewInfo;

    public enum NavBarGroupStyle
    {
        SmallIconsText = 0,
        LargeIconsText = 1
    }

    /// <summary>Which image a group shows in its caption.</summary>
    public enum NavBarImage
    {
        Small = 0,
        Large = 1
    }

    public delegate void NavBarLinkEventHandler(object sender, NavBarLinkEventArgs e);

    public class NavBarLinkEventArgs : EventArgs
    {
        public NavBarLinkEventArgs(NavBarItemLink link)
        {
            Link = link;
        }

        public NavBarItemLink Link { get; }
    }

    /// <summary>A command shown in one or more groups.</summary>
    public class NavBarItem
    {
        private string _caption = string.Empty;

        public string Name { get; set; } = string.Empty;

        public string Caption
        {
            get { return _caption; }
            set { _caption = value ?? string.Empty; Control?.Relayout(); }
        }

        public Image SmallImage { get; set; }
        public Image LargeImage { get; set; }

        public event NavBarLinkEventHandler LinkClicked;

        internal NavBarControl Control { get; set; }

        internal void RaiseLinkClicked(object sender, NavBarItemLink link)
        {
            LinkClicked?.Invoke(sender, new NavBarLinkEventArgs(link));
        }
    }

    /// <summary>The appearance of an item inside a group.</summary>
    public class NavBarItemLink
    {
        public NavBarItemLink(NavBarItem item)
        {
            Item = item;
        }

        public NavBarItem Item { get; }

        /// <summary>The linked item's Name.</summary>
        public string ItemName
        {
            get { return Item?.Name; }
        }

        internal NavBarGroup Group { get; set; }
    }

    public class NavLinkCollection : IEnumerable<NavBarItemLink>
    {
        private readonly NavBarGroup _group;
        private readonly List<NavBarItemLink> _list = new List<NavBarItemLink>();

        internal NavLinkCollection(NavBarGroup group)
        {
            _group = group;
        }

        public int Count
        {
            get { return _list.Count; }
        }

        public NavBarItemLink this[int index]
        {
            get { return _list[index]; }
        }

        public NavBarItemLink Add(NavBarItemLink link)
        {
            if (link == null) return null;
            link.Group = _group;
            _list.Add(link);
            _group.Control?.Relayout();
            return link;
        }

        public IEnumerator<NavBarItemLink> GetEnumerator()
        {
            return _list.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }
    }

    /// <summary>A captioned, collapsible section of the nav bar.</summary>
    public class NavBarGroup
    {
        private string _caption = string.Empty;
        private bool _expanded;
        private NavBarGroupStyle _groupStyle;

        public NavBarGroup()
        {
            ItemLinks = new NavLinkCollection(this);
        }

        public string Name { get; set; } = string.Empty;

        public string Caption
        {
            get { return _caption; }
            set { _caption = value ?? string.Empty; Control?.Relayout(); }
        }

        public Image SmallImage { get; set; }
        public Image LargeImage { get; set; }
        public NavBarImage GroupCaptionUseImage { get; set; }

        public NavBarGroupStyle GroupStyle
        {
            get { return _groupStyle; }
            set { _groupStyle = value; Control?.Relayout(); }
        }

        public bool Expanded
        {
            get { return _expanded; }
            set { _expanded = value; Control?.Relayout(); }
        }

        /// <summary>Drawn stretched behind the group's links.</summary>
        public Image BackgroundImage { get; set; }

        /// <summary>Name of the style (in the control's Styles) whose colors fill the group's body.</summary>
        public string StyleBackgroundName { get; set; }

        public NavLinkCollection ItemLinks { get; }

        internal NavBarControl Control { get; set; }
    }

    public class NavBarGroupCollection : IEnumerable<NavBarGroup>
    {
        private readonly NavBarControl _control;
        private readonly List<NavBarGroup> _list = new List<NavBarGroup>();

        internal NavBarGroupCollection(NavBarControl control)
        {
            _control = control;
        }

        public int Count
        {
            get { return _list.Count; }
        }

        public NavBarGroup this[int index]
        {
            get { return _list[index]; }
        }

        /// <summary>The group with this name, or Nothing.</summary>
        public NavBarGroup this[string name]
        {
            get { return _list.FirstOrDefault(g => g.Name == name); }
        }

        public NavBarGroup Add(NavBarGroup group)
        {
            if (group == null) return null;
            group.Control = _control;
            _list.Add(group);
            _control.Relayout();
            return group;
        }

        public void Clear()
        {
            foreach (var g in _list) g.Control = null;
            _list.Clear();
            _control.Relayout();
        }

        public IEnumerator<NavBarGroup> GetEnumerator()
        {
            return _list.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }
    }

    public class NavBarItemCollection : IEnumerable<NavBarItem>
    {
        private readonly NavBarControl _control;
        private readonly List<NavBarItem> _list = new List<NavBarItem>();

        internal NavBarItemCollection(NavBarControl control)
        {
            _control = control;
        }

        public int Count
        {
            get { return _list.Count; }
        }

        public NavBarItem this[int index]
        {
            get { return _list[index]; }
        }

        public NavBarItem Add(NavBarItem item)
        {
            if (item == null) return null;
            item.Control = _control;
            _list.Add(item);
            return item;
        }

        public IEnumerator<NavBarItem> GetEnumerator()
        {
            return _list.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }
    }

    /// <summary>The named styles of a nav bar ("Background", "GroupHeaderActive", "ItemHotTracked", ...).</summary>
    public class ViewStyleCollection
    {
        private readonly NavBarControl _control;
        private readonly Dictionary<string, ViewStyleEx> _styles = new Dictionary<string, ViewStyleEx>(StringComparer.OrdinalIgnoreCase);

        internal ViewStyleCollection(NavBarControl control)
        {
            _control = control;
        }

        /// <summary>Adds the style under the name, or replaces the one already there.</summary>
        public void AddReplace(string name, ViewStyleEx style)
        {
            _styles[name ?? string.Empty] = style;
            _control.Invalidate();
        }

        /// <summary>The style with this name, or Nothing.</summary>
        public ViewStyleEx this[string name]
        {
            get
            {
                ViewStyleEx s;
                return name != null && _styles.TryGetValue(name, out s) ? s : null;
            }
        }
    }

    /// <summary>A scrolling side bar of collapsible groups of clickable links.</summary>
    public class NavBarControl : Panel, ISupportInitialize
    {
        private const int Margin4 = 4;
        private const int HeaderHeight = 26;
        private const int SmallItemHeight = 22;
        private const int LargeItemHeight = 56;

        private readonly List<HitArea> _areas = new List<HitArea>();
        private HitArea _hot;
        private int _initCount;

        public NavBarControl()
        {
            Groups = new NavBarGroupCollection(this);
            Items = new NavBarItemCollection(this);
            Styles = new ViewStyleCollection(this);
            AutoScroll = true;
            DoubleBuffered = true;
            ResizeRedraw = true;
            BackColor = SystemColors.Window;
            BackgroundImageLayout = ImageLayout.Stretch;
        }

        public NavBarGroupCollection Groups { get; }
        public NavBarItemCollection Items { get; }
        public ViewStyleCollection Styles { get; }
        /// <summary>
        /// The list is stored but never read. Painting draws only the groups' and items' own
        /// SmallImage and LargeImage, while the DevExpress control can take images from this list
        /// by index.
        /// </summary>
        public ImageList SmallImages { get; set; }
        /// <summary>
        /// The value is stored but never read. Groups are always painted in the one explorer-bar
        /// look, while in DevExpress the assigned View decides how the control is painted.
        /// </summary>
        public AdvExplorerBarViewInfoRegistrator View { get; set; }

        public void BeginInit()
        {
            _initCount++;
        }

        public void EndInit()
        {
            if (_initCount > 0) _initCount--;
            Relayout();
        }

        private sealed class HitArea
        {
            public Rectangle Bounds; // in content coordinates (without scrolling)
            public NavBarGroup Group;
            public NavBarItemLink Link;
        }

        /// <summary>Works out where each group header and link goes, and repaints.</summary>
        internal void Relayout()
        {
            if (_initCount > 0) return;
            _areas.Clear();
            int width = Math.Max(ClientSize.Width - 2 * Margin4, 20);
            int y = Margin4;
            foreach (var g in Groups)
            {
                _areas.Add(new HitArea { Bounds = new Rectangle(Margin4, y, width, HeaderHeight), Group = g });
                y += HeaderHeight;
                if (g.Expanded)
                {
                    int h = g.GroupStyle == NavBarGroupStyle.LargeIconsText ? LargeItemHeight : SmallItemHeight;
                    y += 2;
                    foreach (var link in g.ItemLinks)
                    {
                        _areas.Add(new HitArea { Bounds = new Rectangle(Margin4, y, width, h), Group = g, Link = link });
                        y += h;
                    }
                    y += 4;
                }
                y += Margin4 + 2;
            }
            AutoScrollMinSize = new Size(0, y);
            Invalidate();
        }

        protected override void OnResize(EventArgs eventargs)
        {
            base.OnResize(eventargs);
            Relayout();
        }

        private HitArea HitTest(Point clientPoint)
        {
            var p = new Point(clientPoint.X - AutoScrollPosition.X, clientPoint.Y - AutoScrollPosition.Y);
            return _areas.FirstOrDefault(a => a.Bounds.Contains(p));
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            var hit = HitTest(e.Location);
            if (!ReferenceEquals(hit, _hot))
            {
                _hot = hit;
                Cursor = hit != null ? Cursors.Hand : Cursors.Default;
                Invalidate();
            }
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);
            _hot = null;
            Invalidate();
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            if (e.Button != MouseButtons.Left) return;
            var hit = HitTest(e.Location);
            if (hit == null) return;
            if (hit.Link == null)
            {
                hit.Group.Expanded = !hit.Group.Expanded;
                return;
            }
            // Only the item's LinkClicked is raised here. The DevExpress NavBarControl also has
            // its own LinkClicked event for clicks on any link, which this control lacks.
            hit.Link.Item?.RaiseLinkClicked(this, hit.Link);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var g = e.Graphics;
            g.SmoothingMode = SmoothingMode.AntiAlias;
            var offset = AutoScrollPosition;
            var headerStyle = Styles["GroupHeaderActive"];
            var headerHotStyle = Styles["GroupHeaderHotTracked"];
            var itemHotStyle = Styles["ItemHotTracked"];
            var headerFont = headerStyle?.Font ?? new Font(Font, FontStyle.Bold);
            foreach (var a in _areas)
            {
                var r = new Rectangle(a.Bounds.X + offset.X, a.Bounds.Y + offset.Y, a.Bounds.Width, a.Bounds.Height);
                if (!r.IntersectsWith(e.ClipRectangle)) continue;
                bool hot = ReferenceEquals(a, _hot);
                if (a.Link == null)
                    PaintHeader(g, r, a.Group, hot ? headerHotStyle?.Font ?? headerFont : headerFont, hot);
                else
                    PaintLink(g, r, a.Link, hot, itemHotStyle);
            }
        }

        private void PaintHeader(Graphics g, Rectangle r, NavBarGroup group, Font font, bool hot)
        {
            var c1 = hot ? SystemColors.GradientActiveCaption : SystemColors.ActiveCaption;
            using (var b = new LinearGradientBrush(r, c1, SystemColors.GradientInactiveCaption, LinearGradientMode.Horizontal))
                g.FillRectangle(b, r);
            int x = r.X + 4;
            var img = group.GroupCaptionUseImage == NavBarImage.Large ? group.LargeImage ?? group.SmallImage : group.SmallImage ?? group.LargeImage;
            if (img != null)
            {
                int s = Math.Min(r.Height - 4, group.GroupCaptionUseImage == NavBarImage.Large ? 24 : 16);
                g.DrawImage(img, new Rectangle(x, r.Y + (r.Height - s) / 2, s, s));
                x += s + 4;
            }
            var textRect = new Rectangle(x, r.Y, r.Right - x - 18, r.Height);
            TextRenderer.DrawText(g, group.Caption, font, textRect, SystemColors.ActiveCaptionText,
                TextFormatFlags.VerticalCenter | TextFormatFlags.Left | TextFormatFlags.EndEllipsis);
            // Chevron: down when collapsed (click opens), up when expanded.
            int cx = r.Right - 11, cy = r.Y + r.Height / 2;
            using (var p = new Pen(SystemColors.ActiveCaptionText, 2))
            {
                if (group.Expanded)
                {
                    g.DrawLines(p, new[] { new Point(cx - 4, cy + 2), new Point(cx, cy - 2), new Point(cx + 4, cy + 2) });
                }
                else
                {
                    g.DrawLines(p, new[] { new Point(cx - 4, cy - 2), new Point(cx, cy + 2), new Point(cx + 4, cy - 2) });
                }
            }
        }

        private void PaintLink(Graphics g, Rectangle r, NavBarItemLink link, bool hot, ViewStyleEx hotStyle)
        {
            var group = link.Group;
            var body = Styles[group?.StyleBackgroundName];
            if (body != null) body.PaintBackground(g, r);
            else
                using (var b = new SolidBrush(Color.FromArgb(40, SystemColors.ActiveCaption))) g.FillRectangle(b, r);
            if (group?.BackgroundImage != null) g.DrawImage(group.BackgroundImage, r);
            var item = link.Item;
            var fore = hot ? SystemColors.HotTrack : ForeColor;
            var font = hot ? new Font(Font, FontStyle.Underline) : Font;
            if (group != null && group.GroupStyle == NavBarGroupStyle.LargeIconsText)
            {
                var img = item.LargeImage ?? item.SmallImage;
                if (img != null) g.DrawImage(img, new Rectangle(r.X + (r.Width - 32) / 2, r.Y + 3, 32, 32));
                TextRenderer.DrawText(g, item.Caption, font, new Rectangle(r.X, r.Y + 36, r.Width, r.Height - 36), fore,
                    TextFormatFlags.HorizontalCenter | TextFormatFlags.Top | TextFormatFlags.EndEllipsis);
            }
            else
            {
                int x = r.X + 8;
                var img = item.SmallImage ?? item.LargeImage;
                if (img != null) g.DrawImage(img, new Rectangle(x, r.Y + (r.Height - 16) / 2, 16, 16));
                x += 22;
                TextRenderer.DrawText(g, item.Caption, font, new Rectangle(x, r.Y, r.Right - x, r.Height), fore,
                    TextFormatFlags.VerticalCenter | TextFormatFlags.Left | TextFormatFlags.EndEllipsis);
            }
            if (hot) font.Dispose();
        }
    }
}
