// Stands in for the DevExpress bar (DevExpress.XtraBars.Bar with its options and dock enums) that
// 001's frmMain, MenuService, StatusbarService and ToolbarEx (which inherits it) use. A bar is a
// row of item links; once its BarManager is attached to a form it is shown as a real MenuStrip
// (the manager's main menu), StatusStrip (the manager's status bar) or ToolStrip.
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.XtraBars
{
    /// <summary>Side of the form a bar or dock window sits on (0 = not set, taken as Top).</summary>
    public enum BarDockStyle
    {
        Top = 1,
        Bottom = 2,
        Left = 3
    }

    /// <summary>Sides a bar may be docked to.</summary>
    public enum BarCanDockStyle
    {
        Bottom = 2
    }

    public class BarOptions
    {
        private readonly Bar _bar;

        internal BarOptions(Bar bar)
        {
            _bar = bar;
        }

        public bool AllowQuickCustomization { get; set; } = true;
        public bool DrawDragBorder { get; set; } = true;

        /// <summary>Shows a size grip at the right end of a status bar.</summary>
        public bool DrawSizeGrip
        {
            get { return _drawSizeGrip; }
            set { _drawSizeGrip = value; BarRendering.RefreshBar(_bar); }
        }
        private bool _drawSizeGrip;

        /// <summary>Hides the bar (the same as Visible = False).</summary>
        public bool Hidden
        {
            get { return !_bar.Visible; }
            set { _bar.Visible = !value; }
        }

        public bool MultiLine { get; set; }
        public bool RotateWhenVertical { get; set; } = true;
        public bool UseWholeRow { get; set; }
    }

    public class Bar : Component
    {
        private bool _visible = true;
        private int _dockRow;
        private int _dockCol;
        private BarDockStyle _dockStyle;
        private string _text = string.Empty;

        public Bar()
        {
            ItemLinks = new BarItemLinkCollection(this);
            LinksPersistInfo = new LinksPersistInfoCollection(this);
            OptionsBar = new BarOptions(this);
        }

        public Bar(BarManager manager) : this()
        {
            Manager = manager;
        }

        /// <summary>The manager this bar belongs to; set when the bar is added to its Bars.</summary>
        public BarManager Manager { get; internal set; }

        public string BarName { get; set; } = string.Empty;

        public string Text
        {
            get { return _text; }
            set { _text = value ?? string.Empty; if (Strip != null) Strip.Text = _text; }
        }

        public BarCanDockStyle CanDockStyle { get; set; }

        public int DockCol
        {
            get { return _dockCol; }
            set { _dockCol = value; BarRendering.RefreshBar(this); }
        }

        public int DockRow
        {
            get { return _dockRow; }
            set { _dockRow = value; BarRendering.RefreshBar(this); }
        }

        public BarDockStyle DockStyle
        {
            get { return _dockStyle; }
            set { _dockStyle = value; BarRendering.RefreshBar(this); }
        }

        public Point FloatLocation { get; set; }
        public Size FloatSize { get; set; }

        public BarItemLinkCollection ItemLinks { get; }
        public LinksPersistInfoCollection LinksPersistInfo { get; }
        public BarOptions OptionsBar { get; }

        public bool Visible
        {
            get { return _visible; }
            set { _visible = value; BarRendering.RefreshBar(this); }
        }

        public BarItemLink AddItem(BarItem item)
        {
            return ItemLinks.InsertLink(ItemLinks.Count, item);
        }

        /// <summary>Puts a link to item before the given link; with no (or a foreign) link it goes last.</summary>
        public BarItemLink InsertItem(BarItemLink beforeLink, BarItem item)
        {
            int index = beforeLink == null ? -1 : ItemLinks.IndexOf(beforeLink);
            return ItemLinks.InsertLink(index, item);
        }

        /// <summary>The strip that shows this bar once the manager is on a form.</summary>
        internal ToolStrip Strip { get; set; }

        internal BarKind Kind
        {
            get
            {
                if (Manager != null && ReferenceEquals(Manager.MainMenu, this)) return BarKind.MainMenu;
                if (Manager != null && ReferenceEquals(Manager.StatusBar, this)) return BarKind.StatusBar;
                return BarKind.Tool;
            }
        }

        internal System.Windows.Forms.DockStyle Side
        {
            get
            {
                if (Kind == BarKind.StatusBar) return System.Windows.Forms.DockStyle.Bottom;
                switch (_dockStyle)
                {
                    case BarDockStyle.Bottom: return System.Windows.Forms.DockStyle.Bottom;
                    default: return System.Windows.Forms.DockStyle.Top;
                }
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && Strip != null)
            {
                Strip.Parent?.Controls.Remove(Strip);
                Strip.Dispose();
                Strip = null;
            }
            base.Dispose(disposing);
        }
    }

    internal enum BarKind
    {
        Tool,
        MainMenu,
        StatusBar
    }
}
