// Stands in for the DevExpress dock areas and dock window (DevExpress.XtraBars.BarDockControl,
// BarDockWindow and BarAndDockingController) that 001's frmMain designer uses: the dock areas are
// panels on the form's four sides that stack the bars' strips (top and bottom) or hold the dock
// window (left, with a grip to drag its width); the dock window is a captioned panel (the
// switchboard's) that can be shown and hidden.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace DevExpress.XtraBars
{
    /// <summary>One side of the form where bars or dock windows sit.</summary>
    public class BarDockControl : Panel
    {
        private const int GripWidth = 4;
        private bool _inLayout;
        private bool _dragging;
        private int _dragStartX;
        private int _dragStartWidth;
        private DockStyle _side = DockStyle.Top;

        public BarDockControl()
        {
            Dock = DockStyle.Top;
            Height = 0;
        }

        internal BarManager Manager { get; set; }

        /// <summary>True while this area places its strips or windows.</summary>
        internal bool InLayout
        {
            get { return _inLayout; }
        }

        protected override void OnParentChanged(EventArgs e)
        {
            if (_parent != null) _parent.Resize -= Parent_Resize;
            base.OnParentChanged(e);
            _parent = Parent;
            if (_parent != null) _parent.Resize += Parent_Resize;
        }
        private Control _parent;

        private void Parent_Resize(object sender, EventArgs e)
        {
            if (_side == DockStyle.Left || _side == DockStyle.Right) PerformDockLayout();
        }

        internal DockStyle Side
        {
            get { return _side; }
            set
            {
                _side = value;
                Dock = value;
                if (value == DockStyle.Left || value == DockStyle.Right) Width = 0; else Height = 0;
                PerformDockLayout();
            }
        }

        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            PerformDockLayout();
        }

        protected override void OnControlRemoved(ControlEventArgs e)
        {
            base.OnControlRemoved(e);
            PerformDockLayout();
        }

        protected override void OnLayout(LayoutEventArgs levent)
        {
            base.OnLayout(levent);
            PerformDockLayout();
        }

        /// <summary>Stacks the visible strips by dock row and column, or lines up the shown dock windows.</summary>
        internal void PerformDockLayout()
        {
            if (_inLayout) return;
            _inLayout = true;
            try
            {
                if (_side == DockStyle.Top || _side == DockStyle.Bottom)
                {
                    int y = 0;
                    var strips = Controls.OfType<ToolStrip>()
                        .OrderBy(s => (s.Tag as Bar)?.Kind == BarKind.MainMenu ? 0 : 1)
                        .ThenBy(s => (s.Tag as Bar)?.DockRow ?? 0)
                        .ThenBy(s => (s.Tag as Bar)?.DockCol ?? 0)
                        .ToList();
                    if (_side == DockStyle.Bottom)
                        strips = strips.OrderBy(s => (s.Tag as Bar)?.Kind == BarKind.StatusBar ? 1 : 0).ThenBy(s => (s.Tag as Bar)?.DockRow ?? 0).ToList();
                    foreach (var s in strips)
                    {
                        var bar = s.Tag as Bar;
                        bool show = bar == null || bar.Visible;
                        s.Visible = show;
                        if (!show) continue;
                        int h = StripHeight(s);
                        s.SetBounds(0, y, Width, h);
                        y += h;
                    }
                    foreach (var w in Controls.OfType<BarDockWindow>())
                    {
                        w.Visible = w.DockWindowVisible;
                        if (!w.DockWindowVisible) continue;
                        w.SetBounds(0, y, Width, w.Height);
                        y += w.Height;
                    }
                    if (Height != y) Height = y;
                }
                else
                {
                    // A docked window takes its own width, but at most half of the form, so the
                    // rest of the form stays usable.
                    int formWidth = Parent != null ? Parent.ClientSize.Width : 0;
                    int limit = formWidth > 0 ? Math.Max(40, formWidth / 2) : int.MaxValue;
                    int x = 0;
                    foreach (var w in Controls.OfType<BarDockWindow>())
                    {
                        w.Visible = w.DockWindowVisible;
                        if (!w.DockWindowVisible) continue;
                        int width = Math.Min(w.DockedWidth, limit);
                        w.SetBounds(x, 0, width, Height);
                        x += width;
                    }
                    int total = x > 0 ? x + GripWidth : 0;
                    if (Width != total) Width = total;
                }
            }
            finally
            {
                _inLayout = false;
            }
        }

        /// <summary>One row of the strip: its font's height plus padding, at least the image height.</summary>
        private static int StripHeight(ToolStrip s)
        {
            int text = s.Font.Height + (s is StatusStrip ? 8 : 10);
            int image = s is MenuStrip || s is StatusStrip ? 0 : s.ImageScalingSize.Height + 9;
            return Math.Max(Math.Max(text, image), 22);
        }

        private BarDockWindow LastShownWindow()
        {
            return Controls.OfType<BarDockWindow>().LastOrDefault(w => w.DockWindowVisible);
        }

        private bool OverGrip(int x)
        {
            if (_side != DockStyle.Left && _side != DockStyle.Right) return false;
            return Width > 0 && x >= Width - GripWidth;
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (_dragging)
            {
                var w = LastShownWindow();
                if (w != null)
                {
                    int delta = _side == DockStyle.Left ? e.X - _dragStartX : _dragStartX - e.X;
                    w.Width = Math.Max(40, _dragStartWidth + delta);
                }
                return;
            }
            Cursor = OverGrip(e.X) ? Cursors.VSplit : Cursors.Default;
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            if (e.Button != MouseButtons.Left || !OverGrip(e.X)) return;
            var w = LastShownWindow();
            if (w == null) return;
            _dragging = true;
            _dragStartX = e.X;
            _dragStartWidth = w.Width;
            Capture = true;
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (!_dragging) return;
            _dragging = false;
            Capture = false;
        }
    }

    /// <summary>A captioned panel docked to a side of the manager's form, e.g. the switchboard.</summary>
    public class BarDockWindow : Panel, ISupportInitialize
    {
        private readonly Label _caption;
        private BarManager _manager;
        private bool _shown = true;
        private Color _borderColor = SystemColors.ControlDark;
        private BarDockStyle _dockStyle = BarDockStyle.Left;
        private int _dockedWidth;

        public BarDockWindow()
        {
            _caption = new Label
            {
                Dock = System.Windows.Forms.DockStyle.Top,
                Height = 20,
                TextAlign = ContentAlignment.MiddleLeft,
                BackColor = SystemColors.ActiveCaption,
                ForeColor = SystemColors.ActiveCaptionText,
                Font = new Font(SystemFonts.DefaultFont, FontStyle.Bold)
            };
            Controls.Add(_caption);
            Padding = new Padding(1);
            Width = 200;
            _dockedWidth = Width;
        }

        /// <summary>The width asked for (by Width or by dragging the grip); the dock area may show it narrower.</summary>
        internal int DockedWidth
        {
            get { return _dockedWidth; }
        }

        public string DockCaption
        {
            get { return _caption.Text; }
            set { _caption.Text = value; }
        }

        public int DockCol { get; set; }
        public int DockRow { get; set; }

        public Color DockedBorderColor
        {
            get { return _borderColor; }
            set { _borderColor = value; Invalidate(); }
        }

        public BarDockStyle DockStyle
        {
            get { return _dockStyle; }
            set { _dockStyle = value; _manager?.PlaceDockWindow(this); }
        }

        public Point FloatLocation { get; set; }

        /// <summary>The manager whose form this window is docked on.</summary>
        public BarManager Manager
        {
            get { return _manager; }
            set
            {
                if (ReferenceEquals(_manager, value)) return;
                _manager?.DockWindows.Remove(this);
                _manager = value;
                if (_manager != null)
                {
                    _manager.DockWindows.Add(this);
                    _manager.PlaceDockWindow(this);
                }
            }
        }

        /// <summary>Whether the window is shown (set by ShowDockWindow/HideDockWindow), whatever the form's state.</summary>
        public bool DockWindowVisible
        {
            get { return _shown; }
        }

        public void ShowDockWindow()
        {
            _shown = true;
            Visible = true;
            RelayoutHost();
        }

        public void HideDockWindow()
        {
            _shown = false;
            Visible = false;
            RelayoutHost();
        }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }

        private void RelayoutHost()
        {
            (Parent as BarDockControl)?.PerformDockLayout();
        }

        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            // The caption must dock before the content, so that a Fill content starts below it.
            if (!ReferenceEquals(e.Control, _caption)) _caption.SendToBack();
        }

        protected override void OnSizeChanged(EventArgs e)
        {
            base.OnSizeChanged(e);
            var host = Parent as BarDockControl;
            if (host == null || !host.InLayout) _dockedWidth = Width;
            if (host != null && (host.Dock == System.Windows.Forms.DockStyle.Left || host.Dock == System.Windows.Forms.DockStyle.Right))
                host.PerformDockLayout();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            using (var p = new Pen(_borderColor))
                e.Graphics.DrawRectangle(p, 0, 0, Width - 1, Height - 1);
        }
    }

    /// <summary>Look settings shared by a manager's bars and dock windows.</summary>
    public class BarAndDockingController : Component, ISupportInitialize
    {
        public BarAndDockingController()
        {
        }

        public BarAndDockingController(IContainer container) : this()
        {
            container?.Add(this);
        }

        public DockingAppearances AppearancesDocking { get; } = new DockingAppearances();
        public BarControllerProperties PropertiesBar { get; } = new BarControllerProperties();

        /// <summary>Name of the paint style; the strips use the professional (Office-like) renderer.</summary>
        public string PaintStyleName { get; set; } = string.Empty;

        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }
    }

    public class DockingAppearances
    {
        public AppearanceObject FloatSite { get; } = new AppearanceObject();
    }

    public class AppearanceObject
    {
        public Color ForeColor { get; set; }
        public AppearanceOptions Options { get; } = new AppearanceOptions();
    }

    public class AppearanceOptions
    {
        public bool UseForeColor { get; set; }
    }

    public class BarControllerProperties
    {
        public bool AllowLinkLighting { get; set; } = true;
    }
}
