// Stand-in for the report engine's sections and report controls, as part 004's ARPreview uses
// them: sections found by name, their controls found by name or enumerated, labels whose Text is
// set in code, controls bound to a data field, and a header shape sent to the back.
using System;
using System.Collections;
using System.Collections.Generic;

namespace DataDynamics.ActiveReports
{
    /// <summary>A band of the report. Its controls are drawn in collection order.</summary>
    public class Section
    {
        private readonly ControlCollection controls;

        public Section()
        {
            controls = new ControlCollection(this);
        }

        public string Name { get; set; }
        public ControlCollection Controls { get { return controls; } }

        /// <summary>Raised each time the section is laid out, after its bound controls got the
        /// current field values, so a handler can still change what is printed.</summary>
        public event EventHandler Format;

        internal void OnFormat()
        {
            Format?.Invoke(this, EventArgs.Empty);
        }
    }

    /// <summary>Printed at the top of every page.</summary>
    public class PageHeader : Section { }

    /// <summary>Printed once before the first detail row (after the first page header).</summary>
    public class GroupHeader : Section { }

    /// <summary>Printed once per data row.</summary>
    public class Detail : Section { }

    /// <summary>Printed at the bottom of every page.</summary>
    public class PageFooter : Section { }

    public class SectionCollection : IEnumerable<Section>
    {
        private readonly List<Section> items = new List<Section>();

        /// <summary>The section of that name (case-insensitive), or null when there is none.</summary>
        public Section this[string name]
        {
            get { return items.Find(s => string.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase)); }
        }

        public int Count { get { return items.Count; } }

        internal void Replace(List<Section> sections)
        {
            items.Clear();
            items.AddRange(sections);
        }

        public IEnumerator<Section> GetEnumerator() { return items.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return items.GetEnumerator(); }
    }

    public class ControlCollection : IEnumerable<ARControl>
    {
        private readonly List<ARControl> items = new List<ARControl>();
        private readonly Section owner;

        internal ControlCollection(Section owner) { this.owner = owner; }

        /// <summary>The control of that name (case-insensitive), or null when there is none.</summary>
        public ARControl this[string name]
        {
            get { return items.Find(c => string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase)); }
        }

        public int Count { get { return items.Count; } }

        internal void Add(ARControl control)
        {
            control.Owner = this;
            items.Add(control);
        }

        internal void Clear() { items.Clear(); }

        internal void MoveToFront(ARControl control)
        {
            if (items.Remove(control))
                items.Insert(0, control);
        }

        public IEnumerator<ARControl> GetEnumerator() { return items.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return items.GetEnumerator(); }
    }

    /// <summary>A control on a section. Position: Line (0-based text line inside the section),
    /// Left and Width in points from the left margin (Width 0 = up to the next control / edge).</summary>
    public class ARControl
    {
        public string Name { get; set; }
        public object Tag { get; set; }
        /// <summary>Name of the report field whose current value the control prints; "" = none.</summary>
        public string DataField { get; set; } = "";
        public string Text { get; set; } = "";
        public int Line { get; set; }
        public float Left { get; set; }
        public float Width { get; set; }
        public float FontSize { get; set; } = 10f;
        public bool Bold { get; set; }

        internal ControlCollection Owner { get; set; }

        /// <summary>Draws the control first, i.e. behind the section's other controls.</summary>
        public void SendToBack()
        {
            Owner?.MoveToFront(this);
        }
    }

    /// <summary>Fixed text (its Text may be set from a resource by the caller).</summary>
    public class Label : ARControl { }

    /// <summary>Prints the value of its DataField, formatted with OutputFormat when the value is
    /// formattable (e.g. "d" for dates, "#,##0.00" for amounts).</summary>
    public class TextBox : ARControl
    {
        public string OutputFormat { get; set; }
    }

    /// <summary>A filled light-grey box behind the section's text (e.g. a header background).</summary>
    public class Shape : ARControl { }
}
