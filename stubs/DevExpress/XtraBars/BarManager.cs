// Stands in for the DevExpress bar manager (DevExpress.XtraBars.BarManager and its item, bar,
// category and dock-control collections) that 001's frmMain designer, MenuService and ToolbarEx
// use. The manager owns the items and bars; when it is given a form it puts a real MenuStrip,
// ToolStrips and a StatusStrip into the form's BarDockControls and raises ItemClick (with the
// clicked item) when one of them is clicked.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;

namespace DevExpress.XtraBars
{
    /// <summary>
    /// Holds the items, bars, categories and four dock areas, and shows them on a WinForms form.
    /// Once a form is set and every BeginInit has been matched by EndInit, Realize creates any
    /// missing dock areas on the form, builds a strip for each bar, moves the dock windows into
    /// their side areas and fills the strips from the item model. Later changes call
    /// ScheduleRebuild. While the form has a live handle, that call posts a single rebuild through
    /// BeginInvoke, and the pending flag makes repeat calls share it; otherwise the rebuild runs at
    /// once. Clicks on a link come back through RaiseItemClick and raise ItemClick.
    /// </summary>
    public class BarManager : Component, ISupportInitialize
    {
        private Control _form;
        private Bar _mainMenu;
        private Bar _statusBar;
        private ImageList _images;
        private int _initCount;
        private bool _rebuildPending;
        internal readonly List<BarDockWindow> DockWindows = new List<BarDockWindow>();

        public BarManager()
        {
            Items = new BarManagerItems(this);
            Bars = new Bars(this);
            Categories = new BarManagerCategories();
            DockControls = new BarDockControls(this);
        }

        public event ItemClickEventHandler ItemClick;

        public BarManagerItems Items { get; }
        public Bars Bars { get; }
        public BarManagerCategories Categories { get; }
        public BarDockControls DockControls { get; }
        public BarAndDockingController Controller { get; set; }
        public int MaxItemId { get; set; }

        /// <summary>The form the bars and dock windows are shown on.</summary>
        public Control Form
        {
            get { return _form; }
            set
            {
                if (ReferenceEquals(_form, value)) return;
                if (_form != null) _form.HandleCreated -= Form_HandleCreated;
                _form = value;
                if (_form != null) _form.HandleCreated += Form_HandleCreated;
                Realize();
            }
        }

        public Bar MainMenu
        {
            get { return _mainMenu; }
            set { _mainMenu = value; if (value != null) Bars.Add(value); Realize(); }
        }

        public Bar StatusBar
        {
            get { return _statusBar; }
            set { _statusBar = value; if (value != null) Bars.Add(value); Realize(); }
        }

        /// <summary>Images the items' ImageIndex points into.</summary>
        public ImageList Images
        {
            get { return _images; }
            set { _images = value; BarRendering.RefreshAll(this); }
        }

        public void BeginInit()
        {
            _initCount++;
        }

        public void EndInit()
        {
            if (_initCount > 0) _initCount--;
            Realize();
        }

        internal bool Initializing
        {
            get { return _initCount > 0; }
        }

        internal bool IsRealized { get; private set; }

        internal void RaiseItemClick(ItemClickEventArgs e)
        {
            ItemClick?.Invoke(this, e);
        }

        /// <summary>Builds the strips and places the dock windows once a form is known and set-up has ended.</summary>
        internal void Realize()
        {
            if (_form == null || Initializing) return;
            DockControls.EnsureSides(_form);
            IsRealized = true;
            foreach (var bar in Bars.ToList()) BarRendering.RealizeBar(this, bar);
            foreach (var w in DockWindows) PlaceDockWindow(w);
            RebuildNow();
            var f = _form as System.Windows.Forms.Form;
            if (f != null && _mainMenu?.Strip is MenuStrip ms) f.MainMenuStrip = ms;
        }

        internal void PlaceDockWindow(BarDockWindow w)
        {
            if (!IsRealized) return;
            var side = w.DockStyle == BarDockStyle.Bottom ? DockStyle.Bottom
                     : w.DockStyle == BarDockStyle.Top ? DockStyle.Top
                     : DockStyle.Left;
            var host = DockControls.ForSide(side);
            if (host != null && !ReferenceEquals(w.Parent, host)) host.Controls.Add(w);
            host?.PerformDockLayout();
        }

        /// <summary>Re-creates the strips' items from the model: at once, or after the current message when the form is live.</summary>
        internal void ScheduleRebuild()
        {
            if (!IsRealized) return;
            if (_form != null && _form.IsHandleCreated && !_form.IsDisposed)
            {
                if (_rebuildPending) return;
                _rebuildPending = true;
                try
                {
                    _form.BeginInvoke(new MethodInvoker(RebuildNow));
                }
                catch (InvalidOperationException)
                {
                    RebuildNow();
                }
            }
            else
            {
                RebuildNow();
            }
        }

        internal void RebuildNow()
        {
            _rebuildPending = false;
            if (!IsRealized) return;
            BarRendering.RebuildAll(this);
        }

        private void Form_HandleCreated(object sender, EventArgs e)
        {
            if (_rebuildPending) RebuildNow();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && _form != null) _form.HandleCreated -= Form_HandleCreated;
            base.Dispose(disposing);
        }
    }

    /// <summary>The items a manager owns, found by index or (ignoring case) by name.</summary>
    public class BarManagerItems : IEnumerable<BarItem>
    {
        private readonly BarManager _manager;
        private readonly List<BarItem> _items = new List<BarItem>();

        internal BarManagerItems(BarManager manager)
        {
            _manager = manager;
        }

        public int Count
        {
            get { return _items.Count; }
        }

        public BarItem this[int index]
        {
            get { return _items[index]; }
        }

        /// <summary>The item with this name, or Nothing.</summary>
        public BarItem this[string name]
        {
            get
            {
                if (name == null) return null;
                return _items.FirstOrDefault(i => i.Name == name)
                    ?? _items.FirstOrDefault(i => string.Equals(i.Name, name, StringComparison.OrdinalIgnoreCase));
            }
        }

        public void Add(BarItem item)
        {
            if (item == null || _items.Contains(item)) return;
            _items.Add(item);
            item.Manager = _manager;
        }

        public void AddRange(BarItem[] items)
        {
            if (items == null) return;
            foreach (var i in items) Add(i);
        }

        /// <summary>Takes the item off the manager, and its links off every bar and submenu.</summary>
        public void Remove(BarItem item)
        {
            if (item == null || !_items.Remove(item)) return;
            foreach (var l in item.AllLinks.ToArray()) item.Links.Remove(l);
            var sub = item as BarSubItem;
            if (sub != null) sub.ItemLinks.Clear();
            item.Manager = null;
        }

        public IEnumerator<BarItem> GetEnumerator()
        {
            return ((IEnumerable<BarItem>)_items.ToArray()).GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }
    }

    public class Bars : IEnumerable<Bar>
    {
        private readonly BarManager _manager;
        private readonly List<Bar> _bars = new List<Bar>();

        internal Bars(BarManager manager)
        {
            _manager = manager;
        }

        public int Count
        {
            get { return _bars.Count; }
        }

        public Bar this[int index]
        {
            get { return _bars[index]; }
        }

        public void Add(Bar bar)
        {
            if (bar == null) return;
            if (!_bars.Contains(bar)) _bars.Add(bar);
            bar.Manager = _manager;
            foreach (var l in bar.ItemLinks)
                if (l.Item.Manager == null) _manager.Items.Add(l.Item);
            if (_manager.IsRealized)
            {
                BarRendering.RealizeBar(_manager, bar);
                BarRendering.RenderBar(_manager, bar);
            }
        }

        public void AddRange(Bar[] bars)
        {
            if (bars == null) return;
            foreach (var b in bars) Add(b);
        }

        public IEnumerator<Bar> GetEnumerator()
        {
            return ((IEnumerable<Bar>)_bars.ToArray()).GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }
    }

    public class BarManagerCategories : IEnumerable<BarManagerCategory>
    {
        private readonly List<BarManagerCategory> _list = new List<BarManagerCategory>();

        public int Count
        {
            get { return _list.Count; }
        }

        /// <summary>The category with this name, or Nothing.</summary>
        public BarManagerCategory this[string name]
        {
            get { return _list.FirstOrDefault(c => string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase)); }
        }

        public BarManagerCategory this[int index]
        {
            get { return _list[index]; }
        }

        public void Add(BarManagerCategory category)
        {
            if (category != null && !_list.Contains(category)) _list.Add(category);
        }

        public void AddRange(BarManagerCategory[] categories)
        {
            if (categories == null) return;
            foreach (var c in categories) Add(c);
        }

        internal BarManagerCategory FindByGuid(Guid guid)
        {
            return _list.FirstOrDefault(c => c.Guid == guid);
        }

        public IEnumerator<BarManagerCategory> GetEnumerator()
        {
            return _list.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }
    }

    /// <summary>
    /// The form's four dock areas. In the order added they take the Top, Bottom, Left and Right
    /// sides; missing ones are created on the form.
    /// </summary>
    public class BarDockControls : IEnumerable<BarDockControl>
    {
        private static readonly DockStyle[] SideOrder = { DockStyle.Top, DockStyle.Bottom, DockStyle.Left, DockStyle.Right };
        private readonly BarManager _manager;
        private readonly List<BarDockControl> _list = new List<BarDockControl>();

        internal BarDockControls(BarManager manager)
        {
            _manager = manager;
        }

        public int Count
        {
            get { return _list.Count; }
        }

        public BarDockControl this[int index]
        {
            get { return _list[index]; }
        }

        public void Add(BarDockControl control)
        {
            if (control == null || _list.Contains(control) || _list.Count >= SideOrder.Length) return;
            control.Side = SideOrder[_list.Count];
            control.Manager = _manager;
            _list.Add(control);
        }

        internal BarDockControl ForSide(DockStyle side)
        {
            return _list.FirstOrDefault(c => c.Side == side);
        }

        internal void EnsureSides(Control form)
        {
            var created = new List<BarDockControl>();
            while (_list.Count < SideOrder.Length)
            {
                var c = new BarDockControl();
                Add(c);
                created.Add(c);
            }
            // The sides are docked in reverse order of the form's controls: Top and Bottom first,
            // so they span the whole width, then Left and Right.
            foreach (var side in new[] { DockStyle.Left, DockStyle.Right, DockStyle.Bottom, DockStyle.Top })
            {
                var c = ForSide(side);
                if (created.Contains(c)) form.Controls.Add(c);
            }
        }

        public IEnumerator<BarDockControl> GetEnumerator()
        {
            return _list.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }
    }
}
