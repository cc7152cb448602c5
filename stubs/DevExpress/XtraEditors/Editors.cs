// Stands in for the DevExpress editors (DevExpress.XtraEditors: TextEdit, DateEdit, LookUpEdit,
// PictureEdit, CheckEdit, and DevExpress.XtraEditors.Controls.PictureSizeMode) that 001's data
// forms place and bind through their EditValue property. Each is a thin subclass of the matching
// WinForms control; EditValue carries the bound value and EditValueChanged lets data binding
// write edits back.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Windows.Forms;

namespace DevExpress.XtraEditors.Controls
{
    /// <summary>How a PictureEdit fits its image.</summary>
    public enum PictureSizeMode
    {
        /// <summary>Shown at its own size from the top-left corner, cut at the edges.</summary>
        Clip = 0
    }
}

namespace DevExpress.XtraEditors
{
    using DevExpress.XtraEditors.Controls;

    internal static class EditValues
    {
        internal static bool IsNull(object value)
        {
            return value == null || value is DBNull;
        }

        /// <summary>Text shown for a value: empty for null, short date for a date without time.</summary>
        internal static string ToText(object value)
        {
            if (IsNull(value)) return string.Empty;
            if (value is DateTime)
            {
                var d = (DateTime)value;
                return d.TimeOfDay == TimeSpan.Zero ? d.ToShortDateString() : d.ToString(CultureInfo.CurrentCulture);
            }
            return Convert.ToString(value, CultureInfo.CurrentCulture);
        }
    }

    /// <summary>A text box whose EditValue is the bound value; the text is the value's display form.</summary>
    public class TextEdit : TextBox
    {
        private object _value;
        private string _valueText = string.Empty;
        private bool _settingValue;

        public event EventHandler EditValueChanged;

        /// <summary>
        /// The value last given, while the text still shows it; once the text is edited, the text
        /// converted to the given value's type (an empty text gives the given kind of empty value).
        /// </summary>
        [Bindable(true)]
        public object EditValue
        {
            get
            {
                if (Text == _valueText) return _value;
                if (_value == null || _value is DBNull || _value is string) return Text;
                if (Text.Length == 0) return DBNull.Value;
                try
                {
                    return Convert.ChangeType(Text, _value.GetType(), CultureInfo.CurrentCulture);
                }
                catch (Exception)
                {
                    return Text;
                }
            }
            set
            {
                if (Equals(value, _value) && Text == _valueText) return;
                _value = value;
                _valueText = EditValues.ToText(value);
                _settingValue = true;
                try
                {
                    Text = _valueText;
                }
                finally
                {
                    _settingValue = false;
                }
                OnEditValueChanged(EventArgs.Empty);
            }
        }

        protected virtual void OnEditValueChanged(EventArgs e)
        {
            EditValueChanged?.Invoke(this, e);
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            if (!_settingValue) OnEditValueChanged(EventArgs.Empty);
        }
    }

    /// <summary>A date picker whose EditValue is the bound date (a DateTime, a date text, or empty).</summary>
    public class DateEdit : DateTimePicker
    {
        private object _value;
        private DateTime _valueDate;
        private bool _valueChecked;
        private bool _settingValue;

        public DateEdit()
        {
            ShowCheckBox = true;
            Format = DateTimePickerFormat.Short;
        }

        public event EventHandler EditValueChanged;

        /// <summary>The picker's date.</summary>
        public System.DateTime DateTime
        {
            get { return Value; }
            set { Value = value; }
        }

        /// <summary>
        /// The value last given, while the picker still shows it; after a change, the chosen date as
        /// a DateTime, or as text when a text was given (a time of day for a time text); unchecked
        /// means empty (Nothing, or DBNull when DBNull was given).
        /// </summary>
        [Bindable(true)]
        public object EditValue
        {
            get
            {
                if (Value == _valueDate && Checked == _valueChecked) return _value;
                if (!Checked) return _value is DBNull ? (object)DBNull.Value : null;
                if (_value is string)
                    return Format == DateTimePickerFormat.Time ? Value.ToLongTimeString() : Value.ToShortDateString();
                return Value;
            }
            set
            {
                _value = value;
                _settingValue = true;
                try
                {
                    DateTime d;
                    if (EditValues.IsNull(value))
                    {
                        Checked = false;
                    }
                    else if (value is DateTime)
                    {
                        Value = (DateTime)value;
                        Checked = true;
                    }
                    else if (System.DateTime.TryParse(Convert.ToString(value, CultureInfo.CurrentCulture), CultureInfo.CurrentCulture, DateTimeStyles.None, out d))
                    {
                        var text = Convert.ToString(value, CultureInfo.CurrentCulture);
                        bool timeOnly = text.Contains(":") && text.IndexOfAny(new[] { '/', '-', '.' }) < 0;
                        Format = timeOnly ? DateTimePickerFormat.Time : DateTimePickerFormat.Short;
                        Value = d;
                        Checked = true;
                    }
                    else
                    {
                        Checked = false;
                    }
                }
                finally
                {
                    _settingValue = false;
                }
                _valueDate = Value;
                _valueChecked = Checked;
                OnEditValueChanged(EventArgs.Empty);
            }
        }

        protected virtual void OnEditValueChanged(EventArgs e)
        {
            EditValueChanged?.Invoke(this, e);
        }

        protected override void OnValueChanged(EventArgs eventargs)
        {
            base.OnValueChanged(eventargs);
            if (!_settingValue) OnEditValueChanged(EventArgs.Empty);
        }
    }

    /// <summary>Settings of a LookUpEdit: the list it offers, the member shown and the member stored.</summary>
    public class LookUpEditProperties
    {
        private readonly LookUpEdit _owner;

        internal LookUpEditProperties(LookUpEdit owner)
        {
            _owner = owner;
        }

        public object DataSource
        {
            get { return _owner.DataSource; }
            set { _owner.SetList(value, null, null); }
        }

        public string DisplayMember
        {
            get { return _owner.DisplayMember; }
            set { _owner.SetList(null, value, null); }
        }

        public string ValueMember
        {
            get { return _owner.ValueMember; }
            set { _owner.SetList(null, null, value); }
        }
    }

    /// <summary>A drop-down list whose EditValue is the ValueMember of the chosen row.</summary>
    public class LookUpEdit : ComboBox
    {
        private object _value;
        private bool _settingValue;

        public LookUpEdit()
        {
            DropDownStyle = ComboBoxStyle.DropDownList;
            Properties = new LookUpEditProperties(this);
        }

        public LookUpEditProperties Properties { get; }

        public event EventHandler EditValueChanged;

        /// <summary>The chosen row's value; a value given before the list is loaded is chosen once it is.</summary>
        [Bindable(true)]
        public object EditValue
        {
            get
            {
                if (DataSource != null && SelectedIndex >= 0 && !string.IsNullOrEmpty(ValueMember)) return AsGivenType(SelectedValue);
                if (DataSource == null && SelectedIndex >= 0 && SelectedItem != null) return SelectedItem;
                return _value;
            }
            set
            {
                _value = value;
                SelectValue();
                OnEditValueChanged(EventArgs.Empty);
            }
        }

        internal void SetList(object dataSource, string displayMember, string valueMember)
        {
            _settingValue = true;
            try
            {
                if (displayMember != null) DisplayMember = displayMember;
                if (valueMember != null) ValueMember = valueMember;
                if (dataSource != null) DataSource = dataSource;
            }
            finally
            {
                _settingValue = false;
            }
            SelectValue();
        }

        private void SelectValue()
        {
            _settingValue = true;
            try
            {
                if (EditValues.IsNull(_value))
                {
                    SelectedIndex = -1;
                }
                else if (DataSource != null && !string.IsNullOrEmpty(ValueMember))
                {
                    SelectedIndex = FindValue(_value);
                }
                else if (Items.Count > 0)
                {
                    SelectedIndex = Items.IndexOf(_value);
                }
            }
            finally
            {
                _settingValue = false;
            }
        }

        /// <summary>The row whose value equals the given one; 2 (Integer) finds a row holding 2 (Long).</summary>
        private int FindValue(object value)
        {
            for (int i = 0; i < Items.Count; i++)
            {
                if (SameValue(FilterItemOnProperty(Items[i], ValueMember), value)) return i;
            }
            return -1;
        }

        private static bool SameValue(object a, object b)
        {
            if (Equals(a, b)) return true;
            if (EditValues.IsNull(a) || EditValues.IsNull(b)) return false;
            if (a is IConvertible && b is IConvertible && !(a is string) && !(b is string))
            {
                try
                {
                    return Convert.ToDecimal(a, CultureInfo.InvariantCulture) == Convert.ToDecimal(b, CultureInfo.InvariantCulture);
                }
                catch (Exception)
                {
                    return false;
                }
            }
            return string.Equals(Convert.ToString(a, CultureInfo.InvariantCulture), Convert.ToString(b, CultureInfo.InvariantCulture), StringComparison.Ordinal);
        }

        /// <summary>A row's value in the type of the value given to EditValue (e.g. Integer rather than Long).</summary>
        private object AsGivenType(object selected)
        {
            if (selected == null || EditValues.IsNull(_value) || selected.GetType() == _value.GetType()) return selected;
            if (!(selected is IConvertible)) return selected;
            try
            {
                return Convert.ChangeType(selected, _value.GetType(), CultureInfo.InvariantCulture);
            }
            catch (Exception)
            {
                return selected;
            }
        }

        protected override void OnBindingContextChanged(EventArgs e)
        {
            base.OnBindingContextChanged(e);
            SelectValue();
        }

        protected virtual void OnEditValueChanged(EventArgs e)
        {
            EditValueChanged?.Invoke(this, e);
        }

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            base.OnSelectedIndexChanged(e);
            if (_settingValue) return;
            if (SelectedIndex >= 0) _value = EditValue;
            OnEditValueChanged(EventArgs.Empty);
        }
    }

    /// <summary>Settings of a PictureEdit.</summary>
    public class PictureEditProperties
    {
        private readonly PictureEdit _owner;
        private PictureSizeMode _sizeMode = PictureSizeMode.Clip;

        internal PictureEditProperties(PictureEdit owner)
        {
            _owner = owner;
        }

        public PictureSizeMode SizeMode
        {
            get { return _sizeMode; }
            set
            {
                _sizeMode = value;
                _owner.SizeMode = PictureBoxSizeMode.Normal;
            }
        }
    }

    /// <summary>A picture box whose EditValue is the bound picture (an Image, or the bytes of one).</summary>
    public class PictureEdit : PictureBox
    {
        private object _value;

        public PictureEdit()
        {
            BorderStyle = BorderStyle.Fixed3D;
            Properties = new PictureEditProperties(this);
        }

        public PictureEditProperties Properties { get; }

        public event EventHandler EditValueChanged;

        [Bindable(true)]
        public object EditValue
        {
            get { return _value; }
            set
            {
                _value = value;
                var old = Image;
                Image = ToImage(value);
                if (old != null && !ReferenceEquals(old, value) && !ReferenceEquals(old, Image)) old.Dispose();
                EditValueChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        /// <summary>
        /// Reads an image from bytes; when the bytes carry a header before the picture (as stored
        /// OLE pictures do), reading starts at the first known image signature.
        /// </summary>
        private static Image ToImage(object value)
        {
            if (EditValues.IsNull(value)) return null;
            var img = value as Image;
            if (img != null) return (Image)img.Clone();
            var bytes = value as byte[];
            if (bytes == null || bytes.Length == 0) return null;
            var fromStart = TryRead(bytes, 0);
            if (fromStart != null) return fromStart;
            byte[][] signatures =
            {
                new byte[] { 0x42, 0x4D },             // BMP
                new byte[] { 0x89, 0x50, 0x4E, 0x47 }, // PNG
                new byte[] { 0xFF, 0xD8, 0xFF },       // JPEG
                new byte[] { 0x47, 0x49, 0x46, 0x38 }  // GIF
            };
            for (int i = 1; i < bytes.Length - 4; i++)
            {
                foreach (var sig in signatures)
                {
                    bool match = true;
                    for (int k = 0; k < sig.Length && match; k++) match = bytes[i + k] == sig[k];
                    if (!match) continue;
                    var found = TryRead(bytes, i);
                    if (found != null) return found;
                }
            }
            return null;
        }

        private static Image TryRead(byte[] bytes, int offset)
        {
            try
            {
                using (var ms = new MemoryStream(bytes, offset, bytes.Length - offset))
                using (var img = Image.FromStream(ms))
                {
                    return new Bitmap(img);
                }
            }
            catch (Exception)
            {
                return null;
            }
        }
    }

    /// <summary>Settings of a CheckEdit.</summary>
    public class CheckEditProperties
    {
        private readonly CheckEdit _owner;

        internal CheckEditProperties(CheckEdit owner)
        {
            _owner = owner;
        }

        /// <summary>The text beside the box.</summary>
        public string Caption
        {
            get { return _owner.Text; }
            set { _owner.Text = value; }
        }
    }

    /// <summary>A check box whose EditValue is the bound Boolean.</summary>
    public class CheckEdit : CheckBox
    {
        private bool _settingValue;

        public CheckEdit()
        {
            Properties = new CheckEditProperties(this);
        }

        public CheckEditProperties Properties { get; }

        public event EventHandler EditValueChanged;

        [Bindable(true)]
        public object EditValue
        {
            get { return Checked; }
            set
            {
                _settingValue = true;
                try
                {
                    Checked = !EditValues.IsNull(value) && Convert.ToBoolean(value, CultureInfo.InvariantCulture);
                }
                finally
                {
                    _settingValue = false;
                }
                EditValueChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        protected override void OnCheckedChanged(EventArgs e)
        {
            base.OnCheckedChanged(e);
            if (!_settingValue) EditValueChanged?.Invoke(this, EventArgs.Empty);
        }
    }
}
