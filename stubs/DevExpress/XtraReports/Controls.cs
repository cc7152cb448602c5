// Stands in for the DevExpress report controls (DevExpress.XtraReports.UI: XRControl, XRLabel,
// XRLine, XRCheckBox, XRPageBreak, Subreport, XRControlStyle, XRBorderSide, the data bindings
// and the PrintOnPage event for per-page texts) that 001's rpt* report designers create. They are
// plain descriptions of what to draw and where (in hundredths of an inch inside their band);
// ReportRenderer draws them with their bound values.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;

namespace DevExpress.XtraReports.UI
{
    [Flags]
    public enum XRBorderSide
    {
        None = 0
    }

    /// <summary>A named look for report controls: colors, borders and font.</summary>
    public class XRControlStyle
    {
        public XRControlStyle(Color backColor, Color borderColor, XRBorderSide borders, int borderWidth, Font font, Color foreColor)
        {
            BackColor = backColor;
            BorderColor = borderColor;
            Borders = borders;
            BorderWidth = borderWidth;
            Font = font;
            ForeColor = foreColor;
        }

        public Color BackColor { get; set; }
        public Color BorderColor { get; set; }
        public XRBorderSide Borders { get; set; }
        public int BorderWidth { get; set; }
        public Font Font { get; set; }
        public Color ForeColor { get; set; }
    }

    /// <summary>The report's styles by name ("Normal", "Heading1", ...).</summary>
    public class XRControlStyleSheet : IEnumerable<KeyValuePair<string, XRControlStyle>>
    {
        private readonly Dictionary<string, XRControlStyle> _styles = new Dictionary<string, XRControlStyle>(StringComparer.OrdinalIgnoreCase);

        public void Add(string name, XRControlStyle style)
        {
            _styles[name ?? string.Empty] = style;
        }

        /// <summary>The style with this name, or Nothing.</summary>
        public XRControlStyle this[string name]
        {
            get
            {
                XRControlStyle s;
                return name != null && _styles.TryGetValue(name, out s) ? s : null;
            }
        }

        public int Count
        {
            get { return _styles.Count; }
        }

        public IEnumerator<KeyValuePair<string, XRControlStyle>> GetEnumerator()
        {
            return _styles.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }
    }

    /// <summary>Which of the style's settings a control or band takes (True) instead of its own (False).</summary>
    public class StyleUsage
    {
        public bool UseFont { get; set; } = true;
        public bool UseForeColor { get; set; } = true;
        public bool UseBackColor { get; set; } = true;
    }

    /// <summary>
    /// Ties a property of a report control to a member of the data: for each printed row the
    /// member's value (DataMember, a property name or a dotted path) is read from DataSource, or
    /// from the report's current row when DataSource is Nothing or is the report's own data.
    /// </summary>
    public class XRBinding
    {
        public XRBinding(string propertyName, object dataSource, string dataMember)
        {
            PropertyName = propertyName;
            DataSource = dataSource;
            DataMember = dataMember;
        }

        public string PropertyName { get; }
        public object DataSource { get; }
        public string DataMember { get; }
    }

    public class XRBindingCollection : IEnumerable<XRBinding>
    {
        private readonly List<XRBinding> _list = new List<XRBinding>();

        public int Count
        {
            get { return _list.Count; }
        }

        public XRBinding this[int index]
        {
            get { return _list[index]; }
        }

        /// <summary>The binding of this property, or Nothing.</summary>
        public XRBinding this[string propertyName]
        {
            get { return _list.FirstOrDefault(b => string.Equals(b.PropertyName, propertyName, StringComparison.OrdinalIgnoreCase)); }
        }

        /// <summary>Binds the property, replacing an earlier binding of the same property.</summary>
        public XRBinding Add(string propertyName, object dataSource, string dataMember)
        {
            return Add(new XRBinding(propertyName, dataSource, dataMember));
        }

        public XRBinding Add(XRBinding binding)
        {
            if (binding == null) return null;
            var old = this[binding.PropertyName];
            if (old != null) _list.Remove(old);
            _list.Add(binding);
            return binding;
        }

        public void Remove(XRBinding binding)
        {
            _list.Remove(binding);
        }

        public void Clear()
        {
            _list.Clear();
        }

        public IEnumerator<XRBinding> GetEnumerator()
        {
            return _list.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }
    }

    /// <summary>Base of everything placed in a band.</summary>
    public abstract class XRControl : Component
    {
        protected XRControl()
        {
            DataBindings = new XRBindingCollection();
            ParentStyleUsing = new StyleUsage();
            Size = DefaultSize;
        }

        protected virtual Size DefaultSize
        {
            get { return new Size(100, 25); }
        }

        public string Name { get; set; } = string.Empty;

        /// <summary>Position inside the band, in hundredths of an inch.</summary>
        public Point Location { get; set; }

        public Size Size { get; set; }

        public object Tag { get; set; }

        public virtual string Text { get; set; } = string.Empty;

        /// <summary>Own font; used when there is no style or ParentStyleUsing.UseFont is False.</summary>
        public Font Font { get; set; }

        public Color ForeColor { get; set; }
        public Color BackColor { get; set; }

        public ContentAlignment TextAlign { get; set; } = ContentAlignment.TopLeft;

        /// <summary>Name of the report style (in the report's StyleSheet) this control takes its look from.</summary>
        public string StyleName { get; set; }

        public StyleUsage ParentStyleUsing { get; }

        public XRBindingCollection DataBindings { get; }

        /// <summary>The band this control is placed in.</summary>
        internal Band Band { get; set; }

        /// <summary>
        /// Raised for each page the control is printed on, once the report's page count is known
        /// (e.g. for page numbers in a page footer); a handler may set Text for that page.
        /// </summary>
        public event EventHandler<PrintOnPageEventArgs> PrintOnPage;

        internal bool HasPrintOnPage
        {
            get { return PrintOnPage != null; }
        }

        internal void RaisePrintOnPage(int pageIndex, int pageCount)
        {
            PrintOnPage?.Invoke(this, new PrintOnPageEventArgs(pageIndex, pageCount));
        }
    }

    /// <summary>The page a control is printed on (from 0) and the report's number of pages.</summary>
    public class PrintOnPageEventArgs : EventArgs
    {
        public PrintOnPageEventArgs(int pageIndex, int pageCount)
        {
            PageIndex = pageIndex;
            PageCount = pageCount;
        }

        public int PageIndex { get; }
        public int PageCount { get; }
    }

    /// <summary>A piece of text: a caption, or a value when its Text is bound.</summary>
    public class XRLabel : XRControl
    {
    }

    /// <summary>A line across its box (horizontal when wider than high, else vertical).</summary>
    public class XRLine : XRControl
    {
        public int LineWidth { get; set; } = 1;

        protected override Size DefaultSize
        {
            get { return new Size(100, 2); }
        }
    }

    /// <summary>A box with a tick when Checked is True (usually bound to a Boolean).</summary>
    public class XRCheckBox : XRControl
    {
        public bool Checked { get; set; }
    }

    /// <summary>Ends the page: what follows the band holding it starts on a new page.</summary>
    public class XRPageBreak : XRControl
    {
        protected override Size DefaultSize
        {
            get { return new Size(100, 1); }
        }
    }

    /// <summary>
    /// Prints another report (ReportSource) at this place, with its own data; the band grows to
    /// hold it. Binding "DataSource" gives the other report each row's value of a member, e.g.
    /// the row's child collection.
    /// </summary>
    public class Subreport : XRControl
    {
        public XtraReport ReportSource { get; set; }

        /// <summary>The data of ReportSource (Nothing when there is no ReportSource).</summary>
        public object DataSource
        {
            get { return ReportSource?.DataSource; }
            set { if (ReportSource != null) ReportSource.DataSource = value; }
        }

        protected override Size DefaultSize
        {
            get { return new Size(100, 23); }
        }
    }
}
