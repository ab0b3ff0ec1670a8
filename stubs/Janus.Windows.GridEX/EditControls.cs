// Stands in for the edit controls of the outside grid library Janus.Windows.GridEX (namespace Janus.Windows.GridEX.EditControls),
// built on the Windows Forms text box, up-down and combo box controls.
using System;
using System.ComponentModel;
using System.Globalization;
using System.Windows.Forms;

namespace Janus.Windows.GridEX.Internal
{
    internal static class Alignment
    {
        internal static HorizontalAlignment Of(TextAlignment a) =>
            a == TextAlignment.Center ? HorizontalAlignment.Center : a == TextAlignment.Far ? HorizontalAlignment.Right : HorizontalAlignment.Left;
        internal static TextAlignment From(HorizontalAlignment a) =>
            a == HorizontalAlignment.Center ? TextAlignment.Center : a == HorizontalAlignment.Right ? TextAlignment.Far : TextAlignment.Near;
    }
}

namespace Janus.Windows.GridEX.EditControls
{
    using Janus.Windows.GridEX.Internal;

    [DesignerCategory("Code")]
    public class EditBox : TextBox
    {
        /// <summary>
        /// VisualStyle and VisualStyleManager are only stored in this stub and don't change how the
        /// control is drawn, unlike the Janus controls, which paint in the chosen style.
        /// </summary>
        public Janus.Windows.Common.VisualStyleManager VisualStyleManager { get; set; }
        public VisualStyle VisualStyle { get; set; }
        public TextAlignment TextAlignment { get => Alignment.From(TextAlign); set => TextAlign = Alignment.Of(value); }
    }

    [DesignerCategory("Code")]
    public class MaskedEditBox : MaskedTextBox
    {
        public Janus.Windows.Common.VisualStyleManager VisualStyleManager { get; set; }
        public VisualStyle VisualStyle { get; set; }
        public TextAlignment TextAlignment { get => Alignment.From(TextAlign); set => TextAlign = Alignment.Of(value); }
    }

    /// <summary>An up-down box of whole numbers.</summary>
    [DesignerCategory("Code")]
    public class IntegerUpDown : NumericUpDown
    {
        public IntegerUpDown()
        {
            base.Maximum = int.MaxValue;
            base.Minimum = 0;
        }
        public new int Value { get => (int)base.Value; set => base.Value = Math.Max(base.Minimum, Math.Min(base.Maximum, value)); }
        public new int Maximum { get => (int)base.Maximum; set => base.Maximum = value; }
        public new int Minimum { get => (int)base.Minimum; set => base.Minimum = value; }
        public new int Increment { get => (int)base.Increment; set => base.Increment = value; }
        public int MaxLength { get; set; }
        public UpDownStyle UpDownStyle { get; set; }
        public TextAlignment TextAlignment { get => Alignment.From(TextAlign); set => TextAlign = Alignment.Of(value); }
        public Janus.Windows.Common.VisualStyleManager VisualStyleManager { get; set; }
        public VisualStyle VisualStyle { get; set; }
    }

    /// <summary>A text box for numbers: Value parses the text (empty gives DBNull or 0 by NullBehavior).</summary>
    [DesignerCategory("Code")]
    public class NumericEditBox : TextBox
    {
        private int _digits = 2;

        public NumericEditBox() { TextAlign = HorizontalAlignment.Right; }

        public int DecimalDigits { get => _digits; set { _digits = Math.Max(0, value); } }
        public string FormatString { get; set; }
        public NumericEditNullBehavior NullBehavior { get; set; } = NumericEditNullBehavior.ZeroOnNull;
        public bool UseCompatibleTextRendering { get; set; }
        public Janus.Windows.Common.VisualStyleManager VisualStyleManager { get; set; }
        public VisualStyle VisualStyle { get; set; }
        public TextAlignment TextAlignment { get => Alignment.From(TextAlign); set => TextAlign = Alignment.Of(value); }

        public object Value
        {
            get
            {
                decimal d;
                if (decimal.TryParse(Text, NumberStyles.Number, CultureInfo.CurrentCulture, out d)) return d;
                return NullBehavior == NumericEditNullBehavior.AllowDBNull ? (object)DBNull.Value : 0m;
            }
            set
            {
                if (value == null || value is DBNull) { Text = NullBehavior == NumericEditNullBehavior.AllowDBNull ? "" : Format(0m); return; }
                Text = Format(Convert.ToDecimal(value, CultureInfo.CurrentCulture));
            }
        }

        private string Format(decimal d) => !string.IsNullOrEmpty(FormatString) ? d.ToString(FormatString) : d.ToString("N" + _digits).Replace(NumberFormatInfo.CurrentInfo.NumberGroupSeparator, "");

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            var nf = NumberFormatInfo.CurrentInfo;
            string k = e.KeyChar.ToString();
            if (!char.IsControl(e.KeyChar) && !char.IsDigit(e.KeyChar) && k != nf.NegativeSign && !(k == nf.NumberDecimalSeparator && _digits > 0)) e.Handled = true;
            base.OnKeyPress(e);
        }
    }

    /// <summary>A drop-down list bound like a ComboBox (DataSource, DisplayMember, ValueMember); the layout is kept as given.</summary>
    [DesignerCategory("Code")]
    public class MultiColumnCombo : ComboBox, System.ComponentModel.ISupportInitialize
    {
        public MultiColumnCombo() { DropDownStyle = ComboBoxStyle.DropDownList; }
        public void BeginInit() { }
        public void EndInit() { }
        /// <summary>
        /// The layout is only stored, so this stub drops down a plain one-column list of
        /// DisplayMember texts, unlike Janus, whose drop-down is a grid with the layout's columns.
        /// </summary>
        public GridEXLayout DesignTimeLayout { get; set; }
        public Janus.Windows.Common.VisualStyleManager VisualStyleManager { get; set; }
        public VisualStyle VisualStyle { get; set; }
    }

    /// <summary>A combo box; layout, values member and settings flag are kept as given.</summary>
    [DesignerCategory("Code")]
    public class CheckedComboBox : ComboBox
    {
        /// <summary>
        /// No check boxes are shown in this stub's list, so only one item at a time can be picked,
        /// unlike Janus, whose list lets the user check several items.
        /// </summary>
        public GridEXLayout DesignTimeLayout { get; set; }
        public string ValuesDataMember { get; set; }
        public bool SaveSettings { get; set; }
        public Janus.Windows.Common.VisualStyleManager VisualStyleManager { get; set; }
        public VisualStyle VisualStyle { get; set; }
    }

    [DesignerCategory("Code")]
    public class ValueListUpDown : DomainUpDown
    {
        public Janus.Windows.Common.VisualStyleManager VisualStyleManager { get; set; }
        public VisualStyle VisualStyle { get; set; }
    }
}
