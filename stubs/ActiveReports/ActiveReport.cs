// Stand-in for the report engine's report class, as part 004's ARPreview inherits it: load a
// layout (from an embedded resource or a file), register report fields, run the report (it asks
// for rows through FetchData until EOF) and hand out the printed Document. Run lays out real
// pages: page header, group headers once, one Detail per row, page footer, a new page when the
// next row does not fit (about 50 text lines per page).
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;

namespace DataDynamics.ActiveReports
{
    /// <summary>Arguments of FetchData: the handler fills the report fields for the next row, or
    /// sets EOF when there is none.</summary>
    public class FetchEventArgs : EventArgs
    {
        public bool EOF { get; set; }
    }

    public delegate void FetchEventHandler(object sender, FetchEventArgs eArgs);

    /// <summary>A report field: the value of one data column for the current row.</summary>
    public class Field
    {
        internal Field(string name) { Name = name; }
        public string Name { get; private set; }
        public object Value { get; set; }
    }

    public class FieldCollection : IEnumerable<Field>
    {
        private readonly List<Field> items = new List<Field>();

        /// <summary>The field of that name (case-insensitive), or null.</summary>
        public Field this[string name]
        {
            get { return items.Find(f => string.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase)); }
        }

        public int Count { get { return items.Count; } }

        /// <summary>Adds a field; a name already there is kept as it is.</summary>
        public Field Add(string name)
        {
            Field f = this[name];
            if (f == null)
            {
                f = new Field(name);
                items.Add(f);
            }
            return f;
        }

        public IEnumerator<Field> GetEnumerator() { return items.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return items.GetEnumerator(); }
    }

    public class ActiveReport
    {
        private readonly SectionCollection sections = new SectionCollection();
        private readonly FieldCollection fields = new FieldCollection();
        private global::DataDynamics.ActiveReports.Document.Document document;

        public SectionCollection Sections { get { return sections; } }
        public FieldCollection Fields { get { return fields; } }

        /// <summary>The pages of the last Run (empty before the first Run).</summary>
        public global::DataDynamics.ActiveReports.Document.Document Document
        {
            get { return document ?? (document = new global::DataDynamics.ActiveReports.Document.Document()); }
        }

        /// <summary>Raised once at the start of Run, before the first row is fetched.</summary>
        public event EventHandler DataInitialize;

        /// <summary>Raised for each row; without a handler the report has no rows.</summary>
        public event FetchEventHandler FetchData;

        /// <summary>Loads the layout embedded in type's assembly under resourceName.</summary>
        public void LoadLayout(Type type, string resourceName)
        {
            using (Stream s = type.Assembly.GetManifestResourceStream(resourceName))
            {
                if (s == null)
                    throw new FileNotFoundException("Report layout resource '" + resourceName + "' is not embedded in " + type.Assembly.GetName().Name + ".");
                LayoutReader.Load(s, sections, resourceName);
            }
        }

        /// <summary>Loads the layout file at path (a path written with backslashes also works
        /// where the directory separator is '/').</summary>
        public void LoadLayout(string path)
        {
            string file = path;
            if (!File.Exists(file) && Path.DirectorySeparatorChar != '\\')
                file = path.Replace('\\', Path.DirectorySeparatorChar);
            using (Stream s = File.OpenRead(file))
                LayoutReader.Load(s, sections, path);
        }

        /// <summary>Runs the report into Document. The stand-in always runs synchronously, so the
        /// argument changes nothing.</summary>
        public void Run(bool runInBackground)
        {
            document = new global::DataDynamics.ActiveReports.Document.Document();
            DataInitialize?.Invoke(this, EventArgs.Empty);
            new PageBuilder(this, document).Build(Fetch);
        }

        private bool Fetch()
        {
            FetchEventHandler handler = FetchData;
            if (handler == null) return false;
            FetchEventArgs args = new FetchEventArgs();
            handler(this, args);
            return !args.EOF;
        }
    }
}
