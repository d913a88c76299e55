// Stands in for the Torvozo framework's service layer (Torvozo.Services): the views, enums and service managers the plug-in calls.
using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;

namespace Torvozo.Services
{
    #region Enums

    /// <summary>
    /// Restrictions of an attribute; the files spell "mandatory" and "display only" several ways.
    /// </summary>
    [Flags]
    public enum AttributeValueRestrictionsEnum
    {
        NotMandatory = 0,
        IsMandatory = 1,
        Mandatory = IsMandatory,
        IsOnlyDisplayable = 2,
        Skipped = 4
    }

    /// <summary>
    /// The restriction flags under the names of the attribute views.
    /// </summary>
    public static class AttributeValueRestrictionView
    {
        public const AttributeValueRestrictionsEnum MandatoryAttribute = AttributeValueRestrictionsEnum.IsMandatory;
        public const AttributeValueRestrictionsEnum ReadOnlyAttribute = AttributeValueRestrictionsEnum.IsOnlyDisplayable;
    }

    public enum DateAttributeTypeEnum { DateTime, DateAndTime = DateTime, Date, Time }

    public enum NumericAttributeTypeEnum { Integer, Numeric = Integer, Decimal, SignedDecimal }

    public enum SortEnum { NoOne, Ascending, Descending }

    /// <summary>
    /// From weakest to strongest.
    /// </summary>
    public enum SettingsLevelEnum { Application, Computer, SecurityPoint, Operator }

    public enum ObjectPadFunctionEnum
    {
        IndividualOpen, IndividualCreate, IndividualDuplicate, IndividualRemove, WaitingForm,
        AdditionalFilters, Navigation, MultiSort, GridReport, ReportSheet, ReportSheets = ReportSheet
    }

    public enum ObjectFunctionEnum { Duplicate, Remove }

    public enum ValidationViewDetailType { Message, Notepad }

    #endregion

    #region Views

    public class BaseView
    {
        public string Id { get; set; }
        public string StringRepresentation { get; set; }
    }

    /// <summary>
    /// The answer of a service: Value tells success or right, Message is shown to the user.
    /// </summary>
    public class ValidationView
    {
        public ValidationView(bool value) : this(value, null) { }
        public ValidationView(bool value, string message) { Value = value; Message = message; }

        public bool Value { get; }
        public string Message { get; }
        public string Details { get; set; }
        public ValidationViewDetailType DetailType { get; set; }
    }

    /// <summary>
    /// The operator; a right is granted when its name (an ObjectPadFunctionEnum or ObjectFunctionEnum name) is listed.
    /// </summary>
    public class LoginView : BaseView
    {
        private readonly HashSet<string> _rights;

        public LoginView(string name, params string[] rights)
        {
            Id = name;
            StringRepresentation = name;
            _rights = new HashSet<string>(rights ?? new string[0]);
        }

        internal ValidationView GetRight(Enum function) => new ValidationView(_rights.Contains(function.ToString()));
    }

    public class ShortView : BaseView
    {
        public ShortView(string id, string stringRepresentation) { Id = id; StringRepresentation = stringRepresentation; }
    }

    public class ListItemView : BaseView
    {
        public ListItemView(string id, string stringRepresentation) { Id = id; StringRepresentation = stringRepresentation; }
    }

    public class ReportView : BaseView
    {
        public string FileName { get; set; }
    }

    /// <summary>
    /// A value of an attribute, as collected from its editor; Value is null for an unknown or invalid value.
    /// </summary>
    public class AttributeView : BaseView
    {
        public AttributeView() { }

        public AttributeView(string id, string stringRepresentation, string attributeTypeId, object value, int order)
        {
            Id = id;
            StringRepresentation = stringRepresentation;
            AttributeTypeId = attributeTypeId;
            Value = value;
            Order = order;
        }

        public string AttributeTypeId { get; set; }
        public object Value { get; set; }
        public int Order { get; set; }
    }

    public class AttributeTypeView : BaseView
    {
        public AttributeValueRestrictionsEnum AttributeValueRestrictions { get; set; }
        public object DefaultValue { get; set; }
    }

    public class BooleanAttributeTypeView : AttributeTypeView
    {
        public string BooleanText { get; set; }
    }

    public class DateAttributeTypeView : AttributeTypeView
    {
        public DateAttributeTypeEnum DateType { get; set; }
        public DateTime MinValue { get; set; } = DateTime.MinValue;
        public DateTime MaxValue { get; set; } = DateTime.MaxValue;
    }

    public class NumericAttributeTypeView : AttributeTypeView
    {
        public NumericAttributeTypeEnum NumericType { get; set; }
        public decimal MinValue { get; set; } = decimal.MinValue;
        public decimal MaxValue { get; set; } = decimal.MaxValue;
    }

    public class StringAttributeTypeView : AttributeTypeView
    {
        public int MinLength { get; set; }
        public int MaxLength { get; set; }
    }

    public class RegularStringAttributeTypeView : StringAttributeTypeView
    {
        public Regex Expression { get; set; }
    }

    public class EMailAttributeTypeView : RegularStringAttributeTypeView
    {
        public EMailAttributeTypeView() { Expression = Torvozo.Helpers.EMailHelper.EMailExpression; }
    }

    public class ZipCodeAttributeTypeView : StringAttributeTypeView { }

    public class FormatedStringAttributeTypeView : StringAttributeTypeView
    {
        public string Format { get; set; }
    }

    public class MultilineStringAttributeTypeView : StringAttributeTypeView { }

    public class ListAttributeTypeView : AttributeTypeView
    {
        public ListItemView[] List { get; set; }
        public bool ValueOutsideListAuthorized { get; set; }
        public StringAttributeTypeView ValueOutsideList { get; set; }
        public bool MultiSelectionAuthorized { get; set; }
    }

    public class PerformanceAttributeTypeView : AttributeTypeView
    {
        public ListItemView[] List { get; set; }
    }

    public class ObjectPadAttributeTypeView : AttributeTypeView { }

    public class PictureAttributeTypeView : AttributeTypeView
    {
        public string PicturePath { get; set; }
    }

    /// <summary>
    /// An address: its parts keyed by their Id; DefaultValue is the "unknown address" flag.
    /// </summary>
    public class AddressAttributeTypeView : AttributeTypeView
    {
        public string UnknownText { get; set; }
        public Dictionary<string, AttributeTypeView> Data { get; set; } = new Dictionary<string, AttributeTypeView>();
    }

    public class EMailConfigurationView
    {
        public string SMTPServerAddress { get; set; }
        public int SMTPPortNumber { get; set; }
        public string ShipperAddress { get; set; }
        public string Login { get; set; }
        public string Password { get; set; }
        public bool UseSSLEncryption { get; set; }
    }

    public class SortView : BaseView
    {
        public SortView(string id, SortEnum sortDirection) { Id = id; SortDirection = sortDirection; }
        public SortEnum SortDirection { get; }
    }

    /// <summary>
    /// A filter of the column Id.
    /// </summary>
    public abstract class FilterView : BaseView { }

    public class StringFilterView : FilterView
    {
        public StringFilterView(string id, string value) { Id = id; Value = value; }
        public string Value { get; }
    }

    public class ShortViewFilterView : FilterView
    {
        public ShortViewFilterView(string id, ShortView value) { Id = id; Value = value; StringRepresentation = value?.StringRepresentation; }
        public ShortView Value { get; }
    }

    public class DateRangeFilterView : FilterView
    {
        public DateRangeFilterView(string id, string stringRepresentation, DateTime minValue, DateTime maxValue)
        {
            Id = id; StringRepresentation = stringRepresentation; MinValue = minValue; MaxValue = maxValue;
        }
        public DateTime MinValue { get; }
        public DateTime MaxValue { get; }
    }

    public class NumericRangeFilterView : FilterView
    {
        public NumericRangeFilterView(string id, decimal minValue, decimal maxValue) { Id = id; MinValue = minValue; MaxValue = maxValue; }
        public decimal MinValue { get; }
        public decimal MaxValue { get; }
    }

    /// <summary>
    /// Sorts and filters kept for one settings level.
    /// </summary>
    public class ObjectPadSettingsView
    {
        public SettingsLevelEnum Level { get; set; }
        public SortView[] Sorts { get; set; }
        public FilterView[] Filters { get; set; }
        public AttributeView[] AdditionalFiltersAttributes { get; set; }
    }

    /// <summary>
    /// Fixed filters that every page of the pad obeys (for example a pad opened to pick among some objects).
    /// </summary>
    public class ObjectPadLimitationView
    {
        public FilterView[] Filters { get; set; }
    }

    /// <summary>
    /// Grid text format of a column; ToString gives the grid's format string.
    /// </summary>
    public class FormatView
    {
        public string Format { get; set; }
        public override string ToString() => Format ?? string.Empty;
    }

    public class DateFormatView : FormatView
    {
        public DateFormatView() { }
        public DateFormatView(string format) { Format = format; }
    }

    public class DateTimeFormatView : DateFormatView
    {
        public string TimeFormat { get; set; }
        public override string ToString() => (Format + " " + TimeFormat).Trim();
    }

    public class ColumnToDisplayView
    {
        public ColumnToDisplayView(string columnName, string caption, Type dataType, FormatView dataFormat = null)
        {
            ColumnName = columnName; Caption = caption; DataType = dataType; DataFormat = dataFormat;
        }

        public string ColumnName { get; }
        public string Caption { get; }
        public Type DataType { get; }
        public FormatView DataFormat { get; }
        public bool Focused { get; set; }
        public bool AllowSort { get; set; } = true;
        public bool AllowFilter { get; set; } = true;
        public bool AllowFilterString { get; set; }
    }

    #endregion

    #region Service managers

    /// <summary>
    /// The touch-screen right of the workstation; null while the host has set none.
    /// </summary>
    public class TouchScreenServiceManager
    {
        public static TouchScreenServiceManager MyInstance { get; } = new TouchScreenServiceManager();

        public ValidationView TouchScreenRight { get; set; }

        public ValidationView GetTouchScreenRight() => TouchScreenRight;
    }

    public class EMailServiceManager
    {
        public static EMailServiceManager MyInstance { get; } = new EMailServiceManager();

        public EMailConfigurationView EMailConfiguration { get; set; }

        public EMailConfigurationView GetEMailConfiguration() => EMailConfiguration;
    }

    /// <summary>
    /// Application title, address-search right and the zip code directory used to fill addresses.
    /// </summary>
    public class ApplicationServiceManager
    {
        public static ApplicationServiceManager MyInstance { get; } = new ApplicationServiceManager();

        public string ApplicationTitle { get; set; }
        public ValidationView AddressSearchRight { get; set; }

        /// <summary>
        /// Zip code -> values of the other address parts, keyed by their attribute type Id.
        /// </summary>
        public Dictionary<string, Dictionary<string, object>> ZipCodes { get; } = new Dictionary<string, Dictionary<string, object>>();

        public string GetApplicationTitle() => ApplicationTitle;

        public ValidationView GetAddressSearchRight(AddressAttributeTypeView address) => AddressSearchRight;

        /// <summary>
        /// Keeps the entered parts as the parts' defaults, then fills the parts known for the entered zip code.
        /// </summary>
        public ValidationView UpdateAddressAttribute(AddressAttributeTypeView address, AttributeView value)
        {
            if (address == null || !(value?.Value is AttributeView[] parts))
                return new ValidationView(false);
            string zipCode = null;
            foreach (AttributeView part in parts)
            {
                if (!address.Data.TryGetValue(part.AttributeTypeId, out AttributeTypeView partType)) continue;
                partType.DefaultValue = part.Value;
                if (partType is ZipCodeAttributeTypeView) zipCode = part.Value as string;
            }
            if (zipCode == null || !ZipCodes.TryGetValue(zipCode.Trim(), out Dictionary<string, object> known))
                return new ValidationView(false, "Unknown zip code: " + zipCode);
            foreach (KeyValuePair<string, object> knownPart in known)
            {
                if (address.Data.TryGetValue(knownPart.Key, out AttributeTypeView partType)) partType.DefaultValue = knownPart.Value;
            }
            return new ValidationView(true);
        }
    }

    #endregion
}
