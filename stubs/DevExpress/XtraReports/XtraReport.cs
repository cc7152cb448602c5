// Stands in for the DevExpress report and its bands (DevExpress.XtraReports.UI: XtraReport, Band,
// ReportHeaderBand, PageHeaderBand, GroupHeaderBand, DetailBand, GroupFooterBand,
// PageFooterBand, ReportFooterBand) that 001's rpt* reports inherit and fill. It is a plain
// renderer: CreateDocument lays out the bands' controls with their bound values (the detail band
// once per row of DataSource, sub-reports inside their band) into pages, which ShowPreview shows
// in a WinForms print preview and Print sends to the printer.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace DevExpress.XtraReports.UI
{
    public class XRControlCollection : IEnumerable<XRControl>
    {
        private readonly Band _band;
        private readonly List<XRControl> _list = new List<XRControl>();

        internal XRControlCollection(Band band)
        {
            _band = band;
        }

        public int Count
        {
            get { return _list.Count; }
        }

        public XRControl this[int index]
        {
            get { return _list[index]; }
        }

        public void Add(XRControl control)
        {
            if (control == null || _list.Contains(control)) return;
            control.Band = _band;
            _list.Add(control);
        }

        public void AddRange(XRControl[] controls)
        {
            if (controls == null) return;
            foreach (var c in controls) Add(c);
        }

        public void Remove(XRControl control)
        {
            if (control != null && _list.Remove(control)) control.Band = null;
        }

        public IEnumerator<XRControl> GetEnumerator()
        {
            return _list.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }
    }

    /// <summary>A horizontal strip of the report holding controls.</summary>
    public abstract class Band : Component
    {
        protected Band()
        {
            Controls = new XRControlCollection(this);
            ParentStyleUsing = new StyleUsage();
        }

        public string Name { get; set; } = string.Empty;

        /// <summary>Height in hundredths of an inch (grows when a sub-report needs more room).</summary>
        public int Height { get; set; }

        public Color BackColor { get; set; }
        public StyleUsage ParentStyleUsing { get; }
        public XRControlCollection Controls { get; }
        internal XtraReport Report { get; set; }
    }

    /// <summary>Printed once at the start of the report.</summary>
    public class ReportHeaderBand : Band
    {
    }

    /// <summary>Printed at the top of every page.</summary>
    public class PageHeaderBand : Band
    {
    }

    /// <summary>Printed before the detail rows.</summary>
    public class GroupHeaderBand : Band
    {
    }

    /// <summary>Printed once for each row of the data.</summary>
    public class DetailBand : Band
    {
    }

    /// <summary>Printed after the detail rows.</summary>
    public class GroupFooterBand : Band
    {
    }

    /// <summary>Printed at the bottom of every page.</summary>
    public class PageFooterBand : Band
    {
    }

    /// <summary>Printed once at the end of the report.</summary>
    public class ReportFooterBand : Band
    {
    }

    public class BandCollection : IEnumerable<Band>
    {
        private readonly XtraReport _report;
        private readonly List<Band> _list = new List<Band>();

        internal BandCollection(XtraReport report)
        {
            _report = report;
        }

        public int Count
        {
            get { return _list.Count; }
        }

        public Band this[int index]
        {
            get { return _list[index]; }
        }

        public void Add(Band band)
        {
            if (band == null || _list.Contains(band)) return;
            band.Report = _report;
            _list.Add(band);
        }

        public void AddRange(Band[] bands)
        {
            if (bands == null) return;
            foreach (var b in bands) Add(b);
        }

        internal IEnumerable<T> OfKind<T>() where T : Band
        {
            return _list.OfType<T>();
        }

        public IEnumerator<Band> GetEnumerator()
        {
            return _list.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }
    }

    /// <summary>A report: bands of controls printed over the rows of DataSource.</summary>
    public class XtraReport : Component, ISupportInitialize
    {
        private XtraReportDocument _document;

        public XtraReport()
        {
            Bands = new BandCollection(this);
            StyleSheet = new XRControlStyleSheet();
        }

        public BandCollection Bands { get; }
        public XRControlStyleSheet StyleSheet { get; }

        /// <summary>The data: a list (one detail band per item), a DataTable/DataView, or a single object.</summary>
        public object DataSource { get; set; }

        /// <summary>The row being laid out.</summary>
        internal object CurrentRow { get; set; }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }

        /// <summary>Lays the report out into pages for the current data.</summary>
        public void CreateDocument()
        {
            var doc = new XtraReportDocument(this);
            ReportRenderer.Render(this, doc);
            _document?.Dispose();
            _document = doc;
        }

        /// <summary>
        /// Shows the laid-out pages in a print preview window: the WinForms PrintPreviewDialog when a
        /// printer is installed (it needs one to lay out its pages), otherwise XtraReportPreviewForm.
        /// </summary>
        public void ShowPreview()
        {
            if (_document == null) CreateDocument();
            Form preview;
            if (PrinterInstalled())
            {
                preview = new PrintPreviewDialog
                {
                    Document = _document,
                    Text = "Print preview - " + _document.DocumentName,
                    Width = 900,
                    Height = 700,
                    StartPosition = FormStartPosition.CenterScreen,
                    UseAntiAlias = true,
                    ShowInTaskbar = false
                };
            }
            else
            {
                preview = new XtraReportPreviewForm(_document);
            }
            preview.Show();
        }

        private static bool PrinterInstalled()
        {
            try
            {
                return new System.Drawing.Printing.PrinterSettings().IsValid;
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>Prints the laid-out pages on the default printer.</summary>
        public void Print()
        {
            if (_document == null) CreateDocument();
            _document.PrintController = new System.Drawing.Printing.StandardPrintController();
            _document.Print();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                foreach (var b in Bands.ToList())
                {
                    foreach (var c in b.Controls.ToList()) c.Dispose();
                    b.Dispose();
                }
            }
            base.Dispose(disposing);
        }
    }
}
