using System;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// A number box: typed text that parses as a number is clamped to Minimum..Maximum when the box
    /// is left, text that does not parse goes back to the last value unless <see cref="CanInputText"/>,
    /// and Up/Down step by Increment. <see cref="RangeLabel"/>, when set, shows the range.
    /// </summary>
    public class NumericBox : UserControl
    {
        private readonly TextBox _textBox = new TextBox { Dock = DockStyle.Fill, BorderStyle = BorderStyle.FixedSingle };
        private decimal _value;
        private decimal _minimum;
        private decimal _maximum = 100;
        private Label _rangeLabel;

        public NumericBox()
        {
            Controls.Add(_textBox);
            Size = new Size(120, _textBox.PreferredHeight);
            _textBox.Text = FormatValue(_value);
            _textBox.Validating += (s, e) => CommitText();
            _textBox.Validated += (s, e) => OnValidated(e);
            _textBox.TextChanged += (s, e) => OnTextChanged(e);
            _textBox.KeyDown += TextBox_KeyDown;
        }

        [DefaultValue(typeof(decimal), "0")]
        public decimal Value
        {
            get => _value;
            set
            {
                _value = Clamp(value);
                ValueValid = true;
                _textBox.Text = FormatValue(_value);
            }
        }

        public decimal Minimum
        {
            get => _minimum;
            set { _minimum = value; if (_maximum < value) _maximum = value; Value = _value; ShowRange(); }
        }

        public decimal Maximum
        {
            get => _maximum;
            set { _maximum = value; if (_minimum > value) _minimum = value; Value = _value; ShowRange(); }
        }

        public decimal Increment { get; set; } = 1;

        /// <summary>Number of decimal places shown; -1 shows the value as it is</summary>
        [DefaultValue(-1)]
        public int DecimalPlaces { get; set; } = -1;

        /// <summary>Whether text that is not a number may stay in the box</summary>
        public bool CanInputText { get; set; }

        /// <summary>Whether the text is a number (false once other text was kept)</summary>
        [Browsable(false)]
        public bool ValueValid { get; private set; } = true;

        /// <summary>A label that shows "Minimum - Maximum"</summary>
        public Label RangeLabel
        {
            get => _rangeLabel;
            set { _rangeLabel = value; ShowRange(); }
        }

        public HorizontalAlignment TextAlign
        {
            get => _textBox.TextAlign;
            set => _textBox.TextAlign = value;
        }

        public bool ReadOnly
        {
            get => _textBox.ReadOnly;
            set => _textBox.ReadOnly = value;
        }

        [Browsable(true), EditorBrowsable(EditorBrowsableState.Always), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        public override string Text
        {
            get => _textBox.Text;
            set
            {
                _textBox.Text = value ?? "";
                CommitText();
            }
        }

        public override Color BackColor
        {
            get => _textBox.BackColor;
            set => _textBox.BackColor = value;
        }

        public override Color ForeColor
        {
            get => _textBox.ForeColor;
            set => _textBox.ForeColor = value;
        }

        public void SetRange<T>(Range<T> range) where T : struct, IComparable<T>
        {
            _minimum = ToDecimal(range.Min);
            _maximum = ToDecimal(range.Max);
            if (range.Step.HasValue) Increment = ToDecimal(range.Step.Value);
            Value = _value;
            ShowRange();
        }

        public void SetValue<T>(T value, Range<T> range) where T : struct, IComparable<T>
        {
            SetRange(range);
            SetValue(value);
        }

        public void SetValue<T>(T value)
        {
            var text = Convert.ToString(value, CultureInfo.InvariantCulture);
            if (decimal.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, out var number)) Value = number;
            else Text = text;
        }

        /// <summary>The value as T, or def when the text is not a number</summary>
        public T GetValue<T>(T def) => ValueValid ? (T)Convert.ChangeType(_value, typeof(T), CultureInfo.InvariantCulture) : def;

        private void CommitText()
        {
            var text = _textBox.Text.Trim();
            if (decimal.TryParse(text, NumberStyles.Float, CultureInfo.CurrentCulture, out var number)
                || decimal.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, out number))
            {
                Value = number;
            }
            else if (CanInputText)
            {
                ValueValid = false;
            }
            else
            {
                _textBox.Text = FormatValue(_value);
            }
        }

        private void TextBox_KeyDown(object sender, KeyEventArgs e)
        {
            if (ReadOnly || (e.KeyCode != Keys.Up && e.KeyCode != Keys.Down)) return;
            CommitText();
            if (ValueValid) Value = _value + (e.KeyCode == Keys.Up ? Increment : -Increment);
            e.Handled = true;
        }

        private decimal Clamp(decimal value) => Math.Max(_minimum, Math.Min(_maximum, value));

        private string FormatValue(decimal value) =>
            DecimalPlaces >= 0 ? value.ToString("F" + DecimalPlaces) : value.ToString("0.############");

        private void ShowRange()
        {
            if (_rangeLabel != null) _rangeLabel.Text = FormatValue(_minimum) + " - " + FormatValue(_maximum);
        }

        private static decimal ToDecimal<T>(T value) => Convert.ToDecimal(value, CultureInfo.InvariantCulture);
    }

    public static class NumericUpDownMixIn
    {
        /// <summary>Sets the range (and step) of the box, then the value clamped to it</summary>
        public static void SetValue<T>(this NumericUpDown ctl, T value, Range<T> range) where T : struct, IComparable<T>
        {
            ctl.Minimum = Convert.ToDecimal(range.Min);
            ctl.Maximum = Convert.ToDecimal(range.Max);
            if (range.Step.HasValue) ctl.Increment = Convert.ToDecimal(range.Step.Value);
            ctl.Value = Math.Max(ctl.Minimum, Math.Min(ctl.Maximum, Convert.ToDecimal(value)));
        }
    }
}
