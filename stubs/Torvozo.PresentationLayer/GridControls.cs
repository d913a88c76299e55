// Stands in for the Torvozo framework's grid controls (TorvoZo.Windows.Forms.GridControls): the column filter dialogs and the object pad's grid.
using System;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace TorvoZo.Windows.Forms.GridControls
{
    /// <summary>
    /// A column's filter dialog; FilterValue is the value of the column's ColumnFilter.
    /// </summary>
    public abstract class FilterDialogBase : Form
    {
        protected readonly TableLayoutPanel Fields = new TableLayoutPanel { Dock = DockStyle.Fill, ColumnCount = 2, Padding = new Padding(6) };

        protected FilterDialogBase()
        {
            ClientSize = new Size(320, 160);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            FlowLayoutPanel buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, FlowDirection = FlowDirection.RightToLeft, Height = 34 };
            buttons.Controls.Add(new Button { Text = "Cancel", DialogResult = DialogResult.Cancel });
            buttons.Controls.Add(new Button { Text = "OK", DialogResult = DialogResult.OK });
            Controls.Add(Fields);
            Controls.Add(buttons);
        }

        public abstract object FilterValue { get; set; }

        protected T AddField<T>(string label, T field) where T : Control
        {
            Fields.Controls.Add(new Label { Text = label, AutoSize = true });
            Fields.Controls.Add(field);
            return field;
        }
    }

    /// <summary>
    /// Picks one of the column's values (OneToOneRelationStruct items).
    /// </summary>
    public class ObjectFilterDialog : FilterDialogBase
    {
        private readonly ListBox _values = new ListBox { Dock = DockStyle.Fill };

        public ObjectFilterDialog()
        {
            Fields.ColumnCount = 1;
            Fields.Controls.Add(_values);
        }

        public void FillValues(object[] values, bool multiSelection)
        {
            _values.Items.Clear();
            _values.Items.AddRange(values);
            _values.SelectionMode = multiSelection ? SelectionMode.MultiExtended : SelectionMode.One;
        }

        public override object FilterValue
        {
            get => _values.SelectedItem;
            set => _values.SelectedItem = value;
        }
    }

    public class TimePeriodFilterDialog : FilterDialogBase
    {
        public class TimePeriod
        {
            public TimePeriod(DateTime from, DateTime to) { From = from; To = to; }
            public DateTime From { get; }
            public DateTime To { get; }
        }

        protected readonly DateTimePicker From;
        protected readonly DateTimePicker To;

        public TimePeriodFilterDialog(string format, DateTime minValue, DateTime maxValue)
        {
            From = AddField("From", new DateTimePicker { Format = DateTimePickerFormat.Custom, CustomFormat = format, Width = 180 });
            To = AddField("To", new DateTimePicker { Format = DateTimePickerFormat.Custom, CustomFormat = format, Width = 180 });
            FilterValue = new TimePeriod(minValue, maxValue);
        }

        public override object FilterValue
        {
            get => new TimePeriod(From.Value, To.Value);
            set
            {
                if (!(value is TimePeriod period)) return;
                From.Value = Clamp(period.From);
                To.Value = Clamp(period.To);
            }
        }

        private static DateTime Clamp(DateTime date)
            => date < DateTimePicker.MinimumDateTime ? DateTimePicker.MinimumDateTime : date > DateTimePicker.MaximumDateTime ? DateTimePicker.MaximumDateTime : date;
    }

    public class DateTimePeriodFilterDialog : TimePeriodFilterDialog
    {
        public class DateTimePeriod : TimePeriod
        {
            public DateTimePeriod(DateTime from, DateTime to, string format, string timeFormat) : base(from, to) { Format = format; TimeFormat = timeFormat; }
            public string Format { get; }
            public string TimeFormat { get; }
        }

        private readonly string _format;
        private readonly string _timeFormat;

        public DateTimePeriodFilterDialog(string format, string timeFormat, DateTime minValue, DateTime maxValue)
            : base(format + " " + timeFormat, minValue, maxValue)
        {
            _format = format;
            _timeFormat = timeFormat;
        }

        public override object FilterValue
        {
            get => new DateTimePeriod(From.Value, To.Value, _format, _timeFormat);
            set => base.FilterValue = value;
        }
    }

    public class IntRangeFilterDialog : FilterDialogBase
    {
        public class IntRange
        {
            public IntRange(int minValue, int maxValue) { MinValue = minValue; MaxValue = maxValue; }
            public int MinValue { get; }
            public int MaxValue { get; }
        }

        private readonly NumericUpDown _min;
        private readonly NumericUpDown _max;

        public IntRangeFilterDialog(int minValue, int maxValue)
        {
            _min = AddField("From", new NumericUpDown { Minimum = int.MinValue, Maximum = int.MaxValue, Width = 120 });
            _max = AddField("To", new NumericUpDown { Minimum = int.MinValue, Maximum = int.MaxValue, Width = 120 });
            FilterValue = new IntRange(minValue, maxValue);
        }

        public override object FilterValue
        {
            get => new IntRange((int)_min.Value, (int)_max.Value);
            set
            {
                if (!(value is IntRange range)) return;
                _min.Value = range.MinValue;
                _max.Value = range.MaxValue;
            }
        }
    }

    /// <summary>
    /// The page of an object pad: selecting rows sets the pad's selection, a column header sorts.
    /// </summary>
    public class ObjectPadGrid : DataGridView
    {
        public ObjectPadGrid(Torvozo.PresentationLayer.ObjectPadWindowManager pad)
        {
            ReadOnly = true;
            AllowUserToAddRows = false;
            AutoGenerateColumns = false;
            SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            MultiSelect = pad.AllowMassiveEdition;
            foreach (ColumnDisplay column in pad.GetColumnsToDisplay())
            {
                DataGridViewTextBoxColumn gridColumn = new DataGridViewTextBoxColumn { Name = column.ColumnName, DataPropertyName = column.ColumnName, HeaderText = column.Caption,
                    SortMode = column.AllowSort ? DataGridViewColumnSortMode.Programmatic : DataGridViewColumnSortMode.NotSortable };
                gridColumn.DefaultCellStyle.Format = column.Format;
                Columns.Add(gridColumn);
            }
            DataSource = pad.ObjectTable;
            SelectionChanged += (sender, e) =>
            {
                // Off its window (closed and disposed), Mono clears the selection: the user's pick stays.
                if (FindForm() == null) return;
                pad.SelectedIds = SelectedRows.Cast<DataGridViewRow>().Select(row => (object)Id(pad, row)).ToArray();
                pad.FocusedId = CurrentRow == null ? null : Id(pad, CurrentRow);
            };
            ColumnHeaderMouseClick += (sender, e) =>
            {
                DataGridViewColumn column = Columns[e.ColumnIndex];
                if (column.SortMode == DataGridViewColumnSortMode.NotSortable) return;
                ListSortDirection direction = column.HeaderCell.SortGlyphDirection == SortOrder.Ascending ? ListSortDirection.Descending : ListSortDirection.Ascending;
                pad.ApplySort(new[] { new ColumnSort(column.Name, direction) });
                foreach (DataGridViewColumn other in Columns) other.HeaderCell.SortGlyphDirection = SortOrder.None;
                column.HeaderCell.SortGlyphDirection = direction == ListSortDirection.Ascending ? SortOrder.Ascending : SortOrder.Descending;
            };
        }

        private static string Id(Torvozo.PresentationLayer.ObjectPadWindowManager pad, DataGridViewRow row)
            => Convert.ToString(((DataRowView)row.DataBoundItem)[pad.ObjectIdProperty]);
    }
}
