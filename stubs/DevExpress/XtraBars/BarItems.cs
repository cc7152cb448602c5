// Stands in for the DevExpress bar items (DevExpress.XtraBars: BarItem, BarButtonItem, BarSubItem,
// BarStaticItem, BarMdiChildrenListItem, BarItemLink, BarItemLinkCollection, BarManagerCategory,
// LinkPersistInfo, ItemClickEventArgs and the enums) that 001's MenuService, ToolbarEx,
// StatusbarService and frmMain use. Items are a plain model; BarManager shows them as real
// WinForms menu, tool and status strip items (see BarRendering.cs).
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.XtraBars
{
    public enum BarButtonStyle
    {
        Default = 0,
        Check = 1
    }

    public enum BarItemVisibility
    {
        Always = 0,
        Never = 1
    }

    /// <summary>Size rule of a static item; an unset value means "use Width".</summary>
    public enum BarStaticItemSize
    {
        Spring = 1
    }

    public delegate void ItemClickEventHandler(object sender, ItemClickEventArgs e);

    public class ItemClickEventArgs : EventArgs
    {
        public ItemClickEventArgs(BarItem item, BarItemLink link)
        {
            Item = item;
            Link = link;
        }

        public BarItem Item { get; }
        public BarItemLink Link { get; }
    }

    /// <summary>A named group of items (e.g. "Menu", "Command", "Edit", "Main").</summary>
    public class BarManagerCategory
    {
        /// <summary>The category of an item that was given none; its name is empty.</summary>
        internal static readonly BarManagerCategory Unassigned = new BarManagerCategory(string.Empty, Guid.Empty);

        public BarManagerCategory(string name, Guid guid)
        {
            Name = name ?? string.Empty;
            Guid = guid;
        }

        public string Name { get; }
        public Guid Guid { get; }

        public override string ToString() { return Name; }
    }

    /// <summary>Base of every command or text shown on a bar.</summary>
    public abstract class BarItem : Component
    {
        private string _name = string.Empty;
        private string _caption = string.Empty;
        private string _hint = string.Empty;
        private int _imageIndex = -1;
        private bool _enabled = true;
        private BarItemVisibility _visibility = BarItemVisibility.Always;
        private BarManagerCategory _category;
        internal Guid _categoryGuid = Guid.Empty;
        internal readonly List<ToolStripItem> Views = new List<ToolStripItem>();
        internal readonly List<BarItemLink> AllLinks = new List<BarItemLink>();

        protected BarItem()
        {
            Links = BarItemLinkCollection.LinksOf(this);
        }

        public string Name
        {
            get { return _name; }
            set { _name = value ?? string.Empty; foreach (var v in Views) if (!(v is ToolStripSeparator)) v.Name = _name; }
        }

        public string Caption
        {
            get { return _caption; }
            set { _caption = value ?? string.Empty; BarRendering.RefreshItem(this); }
        }

        public string Hint
        {
            get { return _hint; }
            set { _hint = value ?? string.Empty; BarRendering.RefreshItem(this); }
        }

        public int ImageIndex
        {
            get { return _imageIndex; }
            set { _imageIndex = value; BarRendering.RefreshItem(this); }
        }

        public object Tag { get; set; }

        public bool Enabled
        {
            get { return _enabled; }
            set { _enabled = value; BarRendering.RefreshItem(this); }
        }

        public BarItemVisibility Visibility
        {
            get { return _visibility; }
            set { _visibility = value; BarRendering.RefreshItem(this); }
        }

        /// <summary>
        /// The category given, or the manager's category with this item's category Guid, or an
        /// unnamed category; never Nothing.
        /// </summary>
        public BarManagerCategory Category
        {
            get
            {
                if (_category != null) return _category;
                if (Manager != null && _categoryGuid != Guid.Empty)
                {
                    var c = Manager.Categories.FindByGuid(_categoryGuid);
                    if (c != null) return c;
                }
                return BarManagerCategory.Unassigned;
            }
            set { _category = value; }
        }

        /// <summary>Every link that shows this item; removing a link here takes it off its bar or submenu.</summary>
        public BarItemLinkCollection Links { get; }

        /// <summary>The manager whose Items hold this item.</summary>
        public BarManager Manager { get; internal set; }

        /// <summary>Runs a click on one of this item's links and raises the manager's ItemClick.</summary>
        internal virtual void OnLinkClick(BarItemLink link)
        {
            if (!Enabled) return;
            if (Manager != null) Manager.RaiseItemClick(new ItemClickEventArgs(this, link));
        }

        internal Image GetImage()
        {
            var imgs = Manager?.Images;
            if (imgs == null || _imageIndex < 0 || _imageIndex >= imgs.Images.Count) return null;
            return imgs.Images[_imageIndex];
        }
    }

    /// <summary>A command button; with the Check style a click toggles Down.</summary>
    public class BarButtonItem : BarItem
    {
        private bool _down;

        public BarButtonStyle ButtonStyle { get; set; }

        public bool Down
        {
            get { return _down; }
            set { _down = value; BarRendering.RefreshItem(this); }
        }

        internal override void OnLinkClick(BarItemLink link)
        {
            if (!Enabled) return;
            if (ButtonStyle == BarButtonStyle.Check) Down = !Down;
            base.OnLinkClick(link);
        }
    }

    /// <summary>A submenu holding links to other items.</summary>
    public class BarSubItem : BarItem
    {
        public BarSubItem()
        {
            ItemLinks = new BarItemLinkCollection(this);
        }

        public BarItemLinkCollection ItemLinks { get; }

        public BarItemLink AddItem(BarItem item)
        {
            return ItemLinks.InsertLink(ItemLinks.Count, item);
        }
    }

    /// <summary>A piece of text on a bar, such as the status bar's message panel.</summary>
    public class BarStaticItem : BarItem
    {
        private int _width;

        public BarStaticItemSize AutoSize { get; set; }

        public Guid CategoryGuid
        {
            get { return _categoryGuid; }
            set { _categoryGuid = value; }
        }

        public int Id { get; set; }

        public StringAlignment TextAlignment { get; set; }

        public int Width
        {
            get { return _width; }
            set { _width = value; BarRendering.RefreshItem(this); }
        }
    }

    /// <summary>Lists the open MDI child windows of the manager's form, one entry each.</summary>
    public class BarMdiChildrenListItem : BarItem
    {
    }

    /// <summary>One appearance of an item on a bar or in a submenu.</summary>
    public class BarItemLink
    {
        private bool _visible = true;
        private bool _beginGroup;
        internal readonly List<ToolStripItem> Views = new List<ToolStripItem>();

        internal BarItemLink(BarItem item)
        {
            Item = item;
        }

        public BarItem Item { get; }

        /// <summary>The collection (of a bar or a submenu) holding this link, or Nothing once removed.</summary>
        internal BarItemLinkCollection Container { get; set; }

        /// <summary>The bar whose own ItemLinks hold this link; Nothing inside a submenu.</summary>
        public Bar Bar
        {
            get { return Container?.OwnerBar; }
        }

        /// <summary>The item this link shows; its Links collection can take the link off wherever it is.</summary>
        public BarItem OwnerItem
        {
            get { return Item; }
        }

        public bool BeginGroup
        {
            get { return _beginGroup; }
            set
            {
                if (_beginGroup == value) return;
                _beginGroup = value;
                BarRendering.BeginGroupChanged(this);
            }
        }

        public bool Visible
        {
            get { return _visible; }
            set { _visible = value; BarRendering.RefreshLink(this); }
        }

        internal void PerformClick()
        {
            Item.OnLinkClick(this);
        }
    }

    /// <summary>
    /// The links of a bar or submenu, in display order; or, for BarItem.Links, the links showing one
    /// item, where Remove takes a link off its bar or submenu.
    /// </summary>
    public class BarItemLinkCollection : IEnumerable<BarItemLink>
    {
        private readonly List<BarItemLink> _links = new List<BarItemLink>();
        private readonly BarItem _linksOfItem;

        internal BarItemLinkCollection(Bar ownerBar)
        {
            OwnerBar = ownerBar;
        }

        internal BarItemLinkCollection(BarSubItem ownerSubItem)
        {
            OwnerSubItem = ownerSubItem;
        }

        private BarItemLinkCollection(BarItem linksOfItem, bool ofItem)
        {
            _linksOfItem = linksOfItem;
        }

        internal static BarItemLinkCollection LinksOf(BarItem item)
        {
            return new BarItemLinkCollection(item, true);
        }

        internal Bar OwnerBar { get; }
        internal BarSubItem OwnerSubItem { get; }

        private List<BarItemLink> Items
        {
            get { return _linksOfItem != null ? _linksOfItem.AllLinks : _links; }
        }

        public int Count
        {
            get { return Items.Count; }
        }

        public BarItemLink this[int index]
        {
            get { return Items[index]; }
        }

        public int IndexOf(BarItemLink link)
        {
            return Items.IndexOf(link);
        }

        public void Remove(BarItemLink link)
        {
            if (link == null) return;
            if (_linksOfItem != null)
            {
                if (link.Container != null) link.Container.Remove(link);
                return;
            }
            if (!_links.Remove(link)) return;
            link.Container = null;
            link.Item.AllLinks.Remove(link);
            BarRendering.LinkRemoved(this, link);
        }

        public void Clear()
        {
            if (_linksOfItem != null)
            {
                foreach (var l in _linksOfItem.AllLinks.ToArray()) Remove(l);
                return;
            }
            foreach (var l in _links.ToArray()) Remove(l);
        }

        internal BarItemLink InsertLink(int index, BarItem item)
        {
            if (_linksOfItem != null) throw new InvalidOperationException("Links of an item are added through a bar or a submenu.");
            if (item == null) throw new ArgumentNullException(nameof(item));
            var mgr = FindManager();
            if (mgr != null && item.Manager == null) mgr.Items.Add(item);
            var link = new BarItemLink(item) { Container = this };
            if (index < 0 || index > _links.Count) index = _links.Count;
            _links.Insert(index, link);
            item.AllLinks.Add(link);
            BarRendering.LinkAdded(this, link);
            return link;
        }

        internal BarManager FindManager()
        {
            if (OwnerBar != null) return OwnerBar.Manager;
            if (OwnerSubItem != null) return OwnerSubItem.Manager;
            return _linksOfItem?.Manager;
        }

        public IEnumerator<BarItemLink> GetEnumerator()
        {
            return ((IEnumerable<BarItemLink>)Items.ToArray()).GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }
    }

    /// <summary>A link to put on a bar when the bar is set up (the status bar's message item).</summary>
    public class LinkPersistInfo
    {
        public LinkPersistInfo(BarItem item)
        {
            Item = item;
        }

        public BarItem Item { get; }
    }

    public class LinksPersistInfoCollection
    {
        private readonly Bar _bar;

        internal LinksPersistInfoCollection(Bar bar)
        {
            _bar = bar;
        }

        public void AddRange(LinkPersistInfo[] infos)
        {
            if (infos == null) return;
            foreach (var i in infos)
                if (i?.Item != null) _bar.AddItem(i.Item);
        }
    }
}
