// Stands in for the Torvozo presentation framework's data controls (Torvozo.PresentationLayer): value holders and the WinForms user controls that edit them (used for additional filters).
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace Torvozo.PresentationLayer
{
    #region Data control managers

    public interface IDataControlManager : IDisposable
    {
        string Text { get; }
        object Value { get; set; }
        bool Modified { get; }
        bool UseSmartKeyboardShowButton { get; }
        event EventHandler ValueChanged;
    }

    public interface IBooleanDataControlManager : IDataControlManager { }

    public interface IStringDataControlManager : IDataControlManager
    {
        int MaxLength { get; }
    }

    public interface IMultilineStringDataControlManager : IStringDataControlManager { }

    public interface IFormatedStringDataControlManager : IStringDataControlManager
    {
        string Format { get; }
    }

    public interface IObjectPadStringDataControlManager : IDataControlManager
    {
        string[] Suggestions { get; }
    }

    public interface INumericDataControlManager : IDataControlManager
    {
        bool AllowDecimal { get; }
        bool AllowNegative { get; }
        decimal MinValue { get; }
        decimal MaxValue { get; }
    }

    public enum DateTimeTypeEnum { DateTime, Date, Time }

    public interface IDateTimeDataControlManager : IDataControlManager
    {
        DateTime MinValue { get; }
        DateTime MaxValue { get; }
        DateTimeTypeEnum DateTimeType { get; }
    }

    public interface IListDataControlManager : IDataControlManager
    {
        ListItem[] Items { get; }
        bool ValueOutsideListAuthorized { get; }
        bool MultiSelectionAuthorized { get; }
        int MaxLengthValueOutsideList { get; }
    }

    public interface IPictureDataControlManager : IDataControlManager
    {
        string PicturePath { get; }
    }

    public interface IObjectPadDataControlManager : IDataControlManager
    {
        void SelectNewValue();
    }

    /// <summary>
    /// Holds the value edited by a data control; another value marks it modified and raises ValueChanged.
    /// </summary>
    public class DataControlManager : IDataControlManager
    {
        private object _value;

        public DataControlManager(string text, object value, bool modified, bool useSmartKeyboardShowButton)
        {
            Text = text;
            _value = value;
            Modified = modified;
            UseSmartKeyboardShowButton = useSmartKeyboardShowButton;
        }

        public string Text { get; }
        public bool Modified { get; protected set; }
        public bool UseSmartKeyboardShowButton { get; }

        public object Value
        {
            get => _value;
            set
            {
                if (Equals(_value, value)) return;
                _value = value;
                Modified = true;
                ValueChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        public event EventHandler ValueChanged;

        public void Dispose() => ValueChanged = null;
    }

    public class BooleanDataControlManager : DataControlManager, IBooleanDataControlManager
    {
        public BooleanDataControlManager(string text, object value, bool modified, bool useSmartKeyboardShowButton)
            : base(text, value, modified, useSmartKeyboardShowButton) { }
    }

    public class StringDataControlManager : DataControlManager, IStringDataControlManager
    {
        public StringDataControlManager(string text, object value, bool modified, bool useSmartKeyboardShowButton, int maxLength)
            : base(text, value, modified, useSmartKeyboardShowButton) { MaxLength = maxLength; }
        public int MaxLength { get; }
    }

    public class MultilineStringDataControlManager : StringDataControlManager, IMultilineStringDataControlManager
    {
        public MultilineStringDataControlManager(string text, object value, bool modified, bool useSmartKeyboardShowButton, int maxLength)
            : base(text, value, modified, useSmartKeyboardShowButton, maxLength) { }
    }

    public class FormatedStringDataControlManager : StringDataControlManager, IFormatedStringDataControlManager
    {
        public FormatedStringDataControlManager(string text, object value, bool modified, bool useSmartKeyboardShowButton, string format, int maxLength)
            : base(text, value, modified, useSmartKeyboardShowButton, maxLength) { Format = format; }
        public string Format { get; }
    }

    public class ObjectPadStringDataControlManager : DataControlManager, IObjectPadStringDataControlManager
    {
        public ObjectPadStringDataControlManager(string text, object value, bool modified, bool useSmartKeyboardShowButton, string[] suggestions)
            : base(text, value, modified, useSmartKeyboardShowButton) { Suggestions = suggestions; }
        public string[] Suggestions { get; }
    }

    public class NumericDataControlManager : DataControlManager, INumericDataControlManager
    {
        public NumericDataControlManager(string text, object value, bool modified, bool useSmartKeyboardShowButton, bool allowDecimal, bool allowNegative, decimal minValue, decimal maxValue)
            : base(text, value, modified, useSmartKeyboardShowButton)
        {
            AllowDecimal = allowDecimal; AllowNegative = allowNegative; MinValue = minValue; MaxValue = maxValue;
        }
        public bool AllowDecimal { get; }
        public bool AllowNegative { get; }
        public decimal MinValue { get; }
        public decimal MaxValue { get; }
    }

    public class DateTimeDataControlManager : DataControlManager, IDateTimeDataControlManager
    {
        public DateTimeDataControlManager(string text, object value, bool modified, bool useSmartKeyboardShowButton, DateTime minValue, DateTime maxValue, DateTimeTypeEnum dateTimeType)
            : base(text, value, modified, useSmartKeyboardShowButton)
        {
            MinValue = minValue; MaxValue = maxValue; DateTimeType = dateTimeType;
        }
        public DateTime MinValue { get; }
        public DateTime MaxValue { get; }
        public DateTimeTypeEnum DateTimeType { get; }
    }

    public class ListDataControlManager : DataControlManager, IListDataControlManager
    {
        public ListDataControlManager(string text, object value, bool modified, bool useSmartKeyboardShowButton, ListItem[] items, bool valueOutsideListAuthorized, bool multiSelectionAuthorized, int maxLengthValueOutsideList)
            : base(text, value, modified, useSmartKeyboardShowButton)
        {
            Items = items; ValueOutsideListAuthorized = valueOutsideListAuthorized; MultiSelectionAuthorized = multiSelectionAuthorized; MaxLengthValueOutsideList = maxLengthValueOutsideList;
        }
        public ListItem[] Items { get; }
        public bool ValueOutsideListAuthorized { get; }
        public bool MultiSelectionAuthorized { get; }
        public int MaxLengthValueOutsideList { get; }
    }

    public class PictureDataControlManager : DataControlManager, IPictureDataControlManager
    {
        public PictureDataControlManager(string text, object value, bool modified, bool useSmartKeyboardShowButton, string picturePath)
            : base(text, value, modified, useSmartKeyboardShowButton) { PicturePath = picturePath; }
        public string PicturePath { get; }
    }

    #endregion

    #region Data controls

    /// <summary>
    /// A caption over an editor kept in step with its manager's value both ways.
    /// </summary>
    public abstract class ControlData : UserControl
    {
        private bool _busy;

        protected ControlData(IDataControlManager manager, Control editor)
        {
            Manager = manager;
            Width = 260;
            editor.Dock = DockStyle.Fill;
            Controls.Add(editor);
            Controls.Add(new Label { Text = manager.Text, Dock = DockStyle.Top, Height = 18 });
            Height = 18 + editor.Height;
            manager.ValueChanged += (sender, e) => ShowValue();
        }

        public IDataControlManager Manager { get; }

        /// <summary>
        /// Shows the manager's value in the editor.
        /// </summary>
        protected void ShowValue()
        {
            if (_busy) return;
            _busy = true;
            try { Show(Manager.Value); }
            finally { _busy = false; }
        }

        /// <summary>
        /// Gives the editor's value to the manager.
        /// </summary>
        protected void TakeValue(object value)
        {
            if (_busy) return;
            _busy = true;
            try { Manager.Value = value; }
            finally { _busy = false; }
        }

        protected abstract void Show(object value);
    }

    public abstract class ControlTextData : ControlData
    {
        private readonly TextBoxBase _box;

        protected ControlTextData(IDataControlManager manager, TextBoxBase box, int maxLength) : base(manager, box)
        {
            _box = box;
            if (maxLength > 0) box.MaxLength = maxLength;
            box.TextChanged += (sender, e) => TakeValue(box.Text);
            ShowValue();
        }

        protected override void Show(object value) => _box.Text = value?.ToString() ?? string.Empty;
    }

    public class ControlStringData : ControlTextData
    {
        public ControlStringData(IStringDataControlManager manager) : base(manager, new TextBox(), manager.MaxLength) { }
    }

    public class ControlMultilineStringData : ControlTextData
    {
        public ControlMultilineStringData(IMultilineStringDataControlManager manager)
            : base(manager, new TextBox { Multiline = true, Height = 60, ScrollBars = ScrollBars.Vertical }, manager.MaxLength) { }
    }

    public class ControlFormatedStringData : ControlTextData
    {
        public ControlFormatedStringData(IFormatedStringDataControlManager manager) : base(manager, new MaskedTextBox(manager.Format ?? string.Empty), manager.MaxLength) { }
    }

    public class ControlObjectPadStringData : ControlTextData
    {
        public ControlObjectPadStringData(IObjectPadStringDataControlManager manager) : base(manager, SuggestingBox(manager.Suggestions), 0) { }

        private static TextBox SuggestingBox(string[] suggestions)
        {
            TextBox box = new TextBox();
            if (suggestions == null) return box;
            box.AutoCompleteCustomSource.AddRange(suggestions);
            box.AutoCompleteSource = AutoCompleteSource.CustomSource;
            box.AutoCompleteMode = AutoCompleteMode.SuggestAppend;
            return box;
        }
    }

    public class ControlBooleanData : ControlData
    {
        private readonly CheckBox _box;

        public ControlBooleanData(IBooleanDataControlManager manager) : this(manager, new CheckBox { Text = manager.Text }) { }

        private ControlBooleanData(IBooleanDataControlManager manager, CheckBox box) : base(manager, box)
        {
            _box = box;
            box.CheckedChanged += (sender, e) => TakeValue(box.Checked);
            ShowValue();
        }

        protected override void Show(object value) => _box.Checked = value is bool isChecked && isChecked;
    }

    public class ControlNumericData : ControlData
    {
        private readonly NumericUpDown _box;

        public ControlNumericData(INumericDataControlManager manager) : this(manager, new NumericUpDown()) { }

        private ControlNumericData(INumericDataControlManager manager, NumericUpDown box) : base(manager, box)
        {
            _box = box;
            box.DecimalPlaces = manager.AllowDecimal ? 2 : 0;
            box.Minimum = manager.AllowNegative ? manager.MinValue : Math.Max(0, manager.MinValue);
            box.Maximum = manager.MaxValue;
            box.ValueChanged += (sender, e) => TakeValue(box.Value);
            ShowValue();
        }

        protected override void Show(object value)
            => _box.Value = Math.Min(_box.Maximum, Math.Max(_box.Minimum, value == null ? 0 : Convert.ToDecimal(value)));
    }

    public class ControlDateTimeData : ControlData
    {
        private readonly DateTimePicker _picker;

        public ControlDateTimeData(IDateTimeDataControlManager manager) : this(manager, new DateTimePicker()) { }

        private ControlDateTimeData(IDateTimeDataControlManager manager, DateTimePicker picker) : base(manager, picker)
        {
            _picker = picker;
            picker.Format = manager.DateTimeType == DateTimeTypeEnum.Date ? DateTimePickerFormat.Short
                : manager.DateTimeType == DateTimeTypeEnum.Time ? DateTimePickerFormat.Time : DateTimePickerFormat.Custom;
            picker.CustomFormat = "g";
            picker.MinDate = Clamp(manager.MinValue);
            picker.MaxDate = Clamp(manager.MaxValue);
            picker.ValueChanged += (sender, e) => TakeValue(picker.Value);
            ShowValue();
        }

        protected override void Show(object value)
        {
            if (value is DateTime date) _picker.Value = date < _picker.MinDate ? _picker.MinDate : date > _picker.MaxDate ? _picker.MaxDate : date;
        }

        private static DateTime Clamp(DateTime date)
            => date < DateTimePicker.MinimumDateTime ? DateTimePicker.MinimumDateTime : date > DateTimePicker.MaximumDateTime ? DateTimePicker.MaximumDateTime : date;
    }

    public class ControlDateData : ControlDateTimeData
    {
        public ControlDateData(IDateTimeDataControlManager manager) : base(manager) { }
    }

    /// <summary>
    /// One choice (a combo box, open to free text when allowed) or several (a checked list).
    /// </summary>
    public class ControlListData : ControlData
    {
        private readonly ComboBox _combo;
        private readonly CheckedListBox _checks;

        public ControlListData(IListDataControlManager manager)
            : this(manager, manager.MultiSelectionAuthorized ? (Control)new CheckedListBox { Height = 80, CheckOnClick = true } : new ComboBox()) { }

        private ControlListData(IListDataControlManager manager, Control editor) : base(manager, editor)
        {
            object[] items = (manager.Items ?? new ListItem[0]).Cast<object>().ToArray();
            _checks = editor as CheckedListBox;
            _combo = editor as ComboBox;
            if (_checks != null)
            {
                _checks.Items.AddRange(items);
                _checks.ItemCheck += (sender, e) => BeginInvokeIfHandled(() => TakeValue(_checks.CheckedItems.Cast<ListItem>().ToArray()));
            }
            else
            {
                _combo.Items.AddRange(items);
                _combo.DropDownStyle = manager.ValueOutsideListAuthorized ? ComboBoxStyle.DropDown : ComboBoxStyle.DropDownList;
                if (manager.MaxLengthValueOutsideList > 0) _combo.MaxLength = manager.MaxLengthValueOutsideList;
                _combo.SelectedIndexChanged += (sender, e) => TakeValue(_combo.SelectedItem);
                _combo.TextUpdate += (sender, e) => TakeValue(_combo.Text);
            }
            ShowValue();
        }

        protected override void Show(object value)
        {
            if (_checks != null)
            {
                ListItem[] chosen = value as ListItem[] ?? (value is ListItem item ? new[] { item } : new ListItem[0]);
                for (int index = 0; index < _checks.Items.Count; index++) _checks.SetItemChecked(index, chosen.Contains(_checks.Items[index]));
            }
            else if (value is ListItem)
                _combo.SelectedItem = value;
            else
                _combo.Text = value?.ToString() ?? string.Empty;
        }

        /// <summary>
        /// ItemCheck comes before the check is made: the value is read once it is.
        /// </summary>
        private void BeginInvokeIfHandled(Action action)
        {
            if (IsHandleCreated) BeginInvoke(action);
            else action();
        }
    }

    /// <summary>
    /// The picture file named by the value, in the manager's picture folder.
    /// </summary>
    public class ControlPictureData : ControlData
    {
        private readonly PictureBox _box;

        public ControlPictureData(IPictureDataControlManager manager) : this(manager, new PictureBox { Height = 120, SizeMode = PictureBoxSizeMode.Zoom }) { }

        private ControlPictureData(IPictureDataControlManager manager, PictureBox box) : base(manager, box)
        {
            _box = box;
            ShowValue();
        }

        protected override void Show(object value)
        {
            string path = ((IPictureDataControlManager)Manager).PicturePath;
            string file = string.IsNullOrEmpty(path) || string.IsNullOrEmpty(value as string) ? null : Path.Combine(path, (string)value);
            _box.Image?.Dispose();
            _box.Image = file != null && File.Exists(file) ? new Bitmap(new MemoryStream(File.ReadAllBytes(file))) : null;
        }
    }

    /// <summary>
    /// The chosen object's text, and a button offering another one.
    /// </summary>
    public class ControlObjectPadData : ControlData
    {
        private readonly TextBox _text;

        public ControlObjectPadData(IObjectPadDataControlManager manager) : this(manager, new Panel { Height = 24 }) { }

        private ControlObjectPadData(IObjectPadDataControlManager manager, Panel panel) : base(manager, panel)
        {
            Button select = new Button { Text = "...", Dock = DockStyle.Right, Width = 30 };
            select.Click += (sender, e) => manager.SelectNewValue();
            _text = new TextBox { ReadOnly = true, Dock = DockStyle.Fill };
            panel.Controls.Add(_text);
            panel.Controls.Add(select);
            ShowValue();
        }

        protected override void Show(object value) => _text.Text = value?.ToString() ?? string.Empty;
    }

    /// <summary>
    /// Data controls one under the other; the ones to dock (lists, multiline texts) get more room.
    /// </summary>
    public class UserControlsDisplayer : UserControl
    {
        public UserControlsDisplayer(List<UserControl> controls, List<UserControl> controlsToDock)
        {
            AutoScroll = true;
            foreach (UserControl control in Enumerable.Reverse(controls))
            {
                control.Dock = DockStyle.Top;
                if (controlsToDock.Contains(control)) control.Height = Math.Max(control.Height, 100);
                Controls.Add(control);
            }
        }
    }

    #endregion
}
