// Stands in for the combo box of Janus.Windows.EditControls (outside Janus WinForms library): a ComboBox whose list
// holds UIComboBoxItem (Text, Value), or is bound to a DataSource through DisplayMember/ValueMember.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Janus.Windows.EditControls
{
    public enum ComboStyle { Combo, DropDownList }

    public class UIComboBoxItemFormatStyle
    {
        public int Alpha { get; set; } = 255;
    }

    public class UIComboBoxItem
    {
        internal UIComboBox Owner;

        public UIComboBoxItem() { }
        public UIComboBoxItem(string text, object value) { Text = text; Value = value; }

        public string Text { get; set; } = "";
        public object Value { get; set; }
        /// <summary>
        /// IsSeparator, ImageIndex and FormatStyle are only stored, and the list shows every item
        /// as plain text. The Janus combo, by contrast, uses them when it draws its list.
        /// </summary>
        public bool IsSeparator { get; set; }
        public int ImageIndex { get; set; } = -1;
        public UIComboBoxItemFormatStyle FormatStyle { get; } = new UIComboBoxItemFormatStyle();
        public int Index => Owner == null ? -1 : Owner.Items.IndexOf(this);
        public override string ToString() => Text ?? "";
    }

    /// <summary>The items of an unbound UIComboBox; other objects are wrapped, their text read through DisplayMember.</summary>
    public class UIComboBoxItemCollection : IEnumerable
    {
        readonly UIComboBox _owner;
        internal UIComboBoxItemCollection(UIComboBox owner) { _owner = owner; }
        ComboBox.ObjectCollection Base => _owner.BaseItems;

        public int Count => Base.Count;

        public UIComboBoxItem this[int index] => Wrap(Base[index]);

        public int Add(UIComboBoxItem item) { item.Owner = _owner; return Base.Add(item); }

        public int Add(object value)
        {
            if (value is UIComboBoxItem item) return Add(item);
            return Add(new UIComboBoxItem(_owner.TextOf(value), value));
        }

        public int Add(string text, object value) => Add(new UIComboBoxItem(text, value));

        public void AddRange(UIComboBoxItem[] items) { foreach (var i in items) Add(i); }
        public void Clear() => Base.Clear();
        public int IndexOf(UIComboBoxItem item) => Base.IndexOf(item);

        internal UIComboBoxItem Wrap(object o)
        {
            if (o == null) return null;
            if (o is UIComboBoxItem i) return i;
            return new UIComboBoxItem(_owner.GetItemText(o), _owner.ValueOf(o)) { Owner = _owner };
        }

        public IEnumerator GetEnumerator()
        {
            for (int i = 0; i < Count; i++) yield return this[i];
        }
    }

    public class UIComboBox : ComboBox
    {
        string _displayMember = "", _valueMember = "", _freeText;
        readonly UIComboBoxItemCollection _items;

        public UIComboBox()
        {
            _items = new UIComboBoxItemCollection(this);
        }

        internal ObjectCollection BaseItems => base.Items;

        public new UIComboBoxItemCollection Items => _items;
        public Common.VisualStyleManager VisualStyleManager { get; set; }
        /// <summary>
        /// ImageList, UseCompatibleTextRendering and VisualStyleManager are only stored in this
        /// stub and change nothing on screen.
        /// </summary>
        public ImageList ImageList { get; set; }
        public bool UseCompatibleTextRendering { get; set; }
        /// <summary>Table (of a DataSet source) or member the list is bound to.</summary>
        public string DataMember { get; set; } = "";

        public ComboStyle ComboStyle
        {
            get => DropDownStyle == ComboBoxStyle.DropDownList ? ComboStyle.DropDownList : ComboStyle.Combo;
            set => DropDownStyle = value == ComboStyle.DropDownList ? ComboBoxStyle.DropDownList : ComboBoxStyle.DropDown;
        }

        public new object DataSource
        {
            get => base.DataSource;
            set
            {
                object src = value;
                if (value is DataSet ds && !string.IsNullOrEmpty(DataMember) && ds.Tables.Contains(DataMember)) src = ds.Tables[DataMember];
                base.DataSource = src;
                if (src != null)
                {
                    base.DisplayMember = _displayMember;
                    base.ValueMember = _valueMember;
                }
            }
        }

        public new string DisplayMember
        {
            get => _displayMember;
            set { _displayMember = value ?? ""; if (base.DataSource != null) base.DisplayMember = _displayMember; }
        }

        public new string ValueMember
        {
            get => _valueMember;
            set { _valueMember = value ?? ""; if (base.DataSource != null) base.ValueMember = _valueMember; }
        }

        public new UIComboBoxItem SelectedItem
        {
            get => SelectedIndex < 0 ? null : _items.Wrap(base.SelectedItem);
            set
            {
                if (value == null) SelectedIndex = -1;
                else if (value.Owner == this) base.SelectedItem = value;
                else SelectedValue = value.Value;
            }
        }

        /// <summary>Bound: the ValueMember of the selected row. Unbound: the selected item's Value.</summary>
        public new object SelectedValue
        {
            get
            {
                if (SelectedIndex < 0) return null;
                return base.DataSource != null ? ValueOf(base.SelectedItem) : (base.SelectedItem as UIComboBoxItem)?.Value;
            }
            set
            {
                int found = -1;
                for (int i = 0; i < base.Items.Count && found < 0; i++)
                {
                    var v = base.DataSource != null ? ValueOf(base.Items[i]) : (base.Items[i] as UIComboBoxItem)?.Value;
                    if (Equals(v, value) || (v != null && value != null && string.Equals(v.ToString(), value.ToString(), StringComparison.OrdinalIgnoreCase)))
                        found = i;
                }
                SelectedIndex = found;
            }
        }

        /// <summary>A text that matches no item of a drop-down list is still shown back by Text (a prompt).</summary>
        public override string Text
        {
            get => SelectedIndex < 0 && DropDownStyle == ComboBoxStyle.DropDownList && _freeText != null ? _freeText : base.Text;
            set
            {
                base.Text = value;
                _freeText = SelectedIndex < 0 ? value : null;
            }
        }

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            if (SelectedIndex >= 0) _freeText = null;
            base.OnSelectedIndexChanged(e);
        }

        internal string TextOf(object o)
        {
            if (o == null) return "";
            if (_displayMember.Length > 0)
            {
                var p = TypeDescriptor.GetProperties(o).Find(_displayMember, true);
                if (p != null) return Convert.ToString(p.GetValue(o));
            }
            return o.ToString();
        }

        internal object ValueOf(object o)
        {
            if (o == null || _valueMember.Length == 0) return o;
            var p = TypeDescriptor.GetProperties(o).Find(_valueMember, true);
            return p != null ? p.GetValue(o) : o;
        }
    }
}
