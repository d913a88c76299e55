/*
 * Runs the grid behind an object pad window: it loads one page of objects into a single shared
 * DataTable and applies sorts, column filters and additional filters, sending each change to the
 * service manager. The constructor applies the limitation, reads the operator's rights into flags,
 * picks the most specific settings and loads the first page. Each RefreshData reloads the page,
 * the counts and the column descriptions, and on its first run builds the default filters and
 * sorts from the settings. GetFilterDialog depends on the column types that RefreshData records,
 * and ResetColumnFilters depends on the filter kinds that GetFilterDialog records. FinishProcess
 * saves the current sorts and filters, resets the service-side state and removes the limitation.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;

using TorvoZo.Windows.Forms;
using TorvoZo.Windows.Forms.CrystalReportControls;
using TorvoZo.Windows.Forms.GridControls;

using CrystalDecisions.CrystalReports.Engine;

using Torvozo.Services;
using Torvozo.PresentationLayer;
using Torvozo.Helpers;

namespace Torvozo.Application
{
    /// <summary>
    /// Core implementation class (i.e., manager) for ObjectPads; core implementation contains business-specific object handling other than storable object handling
    /// </summary>
    public partial class ObjectPadWindowManager : Torvozo.PresentationLayer.ObjectPadWindowManager
    {
        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="login">the operator as a login view to represent the operator</param>
        /// <param name="serviceInstance">the service instance</param>
        /// <param name="objectPadLimitation">the object pad limitation</param>
        public ObjectPadWindowManager(LoginView login, ObjectPadServiceManager serviceInstance, ObjectPadLimitationView objectPadLimitation)
        {
            // The entry trace is paired with the exit trace in the finally block, so the exit is
            // logged even when the constructor throws.
            if (TraceHelper.UseMethodCallTracking)
                TraceHelper.TraceMethodEntered(System.Reflection.MethodBase.GetCurrentMethod());
            try
            {
                // The login is kept and passed to nearly every service call made by this class.
                this._login = login;
                this._serviceInstance = serviceInstance;
                // Only the service instance is checked here; every later step calls it, so a null
                // service stops construction at once.
                if (this._serviceInstance == null)
                    throw new NullReferenceException();

                // Set the current limitation
                ValidationView validation = this._serviceInstance.SetLimitation(this._login, objectPadLimitation);
                // The limitation is set before any right or setting is read, so the later service
                // calls already see it.
                this.ShowValidationViewMessage(validation);

                // Check if touch screen extension is in use
                validation = TouchScreenServiceManager.MyInstance.GetTouchScreenRight();
                // Touch screen support is on when the service gives no answer (null) or a true
                // answer. The rights below use the opposite rule.
                this.UseTouchScreenExtension = (validation == null || validation.Value);

                // The style of the secondary window
                this.ValidationLayout = SecondaryWindowForm.ValidationLayoutEnum.ValidationOkOnly;

                // Check for the rights
                validation = this._serviceInstance.GetObjectPadRight(this._login, ObjectPadFunctionEnum.IndividualOpen);
                // Each right needs a non-null validation with Value true, so a missing answer
                // denies it. This overwrites the field's initial value of true.
                this._allowOpen = (validation != null && validation.Value);
                validation = this._serviceInstance.GetObjectPadRight(this._login, ObjectPadFunctionEnum.IndividualCreate);
                this._allowCreate = (validation != null && validation.Value);
                validation = this._serviceInstance.GetObjectPadRight(this._login, ObjectPadFunctionEnum.IndividualDuplicate);
                this._allowDuplicate = (validation != null && validation.Value);
                validation = this._serviceInstance.GetObjectPadRight(this._login, ObjectPadFunctionEnum.IndividualRemove);
                this._allowRemove = (validation != null && validation.Value);
                validation = this._serviceInstance.GetObjectPadRight(this._login, ObjectPadFunctionEnum.WaitingForm);
                this._useWaitingForm = (validation != null && validation.Value);
                // Without the waiting form the waiting message is emptied, and
                // ObjectTableCancelRefreshEnabled reports false, because it returns the same flag.
                if (!this._useWaitingForm)
                    this.WaitingMessage = String.Empty;
                // Additional filters, navigation, multi-sort, grid report and report sheet rights
                // follow the same rule: null or false means not allowed.
                validation = this._serviceInstance.GetObjectPadRight(this._login, ObjectPadFunctionEnum.AdditionalFilters);
                this._allowAdditionalFilters = (validation != null && validation.Value);
                validation = this._serviceInstance.GetObjectPadRight(this._login, ObjectPadFunctionEnum.Navigation);
                this._allowNavigation = (validation != null && validation.Value);
                validation = this._serviceInstance.GetObjectPadRight(this._login, ObjectPadFunctionEnum.MultiSort);
                this._allowMultiSort = (validation != null && validation.Value);
                validation = this._serviceInstance.GetObjectPadRight(this._login, ObjectPadFunctionEnum.GridReport);
                this._allowGridReport = (validation != null && validation.Value);
                validation = this._serviceInstance.GetObjectPadRight(this._login, ObjectPadFunctionEnum.ReportSheet);
                this._allowReportSheet = (validation != null && validation.Value);

                // Retrieve the additional reports
                ReportView[] reports = this._serviceInstance.GetAdditionalReports(this._login);
                // When the service returns null, _additionalReports stays null and
                // AdditionalReports returns null, not an empty list.
                if (reports != null)
                {
                    this._additionalReports = new List<OneToOneRelationStruct>(reports.Length);
                    foreach (ReportView report in reports)
                    {
                        // Each entry pairs the ReportView with its display text.
                        // GetAdditionalReport later casts RelatedObject back to ReportView.
                        this._additionalReports.Add(new OneToOneRelationStruct(report, report.StringRepresentation));
                    }
                }

                // Retrieve object pads settings
                this._objectPadSettings = this._serviceInstance.RetrieveObjectPadSettings(this._login);
                // Settings are ranked Operator over SecurityPoint over Computer over Application.
                // For example, with [Application, Computer, Operator], Application is taken first.
                // Computer replaces it, because the current level is Application. Operator
                // replaces Computer, because it is neither Application nor Computer. The loop then
                // stops.
                if ((this._objectPadSettings != null) && (this._objectPadSettings.Length > 0))
                {
                    // Take in priority according to the level (security point, computer, application...)
                    foreach (ObjectPadSettingsView objectPadSetting in this._objectPadSettings)
                    {
                        // Null entries are skipped. When two entries share a level, the first one
                        // seen is kept, because no branch replaces an equal level.
                        if (objectPadSetting != null)
                        {
                            if (this._currentObjectPadSettings == null)
                                this._currentObjectPadSettings = objectPadSetting;
                            else if ((this._currentObjectPadSettings.Level == SettingsLevelEnum.Application) && (objectPadSetting.Level != SettingsLevelEnum.Application))
                                this._currentObjectPadSettings = objectPadSetting;
                            else if ((this._currentObjectPadSettings.Level == SettingsLevelEnum.Computer)
                                && (objectPadSetting.Level != SettingsLevelEnum.Application) && (objectPadSetting.Level != SettingsLevelEnum.Computer))
                                this._currentObjectPadSettings = objectPadSetting;
                            else if ((this._currentObjectPadSettings.Level == SettingsLevelEnum.SecurityPoint) && (objectPadSetting.Level == SettingsLevelEnum.Operator))
                                this._currentObjectPadSettings = objectPadSetting;
                            // Nothing outranks Operator, so the search ends as soon as an Operator
                            // setting becomes the current one.
                            if (this._currentObjectPadSettings.Level == SettingsLevelEnum.Operator)
                                break;
                        }
                    }
                }

                // The table has to exist before RefreshData, because RefreshObjectDataTable calls
                // Clear and Merge on ObjectTable, which returns this field.
                this._dataTable = new DataTable();
                // This first load also fills the column descriptions and runs the one-time
                // initialization of the default filters and sorts.
                this.RefreshData();
            }
            finally
            {
                if (TraceHelper.UseMethodCallTracking)
                    TraceHelper.TraceMethodLeft(System.Reflection.MethodBase.GetCurrentMethod());
            }
        }

        #region members and properties
        private LoginView _login;
        /// <summary>
        /// Set only in the constructor. All data, rights, reports and settings come through it.
        /// </summary>
        private readonly ObjectPadServiceManager _serviceInstance;

        /// <summary>
        /// The name of the Id property of the object
        /// </summary>
        public override string ObjectIdProperty { get { return "Id"; } }

        /// <summary>
        /// Every settings level returned for the login. Only the one chosen into
        /// _currentObjectPadSettings is used afterwards.
        /// </summary>
        private ObjectPadSettingsView[] _objectPadSettings;
        /// <summary>
        /// The chosen settings. InitializeDefaultFilters and InitializeDefaultSorts read from it,
        /// and FinishProcess writes the current sorts and filters back into it and saves it.
        /// </summary>
        private ObjectPadSettingsView _currentObjectPadSettings = null;
        /// <summary>
        /// FinishProcess saves these through the settings and also through SaveFilters when the
        /// array is not empty.
        /// </summary>
        private FilterView[] _currentFilterViews = null;
        /// <summary>
        /// FinishProcess saves these through the settings and also through
        /// SaveAdditionalFiltersAttributes when the array is not empty.
        /// </summary>
        private AttributeView[] _currentAdditionalFilterAttributeViews = null;

        // Should we init the default filters ? True on first iteration
        private bool _initDefaultFiltersOk = false;

        /// <summary>
        /// Built once by InitializeDefaultFilters and exposed through DefaultColumnFilters. It
        /// stays null when neither the settings nor the service supply any filters.
        /// </summary>
        private ColumnFilter[] _defaultColumnFilters = null;
        /// <summary>
        /// Built once from the settings' or the service's attributes and exposed through
        /// DefaultAdditionalFilters.
        /// </summary>
        private AdditionalFilter[] _defaultAdditionalFilters = null;

        /// <summary>
        /// The last sort array that ApplySort accepted. IsApplySortNeeded compares each new request
        /// with it to skip repeated work.
        /// </summary>
        private ColumnSort[] _previousColumnSorts = null;
        /// <summary>
        /// The service-side form of the current sorts. It becomes an empty array when the sorts are
        /// cleared, and FinishProcess saves it.
        /// </summary>
        private SortView[] _currentColumnSortViews = null;

        // Should we init the default sorts ? True on first iteration
        private bool _initDefaultSortsOk = false;

        /// <summary>
        /// Built by InitializeDefaultSorts. The sort-initialization flag is set only once this is
        /// non-null, so initialization is retried on later refreshes until then.
        /// </summary>
        private ColumnSort[] _defaultColumnSorts = null;
        /// <summary>
        /// Rebuilt on each refresh and set to null when there are no columns. GetColumnsToDisplay
        /// turns null into an empty array.
        /// </summary>
        private ColumnDisplay[] _columnDisplayArray = null;
        /// <summary>
        /// Set by ApplySort. RefreshData reads it, resets it and goes back to page 1, unless a
        /// last-updated object decides the page instead.
        /// </summary>
        private bool _resetCurrentPage = false;

        /// <summary>
        /// Filtered count, total count and page count are all read from the service after each data
        /// load, including a cancelled one.
        /// </summary>
        private int _filteredObjectsNumber = 0;
        private int _totalObjectsNumber = 0;
        private int _totalPagesNumber = 0;

        /// <summary>
        /// One instance for the life of the manager. Each refresh replaces its rows, and Dispose
        /// disposes it.
        /// </summary>
        private DataTable _dataTable = null;

        private bool _useWaitingForm;

        private List<OneToOneRelationStruct> _additionalReports;

        private bool _allowGridReport;

        private bool _allowReportSheet;

        /// <summary>
        /// Filter dialogs cached by column name. A cached dialog is reused while its type still
        /// matches the column's filter kind and it is not disposed; otherwise it is disposed and
        /// replaced.
        /// </summary>
        private Dictionary<string, FilterDialogBase> _dialogFilters = new Dictionary<string, FilterDialogBase>();
        /// <summary>
        /// These three lists record the filter kind GetFilterDialog last chose for each column.
        /// GetFilterDialog removes the column from the other two, so a column is in at most one
        /// list. ResetColumnFilters uses them to pick the neutral filter type.
        /// </summary>
        private List<string> _columnsWithFilterItems = new List<string>();
        private List<string> _columnsWithFilterTimePeriod = new List<string>();
        private List<string> _columnsWithFilterIntRange = new List<string>();

        // Dictionary of additional filter controls
        private Dictionary<IDataControlManager, UserControl> _gridFiltersControls = new Dictionary<IDataControlManager, UserControl>();
        // Dictionary needed to proceed DataControlManager handle release
        // To avoid access problems, Dictionary can not be modified while enumerating its 'Keys'

        // Dictionary of additional filters
        private Dictionary<string, AttributeTypeView> _gridFiltersAttributeTypes = new Dictionary<string, AttributeTypeView>();
        // To remind previous additional filters
        private Dictionary<string, Object> _previousColumnFilters = new Dictionary<string, Object>();
        /// <summary>
        /// Previous column filters are read by RefreshData to decide whether a refreshed object can
        /// be isolated by an Id filter. The keys of the previous additional filters are the
        /// attribute type ids that ResetAdditionalFilters clears.
        /// </summary>
        private Dictionary<string, Object> _previousAdditionalFilters = new Dictionary<string, Object>();

        // Corelations between column name and service Column View
        private Dictionary<string, ColumnToDisplayView> _columnToDisplayViewsDictionary = new Dictionary<string, ColumnToDisplayView>();

        /// <summary>
        /// False when the last refresh was cancelled by the user.
        /// </summary>
        private bool _isObjectTableRefreshed = true;

        /// <summary>
        /// An empty string means no focus. The setter turns every non-string value into an empty
        /// string, so this is never null.
        /// </summary>
        private string _focusedId = String.Empty;
        /// <summary>
        /// The page number is 1-based, but it becomes 0 or below when the service reports no pages,
        /// because several members copy TotalPagesNumber into it.
        /// </summary>
        private int _currentPage = 1;
        private ArrayList _selectedIds = new ArrayList();

        /// <summary>
        /// When set, the next RefreshData tries to bring this object into view. It is cleared at
        /// the end of every RefreshData.
        /// </summary>
        private string _lastUpdatedObjectId = null;
        public virtual string LastUpdatedObjectId
        {
            get { return this._lastUpdatedObjectId; }
            set { this._lastUpdatedObjectId = value; }
        }

        private ShortView _firstSelectedObjectShortView = null;
        public virtual ShortView FirstSelectedObjectShortView
        {
            // The short view of the first selected id is fetched again only when that id changes.
            // For example, selecting [A, B] after [A] reuses A's view. An empty or null selection
            // clears the cache and returns null.
            get
            {
                if (this.SelectedIds != null && this.SelectedIds.Length > 0)
                {
                    if ((this._firstSelectedObjectShortView == null) || (this._firstSelectedObjectShortView.Id != this.SelectedIds[0].ToString()))
                        this._firstSelectedObjectShortView = this._serviceInstance.GetShortView(this._login, this.SelectedIds[0].ToString());
                }
                else
                    this._firstSelectedObjectShortView = null;
                return this._firstSelectedObjectShortView;
            }
        }
        #endregion

        #region abstract inherited methods and properties
        /// <summary>
        /// There are no handled types here, and MyTypeDisplay returns a new empty TypeDisplay on
        /// each read.
        /// </summary>
        public override TypeDisplay[] HandledTypes { get { return null; } }
        public override TypeDisplay MyTypeDisplay { get { return new TypeDisplay(); } }

        /// <summary>
        /// Because this is true, OpenEnabled allows any number of selected objects, not just one.
        /// </summary>
        public override bool AllowMassiveEdition { get { return true; } }

        /// <summary>
        /// These initial values only apply until the constructor replaces them with the service's
        /// answers.
        /// </summary>
        private bool _allowOpen = true;
        private bool _allowCreate = true;
        private bool _allowDuplicate = true;
        private bool _allowRemove = true;
        private bool _allowAdditionalFilters = true;
        private bool _allowNavigation = true;
        private string _acceptButtonText = String.Empty;

        public override bool AllowNavigation { get { return this._allowNavigation; } }

        public override string AcceptButtonText { get { return String.Empty; } }

        /// <summary>
        /// Returns no object here, and FocusedObject goes through this method.
        /// </summary>
        public override IStorableObject GetObject(object id)
        {
            return null;
        }

        public override IStorableObject AddNewObject(Type objectType)
        {
            return null;
        }

        public override TorvoZo.Windows.Forms.PropertySheetControl GetPropertySheetControl(object id, out Size propertySheetSize)
        {
            // An out parameter has to be assigned before return, so the standard size is given
            // even though no control is returned.
            propertySheetSize = PresentationLayerHelper.cStandardWindowSize;

            return null;
        }

        public virtual ObjectPadWindowManager GetObjectPadWindowManagerFromAttribute(ObjectPadAttributeTypeView objectPadAttribute)
        {
            return null;
        }

        /// <summary>
        /// Saving is done in a fixed order: the chosen settings first, then sorts, filters and
        /// additional-filter attributes separately when they are not empty, then the resets and the
        /// removal of the limitation. A null validation counts as success. Once one step fails the
        /// result stays false, but every later save and reset still runs, because the &amp;&amp;
        /// only skips the check, not the service call before it.
        /// </summary>
        public override bool FinishProcess()
        {
            // Finish
            bool allSavingsSuccess = true;

            // Saving is made here, at that time
            ValidationView validation = null;

            if (this._currentObjectPadSettings != null)
            {
                // The current state is copied into the chosen settings so it is saved with them.
                // Empty sort arrays are written here, although the separate SaveSorts below skips
                // them.
                this._currentObjectPadSettings.Sorts = this._currentColumnSortViews;
                this._currentObjectPadSettings.Filters = this._currentFilterViews;
                this._currentObjectPadSettings.AdditionalFiltersAttributes = this._currentAdditionalFilterAttributeViews;

                validation = this._serviceInstance.SaveObjectPadSettings(this._login, new ObjectPadSettingsView[] { this._currentObjectPadSettings });
                this.ShowValidationViewMessage(validation);
                allSavingsSuccess = allSavingsSuccess && ((validation == null) || (validation.Value));
            }

            if ((this._currentColumnSortViews != null) && (this._currentColumnSortViews.Length > 0))
            {
                validation = this._serviceInstance.SaveSorts(this._login, this._currentColumnSortViews);
                this.ShowValidationViewMessage(validation);
                allSavingsSuccess = allSavingsSuccess && ((validation == null) || (validation.Value));
            }
            if ((this._currentFilterViews != null) && (this._currentFilterViews.Length > 0))
            {
                validation = this._serviceInstance.SaveFilters(this._login, this._currentFilterViews);
                this.ShowValidationViewMessage(validation);
                allSavingsSuccess = allSavingsSuccess && ((validation == null) || (validation.Value));
            }
            if ((this._currentAdditionalFilterAttributeViews != null) && (this._currentAdditionalFilterAttributeViews.Length > 0))
            {
                validation = this._serviceInstance.SaveAdditionalFiltersAttributes(this._login, this._currentAdditionalFilterAttributeViews);
                this.ShowValidationViewMessage(validation);
                allSavingsSuccess = allSavingsSuccess && ((validation == null) || (validation.Value));
            }

            // These resets send neutral sorts and filters to the service. The saves above were
            // built from the fields, so the resets do not change what was saved.
            this.ResetAdditionalFilters();
            this.ResetColumnFilters();
            this.ResetSorts();

            // A null limitation removes the limitation set in the constructor.
            validation = this._serviceInstance.SetLimitation(this._login, null);
            this.ShowValidationViewMessage(validation);
            allSavingsSuccess = allSavingsSuccess && ((validation == null) || (validation.Value));

            return allSavingsSuccess;
        }

        /// <summary>
        /// Cached filter dialogs and the data table are released only on an explicit dispose, and
        /// only once, because of the Disposed check.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (!this.Disposed)
            {
                if (disposing)
                {
                    if (this._dialogFilters.Count > 0)
                    {
                        // Enumerating Values while disposing each dialog is allowed because the
                        // dictionary is not changed until the Clear after the loop.
                        foreach (FilterDialogBase filterDialog in this._dialogFilters.Values)
                        {
                            filterDialog.Dispose();
                        }
                        this._dialogFilters.Clear();
                    }

                    if (this._dataTable != null)
                        this._dataTable.Dispose();
                }
            }
        }

        public override DataTable ObjectTable { get { return this._dataTable; } }
        public override bool ObjectTableCancelRefreshEnabled { get { return this._useWaitingForm; } }

        /// <summary>
        /// Callers of this overload cannot see whether the user cancelled the load, so the flag is
        /// discarded.
        /// </summary>
        public override void RefreshData()
        {
            bool dummy = false;
            this.RefreshData(out dummy);
        }
        public override int TotalObjectsNumber { get { return this._totalObjectsNumber; } }
        public override int FilteredObjectsNumber { get { return this._filteredObjectsNumber; } }

        public override object[] SelectedIds
        {
            // ToArray returns a new array, so changing the returned array does not change the
            // selection.
            get { return this._selectedIds.ToArray(); }
            set
            {
                // Clearing with null raises the change event only if something was selected. A
                // non-null array always replaces the selection and raises the event, even when the
                // ids are the same.
                if (value == null)
                {
                    if (this._selectedIds.Count > 0)
                    {
                        this._selectedIds.Clear();
                        this.OnSelectedIdsChanged(EventArgs.Empty);
                    }
                }
                else
                {
                    this._selectedIds.Clear();
                    this._selectedIds.AddRange(value);
                    this.OnSelectedIdsChanged(EventArgs.Empty);
                }
            }
        }
        public override object FocusedId
        {
            get { return this._focusedId; }
            set
            {
                // Can't set the focussed id to null
                if (value is string)
                {
                    string focusedId = (String)value;
                    if (this._focusedId != focusedId)
                    {
                        this._focusedId = focusedId;
                        this.OnFocusedIdChanged(EventArgs.Empty);
                    }
                }
                else
                {
                    if (!String.IsNullOrEmpty(this._focusedId))
                    {
                        this._focusedId = String.Empty;
                        this.OnFocusedIdChanged(EventArgs.Empty);
                    }
                }
            }
        }
        /// <summary>
        /// The focused object is resolved through GetObject using the stored id.
        /// </summary>
        public override IStorableObject FocusedObject { get { return this.GetObject(this.FocusedId); } }

        public override Point PropertySheetLocation { get { return PresentationLayerHelper.cStandardWindowLocation; } }

        public override ColumnFilter[] DefaultColumnFilters { get { return _defaultColumnFilters; } }
        public override AdditionalFilter[] DefaultAdditionalFilters { get { return _defaultAdditionalFilters; } }

        /// <summary>
        /// The sort is applied only when it differs from the last one accepted. All column
        /// directions are cleared on the service, each requested column gets its direction, and the
        /// data is reloaded from page 1. For example, [Name ascending, Date descending] produces
        /// two SortViews and two SetSortDirection calls.
        /// </summary>
        public override void ApplySort(ColumnSort[] columnSortObjects)
        {
            if (!IsApplySortNeeded(columnSortObjects))
                return;

            _previousColumnSorts = columnSortObjects;

            _currentColumnSortViews = null;

            // Clearing every column first ensures that a column dropped from the new list does not
            // keep its old direction on the service.
            this.ResetSorts();

            List<SortView> sortViews = new List<SortView>();

            if ((columnSortObjects != null) && (columnSortObjects.Length > 0))
            {
                foreach (ColumnSort columnSortObject in columnSortObjects)
                {
                    SortEnum sortDirection = SortEnum.NoOne;
                    // Only Ascending and Descending are mapped. Any other value is sent as NoOne.
                    switch (columnSortObject.SortDirection)
                    {
                        case ListSortDirection.Ascending:
                            sortDirection = SortEnum.Ascending;
                            break;
                        case ListSortDirection.Descending:
                            sortDirection = SortEnum.Descending;
                            break;
                        default:
                            break;
                    }

                    sortViews.Add(new SortView(columnSortObject.ColumnName, sortDirection));

                    ValidationView validation = this._serviceInstance.SetSortDirection(columnSortObject.ColumnName, sortDirection);
                    // Only an explicit false result is shown. A null result from SetSortDirection
                    // is treated as success.
                    if ((validation != null) && !validation.Value)
                        this.ShowValidationViewMessage(validation);
                }
            }

            // When the request is null or empty this is an empty array, not null.
            this._currentColumnSortViews = sortViews.ToArray();

            if (!this._resetCurrentPage)
                this._resetCurrentPage = true;

            this.RefreshData();
        }

        /// <summary>
        /// Chooses the filter dialog for a column. If the service returns filter items, the column
        /// gets an object list dialog. Otherwise a DateTime column gets a period dialog, a numeric
        /// column gets a range dialog, and any other column gets no dialog. The kind is recorded in
        /// the three lists, and the dialog is cached by column name.
        /// </summary>
        public override FilterDialogBase GetFilterDialog(string columnName)
        {
            if (TraceHelper.UseMethodCallTracking)
                TraceHelper.TraceMethodEntered(System.Reflection.MethodBase.GetCurrentMethod(), columnName);
            try
            {
                // Null or empty column names get no dialog and leave every list and cache
                // unchanged.
                if (String.IsNullOrEmpty(columnName))
                    return null;

                // This is computed before any change to the cache. It decides whether an old
                // dialog has to be disposed before it is replaced.
                bool isEntryNew = !_dialogFilters.ContainsKey(columnName);

                FilterDialogBase filterDialog = null;

                // Determine the type of the filter (simple strings list or values range or object)
                ShortView[] filterItems = this._serviceInstance.GetFilterItems(this._login, columnName);
                // Filter items are fetched on every call, even when a cached dialog exists,
                // because their presence decides the filter kind. A null or empty array means the
                // column type decides instead.
                if ((filterItems == null) || (filterItems.Length == 0))
                {
                    // If the column is DateTime type, uses a typed control
                    if ((this._columnToDisplayViewsDictionary.ContainsKey(columnName))
                        && (this._columnToDisplayViewsDictionary[columnName].DataType == typeof(DateTime)))
                    {
                        // The DateTime branch only runs when RefreshData has recorded the column's
                        // type in the column dictionary.
                        if (!this._columnsWithFilterTimePeriod.Contains(columnName))
                            this._columnsWithFilterTimePeriod.Add(columnName);
                        if (this._columnsWithFilterItems.Contains(columnName))
                            this._columnsWithFilterItems.Remove(columnName);
                        if (this._columnsWithFilterIntRange.Contains(columnName))
                            this._columnsWithFilterIntRange.Remove(columnName);

                        // Because && binds more tightly than ||, the indexer is reached only when
                        // isEntryNew is false, and then the entry exists. A new dialog is made for
                        // a new column, a cached dialog of another type, or a disposed one.
                        if (isEntryNew || (this._dialogFilters.ContainsKey(columnName) && (!(this._dialogFilters[columnName] is TimePeriodFilterDialog) && !(this._dialogFilters[columnName] is DateTimePeriodFilterDialog)) || this._dialogFilters[columnName].IsDisposed))
                        {
                            if (!isEntryNew)
                            {
                                this._dialogFilters[columnName].Dispose();
                                this._dialogFilters.Remove(columnName);
                            }

                            // When the service gives no usable range, the dialog opens on today
                            // from 00:00:00 to 23:59:59.
                            DateTime minValue = new DateTime(DateTime.Today.Year, DateTime.Today.Month, DateTime.Today.Day, 0, 0, 0);
                            DateTime maxValue = new DateTime(DateTime.Today.Year, DateTime.Today.Month, DateTime.Today.Day, 23, 59, 59);

                            DateRangeFilterView dateRange = this._serviceInstance.GetFilterDateRange(this._login, columnName);
                            // An inverted range is ignored as a whole. A bound equal to
                            // DateTime.MinValue or DateTime.MaxValue is ignored on its own, and
                            // that side keeps today's default.
                            if ((dateRange != null) && (dateRange.MinValue <= dateRange.MaxValue))
                            {
                                if ((DateTime.MinValue < dateRange.MinValue) && (dateRange.MinValue < DateTime.MaxValue))
                                    minValue = dateRange.MinValue;
                                if ((DateTime.MinValue < dateRange.MaxValue) && (dateRange.MaxValue < DateTime.MaxValue))
                                    maxValue = dateRange.MaxValue;
                            }

                            // The format picks the dialog. With no format, the culture's short
                            // date pattern is used. A DateTimeFormatView gets a date-and-time
                            // dialog with both of its patterns. Any other format gets a date
                            // dialog with its Format string.
                            if (this._columnToDisplayViewsDictionary[columnName].DataFormat == null)
                                filterDialog = new TimePeriodFilterDialog(Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern, minValue, maxValue);
                            else if (this._columnToDisplayViewsDictionary[columnName].DataFormat is DateTimeFormatView)
                            {
                                DateTimeFormatView dateTimeFormatView = ((DateTimeFormatView)this._columnToDisplayViewsDictionary[columnName].DataFormat);
                                filterDialog = new DateTimePeriodFilterDialog(dateTimeFormatView.Format, dateTimeFormatView.TimeFormat, minValue, maxValue);
                            }
                            else
                                filterDialog = new TimePeriodFilterDialog(this._columnToDisplayViewsDictionary[columnName].DataFormat.Format, minValue, maxValue);
                        }
                        else
                        {
                            filterDialog = this._dialogFilters[columnName];
                        }
                    }
                    // If the column is Integer or Decimal type, uses a typed control
                    else if ((this._columnToDisplayViewsDictionary.ContainsKey(columnName))
                        && ((this._columnToDisplayViewsDictionary[columnName].DataType == typeof(decimal))
                         || (this._columnToDisplayViewsDictionary[columnName].DataType == typeof(double))
                         || (this._columnToDisplayViewsDictionary[columnName].DataType == typeof(short))
                         || (this._columnToDisplayViewsDictionary[columnName].DataType == typeof(int))
                         || (this._columnToDisplayViewsDictionary[columnName].DataType == typeof(long))
                         || (this._columnToDisplayViewsDictionary[columnName].DataType == typeof(ushort))
                         || (this._columnToDisplayViewsDictionary[columnName].DataType == typeof(uint))
                         || (this._columnToDisplayViewsDictionary[columnName].DataType == typeof(ulong))
                         || (this._columnToDisplayViewsDictionary[columnName].DataType == typeof(float))))
                    {
                        // Decimal, double and float columns also reach this branch, alongside the
                        // integer types, so they all use the integer range dialog.
                        if (!this._columnsWithFilterIntRange.Contains(columnName))
                            this._columnsWithFilterIntRange.Add(columnName);
                        if (this._columnsWithFilterItems.Contains(columnName))
                            this._columnsWithFilterItems.Remove(columnName);
                        if (this._columnsWithFilterTimePeriod.Contains(columnName))
                            this._columnsWithFilterTimePeriod.Remove(columnName);

                        if (isEntryNew || (this._dialogFilters.ContainsKey(columnName) && !(this._dialogFilters[columnName] is IntRangeFilterDialog) || this._dialogFilters[columnName].IsDisposed))
                        {
                            if (!isEntryNew)
                            {
                                this._dialogFilters[columnName].Dispose();
                                this._dialogFilters.Remove(columnName);
                            }

                            filterDialog = new IntRangeFilterDialog(0, 0);
                        }
                        else
                        {
                            filterDialog = this._dialogFilters[columnName];
                        }
                    }
                    else
                    {
                        // The column gets no dialog, so it is removed from every kind list.
                        // ResetColumnFilters then treats it as a string column.
                        if (this._columnsWithFilterIntRange.Contains(columnName))
                            this._columnsWithFilterIntRange.Remove(columnName);
                        if (this._columnsWithFilterItems.Contains(columnName))
                            this._columnsWithFilterItems.Remove(columnName);
                        if (this._columnsWithFilterTimePeriod.Contains(columnName))
                            this._columnsWithFilterTimePeriod.Remove(columnName);

                        // StringFilter
                        if (!isEntryNew)
                        {
                            // A dialog cached for an earlier kind is disposed and removed, because
                            // this column now has none.
                            this._dialogFilters[columnName].Dispose();
                            this._dialogFilters.Remove(columnName);
                        }
                        filterDialog = null;
                    }
                }
                else // An Objects filter
                {
                    // The object list kind takes priority over the column's data type whenever the
                    // service returns items.
                    if (!this._columnsWithFilterItems.Contains(columnName))
                        this._columnsWithFilterItems.Add(columnName);
                    if (this._columnsWithFilterIntRange.Contains(columnName))
                        this._columnsWithFilterIntRange.Remove(columnName);
                    if (this._columnsWithFilterTimePeriod.Contains(columnName))
                        this._columnsWithFilterTimePeriod.Remove(columnName);

                    // The same reuse test as the DateTime branch: the cached dialog is kept only
                    // when it is an ObjectFilterDialog that is not disposed.
                    if (isEntryNew || (this._dialogFilters.ContainsKey(columnName) && !(this._dialogFilters[columnName] is ObjectFilterDialog) || this._dialogFilters[columnName].IsDisposed))
                    {
                        if (!isEntryNew)
                        {
                            this._dialogFilters[columnName].Dispose();
                            this._dialogFilters.Remove(columnName);
                        }

                        // Each item is wrapped with its display text, so the dialog lists that
                        // text and keeps the ShortView as the related object.
                        ArrayList filterValues = new ArrayList(filterItems.Length);
                        foreach (ShortView filterItem in filterItems)
                        {
                            filterValues.Add(new OneToOneRelationStruct(filterItem, filterItem.StringRepresentation));
                        }

                        filterDialog = new ObjectFilterDialog();
                        ((ObjectFilterDialog)filterDialog).FillValues(filterValues.ToArray(), false);
                    }
                    else
                    {
                        filterDialog = this._dialogFilters[columnName];
                    }
                }

                // New and reused dialogs are both stored under the column name. A null result
                // leaves no entry, because any old one was removed above.
                if (filterDialog != null)
                    this._dialogFilters[columnName] = filterDialog;

                return filterDialog;
            }
            finally
            {
                if (TraceHelper.UseMethodCallTracking)
                    TraceHelper.TraceMethodLeft(System.Reflection.MethodBase.GetCurrentMethod(), columnName);
            }
        }

        public override void ApplyFilter(ColumnFilter[] columnFilters)
        {
            base.ApplyFilter(columnFilters);
        }

        public override void ApplyFilter(ColumnFilter[] columnFilters, out bool cancelledByUser)
        {
            // Forwards with null as the additional filters argument.
            this.ApplyFilter(columnFilters, null, out cancelledByUser);
        }

        /// <summary>
        /// Rebuilds the additional filter panel on every call. It disposes the old controls and
        /// their managers, asks the service for attribute types, and creates one control per type.
        /// It returns null when the service returns null, and a displayer with no controls when the
        /// array is empty.
        /// </summary>
        public override UserControl GetAdditionalFiltersControl()
        {
            if (TraceHelper.UseMethodCallTracking)
                TraceHelper.TraceMethodEntered(MethodInfo.GetCurrentMethod());
            try
            {
                if (this._gridFiltersControls.Count > 0)
                {
                    // Controls and managers are disposed while the Keys are enumerated; the
                    // dictionary itself is cleared only after the loop.
                    foreach (IDataControlManager dataControlManager in this._gridFiltersControls.Keys)
                    {
                        this._gridFiltersControls[dataControlManager].Dispose();
                        dataControlManager.Dispose();
                    }
                }

                this._gridFiltersControls.Clear();
                this._gridFiltersAttributeTypes.Clear();

                AttributeTypeView[] additionalFiltersAttributeTypes = this._serviceInstance.GetAdditionalFiltersAttributeTypes(this._login);
                if (additionalFiltersAttributeTypes != null)
                {
                    List<UserControl> addFilterControls = new List<UserControl>(additionalFiltersAttributeTypes.Length);
                    List<UserControl> filterControlsToDock = new List<UserControl>(additionalFiltersAttributeTypes.Length);

                    foreach (AttributeTypeView attributeType in additionalFiltersAttributeTypes)
                    {
                        IDataControlManager dataControlManager;
                        // Attribute types that yield no control are skipped and do not appear in
                        // either dictionary.
                        UserControl control = HelperClass.GetControlFromAttributeType(this, attributeType, out dataControlManager);
                        if (control != null)
                        {
                            // The attribute type is kept in the Tag. GetUpdatedAdditionalFilters
                            // reads it back to turn each control's value into a filter.
                            control.Tag = attributeType;
                            this._gridFiltersControls.Add(dataControlManager, control);
                            // Dictionary.Add throws when two attribute types share an Id, so the
                            // service's ids must be unique.
                            this._gridFiltersAttributeTypes.Add(attributeType.Id, attributeType);

                            addFilterControls.Add(control);

                            // List and multiline controls are also passed to the displayer in its
                            // second list, apart from the full list of controls.
                            if (control is ControlListData || control is ControlMultilineStringData)
                                filterControlsToDock.Add(control);
                        }
                    }
                    return new UserControlsDisplayer(addFilterControls, filterControlsToDock);
                }

                return null;
            }
            finally
            {
                if (TraceHelper.UseMethodCallTracking)
                    TraceHelper.TraceMethodLeft(MethodInfo.GetCurrentMethod());
            }
        }

        /// <summary>
        /// Reads the current value of each filter control and keeps the non-null ones. It saves
        /// them to the service and returns them. When every value is null, it saves null to clear
        /// the stored attributes and returns null rather than an empty array.
        /// </summary>
        public override AdditionalFilter[] GetUpdatedAdditionalFilters()
        {
            List<AdditionalFilter> additionalFilters = new List<AdditionalFilter>(this._gridFiltersControls.Count);

            foreach (IDataControlManager dataControlManager in this._gridFiltersControls.Keys)
            {
                AttributeTypeView attributeType = ((AttributeTypeView)this._gridFiltersControls[dataControlManager].Tag);
                object attributeValue = HelperClass.GetAttributeValueFrom(attributeType, dataControlManager);
                if (attributeValue != null)
                {
                    // The display name comes from the attribute type recorded when the panel was
                    // built, looked up by the same Id.
                    additionalFilters.Add(new AdditionalFilter(attributeType.Id,
                        this._gridFiltersAttributeTypes[attributeType.Id].StringRepresentation, attributeValue));
                }
            }

            // No additional filters : need to remove previous filters
            ValidationView validation = null;
            if (additionalFilters.Count > 0)
            {
                AdditionalFilter[] resultAdditionalFilters = additionalFilters.ToArray();

                validation = this._serviceInstance.SaveAdditionalFiltersAttributes(this._login, GetAttributesFrom(resultAdditionalFilters));
                if ((validation != null) && !validation.Value)
                    this.ShowValidationViewMessage(validation);

                return resultAdditionalFilters;
            }

            validation = this._serviceInstance.SaveAdditionalFiltersAttributes(this._login, null);
            if ((validation != null) && !validation.Value)
                this.ShowValidationViewMessage(validation);

            return null;
        }

        public override string GetAdditionalFiltersString(AdditionalFilter[] additionalFilters)
        {
            // Null or empty filters give an empty string without calling the service.
            string text = String.Empty;
            if ((additionalFilters != null) && (additionalFilters.Length > 0))
            {
                text = this._serviceInstance.GetAdditionalFiltersString(this._login, GetAttributesFrom(additionalFilters));
            }
            return text;
        }

        public override List<OneToOneRelationStruct> AdditionalReports { get { return this._additionalReports; } }

        public override bool AllowGridReport { get { return this._allowGridReport; } }

        public override bool AllowReportSheet { get { return this._allowReportSheet; } }

        public override ReportDocument GetGridReport()
        {
            // The grid report is fetched only with the grid report right. Otherwise null is
            // returned.
            if (this.AllowGridReport)
                return this._serviceInstance.GetGridReport(this._login);
            return null;
        }

        public override ReportDocument GetAdditionalReport(OneToOneRelationStruct additionalReport)
        {
            // No right is checked here. The cast holds for the entries built in the constructor,
            // but another kind of RelatedObject would throw InvalidCastException.
            return this._serviceInstance.GetAdditionalReport(this._login, (ReportView)additionalReport.RelatedObject);
        }

        public override ReportDocument GetReportSheet(object objectId)
        {
            // A report sheet needs its right and an id whose string form is not empty.
            if (this.AllowReportSheet && (objectId != null) && (!String.IsNullOrEmpty(objectId.ToString())))
                return this._serviceInstance.GetReportSheet(this._login, objectId.ToString());
            return null;
        }

        public override bool OpenEnabled
        {
            // At least one object must be selected and the open right held. More than one selected
            // object is accepted only with massive edition, which is always allowed here.
            get { return this._selectedIds != null && _selectedIds.Count > 0 && this._allowOpen && (this._selectedIds.Count == 1 || this.AllowMassiveEdition); }
        }
        public override bool AddEnabled
        {
            get { return this._allowCreate; }
        }
        public override bool DuplicateEnabled
        {
            get
            {
                if (!this._allowDuplicate)
                    return false;

                // Duplicating needs exactly one selected id that is also the focused, non-empty
                // id. The right is then checked for that object on the service, so each read of
                // this property makes two service calls.
                if (this._selectedIds != null && this._selectedIds.Count == 1 &&
                        this._selectedIds[0].ToString() == this._focusedId && !String.IsNullOrEmpty(this._focusedId))
                {
                    ShortView objectShort = this._serviceInstance.GetShortView(this._login, this._focusedId.ToString());
                    if (objectShort == null)
                        return false;
                    ValidationView validation = this._serviceInstance.GetObjectRight(this._login, objectShort, ObjectFunctionEnum.Duplicate);
                    return (validation != null && validation.Value);
                }
                else
                    return false;
            }
        }
        public override bool DeleteEnabled
        {
            get
            {
                if (!this._allowRemove)
                    return false;

                // Every non-empty selected id must pass the Remove right. The first denial or
                // missing short view stops with false. For example, with [A, B] where only A may
                // be removed, the result is false.
                if (this._selectedIds != null && this._selectedIds.Count > 0)
                {
                    // Null or empty ids are skipped. If every selected id is skipped, this stays
                    // false, so the result is false.
                    bool allAllowRemove = false;
                    foreach (object selectedId in this._selectedIds)
                    {
                        if (selectedId != null && !String.IsNullOrEmpty(selectedId.ToString()))
                        {
                            ShortView objectShort = this._serviceInstance.GetShortView(this._login, selectedId.ToString());
                            if (objectShort == null)
                                return false;
                            ValidationView validation = this._serviceInstance.GetObjectRight(this._login, objectShort, ObjectFunctionEnum.Remove);
                            allAllowRemove = (validation != null) && validation.Value;

                            if (!allAllowRemove)
                                break;
                        }
                    }
                    return allAllowRemove;
                }
                else
                    return false;
            }
        }
        public override bool AllowAdditionalFilters { get { return this._allowAdditionalFilters; } }
        public override bool AllowMultiSort { get { return _allowMultiSort; } }
        private Boolean _allowMultiSort = true;

        public override int CurrentPage
        {
            get
            {
                // When the service reports no pages, the stored page is set to that count (0 or
                // below), so callers never see an outdated page number.
                if (this.TotalPagesNumber <= 0)
                    this._currentPage = this.TotalPagesNumber;

                return this._currentPage;
            }
        }
        public override int TotalPagesNumber { get { return this._totalPagesNumber; } }

        /// <summary>
        /// Each navigation method clamps the page and then reloads through RefreshData, even when
        /// the page did not change. For example, GoToNextPage on page 3 of 3 stays on 3 and still
        /// reloads.
        /// </summary>
        public override void GoToFirstPage()
        {
            if (this.TotalPagesNumber > 0)
                this._currentPage = 1;
            else
                this._currentPage = this.TotalPagesNumber;

            this.RefreshData();
        }
        public override void GoToLastPage()
        {
            // This uses the page count from the last refresh. A changed count takes effect only
            // after the reload.
            this._currentPage = this.TotalPagesNumber;
            this.RefreshData();
        }
        public override void GoToNextPage()
        {
            if (this._currentPage < this.TotalPagesNumber)
                this._currentPage++;
            else
                this._currentPage = this.TotalPagesNumber;

            this.RefreshData();
        }
        public override void GoToPreviousPage()
        {
            // On page 1 the page stays 1 while pages exist. With no pages it becomes the page
            // count, for example 0.
            if (this._currentPage > 1)
                this._currentPage--;
            else if (this.TotalPagesNumber > 0)
                this._currentPage = 1;
            else
                this._currentPage = this.TotalPagesNumber;

            this.RefreshData();
        }

        public override ColumnDisplay[] GetColumnsToDisplay()
        {
            if (this._columnDisplayArray != null)
                return this._columnDisplayArray;
            else
                return new ColumnDisplay[0];
        }
        public override ColumnSort[] GetDefaultColumnsToSort()
        {
            return this._defaultColumnSorts;
        }
        #endregion

        #region private methods
        /// <summary>
        /// Loads the current page and refreshes everything derived from it: counts, column
        /// descriptions and, on the first run, the default filters and sorts. A pending
        /// last-updated object is handled first, so it can choose the page or the filter used for
        /// the load.
        /// </summary>
        private void RefreshData(out bool cancelledByUser)
        {
            if (TraceHelper.UseMethodCallTracking)
                TraceHelper.TraceMethodEntered(MethodInfo.GetCurrentMethod());
            try
            {
                cancelledByUser = false;

                string refreshedObjectId = null;
                bool isFocusRestored = false;
                // If no column filter is active, or only the Id filter, the object is isolated
                // with an Id filter. Otherwise the service reports which page holds it. For
                // example, page 4 loads page 4, and the object is then selected and focused. A
                // negative page forgets the object and loads page 1.
                if (!String.IsNullOrEmpty(this.LastUpdatedObjectId))
                {
                    refreshedObjectId = this.LastUpdatedObjectId;
                    if (this._previousColumnFilters.Count == 0 ||
                        this._previousColumnFilters.Count == 1 && this._previousColumnFilters.ContainsKey(this.ObjectIdProperty))
                    {
                        this.ApplyFilter(new ColumnFilter[] { new ColumnFilter(this.ObjectIdProperty, refreshedObjectId) }, out cancelledByUser);
                    }
                    else
                    {
                        int page = this._serviceInstance.GetPageFromObject(this._login, refreshedObjectId);
                        // A page of 0 loads page 0 and restores no focus. The Id-filter branch
                        // also leaves focus unrestored.
                        isFocusRestored = page > 0;
                        this._currentPage = page;
                        if (page < 0)
                        {
                            this.LastUpdatedObjectId = null;
                            this._currentPage = 1;
                        }
                    }
                }
                else if (this._resetCurrentPage)
                {
                    // A sort change sends the view back to page 1 once. This is skipped when a
                    // last-updated object set the page above.
                    this._resetCurrentPage = false;
                    this._currentPage = 1;
                }

                // Listeners are told before the load starts. The matching refreshed event is
                // raised only after columns and defaults are rebuilt.
                this.OnObjectTableRefreshing(EventArgs.Empty);

                // The loader is handed over as a delegate, and DoRefresh may set cancelledByUser.
                // The counts and columns below are read even after a cancel.
                this.DoRefresh(this.RefreshObjectDataTable, ref cancelledByUser);
                this._isObjectTableRefreshed = !cancelledByUser;

                // true asks for the filtered count and false for the total count.
                this._filteredObjectsNumber = this._serviceInstance.GetObjectsQuantity(this._login, true);
                this._totalObjectsNumber = this._serviceInstance.GetObjectsQuantity(this._login, false);
                this._totalPagesNumber = this._serviceInstance.GetPagesQuantity(this._login);

                #region Retrieve columns display
                // Column descriptions come from the service when it gives any, and otherwise from
                // the loaded table. The Id column is never displayed. Every column gets a width of
                // 50 when built from the service list.
                this._columnToDisplayViewsDictionary.Clear();
                ColumnToDisplayView[] columnToDisplays = this._serviceInstance.GetColumnsToDisplay();
                List<ColumnDisplay> columnsDisplay = new List<ColumnDisplay>();
                if ((columnToDisplays != null) && (columnToDisplays.Length > 0))
                {
                    foreach (ColumnToDisplayView columnToDisplay in columnToDisplays)
                    {
                        if (columnToDisplay.ColumnName != ObjectIdProperty)
                        {
                            // For DateTime columns a missing format becomes a DateFormatView. An
                            // empty Format is filled with the culture's short date pattern, and an
                            // empty TimeFormat with the long time pattern.
                            if (columnToDisplay.DataType == typeof(DateTime))
                            {
                                FormatView format = (columnToDisplay.DataFormat == null) ? new DateFormatView() : columnToDisplay.DataFormat;
                                if (String.IsNullOrEmpty(format.Format))
                                    format.Format = Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern;

                                if (format is DateTimeFormatView)
                                {
                                    if (String.IsNullOrEmpty(((DateTimeFormatView)format).TimeFormat))
                                        ((DateTimeFormatView)format).TimeFormat = Thread.CurrentThread.CurrentCulture.DateTimeFormat.LongTimePattern;
                                }

                                columnsDisplay.Add(new ColumnDisplay(columnToDisplay.ColumnName, columnToDisplay.Caption, format.ToString(), 50, columnToDisplay.Focused, columnToDisplay.AllowSort, columnToDisplay.AllowFilter, columnToDisplay.AllowFilterString));
                                // A new view is stored with the completed format, so
                                // GetFilterDialog and InitializeDefaultFilters see the format
                                // actually used for display.
                                this._columnToDisplayViewsDictionary[columnToDisplay.ColumnName] = new ColumnToDisplayView(columnToDisplay.ColumnName, columnToDisplay.Caption, columnToDisplay.DataType, format);
                            }
                            else
                            {
                                string format = String.Empty;
                                if (columnToDisplay.DataFormat != null)
                                    format = columnToDisplay.DataFormat.ToString();
                                columnsDisplay.Add(new ColumnDisplay(columnToDisplay.ColumnName, columnToDisplay.Caption, format, 50, columnToDisplay.Focused, columnToDisplay.AllowSort, columnToDisplay.AllowFilter, columnToDisplay.AllowFilterString));
                                // Columns that are not DateTime are stored exactly as the service
                                // sent them.
                                this._columnToDisplayViewsDictionary[columnToDisplay.ColumnName] = columnToDisplay;
                            }
                        }
                    }
                }
                else if (this.ObjectTable != null && this.ObjectTable.Columns.Count > 0)
                {
                    // Fallback when the service describes no columns: the loaded table's columns
                    // are used, with a short date format for DateTime columns.
                    foreach (DataColumn objectTableColumn in this.ObjectTable.Columns)
                    {
                        if (objectTableColumn.ColumnName != ObjectIdProperty)
                        {
                            if (objectTableColumn.DataType == typeof(DateTime))
                            {
                                DateFormatView format = new DateFormatView(Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern);
                                columnsDisplay.Add(new ColumnDisplay(objectTableColumn.ColumnName, objectTableColumn.Caption, format.ToString()));
                                this._columnToDisplayViewsDictionary[objectTableColumn.ColumnName] = new ColumnToDisplayView(objectTableColumn.ColumnName, objectTableColumn.Caption, objectTableColumn.DataType, format);
                            }
                            else
                            {
                                columnsDisplay.Add(new ColumnDisplay(objectTableColumn.ColumnName, objectTableColumn.Caption));
                                this._columnToDisplayViewsDictionary[objectTableColumn.ColumnName] = new ColumnToDisplayView(objectTableColumn.ColumnName, objectTableColumn.Caption, objectTableColumn.DataType);
                            }
                        }
                    }
                }

                // null rather than an empty array when no column qualifies.
                this._columnDisplayArray = (columnsDisplay.Count > 0) ? columnsDisplay.ToArray() : null;
                #endregion

                // Defaults are built only after the columns: filters read the column formats, and
                // sorts may fall back to the first displayed column.
                this.InitializeDefaultFilters();
                this.InitializeDefaultSorts();

                this.OnObjectTableRefreshedChanged(EventArgs.Empty);

                if (isFocusRestored)
                {
                    // The selection is set before the focus, and each raises its own change event.
                    this.SelectedIds = new object[] { refreshedObjectId };
                    this.FocusedId = refreshedObjectId;
                }

                // One shot : allow to call 'ApplyFilter' in 'RefreshData' body without infinite loop risk
                this.LastUpdatedObjectId = null;
            }
            finally
            {
                if (TraceHelper.UseMethodCallTracking)
                    TraceHelper.TraceMethodLeft(MethodInfo.GetCurrentMethod());
            }
        }

        /// <summary>
        /// Fetches the current page and copies it into the shared table, so views bound to
        /// ObjectTable keep the same instance across refreshes.
        /// </summary>
        private void RefreshObjectDataTable()
        {
            if (TraceHelper.UseMethodCallTracking)
                TraceHelper.TraceMethodEntered(MethodInfo.GetCurrentMethod());
            try
            {
                DataTable objectDataTable = this._serviceInstance.GetDataTable(this._login, this._currentPage);
                // Clear removes the rows but keeps the columns, so when the service returns null
                // the table is left empty with its old columns.
                this.ObjectTable.Clear();
                if (objectDataTable != null)
                {
                    // MissingSchemaAction.Add adds any new columns to the shared table's schema,
                    // and false lets the incoming rows replace matching local ones.
                    this.ObjectTable.Merge(objectDataTable, false, MissingSchemaAction.Add);
                    // Sorting and row filtering are taken from the source table's default view, so
                    // the shared view shows the rows in the same order and subset.
                    this.ObjectTable.DefaultView.Sort = objectDataTable.DefaultView.Sort;
                    this.ObjectTable.DefaultView.RowFilter = objectDataTable.DefaultView.RowFilter;
                }
            }
            finally
            {
                if (TraceHelper.UseMethodCallTracking)
                    TraceHelper.TraceMethodLeft(MethodInfo.GetCurrentMethod());
            }
        }

        /// <summary>
        /// Sends one neutral filter per table column, Id included, in a single call. Its type
        /// follows the kind GetFilterDialog recorded: a null item, the full DateTime range, the
        /// full int range, or a null string for columns with no recorded kind. Nothing is sent when
        /// the table has no columns.
        /// </summary>
        private void ResetColumnFilters()
        {
            if (this.ObjectTable != null && this.ObjectTable.Columns.Count > 0)
            {
                List<FilterView> filters = new List<FilterView>();

                foreach (DataColumn objectTableColumn in this.ObjectTable.Columns)
                {
                    if (!String.IsNullOrEmpty(objectTableColumn.ColumnName))
                    {
                        if (this._columnsWithFilterItems.Contains(objectTableColumn.ColumnName))
                            filters.Add(new ShortViewFilterView(objectTableColumn.ColumnName, null));
                        else if (this._columnsWithFilterTimePeriod.Contains(objectTableColumn.ColumnName))
                            filters.Add(new DateRangeFilterView(objectTableColumn.ColumnName, String.Empty, DateTime.MinValue, DateTime.MaxValue));
                        else if (this._columnsWithFilterIntRange.Contains(objectTableColumn.ColumnName))
                            filters.Add(new NumericRangeFilterView(objectTableColumn.ColumnName, int.MinValue, int.MaxValue));
                        else
                            filters.Add(new StringFilterView(objectTableColumn.ColumnName, null));
                    }
                }

                ValidationView validation = this._serviceInstance.SetFilters(this._login, filters.ToArray());
                this.ShowValidationViewMessage(validation);
            }
        }

        private void ResetAdditionalFilters()
        {
            // Attributes that were filtered before are set with null values; with none, the call
            // receives null. The saved additional filters are kept for the next pad.
            if (this._previousAdditionalFilters != null && this._previousAdditionalFilters.Count > 0)
            {
                List<AttributeView> attributes = new List<AttributeView>(this._previousAdditionalFilters.Count);
                foreach (String id in this._previousAdditionalFilters.Keys)
                {
                    AttributeView attributeView = new AttributeView();
                    attributeView.AttributeTypeId = id;
                    attributeView.Value = null;
                    attributes.Add(attributeView);
                }

                // Only an explicit false result is shown, in both branches.
                ValidationView validation = this._serviceInstance.SetAdditionalFiltersAttributes(this._login, attributes.ToArray());
                if ((validation != null) && !validation.Value)
                    this.ShowValidationViewMessage(validation);
            }
            else 
            {
                ValidationView validation = this._serviceInstance.SetAdditionalFiltersAttributes(this._login, null);
                if ((validation != null) && !validation.Value)
                    this.ShowValidationViewMessage(validation);
            }
        }

        /// <summary>
        /// Check if a column sorting is necessary
        /// </summary>
        /// <param name="columnSortObjects">the column view to apply a sorting on</param>
        /// <returns>true if the sorting differs from the previous one</returns>
        private bool IsApplySortNeeded(TorvoZo.Windows.Forms.ColumnSort[] columnSortObjects)
        {
            // Null and empty sorts are treated alike. For example, previous null and new empty
            // gives false, and previous [A ascending] and new [A descending] gives true. Arrays
            // are compared position by position, so the same columns in another order also count
            // as a change.
            bool isApplySortNeeded = false;

            int previousColumnSortsCount = (this._previousColumnSorts == null) ? 0 : this._previousColumnSorts.Length;
            int columnSortObjectsCount = (columnSortObjects == null) ? 0 : columnSortObjects.Length;

            if (previousColumnSortsCount == 0 && columnSortObjectsCount == 0)
                return false;

            if (previousColumnSortsCount != columnSortObjectsCount)
                return true;

            if (columnSortObjects != null && this._previousColumnSorts != null)
            {
                for (int index = 0; index < columnSortObjects.Length; index++)
                {
                    if (columnSortObjects[index].ColumnName != this._previousColumnSorts[index].ColumnName ||
                        columnSortObjects[index].SortDirection != this._previousColumnSorts[index].SortDirection)
                    {
                        isApplySortNeeded = true;
                        break;
                    }
                }
            }
            return isApplySortNeeded;
        }

        /// <summary>
        /// Sets every table column's direction to NoOne, whether or not it was sorted.
        /// </summary>
        private void ResetSorts()
        {
            if (this.ObjectTable != null && this.ObjectTable.Columns.Count > 0)
            {
                foreach (DataColumn objectTableColumn in this.ObjectTable.Columns)
                {
                    ValidationView validation = this._serviceInstance.SetSortDirection(objectTableColumn.ColumnName, SortEnum.NoOne);
                    if ((validation != null) && !validation.Value)
                        this.ShowValidationViewMessage(validation);
                }
            }
        }

        /// <summary>
        /// Converts filters to attribute views in the same order. Null or empty input gives null,
        /// which the service calls here treat as clearing.
        /// </summary>
        private AttributeView[] GetAttributesFrom(AdditionalFilter[] additionalFilters)
        {
            if (additionalFilters == null || additionalFilters.Length == 0)
                return null;

            List<AttributeView> attributes = new List<AttributeView>(additionalFilters.Length);
            foreach (AdditionalFilter additionalFilter in additionalFilters)
            {
                AttributeView attributeView = new AttributeView();
                attributeView.AttributeTypeId = additionalFilter.Id;
                attributeView.Value = additionalFilter.FilterValue;
                attributes.Add(attributeView);
            }
            return attributes.ToArray();
        }

        private void ShowValidationViewMessage(ValidationView validation)
        {
            // Every validation result shown by this class goes through this single helper.
            HelperClass.ShowValidationViewMessage(this, validation);
        }

        /// <summary>
        /// Runs once. It takes the chosen settings' filters, or the service's stored filters when
        /// there are none, and turns each into the value its filter dialog uses. Additional filters
        /// come from the same two sources. The done flag is set even when nothing was found.
        /// </summary>
        private void InitializeDefaultFilters()
        {
            if (this._initDefaultFiltersOk || this._columnToDisplayViewsDictionary == null)
                return;

            FilterView[] currentFilterOrder = null;

            if (this._currentObjectPadSettings != null)
                currentFilterOrder = this._currentObjectPadSettings.Filters;

            if (currentFilterOrder == null || currentFilterOrder.Length == 0)
                currentFilterOrder = this._serviceInstance.RetrieveFilters(this._login);

            if (currentFilterOrder != null && currentFilterOrder.Length > 0)
            {
                List<ColumnFilter> columnFilters = new List<ColumnFilter>();

                object value;

                foreach (FilterView filterView in currentFilterOrder)
                {
                    // Filters with an empty Id are skipped. Filter types not matched below are
                    // kept with a null value.
                    if (!String.IsNullOrEmpty(filterView.Id))
                    {
                        value = null;

                        if (filterView is ShortViewFilterView)
                            value = new OneToOneRelationStruct(((ShortViewFilterView)filterView).Value, ((ShortViewFilterView)filterView).StringRepresentation);
                        else if (filterView is DateRangeFilterView)
                        {
                            DateRangeFilterView dateRangeFilterView = ((DateRangeFilterView)filterView);

                            // DateTime columns shown with a time format get a date-and-time
                            // period. Other date filters get a date-only period.
                            if ((this._columnToDisplayViewsDictionary != null) && (this._columnToDisplayViewsDictionary.ContainsKey(filterView.Id)) && (this._columnToDisplayViewsDictionary[filterView.Id].DataFormat is DateTimeFormatView))
                            {
                                DateTimeFormatView dateTimeFormatView = ((DateTimeFormatView)this._columnToDisplayViewsDictionary[filterView.Id].DataFormat);
                                value = new DateTimePeriodFilterDialog.DateTimePeriod(dateRangeFilterView.MinValue, dateRangeFilterView.MaxValue, dateTimeFormatView.Format, dateTimeFormatView.TimeFormat);
                            }
                            else
                                value = new TimePeriodFilterDialog.TimePeriod(dateRangeFilterView.MinValue, dateRangeFilterView.MaxValue);
                        }
                        else if (filterView is NumericRangeFilterView)
                            value = new IntRangeFilterDialog.IntRange((int)((NumericRangeFilterView)filterView).MinValue, (int)((NumericRangeFilterView)filterView).MaxValue);
                        else if (filterView is StringFilterView)
                            value = ((StringFilterView)filterView).Value;

                        columnFilters.Add(new ColumnFilter(filterView.Id, value));
                    }
                }

                this._defaultColumnFilters = columnFilters.ToArray();
            }

            AttributeView[] currentAdditionalFiltersAttributeOrder = null;

            if (this._currentObjectPadSettings != null)
                currentAdditionalFiltersAttributeOrder = this._currentObjectPadSettings.AdditionalFiltersAttributes;

            if (currentAdditionalFiltersAttributeOrder == null || currentAdditionalFiltersAttributeOrder.Length == 0)
                currentAdditionalFiltersAttributeOrder = this._serviceInstance.RetrieveAdditionalFiltersAttributes(this._login);

            if (currentAdditionalFiltersAttributeOrder != null && currentAdditionalFiltersAttributeOrder.Length > 0)
            {
                List<AdditionalFilter> additionalFilters = new List<AdditionalFilter>();

                foreach (AttributeView currentAdditionalFilterAttributeOrder in currentAdditionalFiltersAttributeOrder)
                {
                    additionalFilters.Add(new AdditionalFilter(currentAdditionalFilterAttributeOrder.AttributeTypeId, currentAdditionalFilterAttributeOrder.StringRepresentation, currentAdditionalFilterAttributeOrder.Value));
                }

                this._defaultAdditionalFilters = additionalFilters.ToArray();
            }

            this._initDefaultFiltersOk = true;
        }

        /// <summary>
        /// Falls back in order: the chosen settings' sorts, the service's stored sorts, the
        /// service's default sorts, and finally the first displayed column ascending. For example,
        /// with nothing saved and columns [Name, Date], Name ascending is used.
        /// </summary>
        private void InitializeDefaultSorts()
        {
            if (this._initDefaultSortsOk || this._columnToDisplayViewsDictionary == null)
                return;

            SortView[] currentSortOrder = null;

            if (this._currentObjectPadSettings != null)
                currentSortOrder = this._currentObjectPadSettings.Sorts;

            if (currentSortOrder == null || currentSortOrder.Length == 0)
                currentSortOrder = this._serviceInstance.RetrieveSorts(this._login);

            if (currentSortOrder == null || currentSortOrder.Length == 0)
                currentSortOrder = this._serviceInstance.GetDefaultColumnsToSort();

            if (currentSortOrder == null || currentSortOrder.Length == 0)
            {
                if (this._columnDisplayArray != null && this._columnDisplayArray.Length > 0)
                    currentSortOrder = new SortView[1] { new SortView(this._columnDisplayArray[0].ColumnName, SortEnum.Ascending) };
            }

            if (currentSortOrder != null && currentSortOrder.Length > 0)
            {
                List<ColumnSort> columnSorts = new List<ColumnSort>();

                foreach (SortView currentSortItemOrder in currentSortOrder)
                {
                    // Entries with NoOne are dropped. A list made only of NoOne entries gives an
                    // empty array, which still counts as initialized.
                    if (currentSortItemOrder.SortDirection == SortEnum.Ascending)
                        columnSorts.Add(new ColumnSort(currentSortItemOrder.Id, ListSortDirection.Ascending));
                    else if (currentSortItemOrder.SortDirection == SortEnum.Descending)
                        columnSorts.Add(new ColumnSort(currentSortItemOrder.Id, ListSortDirection.Descending));
                }

                this._defaultColumnSorts = columnSorts.ToArray();
            }

            // The flag is set only when defaults were produced. If no columns were known yet, the
            // next refresh tries again.
            this._initDefaultSortsOk = (this._defaultColumnSorts != null);
        }
        #endregion
    }
}
