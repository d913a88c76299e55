// Stands in for the Torvozo framework's object-pad service (Torvozo.Services): the objects of one pad held in a DataTable, with rights, paging, sorting, filters, settings and reports.
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using CrystalDecisions.CrystalReports.Engine;

namespace Torvozo.Services
{
    /// <summary>
    /// The objects of a pad (one row each, its key in the column "Id") with the operator's rights,
    /// the current limitation, filters and sort, one page of PageSize rows at a time; settings,
    /// sorts and filters saved per operator are kept in memory.
    /// </summary>
    public class ObjectPadServiceManager
    {
        private const string cIdColumn = "Id";
        private readonly DataTable _objects;
        private readonly List<KeyValuePair<string, SortEnum>> _sorts = new List<KeyValuePair<string, SortEnum>>();
        private readonly Dictionary<string, object> _saved = new Dictionary<string, object>();
        private FilterView[] _limitation;
        private FilterView[] _filters;
        private AttributeView[] _additionalFilters;

        public ObjectPadServiceManager(DataTable objects)
        {
            _objects = objects;
        }

        #region Set by the host
        public int PageSize { get; set; } = 50;
        public ColumnToDisplayView[] Columns { get; set; }
        public SortView[] DefaultSorts { get; set; }
        public AttributeTypeView[] AdditionalFiltersAttributeTypes { get; set; }
        public ReportView[] Reports { get; set; }
        public List<ObjectPadSettingsView> Settings { get; } = new List<ObjectPadSettingsView>();
        #endregion

        #region Rights
        public ValidationView GetObjectPadRight(LoginView login, ObjectPadFunctionEnum function) => login?.GetRight(function);

        /// <summary>
        /// The operator's right on an object of the pad; none on an object that is not there.
        /// </summary>
        public ValidationView GetObjectRight(LoginView login, ShortView shortView, ObjectFunctionEnum function)
            => (shortView == null || FindRow(shortView.Id) == null) ? new ValidationView(false) : login?.GetRight(function);
        #endregion

        #region Objects and pages
        public ValidationView SetLimitation(LoginView login, ObjectPadLimitationView limitation)
        {
            _limitation = limitation?.Filters;
            return new ValidationView(true);
        }

        public DataTable GetDataTable(LoginView login, int page)
        {
            DataTable table = _objects.Clone();
            foreach (DataRow row in Rows().Skip((page - 1) * PageSize).Take(page < 1 ? 0 : PageSize))
                table.ImportRow(row);
            return table;
        }

        public int GetObjectsQuantity(LoginView login, bool filtered) => filtered ? Rows().Count() : _objects.Rows.Count;

        public int GetPagesQuantity(LoginView login) => (GetObjectsQuantity(login, true) + PageSize - 1) / PageSize;

        /// <summary>
        /// The page holding the object, -1 when the filters leave it out.
        /// </summary>
        public int GetPageFromObject(LoginView login, string id)
        {
            int index = Rows().ToList().FindIndex(row => Convert.ToString(row[cIdColumn]) == id);
            return index < 0 ? -1 : index / PageSize + 1;
        }

        /// <summary>
        /// The object's key and its first other column as text; null when it is not there.
        /// </summary>
        public ShortView GetShortView(LoginView login, string id)
        {
            DataRow row = FindRow(id);
            DataColumn text = _objects.Columns.Cast<DataColumn>().FirstOrDefault(column => column.ColumnName != cIdColumn);
            return row == null ? null : new ShortView(id, text == null ? id : Convert.ToString(row[text]));
        }

        public ColumnToDisplayView[] GetColumnsToDisplay() => Columns;
        public SortView[] GetDefaultColumnsToSort() => DefaultSorts;
        #endregion

        #region Sorts and filters
        /// <summary>
        /// The column sorts after the columns set before it; NoOne takes it out of the sort.
        /// </summary>
        public ValidationView SetSortDirection(string columnName, SortEnum sortDirection)
        {
            if (!_objects.Columns.Contains(columnName)) return new ValidationView(false, "Unknown column: " + columnName);
            _sorts.RemoveAll(sort => sort.Key == columnName);
            if (sortDirection != SortEnum.NoOne) _sorts.Add(new KeyValuePair<string, SortEnum>(columnName, sortDirection));
            return new ValidationView(true);
        }

        /// <summary>
        /// Replaces the column filters; a filter without value or with the widest range filters nothing.
        /// </summary>
        public ValidationView SetFilters(LoginView login, FilterView[] filters)
        {
            _filters = filters;
            return new ValidationView(true);
        }

        public ValidationView SetAdditionalFiltersAttributes(LoginView login, AttributeView[] attributes)
        {
            _additionalFilters = attributes;
            return new ValidationView(true);
        }

        public AttributeTypeView[] GetAdditionalFiltersAttributeTypes(LoginView login) => AdditionalFiltersAttributeTypes;

        public string GetAdditionalFiltersString(LoginView login, AttributeView[] attributes)
            => string.Join(", ", (attributes ?? new AttributeView[0]).Select(attribute =>
                (AdditionalFiltersAttributeTypes?.FirstOrDefault(type => type.Id == attribute.AttributeTypeId)?.StringRepresentation ?? attribute.AttributeTypeId)
                + ": " + ValueText(attribute.Value)));

        /// <summary>
        /// The values of a text column to pick from, unless the column is filtered by free text.
        /// </summary>
        public ShortView[] GetFilterItems(LoginView login, string columnName)
        {
            ColumnToDisplayView column = Columns?.FirstOrDefault(c => c.ColumnName == columnName);
            if (!_objects.Columns.Contains(columnName) || _objects.Columns[columnName].DataType != typeof(string) || (column != null && column.AllowFilterString))
                return null;
            return _objects.Rows.Cast<DataRow>().Select(row => Convert.ToString(row[columnName])).Distinct().OrderBy(value => value)
                .Select(value => new ShortView(value, value)).ToArray();
        }

        public DateRangeFilterView GetFilterDateRange(LoginView login, string columnName)
        {
            List<DateTime> dates = _objects.Rows.Cast<DataRow>().Select(row => row[columnName]).OfType<DateTime>().ToList();
            return dates.Count == 0 ? null : new DateRangeFilterView(columnName, string.Empty, dates.Min(), dates.Max());
        }
        #endregion

        #region Saved settings
        public ObjectPadSettingsView[] RetrieveObjectPadSettings(LoginView login) => Settings.ToArray();

        /// <summary>
        /// Each setting replaces the one kept for its level.
        /// </summary>
        public ValidationView SaveObjectPadSettings(LoginView login, ObjectPadSettingsView[] settings)
        {
            foreach (ObjectPadSettingsView setting in settings)
            {
                Settings.RemoveAll(kept => kept.Level == setting.Level);
                Settings.Add(setting);
            }
            return new ValidationView(true);
        }

        public ValidationView SaveSorts(LoginView login, SortView[] sorts) => Save(login, "Sorts", sorts);
        public SortView[] RetrieveSorts(LoginView login) => (SortView[])Retrieve(login, "Sorts");
        public ValidationView SaveFilters(LoginView login, FilterView[] filters) => Save(login, "Filters", filters);
        public FilterView[] RetrieveFilters(LoginView login) => (FilterView[])Retrieve(login, "Filters");
        public ValidationView SaveAdditionalFiltersAttributes(LoginView login, AttributeView[] attributes) => Save(login, "AdditionalFilters", attributes);
        public AttributeView[] RetrieveAdditionalFiltersAttributes(LoginView login) => (AttributeView[])Retrieve(login, "AdditionalFilters");
        #endregion

        #region Reports
        public ReportView[] GetAdditionalReports(LoginView login) => Reports;

        public ReportDocument GetAdditionalReport(LoginView login, ReportView report)
        {
            ReportDocument document = new ReportDocument { ReportTitle = report.StringRepresentation };
            document.Load(report.FileName);
            return document;
        }

        /// <summary>
        /// The list as the grid shows it: its sort and the keys of the filtered objects.
        /// </summary>
        public ReportDocument GetGridReport(LoginView login)
        {
            ReportDocument document = new ReportDocument { ReportTitle = _objects.TableName };
            foreach (KeyValuePair<string, SortEnum> sort in _sorts)
                document.SortFields.Add(new SortField(sort.Key, sort.Value == SortEnum.Descending ? SortDirection.DescendingOrder : SortDirection.AscendingOrder));
            document.RecordSelectionFormula = "{" + cIdColumn + "} in [" + string.Join(", ", Rows().Select(row => "'" + row[cIdColumn] + "'")) + "]";
            return document;
        }

        public ReportDocument GetReportSheet(LoginView login, string id)
        {
            ShortView shortView = GetShortView(login, id);
            if (shortView == null) return null;
            ReportDocument document = new ReportDocument { ReportTitle = shortView.StringRepresentation };
            document.SetParameterValue(cIdColumn, id);
            return document;
        }
        #endregion

        #region Private
        private ValidationView Save(LoginView login, string kind, object value)
        {
            _saved[login?.Id + "/" + kind] = value;
            return new ValidationView(true);
        }

        private object Retrieve(LoginView login, string kind) => _saved.TryGetValue(login?.Id + "/" + kind, out object value) ? value : null;

        private DataRow FindRow(string id) => _objects.Rows.Cast<DataRow>().FirstOrDefault(row => Convert.ToString(row[cIdColumn]) == id);

        /// <summary>
        /// The objects left by the limitation, the column filters and the additional filters, in the sort order.
        /// </summary>
        private IEnumerable<DataRow> Rows()
        {
            IEnumerable<DataRow> rows = _objects.Rows.Cast<DataRow>().Where(row =>
                (_limitation ?? new FilterView[0]).Concat(_filters ?? new FilterView[0]).All(filter => Matches(row, filter))
                && (_additionalFilters ?? new AttributeView[0]).All(filter => Matches(row, filter)));
            IOrderedEnumerable<DataRow> sorted = null;
            foreach (KeyValuePair<string, SortEnum> sort in _sorts)
            {
                Func<DataRow, object> key = row => row[sort.Key] is DBNull ? null : row[sort.Key];
                bool descending = sort.Value == SortEnum.Descending;
                sorted = sorted == null
                    ? (descending ? rows.OrderByDescending(key, Comparer<object>.Default) : rows.OrderBy(key, Comparer<object>.Default))
                    : (descending ? sorted.ThenByDescending(key, Comparer<object>.Default) : sorted.ThenBy(key, Comparer<object>.Default));
            }
            return sorted ?? rows;
        }

        /// <summary>
        /// Text filters take the whole value (case ignored) or, ending with *, its start.
        /// </summary>
        private bool Matches(DataRow row, FilterView filter)
        {
            if (!_objects.Columns.Contains(filter.Id)) return true;
            object value = row[filter.Id];
            string text = Convert.ToString(value);
            switch (filter)
            {
                case StringFilterView f when !string.IsNullOrEmpty(f.Value):
                    return f.Value.EndsWith("*") ? text.StartsWith(f.Value.TrimEnd('*'), StringComparison.OrdinalIgnoreCase) : string.Equals(text, f.Value, StringComparison.OrdinalIgnoreCase);
                case ShortViewFilterView f when f.Value != null:
                    return text == f.Value.Id;
                case DateRangeFilterView f when f.MinValue != DateTime.MinValue || f.MaxValue != DateTime.MaxValue:
                    return value is DateTime date && f.MinValue <= date && date <= f.MaxValue;
                case NumericRangeFilterView f when f.MinValue != int.MinValue || f.MaxValue != int.MaxValue:
                    return !(value is DBNull) && f.MinValue <= Convert.ToDecimal(value) && Convert.ToDecimal(value) <= f.MaxValue;
                default:
                    return true;
            }
        }

        private bool Matches(DataRow row, AttributeView filter)
        {
            if (filter.Value == null || !_objects.Columns.Contains(filter.AttributeTypeId)) return true;
            string text = Convert.ToString(row[filter.AttributeTypeId]);
            if (filter.Value is ListItemView[] items) return items.Any(item => item.Id == text);
            return string.Equals(text, filter.Value is ListItemView item1 ? item1.Id : Convert.ToString(filter.Value), StringComparison.OrdinalIgnoreCase);
        }

        private static string ValueText(object value)
            => value is ListItemView item ? item.StringRepresentation
            : value is ListItemView[] items ? string.Join(" / ", items.Select(i => i.StringRepresentation)) : Convert.ToString(value);
        #endregion
    }
}
