using System;
using System.Collections.Generic;
using System.Reflection;

using TorvoZo.Windows.Forms;
using TorvoZo.Windows.Forms.GridControls;

using Torvozo.Services;
using Torvozo.Helpers;

namespace Torvozo.Application
{
    public partial class ObjectPadWindowManager
    {
        /// <summary>
        /// Hands the column filters and the additional filters to the service, keeps them for
        /// FinishProcess and reloads from page 1; null additional filters clear them.
        /// </summary>
        public override void ApplyFilter(ColumnFilter[] columnFilters, AdditionalFilter[] additionalFilters, out bool cancelledByUser)
        {
            if (TraceHelper.UseMethodCallTracking)
                TraceHelper.TraceMethodEntered(MethodInfo.GetCurrentMethod());
            try
            {
                cancelledByUser = false;

                // Only filters holding a value count as active; RefreshData reads them to decide
                // how to show an updated object.
                List<FilterView> filterViews = new List<FilterView>();
                this._previousColumnFilters.Clear();
                if (columnFilters != null)
                {
                    foreach (ColumnFilter columnFilter in columnFilters)
                    {
                        filterViews.Add(GetFilterViewFrom(columnFilter));
                        if (columnFilter.FilterValue != null)
                            this._previousColumnFilters[columnFilter.ColumnName] = columnFilter.FilterValue;
                    }
                }
                this._currentFilterViews = filterViews.ToArray();

                ValidationView validation = this._serviceInstance.SetFilters(this._login, this._currentFilterViews);
                if ((validation != null) && !validation.Value)
                    this.ShowValidationViewMessage(validation);

                this._currentAdditionalFilterAttributeViews = GetAttributesFrom(additionalFilters);
                this._previousAdditionalFilters.Clear();
                if (additionalFilters != null)
                {
                    foreach (AdditionalFilter additionalFilter in additionalFilters)
                        this._previousAdditionalFilters[additionalFilter.Id] = additionalFilter.FilterValue;
                }

                validation = this._serviceInstance.SetAdditionalFiltersAttributes(this._login, this._currentAdditionalFilterAttributeViews);
                if ((validation != null) && !validation.Value)
                    this.ShowValidationViewMessage(validation);

                // A new filter starts again from page 1. Called by RefreshData for an updated
                // object, the refresh is left to RefreshData, which goes on after this call.
                this._currentPage = 1;
                if (String.IsNullOrEmpty(this.LastUpdatedObjectId))
                    this.RefreshData(out cancelledByUser);
            }
            finally
            {
                if (TraceHelper.UseMethodCallTracking)
                    TraceHelper.TraceMethodLeft(MethodInfo.GetCurrentMethod());
            }
        }

        /// <summary>
        /// Converts a filter dialog's value into the service's filter of the same kind; a null or
        /// text value gives a text filter.
        /// </summary>
        private static FilterView GetFilterViewFrom(ColumnFilter columnFilter)
        {
            object value = columnFilter.FilterValue;

            if (value is OneToOneRelationStruct)
                return new ShortViewFilterView(columnFilter.ColumnName, ((OneToOneRelationStruct)value).RelatedObject as ShortView);
            if (value is TimePeriodFilterDialog.TimePeriod)
            {
                TimePeriodFilterDialog.TimePeriod timePeriod = (TimePeriodFilterDialog.TimePeriod)value;
                return new DateRangeFilterView(columnFilter.ColumnName, String.Empty, timePeriod.From, timePeriod.To);
            }
            if (value is IntRangeFilterDialog.IntRange)
            {
                IntRangeFilterDialog.IntRange intRange = (IntRangeFilterDialog.IntRange)value;
                return new NumericRangeFilterView(columnFilter.ColumnName, intRange.MinValue, intRange.MaxValue);
            }

            return new StringFilterView(columnFilter.ColumnName, (value != null) ? value.ToString() : null);
        }
    }
}
