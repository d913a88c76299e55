/*
 * Turns attribute type views from the services layer into presentation-layer data controls and
 * control managers, reads entered values back as service-side values, checks them against each
 * attribute's constraints, and shows standard message boxes. Each builder seeds a manager with a
 * default value, a label from GetAttributeTypeViewLabel and a flag from the touch-screen right,
 * and GetControlFromAttributeType wraps that manager in the matching user control.
 * GetAttributeValueFrom converts presentation list items back to ListItemView values,
 * ValidateValue checks such values and returns a ValidationView, and ShowValidationViewMessage can
 * display it. Constraint and error texts come from FindMessage by LocalizationEnum index, and the
 * class keeps no mutable state.
 */
using Torvozo.PresentationLayer;
using Torvozo.Services;
using System;
using System.Collections.Generic;
using System.Data.OleDb;
using System.Diagnostics;
using System.IO;
using System.Windows.Forms;

namespace Torvozo.Application
{
    /// <summary>
    /// Helps the view model build, read and validate the data controls of attribute types, and show standard message boxes.
    /// </summary>    
    public static class HelperClass
    {
        #region Types

        /// <summary>
        /// Each member's explicit number is the text index that FindMessage passes to the
        /// localization lookup, so renumbering a member changes which text is shown.
        /// </summary>
        private enum LocalizationEnum
        {
            /// <summary>
            /// Label prefix for the minimum string length, used by
            /// GetAttributeTypeViewLengthConstraints.
            /// </summary>
            MinLength = 0,
            /// <summary>
            /// Label prefix for the maximum string length, used by
            /// GetAttributeTypeViewLengthConstraints.
            /// </summary>
            MaxLength = 1,
            /// <summary>
            /// Label prefix for the lower numeric or date bound, used by
            /// GetAttributeTypeViewValueConstraints.
            /// </summary>
            MinValue = 2,
            /// <summary>
            /// Label prefix for the upper numeric or date bound, used by
            /// GetAttributeTypeViewValueConstraints.
            /// </summary>
            MaxValue = 3,
            /// <summary>
            /// Appended to a label when the caller says the value is skipped.
            /// </summary>
            ValueSkipped = 4,
            /// <summary>
            /// First part of every failure message from ValidateValue, followed by the colon and
            /// the attribute's StringRepresentation.
            /// </summary>
            IncorrectValue = 5,
            /// <summary>
            /// Added to a failure message when an empty value is given for a mandatory attribute.
            /// </summary>
            MandatoryValue = 6,
            /// <summary>
            /// Prefix placed before the pattern text when an e-mail or regular-expression check
            /// fails.
            /// </summary>
            RegularExpression = 7,
            /// <summary>
            /// Prefix of a type mismatch message, followed by TypeNumeric or TypeDate.
            /// </summary>
            Type = 8,
            TypeNumeric = 9,
            TypeDate = 10,
            /// <summary>
            /// Message returned by ValidateEMailConfiguration when the configuration is incomplete.
            /// </summary>
            EmailConfigurationIsWrong = 11
        }

        #endregion

        #region Fields

        #region private Fields

        /// <summary>
        /// Domain argument passed with every lookup in FindMessage; all texts in this class are
        /// read from this one domain.
        /// </summary>
        private const Int32 _cLocalizationDomain = 0;

        #endregion

        #endregion

        #region private Methods

        /// <summary>
        /// Looks up a localized text in the file named by MyLocalization.MdbFileName, using the
        /// fixed domain and the enum member's integer value as the text index.
        /// </summary>
        private static string FindMessage(LocalizationEnum localizationNumber)
        {
            return Torvozo.Internationalization.LocalizedText.MyInstance.GetLocalizedText(MyLocalization.MdbFileName, _cLocalizationDomain, (int)localizationNumber);
        }

        #endregion

        #region public Methods

        /// <summary>
        /// Builds message box arguments with the application title as caption, a Hand icon and a
        /// single OK button that is also the default. Null caption, header or message become empty
        /// strings, so the box never receives null texts. The Show methods below change only the
        /// icon and buttons.
        /// </summary>
        public static TorvoZo.Windows.Forms.StandardMessageBoxEventArgs GetStandardMessageBoxEventArgs(string message, string messageHeader)
        {
            TorvoZo.Windows.Forms.StandardMessageBoxEventArgs eventArgs = new TorvoZo.Windows.Forms.StandardMessageBoxEventArgs();

            // The title service may return null, and the check below replaces that with an empty
            // caption.
            eventArgs.Parameters.Caption = Services.ApplicationServiceManager.MyInstance.GetApplicationTitle();
            if (eventArgs.Parameters.Caption == null)
            {
                eventArgs.Parameters.Caption = string.Empty;
            }

            eventArgs.Parameters.HeaderMessage = (messageHeader != null) ? messageHeader : string.Empty;

            // Hand is only the default; the Show methods overwrite it with Information,
            // Exclamation or Question.
            eventArgs.Parameters.StandardMessageBoxIcon = System.Windows.Forms.StandardMessageBoxIcon.Hand;
            eventArgs.Parameters.Text = (message != null) ? message : string.Empty;

            eventArgs.Parameters.StandardMessageBoxButtons = System.Windows.Forms.StandardMessageBoxButtons.OK;
            // With only OK offered, the default button must also be OK.
            eventArgs.Parameters.StandardDefaultButton = System.Windows.Forms.StandardMessageBoxButtons.OK;

            return eventArgs;
        }

        /// <summary>
        /// Same setup as GetStandardMessageBoxEventArgs but for the custom-button variant: the
        /// button list starts as null and the default button as the struct's default value, so the
        /// caller has to supply both before showing the box.
        /// </summary>
        public static TorvoZo.Windows.Forms.StandardMessageBoxCustomEventArgs GetStandardMessageBoxCustomEventArgs(string message, string messageHeader)
        {
            TorvoZo.Windows.Forms.StandardMessageBoxCustomEventArgs eventArgs = new TorvoZo.Windows.Forms.StandardMessageBoxCustomEventArgs();

            eventArgs.Parameters.Caption = Services.ApplicationServiceManager.MyInstance.GetApplicationTitle();
            if (eventArgs.Parameters.Caption == null)
            {
                eventArgs.Parameters.Caption = string.Empty;
            }

            eventArgs.Parameters.HeaderMessage = (messageHeader != null) ? messageHeader : string.Empty;

            eventArgs.Parameters.StandardMessageBoxIcon = System.Windows.Forms.StandardMessageBoxIcon.Hand;
            eventArgs.Parameters.Text = (message != null) ? message : string.Empty;

            // Left null here; ShowInformationMessageBox and ShowQuestionMessageBox assign the
            // caller's button list afterwards.
            eventArgs.Parameters.StandardMessageBoxButtons = null;
            eventArgs.Parameters.StandardDefaultButton = default(TorvoZo.Windows.Forms.OneToOneRelationStruct);

            return eventArgs;
        }

        /// <summary>
        /// Shows the validation without a window manager, passing null through to the
        /// three-argument overload.
        /// </summary>
        public static void ShowValidationViewMessage(ValidationView validation)
        {
            ShowValidationViewMessage(null, validation);
        }

        /// <summary>
        /// Shows the validation with an empty header.
        /// </summary>
        public static void ShowValidationViewMessage(TorvoZo.Windows.Forms.IWindowManager windowManager, ValidationView validation)
        {
            ShowValidationViewMessage(windowManager, validation, string.Empty);
        }

        /// <summary>
        /// Displays a ValidationView in up to two ways, which can both happen: a message box when
        /// Message is not empty, then a separate process for the file whose path is in Details when
        /// DetailType is Notepad and that file exists. A null validation does nothing, and unlike
        /// the Show methods below, a null window manager is passed on rather than rejected.
        /// </summary>
        public static void ShowValidationViewMessage(TorvoZo.Windows.Forms.IWindowManager windowManager, ValidationView validation, string messageHeader)
        {
            if (validation == null)
            {
                return;
            }

            if (!string.IsNullOrEmpty(validation.Message))
            {
                TorvoZo.Windows.Forms.StandardMessageBoxEventArgs messageBoxeEventArgs = GetStandardMessageBoxEventArgs(validation.Message, messageHeader);
                // Icon follows the outcome: a successful validation (Value true) shows
                // Information, a failed one Exclamation.
                messageBoxeEventArgs.Parameters.StandardMessageBoxIcon = validation.Value ? System.Windows.Forms.StandardMessageBoxIcon.Information : System.Windows.Forms.StandardMessageBoxIcon.Exclamation;
                messageBoxeEventArgs.Parameters.StandardMessageBoxButtons = System.Windows.Forms.StandardMessageBoxButtons.OK;
                messageBoxeEventArgs.Parameters.StandardDefaultButton = System.Windows.Forms.StandardMessageBoxButtons.OK;
                // Details is shown in the box only when DetailType is Message; for Notepad the
                // same field holds a file path and is used below instead.
                if (validation.DetailType == ValidationViewDetailType.Message && !string.IsNullOrEmpty(validation.Details))
                {
                    messageBoxeEventArgs.Parameters.Details = validation.Details;
                }
                Torvozo.PresentationLayer.PresentationLayerHelper.ShowStandardMessageBox(windowManager, messageBoxeEventArgs);
            }

            // File.Exists returns false for a null or empty path, so a Notepad detail without a
            // valid file is silently ignored.
            if (validation.DetailType == ValidationViewDetailType.Notepad && File.Exists(validation.Details))
            {
                // The file path itself is given as the program to start, so the process that runs
                // depends on how the system handles that path.
                ProcessStartInfo processStartInfo = new ProcessStartInfo(validation.Details);
                processStartInfo.CreateNoWindow = false;
                processStartInfo.WindowStyle = ProcessWindowStyle.Normal;
                Process.Start(processStartInfo);
            }
        }

        /// <summary>
        /// Shows an information box with a single OK button. Nothing is shown when the window
        /// manager is null or the message is null or empty.
        /// </summary>
        public static void ShowInformationMessageBox(TorvoZo.Windows.Forms.IWindowManager windowManager, string message, string messageHeader)
        {
            if (windowManager == null || string.IsNullOrEmpty(message))
            {
                return;
            }

            TorvoZo.Windows.Forms.StandardMessageBoxEventArgs primaryEventArgs = GetStandardMessageBoxEventArgs(message, messageHeader);
            primaryEventArgs.Parameters.StandardMessageBoxIcon = System.Windows.Forms.StandardMessageBoxIcon.Information;
            Torvozo.PresentationLayer.PresentationLayerHelper.ShowStandardMessageBox(windowManager, primaryEventArgs);
        }

        /// <summary>
        /// Shows an information box with caller-supplied buttons and default button and returns the
        /// button chosen. When the window manager is null or the message empty, nothing is shown
        /// and the struct's default value is returned, which callers cannot tell apart from an
        /// explicit default result.
        /// </summary>
        public static TorvoZo.Windows.Forms.OneToOneRelationStruct ShowInformationMessageBox(TorvoZo.Windows.Forms.IWindowManager windowManager, string message, string messageHeader, List<TorvoZo.Windows.Forms.OneToOneRelationStruct> buttons, TorvoZo.Windows.Forms.OneToOneRelationStruct defaultButton)
        {
            if (windowManager == null || string.IsNullOrEmpty(message))
            {
                return default(TorvoZo.Windows.Forms.OneToOneRelationStruct);
            }

            TorvoZo.Windows.Forms.StandardMessageBoxCustomEventArgs primaryEventArgs = GetStandardMessageBoxCustomEventArgs(message, messageHeader);
            primaryEventArgs.Parameters.StandardMessageBoxIcon = System.Windows.Forms.StandardMessageBoxIcon.Information;
            // The list is assigned as given, not copied, so changes the caller makes later affect
            // these arguments.
            primaryEventArgs.Parameters.StandardMessageBoxButtons = buttons;
            primaryEventArgs.Parameters.StandardDefaultButton = defaultButton;
            Torvozo.PresentationLayer.PresentationLayerHelper.ShowStandardMessageBox(windowManager, primaryEventArgs);

            // Result is read from the arguments after ShowStandardMessageBox returns, so it holds
            // whatever the presentation helper stored there.
            return primaryEventArgs.Result;
        }

        /// <summary>
        /// Shows a warning with the Exclamation icon and an OK button; same null and empty guards
        /// as ShowInformationMessageBox.
        /// </summary>
        public static void ShowWarningMessageBox(TorvoZo.Windows.Forms.IWindowManager windowManager, string message, string messageHeader)
        {
            if (windowManager == null || string.IsNullOrEmpty(message))
            {
                return;
            }

            TorvoZo.Windows.Forms.StandardMessageBoxEventArgs primaryEventArgs = GetStandardMessageBoxEventArgs(message, messageHeader);
            primaryEventArgs.Parameters.StandardMessageBoxIcon = System.Windows.Forms.StandardMessageBoxIcon.Exclamation;
            Torvozo.PresentationLayer.PresentationLayerHelper.ShowStandardMessageBox(windowManager, primaryEventArgs);
        }

        /// <summary>
        /// Asks a Yes/No question and returns the button pressed. When the guards stop the box from
        /// showing, None is returned, so callers should treat anything but Yes as a refusal.
        /// </summary>
        public static System.Windows.Forms.StandardMessageBoxButtons ShowQuestionMessageBox(TorvoZo.Windows.Forms.IWindowManager windowManager, string message, string messageHeader)
        {
            if (windowManager == null || string.IsNullOrEmpty(message))
            {
                return System.Windows.Forms.StandardMessageBoxButtons.None;
            }
            TorvoZo.Windows.Forms.StandardMessageBoxEventArgs primaryEventArgs = GetStandardMessageBoxEventArgs(message, messageHeader);
            primaryEventArgs.Parameters.StandardMessageBoxIcon = System.Windows.Forms.StandardMessageBoxIcon.Question;
            // Buttons are flags combined with a bitwise OR, so this single value offers both Yes
            // and No.
            primaryEventArgs.Parameters.StandardMessageBoxButtons = System.Windows.Forms.StandardMessageBoxButtons.Yes | System.Windows.Forms.StandardMessageBoxButtons.No;
            // No is the default, so pressing Enter without a choice gives the negative answer.
            primaryEventArgs.Parameters.StandardDefaultButton = System.Windows.Forms.StandardMessageBoxButtons.No;
            Torvozo.PresentationLayer.PresentationLayerHelper.ShowStandardMessageBox(windowManager, primaryEventArgs);
            return primaryEventArgs.Result;
        }

        /// <summary>
        /// Question box with caller-defined buttons; returns the chosen button, or the struct's
        /// default value when the guards stop the box from showing.
        /// </summary>
        public static TorvoZo.Windows.Forms.OneToOneRelationStruct ShowQuestionMessageBox(TorvoZo.Windows.Forms.IWindowManager windowManager, string message, string messageHeader, List<TorvoZo.Windows.Forms.OneToOneRelationStruct> buttons, TorvoZo.Windows.Forms.OneToOneRelationStruct defaultButton)
        {
            if (windowManager == null || string.IsNullOrEmpty(message))
            {
                return default(TorvoZo.Windows.Forms.OneToOneRelationStruct);
            }
            TorvoZo.Windows.Forms.StandardMessageBoxCustomEventArgs primaryEventArgs = GetStandardMessageBoxCustomEventArgs(message, messageHeader);
            primaryEventArgs.Parameters.StandardMessageBoxIcon = System.Windows.Forms.StandardMessageBoxIcon.Question;

            primaryEventArgs.Parameters.StandardMessageBoxButtons = buttons;
            primaryEventArgs.Parameters.StandardDefaultButton = defaultButton;
            Torvozo.PresentationLayer.PresentationLayerHelper.ShowStandardMessageBox(windowManager, primaryEventArgs);
            
            return primaryEventArgs.Result;
        }

        /// <summary>
        /// Builds a control label from the view's StringRepresentation followed by a parenthesised
        /// note of constraints and the skipped text. Example: representation "Code", MinLength 2,
        /// MaxLength 10 and valueIsSkipped true give "Code (&lt;min text&gt;&lt;colon&gt; 2 -
        /// &lt;max text&gt;&lt;colon&gt; 10 - &lt;skipped text&gt;)". Each part and separator is
        /// added only when both neighbours are non-empty. The result is null, not empty, when the
        /// view is null or every part is empty.
        /// </summary>
        public static string GetAttributeTypeViewLabel(AttributeTypeView attributeTV, bool valueIsSkipped)
        {
            string label = null;
            if (attributeTV != null)
            {
                string constraints = null;
                // Length constraints apply to string and list views, and value constraints to date
                // and numeric views; any other view type adds no constraint text.
                if (attributeTV is StringAttributeTypeView || attributeTV is ListAttributeTypeView)
                {
                    constraints = GetAttributeTypeViewLengthConstraints(attributeTV);
                }
                else if (attributeTV is DateAttributeTypeView || attributeTV is NumericAttributeTypeView)
                {
                    constraints = GetAttributeTypeViewValueConstraints(attributeTV);
                }

                // Builders in this class always pass false, so the skipped text only appears when
                // another caller asks for it.
                string additionnalInformation = null;
                if (valueIsSkipped)
                {
                    additionnalInformation = FindMessage(LocalizationEnum.ValueSkipped);
                }

                // Appending to a null string with += treats null as empty, which lets the pieces
                // be joined without first setting an empty start value.
                string information = null;
                if (!string.IsNullOrEmpty(constraints))
                {
                    information += constraints;
                }
                // The " - " separator is added only when both the constraints and the extra text
                // exist, so a lone part has no dangling dash.
                if (!string.IsNullOrEmpty(constraints) && !string.IsNullOrEmpty(additionnalInformation))
                {
                    information += " - ";
                }
                if (!string.IsNullOrEmpty(additionnalInformation))
                {
                    information += additionnalInformation;
                }
                // The parentheses wrap the combined note only if it has content, so an
                // unconstrained attribute gets the bare representation.
                if (!string.IsNullOrEmpty(information))
                {
                    information = "(" + information + ")";
                }

                if (!string.IsNullOrEmpty(attributeTV.StringRepresentation))
                {
                    label += attributeTV.StringRepresentation;
                }
                // The space is added only between a representation and a note, never at the start
                // or end.
                if (!string.IsNullOrEmpty(attributeTV.StringRepresentation) && !string.IsNullOrEmpty(information))
                {
                    label += " ";
                }
                if (!string.IsNullOrEmpty(information))
                {
                    label += information;
                }
            }

            // Null when attributeTV is null or when neither a representation nor a note exists.
            return label;
        }
        
        /// <summary>
        /// Reads the value from a data control manager and converts it to the services layer's
        /// form. Plain views return the control's value as it is. List-like views map ListItem to
        /// ListItemView and ListItem[] to ListItemView[], while strings pass through. Picture views
        /// return the file name only when that file exists under PicturePath. Everything else,
        /// including an empty item array, gives null.
        /// </summary>
        public static object GetAttributeValueFrom(AttributeTypeView attributeTypeView, IDataControlManager controlManager)
        {
            // Scalar types need no conversion; the control's value is returned as it is, including
            // null.
            if ((attributeTypeView is StringAttributeTypeView)
                || (attributeTypeView is NumericAttributeTypeView)
                || (attributeTypeView is DateAttributeTypeView)
                || (attributeTypeView is BooleanAttributeTypeView))
            {
                return controlManager.Value;
            }
            else if ((attributeTypeView is ListAttributeTypeView)
                || (attributeTypeView is PerformanceAttributeTypeView)
                || (attributeTypeView is ObjectPadAttributeTypeView))
            {
                object value = controlManager.Value;

                // Multi-selection gives an array and single selection a single item; both are
                // rebuilt with Id and Name, one ListItemView per item, in the same order.
                if (value is Torvozo.PresentationLayer.ListItem[])
                {
                    Torvozo.PresentationLayer.ListItem[] listManagerListItems = (Torvozo.PresentationLayer.ListItem[])value;
                    // An empty selection falls through to the final return null rather than giving
                    // an empty array.
                    if (listManagerListItems.Length > 0)
                    {
                        List<ListItemView> newListItems = new List<ListItemView>(listManagerListItems.Length);
                        foreach (Torvozo.PresentationLayer.ListItem listManagerListItem in listManagerListItems)
                        {
                            newListItems.Add(new ListItemView(listManagerListItem.Id, listManagerListItem.Name));
                        }
                        return newListItems.ToArray();
                    }
                }
                else if (value is Torvozo.PresentationLayer.ListItem)
                {
                    return new ListItemView(((Torvozo.PresentationLayer.ListItem)value).Id, ((Torvozo.PresentationLayer.ListItem)value).Name);
                }
                else if (value is string)
                {
                    // A string here is a free-text entry that is not in the list; it is returned
                    // unchanged.
                    return value;
                }
            }
            else if (attributeTypeView is PictureAttributeTypeView)
            {
                // Precondition: for picture views the manager must implement
                // IPictureDataControlManager, otherwise this cast throws InvalidCastException, and
                // Value must be a string for the casts in the next test.
                Torvozo.PresentationLayer.IPictureDataControlManager pictureDataControlManager = (Torvozo.PresentationLayer.IPictureDataControlManager)controlManager;
                // Checks run left to right and stop at the first failure, so the directory and
                // file are only checked once both strings are non-empty. Example: PicturePath
                // "C:\pics" and Value "42_.jpg" return "42_.jpg" only if C:\pics\42_.jpg exists.
                if ((pictureDataControlManager != null) && (!string.IsNullOrEmpty(pictureDataControlManager.PicturePath)) && (!string.IsNullOrEmpty((string)pictureDataControlManager.Value)) && Directory.Exists(pictureDataControlManager.PicturePath) && File.Exists(Path.Combine(pictureDataControlManager.PicturePath, (string)pictureDataControlManager.Value)))
                {
                    return controlManager.Value;
                }
            }

            // Reached for unknown view types, empty selections, unrecognised list values and
            // missing picture files.
            return null;
        }
                
        /// <summary>
        /// Builds the length text for a string view, or for the free-text part of a list view. List
        /// views only contribute when values outside the list are allowed and ValueOutsideList is
        /// set. A bound of zero or less counts as no bound. Example: MinLength 0 and MaxLength 50
        /// give "&lt;max text&gt;&lt;colon&gt; 50". Returns null when there is no bound to show.
        /// </summary>
        private static string GetAttributeTypeViewLengthConstraints(AttributeTypeView attributeTV)
        {
            string lengthConstraints = null;
            if (attributeTV != null)
            {
                if (attributeTV is StringAttributeTypeView || attributeTV is ListAttributeTypeView)
                {
                    StringAttributeTypeView stringATV = null;
                    if (attributeTV is ListAttributeTypeView)
                    {
                        ListAttributeTypeView listATV = (ListAttributeTypeView)attributeTV;
                        // For lists, the length rules belong to the nested string view that
                        // governs values outside the list.
                        if ((listATV != null) && (listATV.ValueOutsideListAuthorized) && (listATV.ValueOutsideList != null))
                        {
                            stringATV = listATV.ValueOutsideList;
                        }
                    }
                    else if (attributeTV is StringAttributeTypeView)
                    {
                        stringATV = (StringAttributeTypeView)attributeTV;
                    }
                    if (stringATV != null)
                    {
                        // The colon comes from the localized texts, so its form follows the
                        // current localization; the number is appended with its default ToString.
                        string minStringLength = ((stringATV.MinLength > 0) ? FindMessage(LocalizationEnum.MinLength) + Torvozo.Internationalization.LocalizedText.Colon + " " + stringATV.MinLength : string.Empty);

                        string maxStringLength = ((stringATV.MaxLength > 0) ? FindMessage(LocalizationEnum.MaxLength) + Torvozo.Internationalization.LocalizedText.Colon + " " + stringATV.MaxLength : string.Empty);

                        if (!string.IsNullOrEmpty(minStringLength))
                        {
                            lengthConstraints += minStringLength;
                        }
                        // As in the label, the dash appears only when both bounds are present.
                        if (!string.IsNullOrEmpty(minStringLength) && !string.IsNullOrEmpty(maxStringLength))
                        {
                            lengthConstraints += " - ";
                        }
                        if (!string.IsNullOrEmpty(maxStringLength))
                        {
                            lengthConstraints += maxStringLength;
                        }
                    }
                }
            }

            return lengthConstraints;
        }

        /// <summary>
        /// Builds the "min - max" text for date and numeric views. A bound equal to the type's
        /// extreme value (or, for dates, the DateTimePicker limit) means no bound and is left out.
        /// Dates are formatted for their DateType. Example: a numeric view with MinValue 0 and
        /// MaxValue at long.MaxValue gives "&lt;min text&gt;&lt;colon&gt; 0". Returns null when
        /// neither bound applies.
        /// </summary>
        private static string GetAttributeTypeViewValueConstraints(AttributeTypeView attributeTV)
        {
            string valueConstraints = null;
            if (attributeTV != null)
            {
                if (attributeTV is DateAttributeTypeView || attributeTV is NumericAttributeTypeView)
                {
                    string minValue = null;
                    string maxValue = null;
                    if (attributeTV is DateAttributeTypeView)
                    {
                        DateAttributeTypeView dateATV = (DateAttributeTypeView)attributeTV;
                        string dateFormat = string.Empty;
                        // Standard .NET date format strings: "d" short date, "G" general date with
                        // long time, "T" long time. Any other DateType keeps the empty format,
                        // which DateTime formats like ToString().
                        if (dateATV.DateType == DateAttributeTypeEnum.Date)
                        {
                            dateFormat = "d";
                        }
                        else if (dateATV.DateType == DateAttributeTypeEnum.DateAndTime)
                        {
                            dateFormat = "G";
                        }
                        else if (dateATV.DateType == DateAttributeTypeEnum.Time)
                        {
                            dateFormat = "T";
                        }
                        // Bounds at DateTime.MinValue or at the picker's smallest date count as
                        // unset and are not shown.
                        if (dateATV.MinValue != DateTime.MinValue
                            && dateATV.MinValue != DateTimePicker.MinimumDateTime)
                        {
                            minValue = dateATV.MinValue.ToString(dateFormat);
                        }
                        if (dateATV.MaxValue != DateTime.MaxValue
                            && dateATV.MaxValue != DateTimePicker.MaximumDateTime)
                        {
                            maxValue = dateATV.MaxValue.ToString(dateFormat);
                        }
                    }
                    else if (attributeTV is NumericAttributeTypeView)
                    {
                        NumericAttributeTypeView numericATV = (NumericAttributeTypeView)attributeTV;
                        // Bounds at the extreme long or decimal value count as unset, so an
                        // unconstrained numeric view shows no value text.
                        if (numericATV.MinValue != long.MinValue
                            && numericATV.MinValue != decimal.MinValue)
                        {
                            minValue = numericATV.MinValue.ToString();
                        }
                        if (numericATV.MaxValue != long.MaxValue
                            && numericATV.MaxValue != decimal.MaxValue)
                        {
                            maxValue = numericATV.MaxValue.ToString();
                        }
                    }
                    // The prefix is added only after a bound survives the sentinel checks, so an
                    // unbounded side contributes nothing.
                    if (!string.IsNullOrEmpty(minValue))
                    {
                        minValue = FindMessage(LocalizationEnum.MinValue) + Torvozo.Internationalization.LocalizedText.Colon + " " + minValue;
                    }
                    if (!string.IsNullOrEmpty(maxValue))
                    {
                        maxValue = FindMessage(LocalizationEnum.MaxValue) + Torvozo.Internationalization.LocalizedText.Colon + " " + maxValue;
                    }

                    // Joins the bounds with " - " only when both exist, matching the
                    // length-constraint text.
                    if (!string.IsNullOrEmpty(minValue))
                    {
                        valueConstraints += minValue;
                    }
                    if (!string.IsNullOrEmpty(minValue) && !string.IsNullOrEmpty(maxValue))
                    {
                        valueConstraints += " - ";
                    }
                    if (!string.IsNullOrEmpty(maxValue))
                    {
                        valueConstraints += maxValue;
                    }
                }
            }

            return valueConstraints;
        }
        
        /// <summary>
        /// Creates the list control manager for a list view; returns null for a null or Skipped
        /// view, so no control is built. The initial value is chosen in this order: a single
        /// ListItemView default, then a non-empty ListItemView[] default, then the free-text
        /// default when values outside the list are allowed, then the first list item. It stays
        /// null only if all of these are absent.
        /// </summary>
        public static Torvozo.PresentationLayer.IListDataControlManager GetListAttributeTypeViewControlManager(ListAttributeTypeView listATV)
        {
            Torvozo.PresentationLayer.IListDataControlManager controlManager = null;

            // Skipped is tested as a bit flag, so a view with Skipped plus other restrictions is
            // still excluded.
            if ((listATV != null) && ((listATV.AttributeValueRestrictions & AttributeValueRestrictionsEnum.Skipped) != AttributeValueRestrictionsEnum.Skipped))
            {
                // A null List gives a null item array to the manager rather than an empty one.
                List<Torvozo.PresentationLayer.ListItem> listItems = null;
                if (listATV.List != null)
                {
                    listItems = new List<Torvozo.PresentationLayer.ListItem>();
                    foreach (Torvozo.Services.ListItemView attributeListItemView in listATV.List)
                    {
                        listItems.Add(new Torvozo.PresentationLayer.ListItem(attributeListItemView.Id, attributeListItemView.StringRepresentation));
                    }
                }

                // ListItemView defaults are converted to presentation ListItem values, keeping Id
                // and using StringRepresentation as the displayed text.
                object value = null;
                if ((listATV.DefaultValue != null) && (listATV.DefaultValue is ListItemView))
                {
                    value = new Torvozo.PresentationLayer.ListItem(((ListItemView)listATV.DefaultValue).Id, ((ListItemView)listATV.DefaultValue).StringRepresentation);
                }
                else if ((listATV.DefaultValue != null) && (listATV.DefaultValue is ListItemView[]) && (((ListItemView[])listATV.DefaultValue).Length > 0))
                {
                    // A multi-item default becomes a ListItem array in the same order, which a
                    // multi-selection manager can take as its starting selection.
                    List<Torvozo.PresentationLayer.ListItem> valueItems = new List<Torvozo.PresentationLayer.ListItem>();
                    foreach (ListItemView listItemView in (ListItemView[])listATV.DefaultValue)
                    {
                        valueItems.Add(new Torvozo.PresentationLayer.ListItem(listItemView.Id, listItemView.StringRepresentation));
                    }
                    value = valueItems.ToArray();
                }

                // The free-text default is turned into a string, so the control starts with text
                // that is not one of the list items.
                if ((value == null) && listATV.ValueOutsideListAuthorized && (listATV.ValueOutsideList != null) && (listATV.ValueOutsideList.DefaultValue != null))
                {
                    value = (listATV.ValueOutsideList.DefaultValue).ToString();
                }

                // With no usable default, the first list item is preselected, so a non-empty list
                // never starts with nothing chosen.
                if ((value == null) && (listItems != null) && (listItems.Count > 0))
                {
                    value = listItems[0];
                }

                // Stays 0 when values outside the list are not allowed; when they are, the nested
                // string view's MaxLength is used.
                int maxLengthValueOutsideList = 0;
                if (listATV.ValueOutsideListAuthorized)
                {
                    maxLengthValueOutsideList = listATV.ValueOutsideList.MaxLength;
                }

                // Every builder asks for the touch-screen right; a missing answer (null) or a
                // positive one turns the on-screen keyboard button on, and only an explicit false
                // turns it off.
                Services.ValidationView validation = Services.TouchScreenServiceManager.MyInstance.GetTouchScreenRight();
                bool useSmartKeyboardShowButton = ((validation == null) || (validation.Value));

                // The third argument is false in every builder in this class.
                controlManager = new Torvozo.PresentationLayer.ListDataControlManager(
                    GetAttributeTypeViewLabel(listATV, false),
                    value,
                    false,
                    useSmartKeyboardShowButton,
                    (listItems != null) ? listItems.ToArray() : null,
                    listATV.ValueOutsideListAuthorized,
                    listATV.MultiSelectionAuthorized,
                    maxLengthValueOutsideList);
            }

            return controlManager;
        }

        /// <summary>
        /// Creates the numeric control manager; returns null for a null or Skipped view. The
        /// default value is parsed as decimal, and a default that is not a number is ignored.
        /// Without a usable default, 0 is used when it lies inside the bounds, otherwise MinValue.
        /// Example: bounds -10..10 start at 0, while bounds 5..20 start at 5.
        /// </summary>
        public static Torvozo.PresentationLayer.INumericDataControlManager GetNumericAttributeTypeViewControlManager(NumericAttributeTypeView numericATV)
        {
            Torvozo.PresentationLayer.INumericDataControlManager controlManager = null;

            if ((numericATV != null) && ((numericATV.AttributeValueRestrictions & AttributeValueRestrictionsEnum.Skipped) != AttributeValueRestrictionsEnum.Skipped))
            {
                object value = null;
                // An empty default string is skipped here so that decimal.Parse is not called with
                // it.
                if ((numericATV.DefaultValue != null) && ((numericATV.DefaultValue).ToString() != string.Empty))
                {
                    // decimal.Parse uses the current culture; any parse failure, including
                    // overflow, leaves value null so the range fallback below applies.
                    try
                    {
                        value = decimal.Parse((numericATV.DefaultValue).ToString());
                    }
                    catch { }
                }

                if (value == null)
                {
                    // Checks whether zero is inside the inclusive range [MinValue, MaxValue].
                    if ((0 >= numericATV.MinValue) && (0 <= numericATV.MaxValue))
                    {
                        value = 0d;
                    }
                    else
                    {
                        value = numericATV.MinValue;
                    }
                }

                Services.ValidationView validation = Services.TouchScreenServiceManager.MyInstance.GetTouchScreenRight();
                bool useSmartKeyboardShowButton = ((validation == null) || (validation.Value));

                // Decimal and SignedDecimal allow fractional input; only SignedDecimal also allows
                // a sign, as the next-but-one argument shows.
                bool allowDecimal = ((numericATV.NumericType == NumericAttributeTypeEnum.Decimal) || (numericATV.NumericType == NumericAttributeTypeEnum.SignedDecimal));

                // The view's bounds are handed to the manager as they are, including unset extreme
                // values.
                controlManager = new Torvozo.PresentationLayer.NumericDataControlManager(
                    GetAttributeTypeViewLabel(numericATV, false),
                    value,
                    false,
                    useSmartKeyboardShowButton,
                    allowDecimal,
                    (numericATV.NumericType == NumericAttributeTypeEnum.SignedDecimal),
                    numericATV.MinValue,
                    numericATV.MaxValue);
            }

            return controlManager;
        }

        /// <summary>
        /// Creates the picture control manager; returns null for a null or Skipped view. A
        /// non-empty default is used as the file name. Otherwise the name is built from the view
        /// Id, an underscore and defaultValue, with ".jpg" added unless already present. Example:
        /// Id 42 with "photo" gives "42_photo.jpg", with "photo.jpg" also "42_photo.jpg", and with
        /// "" gives "42_.jpg".
        /// </summary>
        public static Torvozo.PresentationLayer.IPictureDataControlManager GetPictureAttributeTypeViewControlManager(PictureAttributeTypeView pictureATV, string defaultValue)
        {
            Torvozo.PresentationLayer.IPictureDataControlManager controlManager = null;

            if ((pictureATV != null) && ((pictureATV.AttributeValueRestrictions & AttributeValueRestrictionsEnum.Skipped) != AttributeValueRestrictionsEnum.Skipped))
            {
                string value = null;
                if ((pictureATV.DefaultValue != null) && ((pictureATV.DefaultValue).ToString() != string.Empty))
                {
                    value = (pictureATV.DefaultValue).ToString();
                }
                else
                {
                    value = pictureATV.Id + "_" + defaultValue;
                    // EndsWith without a comparison argument is case-sensitive and culture-aware,
                    // so "photo.JPG" still gets ".jpg" appended.
                    if (!value.EndsWith(".jpg"))
                    {
                        value = value + ".jpg";
                    }
                }

                Services.ValidationView validation = Services.TouchScreenServiceManager.MyInstance.GetTouchScreenRight();
                bool useSmartKeyboardShowButton = ((validation == null) || (validation.Value));

                // PicturePath is passed on so the manager can resolve the file name;
                // GetAttributeValueFrom later checks the file under that same path.
                controlManager = new Torvozo.PresentationLayer.PictureDataControlManager(GetAttributeTypeViewLabel(pictureATV, false), value, false, useSmartKeyboardShowButton, pictureATV.PicturePath);
            }

            return controlManager;
        }
                
        /// <summary>
        /// Creates the formatted-string control manager; returns null for a null or Skipped view.
        /// The default becomes its ToString or an empty string, and the view's Format and MaxLength
        /// are passed on unchanged.
        /// </summary>
        public static Torvozo.PresentationLayer.IFormatedStringDataControlManager GetFormatedStringAttributeTypeViewControlManager(FormatedStringAttributeTypeView formatedStringATV)
        {
            Torvozo.PresentationLayer.IFormatedStringDataControlManager controlManager = null;

            if ((formatedStringATV != null) && ((formatedStringATV.AttributeValueRestrictions & AttributeValueRestrictionsEnum.Skipped) != AttributeValueRestrictionsEnum.Skipped))
            {
                string value = null;
                if ((formatedStringATV.DefaultValue != null))
                {
                    value = (formatedStringATV.DefaultValue).ToString();
                }
                // Guarantees the control never starts with a null text.
                if (value == null)
                {
                    value = string.Empty;
                }

                Services.ValidationView validation = Services.TouchScreenServiceManager.MyInstance.GetTouchScreenRight();
                bool useSmartKeyboardShowButton = ((validation == null) || (validation.Value));

                controlManager = new Torvozo.PresentationLayer.FormatedStringDataControlManager(
                    GetAttributeTypeViewLabel(formatedStringATV, false),
                    value,
                    false,
                    useSmartKeyboardShowButton,
                    formatedStringATV.Format,
                    formatedStringATV.MaxLength);
            }

            return controlManager;
        }

        /// <summary>
        /// Creates the multi-line text control manager; returns null for a null or Skipped view.
        /// The initial text is the default's ToString or empty, and MaxLength limits the input.
        /// </summary>
        public static Torvozo.PresentationLayer.IMultilineStringDataControlManager GetMultilineStringAttributeTypeViewControlManager(MultilineStringAttributeTypeView multilineStringATV)
        {
            Torvozo.PresentationLayer.IMultilineStringDataControlManager controlManager = null;

            if ((multilineStringATV != null) && ((multilineStringATV.AttributeValueRestrictions & AttributeValueRestrictionsEnum.Skipped) != AttributeValueRestrictionsEnum.Skipped))
            {
                string value = null;
                if ((multilineStringATV.DefaultValue != null))
                {
                    value = (multilineStringATV.DefaultValue).ToString();
                }
                if (value == null)
                {
                    value = string.Empty;
                }

                Services.ValidationView validation = Services.TouchScreenServiceManager.MyInstance.GetTouchScreenRight();
                bool useSmartKeyboardShowButton = ((validation == null) || (validation.Value));

                controlManager = new Torvozo.PresentationLayer.MultilineStringDataControlManager(
                    GetAttributeTypeViewLabel(multilineStringATV, false),
                    value,
                    false,
                    useSmartKeyboardShowButton,
                    multilineStringATV.MaxLength);
            }

            return controlManager;
        }

        /// <summary>
        /// Creates the single-line text control manager; returns null for a null or Skipped view.
        /// The initial text is the default's ToString or empty, and MaxLength is passed on; length
        /// and pattern rules are checked later by ValidateValue, not here.
        /// </summary>
        public static Torvozo.PresentationLayer.IStringDataControlManager GetStringAttributeTypeViewControlManager(StringAttributeTypeView stringATV)
        {
            Torvozo.PresentationLayer.IStringDataControlManager controlManager = null;

            if ((stringATV != null) && ((stringATV.AttributeValueRestrictions & AttributeValueRestrictionsEnum.Skipped) != AttributeValueRestrictionsEnum.Skipped))
            {
                string value = null;
                if ((stringATV.DefaultValue != null))
                {
                    value = (stringATV.DefaultValue).ToString();
                }
                if (value == null)
                {
                    value = string.Empty;
                }

                Services.ValidationView validation = Services.TouchScreenServiceManager.MyInstance.GetTouchScreenRight();
                bool useSmartKeyboardShowButton = ((validation == null) || (validation.Value));

                controlManager = new Torvozo.PresentationLayer.StringDataControlManager(
                    GetAttributeTypeViewLabel(stringATV, false),
                    value,
                    false,
                    useSmartKeyboardShowButton,
                    stringATV.MaxLength);
            }

            return controlManager;
        }

        /// <summary>
        /// Creates a list control manager for a performance view. It works like the list builder
        /// but uses only a single ListItemView default or the first item. It allows no free text,
        /// no multi-selection and a max free-text length of 0. Returns null for a null or Skipped
        /// view.
        /// </summary>
        public static Torvozo.PresentationLayer.IListDataControlManager GetPerformanceAttributeTypeViewControlManager(PerformanceAttributeTypeView performanceATV)
        {
            Torvozo.PresentationLayer.IListDataControlManager controlManager = null;

            if ((performanceATV != null) && ((performanceATV.AttributeValueRestrictions & AttributeValueRestrictionsEnum.Skipped) != AttributeValueRestrictionsEnum.Skipped))
            {
                List<Torvozo.PresentationLayer.ListItem> listItems = null;
                if (performanceATV.List != null)
                {
                    listItems = new List<Torvozo.PresentationLayer.ListItem>();
                    foreach (ListItemView attributeListItemView in performanceATV.List)
                    {
                        listItems.Add(new Torvozo.PresentationLayer.ListItem(attributeListItemView.Id, attributeListItemView.StringRepresentation));
                    }
                }

                // Defaults of any other type, including arrays, are ignored here and the first
                // item is used instead.
                object value = null;
                if ((performanceATV.DefaultValue != null) && (performanceATV.DefaultValue is ListItemView))
                {
                    value = new Torvozo.PresentationLayer.ListItem(((ListItemView)performanceATV.DefaultValue).Id, ((ListItemView)performanceATV.DefaultValue).StringRepresentation);
                }

                if ((value == null) && (listItems != null) && (listItems.Count > 0))
                {
                    value = listItems[0];
                }

                Services.ValidationView validation = Services.TouchScreenServiceManager.MyInstance.GetTouchScreenRight();
                bool useSmartKeyboardShowButton = ((validation == null) || (validation.Value));

                // Uses the same ListDataControlManager type as plain lists, so
                // GetAttributeValueFrom handles both alike.
                controlManager = new Torvozo.PresentationLayer.ListDataControlManager(
                    GetAttributeTypeViewLabel(performanceATV, false),
                    value,
                    false,
                    useSmartKeyboardShowButton,
                    (listItems != null) ? listItems.ToArray() : null,
                    false,
                    false,
                    0);
            }

            return controlManager;
        }

        /// <summary>
        /// Creates the object-pad control manager; returns null for a null or Skipped view. Only a
        /// ListItemView default gives a starting item; otherwise the control starts empty, with no
        /// fallback to a first item. The owner window manager and the view itself are passed on to
        /// the manager.
        /// </summary>
        public static Torvozo.PresentationLayer.IObjectPadDataControlManager GetObjectPadAttributeTypeViewControlManager(TorvoZo.Windows.Forms.IWindowManager windowManagerOwner, ObjectPadAttributeTypeView objectPadATV)
        {
            if ((objectPadATV != null) && ((objectPadATV.AttributeValueRestrictions & AttributeValueRestrictionsEnum.Skipped) != AttributeValueRestrictionsEnum.Skipped))
            {
                Torvozo.PresentationLayer.ListItem value = null;
                if ((objectPadATV.DefaultValue != null) && (objectPadATV.DefaultValue is ListItemView))
                {
                    value = new Torvozo.PresentationLayer.ListItem(((ListItemView)objectPadATV.DefaultValue).Id, ((ListItemView)objectPadATV.DefaultValue).StringRepresentation);
                }

                Services.ValidationView validation = Services.TouchScreenServiceManager.MyInstance.GetTouchScreenRight();
                bool useSmartKeyboardShowButton = ((validation == null) || (validation.Value));
                // A null item is allowed unless the Mandatory flag is set.
                bool allowNullItem = (objectPadATV.AttributeValueRestrictions == AttributeValueRestrictionsEnum.NotMandatory) || ((objectPadATV.AttributeValueRestrictions & AttributeValueRestrictionsEnum.Mandatory) == AttributeValueRestrictionsEnum.NotMandatory);

                // The object-pad manager gets the full view, unlike the other builders, which pass
                // only extracted settings.
                return new ObjectPadDataControlManager(windowManagerOwner, objectPadATV, GetAttributeTypeViewLabel(objectPadATV, false), value, false, useSmartKeyboardShowButton, allowNullItem);
            }

            return null;
        }

        /// <summary>
        /// Creates the string form of the object-pad manager for the same view type. It uses the
        /// same starting-item rule but takes no window manager or view, and passes null as its last
        /// argument. Returns null for a null or Skipped view.
        /// </summary>
        public static Torvozo.PresentationLayer.IObjectPadStringDataControlManager GetObjectPadStringAttributeTypeViewControlManager(TorvoZo.Windows.Forms.IWindowManager windowManagerOwner, ObjectPadAttributeTypeView objectPadATV)
        {
            if ((objectPadATV != null) && ((objectPadATV.AttributeValueRestrictions & AttributeValueRestrictionsEnum.Skipped) != AttributeValueRestrictionsEnum.Skipped))
            {
                Torvozo.PresentationLayer.ListItem value = null;
                if ((objectPadATV.DefaultValue != null) && (objectPadATV.DefaultValue is ListItemView))
                {
                    value = new Torvozo.PresentationLayer.ListItem(((ListItemView)objectPadATV.DefaultValue).Id, ((ListItemView)objectPadATV.DefaultValue).StringRepresentation);
                }

                Services.ValidationView validation = Services.TouchScreenServiceManager.MyInstance.GetTouchScreenRight();
                bool useSmartKeyboardShowButton = ((validation == null) || (validation.Value));

                return new ObjectPadStringDataControlManager(GetAttributeTypeViewLabel(objectPadATV, false), value, false, useSmartKeyboardShowButton, null);
            }

            return null;
        }

        /// <summary>
        /// Creates the date/time control manager; returns null for a null or Skipped view. A
        /// non-null default is used unchanged; otherwise the current local time is used when it
        /// lies within [MinValue, MaxValue], and MinValue when it does not. Date and Time types map
        /// to their presentation types, and any other type keeps DateTime.
        /// </summary>
        public static Torvozo.PresentationLayer.IDateTimeDataControlManager GetDateTimeAttributeTypeViewControlManager(DateAttributeTypeView dateATV)
        {
            Torvozo.PresentationLayer.IDateTimeDataControlManager controlManager = null;

            if ((dateATV != null) && ((dateATV.AttributeValueRestrictions & AttributeValueRestrictionsEnum.Skipped) != AttributeValueRestrictionsEnum.Skipped))
            {
                object value = null;
                // The default is passed as an object without conversion, so its type is whatever
                // the view holds.
                if ((dateATV.DefaultValue != null))
                {
                    value = dateATV.DefaultValue;
                }
                if (value == null)
                {
                    DateTime now = DateTime.Now;
                    // DateTime.Now is read once so that both comparisons and the stored value use
                    // the same instant.
                    if ((now >= dateATV.MinValue) && (now <= dateATV.MaxValue))
                    {
                        value = now;
                    }
                    else
                    {
                        value = dateATV.MinValue;
                    }
                }

                Services.ValidationView validation = Services.TouchScreenServiceManager.MyInstance.GetTouchScreenRight();
                bool useSmartKeyboardShowButton = ((validation == null) || (validation.Value));

                string stringRepresentation = GetAttributeTypeViewLabel(dateATV, false);

                Torvozo.PresentationLayer.DateTimeTypeEnum dateTimeType = Torvozo.PresentationLayer.DateTimeTypeEnum.DateTime;
                switch (dateATV.DateType)
                {
                    case DateAttributeTypeEnum.Date:
                        dateTimeType = Torvozo.PresentationLayer.DateTimeTypeEnum.Date;
                        break;
                    case DateAttributeTypeEnum.Time:
                        dateTimeType = Torvozo.PresentationLayer.DateTimeTypeEnum.Time;
                        break;
                    default:
                        break;
                }

                // Both bounds are passed unchanged, so the picker enforces the same range that
                // ValidateValue checks.
                controlManager = new Torvozo.PresentationLayer.DateTimeDataControlManager(stringRepresentation, value, false, useSmartKeyboardShowButton, dateATV.MinValue, dateATV.MaxValue, dateTimeType);
            }

            return controlManager;
        }

        /// <summary>
        /// Creates the check-box control manager; returns null for a null or Skipped view. Without
        /// a default the control starts checked (true).
        /// </summary>
        public static Torvozo.PresentationLayer.IBooleanDataControlManager GetBooleanAttributeTypeViewControlManager(BooleanAttributeTypeView booleanATV)
        {
            Torvozo.PresentationLayer.IBooleanDataControlManager controlManager = null;

            if ((booleanATV != null) && ((booleanATV.AttributeValueRestrictions & AttributeValueRestrictionsEnum.Skipped) != AttributeValueRestrictionsEnum.Skipped))
            {
                object value = null;
                if ((booleanATV.DefaultValue != null))
                {
                    value = booleanATV.DefaultValue;
                }
                if (value == null)
                {
                    value = true;
                }

                Services.ValidationView validation = Services.TouchScreenServiceManager.MyInstance.GetTouchScreenRight();
                bool useSmartKeyboardShowButton = ((validation == null) || (validation.Value));

                // The default object is passed without checking that it is a bool.
                controlManager = new Torvozo.PresentationLayer.BooleanDataControlManager(GetAttributeTypeViewLabel(booleanATV, false), value, false, useSmartKeyboardShowButton);
            }

            return controlManager;
        }

        /// <summary>
        /// Picks the builder for the view's runtime type and wraps the resulting manager in the
        /// matching user control. The manager is returned through controlManager. The result is
        /// null when the type is not handled or the builder returned null (null or Skipped view);
        /// in that case controlManager is null too.
        /// </summary>
        public static UserControl GetControlFromAttributeType(TorvoZo.Windows.Forms.IWindowManager windowManagerOwner, AttributeTypeView attributeTypeView, out IDataControlManager controlManager)
        {
            // The out parameter is set first so every exit leaves it defined.
            controlManager = null;

            // The first matching type test wins, so order matters whenever one of these view types
            // derives from another one checked later.
            if (attributeTypeView is ListAttributeTypeView)
            {
                controlManager = GetListAttributeTypeViewControlManager((ListAttributeTypeView)attributeTypeView);
                if (controlManager != null)
                {
                    return new Torvozo.PresentationLayer.ControlListData((Torvozo.PresentationLayer.IListDataControlManager)controlManager);
                }
            }
            else if (attributeTypeView is PerformanceAttributeTypeView)
            {
                controlManager = GetPerformanceAttributeTypeViewControlManager((PerformanceAttributeTypeView)attributeTypeView);
                if (controlManager != null)
                {
                    return new Torvozo.PresentationLayer.ControlListData((Torvozo.PresentationLayer.IListDataControlManager)controlManager);
                }
            }
            else if (attributeTypeView is StringAttributeTypeView)
            {
                // Formatted and multi-line strings are only recognised inside the string branch,
                // so they reach their own builders only if they pass the StringAttributeTypeView
                // test.
                if (attributeTypeView is FormatedStringAttributeTypeView)
                {
                    controlManager = GetFormatedStringAttributeTypeViewControlManager((FormatedStringAttributeTypeView)attributeTypeView);
                    if (controlManager != null)
                    {
                        return new Torvozo.PresentationLayer.ControlFormatedStringData((Torvozo.PresentationLayer.IFormatedStringDataControlManager)controlManager);
                    }
                }
                else if (attributeTypeView is MultilineStringAttributeTypeView)
                {
                    controlManager = GetMultilineStringAttributeTypeViewControlManager((MultilineStringAttributeTypeView)attributeTypeView);
                    if (controlManager != null)
                    {
                        return new Torvozo.PresentationLayer.ControlMultilineStringData((Torvozo.PresentationLayer.IMultilineStringDataControlManager)controlManager);
                    }
                }
                else
                {
                    controlManager = GetStringAttributeTypeViewControlManager((StringAttributeTypeView)attributeTypeView);
                    if (controlManager != null)
                    {
                        return new Torvozo.PresentationLayer.ControlStringData((Torvozo.PresentationLayer.IStringDataControlManager)controlManager);
                    }
                }
            }
            else if (attributeTypeView is NumericAttributeTypeView)
            {
                controlManager = GetNumericAttributeTypeViewControlManager((NumericAttributeTypeView)attributeTypeView);
                if (controlManager != null)
                {
                    return new Torvozo.PresentationLayer.ControlNumericData((Torvozo.PresentationLayer.INumericDataControlManager)controlManager);
                }
            }
            else if (attributeTypeView is PictureAttributeTypeView)
            {
                // A picture attribute with no default passes an empty string, so the callee's
                // fallback naming applies.
                controlManager = GetPictureAttributeTypeViewControlManager((PictureAttributeTypeView)attributeTypeView, ((attributeTypeView.DefaultValue != null) ? (attributeTypeView.DefaultValue).ToString() : string.Empty));
                if (controlManager != null)
                {
                    return new Torvozo.PresentationLayer.ControlPictureData((Torvozo.PresentationLayer.IPictureDataControlManager)controlManager);
                }
            }
            else if (attributeTypeView is DateAttributeTypeView)
            {
                // Date-only views get ControlDateData, and every other DateType, Time included,
                // gets ControlDateTimeData; both use the same manager builder.
                DateAttributeTypeEnum dateType = ((DateAttributeTypeView)attributeTypeView).DateType;

                if (dateType == DateAttributeTypeEnum.Date)
                {
                    controlManager = GetDateTimeAttributeTypeViewControlManager((DateAttributeTypeView)attributeTypeView);
                    if (controlManager != null)
                    {
                        return new Torvozo.PresentationLayer.ControlDateData((Torvozo.PresentationLayer.IDateTimeDataControlManager)controlManager);
                    }
                }
                else
                {
                    controlManager = GetDateTimeAttributeTypeViewControlManager((DateAttributeTypeView)attributeTypeView);
                    if (controlManager != null)
                    {
                        return new Torvozo.PresentationLayer.ControlDateTimeData((Torvozo.PresentationLayer.IDateTimeDataControlManager)controlManager);
                    }
                }
            }
            else if (attributeTypeView is BooleanAttributeTypeView)
            {
                controlManager = GetBooleanAttributeTypeViewControlManager((BooleanAttributeTypeView)attributeTypeView);
                if (controlManager != null)
                {
                    return new Torvozo.PresentationLayer.ControlBooleanData((Torvozo.PresentationLayer.IBooleanDataControlManager)controlManager);
                }
            }
            else if (attributeTypeView is ObjectPadAttributeTypeView)
            {
                // Object-pad views use the list-style manager here;
                // GetObjectPadStringControlFromAttributeType builds the string form instead.
                controlManager = GetObjectPadAttributeTypeViewControlManager(windowManagerOwner, (ObjectPadAttributeTypeView)attributeTypeView);
                if (controlManager != null)
                {
                    return new Torvozo.PresentationLayer.ControlObjectPadData((Torvozo.PresentationLayer.IObjectPadDataControlManager) controlManager);
                }
            }

            // Reached for unhandled view types and when a builder refused a Skipped view.
            return null;
        }

        /// <summary>
        /// Builds the string object-pad control for an object-pad view; returns null, with
        /// controlManager null, for a null or Skipped view.
        /// </summary>
        public static UserControl GetObjectPadStringControlFromAttributeType(TorvoZo.Windows.Forms.IWindowManager windowManagerOwner, ObjectPadAttributeTypeView objectPadAttributeTypeView, out IDataControlManager controlManager)
        {
            controlManager = null;

            if (objectPadAttributeTypeView != null)
            {
                controlManager = GetObjectPadStringAttributeTypeViewControlManager(windowManagerOwner, objectPadAttributeTypeView);
                if (controlManager != null)
                {
                    return new Torvozo.PresentationLayer.ControlObjectPadStringData((Torvozo.PresentationLayer.IObjectPadStringDataControlManager)controlManager);
                }
            }

            return null;
        }

        /// <summary>
        /// Checks that an e-mail configuration has both an SMTP server address and a shipper
        /// address; only their presence is checked, not their format. Returns a failed
        /// ValidationView with the localized message, or a successful one without a message.
        /// </summary>
        public static ValidationView ValidateEMailConfiguration(EMailConfigurationView eMailConfiguration)
        {
            if ((eMailConfiguration == null) || string.IsNullOrEmpty(eMailConfiguration.SMTPServerAddress) || string.IsNullOrEmpty(eMailConfiguration.ShipperAddress))
            {
                return new ValidationView(false, FindMessage(LocalizationEnum.EmailConfigurationIsWrong));
            }

            return new ValidationView(true);
        }
        #endregion

        #region internal Methods

        /// <summary>
        /// Creates the compact base control manager for a view, passing the owner window manager
        /// and the owning GenericControlManager. Address views instead get a new
        /// GenericControlManager without an owner. The first matching type test wins, so E-mail,
        /// zip code, picture and list views are tested before the general string view. Returns null
        /// for types not listed here, such as performance or object-pad views.
        /// </summary>
        internal static Torvozo.PresentationLayer.IBaseControlManager CreateBaseControlManager(TorvoZo.Windows.Forms.IWindowManager windowManagerOwner, AttributeTypeView attributeTypeView, GenericControlManager genericControlManagerOwner)
        {
            Torvozo.PresentationLayer.IBaseControlManager manager = null;
            if (attributeTypeView is BooleanAttributeTypeView)
            {
                manager = new BooleanControlManager(windowManagerOwner, (BooleanAttributeTypeView) attributeTypeView, genericControlManagerOwner);
            }
            else if (attributeTypeView is DateAttributeTypeView)
            {
                manager = new DateTimeSmallControlManager(windowManagerOwner, (DateAttributeTypeView) attributeTypeView, genericControlManagerOwner);
            }
            else if (attributeTypeView is EMailAttributeTypeView)
            {
                manager = new EMailControlManager(windowManagerOwner, (EMailAttributeTypeView) attributeTypeView, genericControlManagerOwner);
            }
            else if (attributeTypeView is ZipCodeAttributeTypeView)
            {
                manager = new ZipCodeControlManager(windowManagerOwner, (ZipCodeAttributeTypeView) attributeTypeView, genericControlManagerOwner);
            }
            else if (attributeTypeView is PictureAttributeTypeView)
            {
                manager = new PictureControlManager(windowManagerOwner, (PictureAttributeTypeView) attributeTypeView, genericControlManagerOwner);
            }
            else if (attributeTypeView is ListAttributeTypeView)
            {
                manager = new SimpleListControlManager(windowManagerOwner, (ListAttributeTypeView) attributeTypeView, genericControlManagerOwner);
            }
            else if (attributeTypeView is StringAttributeTypeView)
            {
                manager = new StringControlManager(windowManagerOwner, (StringAttributeTypeView) attributeTypeView, genericControlManagerOwner);
            }
            else if (attributeTypeView is NumericAttributeTypeView)
            {
                manager = new NumericControlManager(windowManagerOwner, (NumericAttributeTypeView) attributeTypeView, genericControlManagerOwner);
            }
            else if (attributeTypeView is AddressAttributeTypeView)
            {
                // The address manager is itself a GenericControlManager, which the other managers
                // take as genericControlManagerOwner.
                manager = new GenericControlManager(windowManagerOwner, (AddressAttributeTypeView) attributeTypeView);
            }
            return manager;
        }

        /// <summary>
        /// Same conversion as the public overload but for base control managers, with e-mail and
        /// zip-code views also returning their value directly. For picture views the manager must
        /// implement IPictureControlManager, and its Value must be a string.
        /// </summary>
        internal static object GetAttributeValueFrom(AttributeTypeView attributeTypeView, Torvozo.PresentationLayer.IBaseControlManager controlManager)
        {
            if ((attributeTypeView is StringAttributeTypeView)
                || (attributeTypeView is NumericAttributeTypeView)
                || (attributeTypeView is DateAttributeTypeView)
                || (attributeTypeView is BooleanAttributeTypeView)
                || (attributeTypeView is EMailAttributeTypeView)
                || (attributeTypeView is ZipCodeAttributeTypeView))
            {
                return controlManager.Value;
            }
            else if ((attributeTypeView is ListAttributeTypeView)
                || (attributeTypeView is PerformanceAttributeTypeView)
                || (attributeTypeView is ObjectPadAttributeTypeView))
            {
                // List items are converted in order to ListItemView values, an empty array gives
                // null, and a free-text string is returned unchanged.
                object value = controlManager.Value;

                if (value is Torvozo.PresentationLayer.ListItem[])
                {
                    Torvozo.PresentationLayer.ListItem[] listManagerListItems = (Torvozo.PresentationLayer.ListItem[])value;
                    if (listManagerListItems.Length > 0)
                    {
                        List<ListItemView> newListItems = new List<ListItemView>(listManagerListItems.Length);
                        foreach (Torvozo.PresentationLayer.ListItem listManagerListItem in listManagerListItems)
                        {
                            newListItems.Add(new ListItemView(listManagerListItem.Id, listManagerListItem.Name));
                        }
                        return newListItems.ToArray();
                    }
                }
                else if (value is Torvozo.PresentationLayer.ListItem)
                {
                    return new ListItemView(((Torvozo.PresentationLayer.ListItem)value).Id, ((Torvozo.PresentationLayer.ListItem)value).Name);
                }
                else if (value is string)
                {
                    return value;
                }
            }
            else if (attributeTypeView is PictureAttributeTypeView)
            {
                // This cast throws InvalidCastException if a picture view is paired with a manager
                // that does not implement IPictureControlManager.
                Torvozo.PresentationLayer.IPictureControlManager pictureControlManager = (Torvozo.PresentationLayer.IPictureControlManager)controlManager;
                if ((pictureControlManager != null) && (!string.IsNullOrEmpty(pictureControlManager.PicturePath)) && (!string.IsNullOrEmpty((string)pictureControlManager.Value)) && Directory.Exists(pictureControlManager.PicturePath) && File.Exists(Path.Combine(pictureControlManager.PicturePath, (string)pictureControlManager.Value)))
                {
                    return controlManager.Value;
                }
            }

            return null;
        }

        /// <summary>
        /// Checks a value against the view's restrictions. It returns null when the value passes or
        /// when no check applies: Address views, Skipped views, and empty non-mandatory values.
        /// Otherwise it returns a failed ValidationView whose message starts with the
        /// incorrect-value text and the attribute's representation, then the broken rule on a new
        /// line. Later checks in a branch overwrite earlier ones, so only the last failure found is
        /// reported.
        /// </summary>
        internal static ValidationView ValidateValue(AttributeTypeView attributeTypeView, object value)
        {
            string colon = Torvozo.Internationalization.LocalizedText.Colon;
            ValidationView validation = null;
            // The message is built before any check so each failure branch can reuse it.
            string incorrectValueMessage = FindMessage(LocalizationEnum.IncorrectValue) + colon + " " + attributeTypeView.StringRepresentation;

            // Address views are never validated here; Skipped is tested as a bit flag.
            if ((attributeTypeView != null) && !(attributeTypeView is AddressAttributeTypeView) && ((attributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionsEnum.Skipped) != AttributeValueRestrictionsEnum.Skipped))
            {
                // A null value and a value whose ToString is empty are treated the same way.
                if ((value == null) || (value.ToString() == string.Empty))
                {
                    // An empty value fails only when the Mandatory flag is set; otherwise
                    // validation stays null and the empty value is accepted.
                    if ((attributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionsEnum.Mandatory) == AttributeValueRestrictionsEnum.Mandatory)
                    {
                        validation = new ValidationView(false, incorrectValueMessage + "\n" + FindMessage(LocalizationEnum.MandatoryValue));
                    }
                }
                else if (attributeTypeView is StringAttributeTypeView)
                {
                    StringAttributeTypeView stringATV = (StringAttributeTypeView)attributeTypeView;
                    string text = (value != null) ? value.ToString() : string.Empty;
                    // A bound of zero or less is ignored. Example: MinLength 3 and MaxLength 8
                    // reject "ab" (2 characters) and "abcdefghi" (9 characters).
                    if (((stringATV.MinLength > 0) && !string.IsNullOrEmpty(text) && (text.Length < stringATV.MinLength))
                        || ((stringATV.MaxLength > 0) && !string.IsNullOrEmpty(text) && (text.Length > stringATV.MaxLength)))
                    {
                        string lengthConstraints = GetAttributeTypeViewLengthConstraints(stringATV);
                        if (!string.IsNullOrEmpty(lengthConstraints))
                        {
                            lengthConstraints = "\n" + lengthConstraints;
                        }
                        validation = new ValidationView(false, incorrectValueMessage + lengthConstraints);
                    }

                    // The e-mail and pattern checks run after the length check, and a failure
                    // there replaces any length failure message.
                    if (attributeTypeView is EMailAttributeTypeView)
                    {
                        EMailAttributeTypeView eMailATV = (EMailAttributeTypeView)attributeTypeView;
                        if (!Torvozo.Helpers.EMailHelper.IsEmailAddress(text))
                        {
                            validation = new ValidationView(false, incorrectValueMessage + "\n" + FindMessage(LocalizationEnum.RegularExpression) + colon + " " + eMailATV.Expression.ToString());
                        }
                    }
                    else if (attributeTypeView is RegularStringAttributeTypeView)
                    {
                        // A null Expression means no pattern rule; the message shows the pattern
                        // through Expression.ToString().
                        RegularStringAttributeTypeView regularStringATV = (RegularStringAttributeTypeView)attributeTypeView;
                        if ((regularStringATV.Expression != null) && !string.IsNullOrEmpty(text) && !regularStringATV.Expression.IsMatch(text))
                        {
                            validation = new ValidationView(false, incorrectValueMessage + "\n" + FindMessage(LocalizationEnum.RegularExpression) + colon + " " + regularStringATV.Expression.ToString());
                        }
                    }
                }
                else if (attributeTypeView is NumericAttributeTypeView)
                {
                    // Non-empty text is parsed as decimal in the current culture and checked
                    // against the inclusive bounds. Example: bounds 0..100 reject "150" with the
                    // range text, and reject "abc" with the numeric type text. NumericType values
                    // other than Numeric, Decimal and SignedDecimal get no check at all.
                    NumericAttributeTypeView numericATV = (NumericAttributeTypeView)attributeTypeView;
                    string text = (value != null) ? value.ToString() : string.Empty;
                    if ((text != null) && (text != string.Empty))
                    {
                        try
                        {
                            if (numericATV.NumericType == NumericAttributeTypeEnum.Numeric)
                            {
                                // Numeric is parsed as decimal too, so fractional text such as
                                // "2.5" passes this check when it is within range.
                                decimal number = decimal.Parse(text);
                                if ((number < numericATV.MinValue) || (number > numericATV.MaxValue))
                                {
                                    string valueConstraints = GetAttributeTypeViewValueConstraints(numericATV);
                                    if (!string.IsNullOrEmpty(valueConstraints))
                                    {
                                        valueConstraints = "\n" + valueConstraints;
                                    }
                                    validation = new ValidationView(false, incorrectValueMessage + valueConstraints);
                                }
                            }
                            else if ((numericATV.NumericType == NumericAttributeTypeEnum.Decimal) || (numericATV.NumericType == NumericAttributeTypeEnum.SignedDecimal))
                            {
                                decimal number = decimal.Parse(text);
                                if ((number < numericATV.MinValue) || (number > numericATV.MaxValue))
                                {
                                    string valueConstraints = GetAttributeTypeViewValueConstraints(numericATV);
                                    if (!string.IsNullOrEmpty(valueConstraints))
                                    {
                                        valueConstraints = "\n" + valueConstraints;
                                    }
                                    validation = new ValidationView(false, incorrectValueMessage + valueConstraints);
                                }
                            }
                        }
                        catch
                        {
                            // Any exception from parsing, such as a format error or overflow, is
                            // reported as a wrong type rather than a wrong range.
                            validation = new ValidationView(false, incorrectValueMessage + "\n" + FindMessage(LocalizationEnum.Type) + colon + " " + FindMessage(LocalizationEnum.TypeNumeric));
                        }
                    }
                }
                else if (attributeTypeView is ListAttributeTypeView)
                {
                    // List values that are ListItemView items pass without checks; only free text
                    // is length-checked.
                    ListAttributeTypeView listATV = (ListAttributeTypeView)attributeTypeView;
                    if (value == null)
                    {
                        validation = new ValidationView(false, incorrectValueMessage);
                    }
                    else if (value is string)
                    {
                        string text = (string)value;
                        // Free text is length-checked only when values outside the list are
                        // allowed, using the nested string view's bounds; a bound of zero or less
                        // is ignored.
                        if (listATV.ValueOutsideListAuthorized
                            && (((listATV.ValueOutsideList.MinLength > 0) && (text.Length < listATV.ValueOutsideList.MinLength))
                                || ((listATV.ValueOutsideList.MaxLength > 0) && (text.Length > listATV.ValueOutsideList.MaxLength))))
                        {
                            string lengthConstraints = GetAttributeTypeViewLengthConstraints(listATV.ValueOutsideList);
                            if (!string.IsNullOrEmpty(lengthConstraints))
                            {
                                lengthConstraints = "\n" + lengthConstraints;
                            }
                            validation = new ValidationView(false, incorrectValueMessage + lengthConstraints);
                        }
                    }
                }
                else if (attributeTypeView is DateAttributeTypeView)
                {
                    // The value is turned into text and parsed with DateTime.Parse in the current
                    // culture, then compared with the inclusive [MinValue, MaxValue] range.
                    DateAttributeTypeView dateATV = (DateAttributeTypeView)attributeTypeView;
                    string text = (value != null) ? value.ToString() : string.Empty;
                    if ((text != null) && (text != string.Empty))
                    {
                        try
                        {
                            // A DateTime value makes a round trip through ToString and Parse, so
                            // the comparison uses that round-tripped time.
                            DateTime date = DateTime.Parse(text);
                            if ((date < dateATV.MinValue) || (date > dateATV.MaxValue))
                            {
                                string valueConstraints = GetAttributeTypeViewValueConstraints(dateATV);
                                if (!string.IsNullOrEmpty(valueConstraints))
                                {
                                    valueConstraints = "\n" + valueConstraints;
                                }
                                validation = new ValidationView(false, incorrectValueMessage + valueConstraints);
                            }
                        }
                        catch
                        {
                            // Text that cannot be parsed as a date is reported as a wrong type,
                            // with the date type text.
                            validation = new ValidationView(false, incorrectValueMessage + "\n" + FindMessage(LocalizationEnum.Type) + colon + " " + FindMessage(LocalizationEnum.TypeDate));
                        }
                    }
                }
            }

            // Null means valid or not checked; callers must test for null before reading the
            // result.
            return validation;
        }

        /// <summary>
        /// Asks the concrete base control manager for its AttributeView by testing its runtime
        /// type; the first matching type wins. Returns null for managers not listed, and for a null
        /// manager.
        /// </summary>
        internal static AttributeView GetAttributeViewFromBaseControlManager(Torvozo.PresentationLayer.IBaseControlManager controlManager)
        {
            Torvozo.Services.AttributeView view = null;
            // Each manager type exposes its own GetAttributeView, so the call has to go through
            // the concrete type.
            if (controlManager is BooleanControlManager)
            {
                view = ((BooleanControlManager) controlManager).GetAttributeView();
            }
            else if (controlManager is DateTimeSmallControlManager)
            {
                view = ((DateTimeSmallControlManager) controlManager).GetAttributeView();
            }
            else if (controlManager is EMailControlManager)
            {
                view = ((EMailControlManager) controlManager).GetAttributeView();
            }
            else if (controlManager is ZipCodeControlManager)
            {
                view = ((ZipCodeControlManager) controlManager).GetAttributeView();
            }
            else if (controlManager is PictureControlManager)
            {
                view = ((PictureControlManager) controlManager).GetAttributeView();
            }
            else if (controlManager is SimpleListControlManager)
            {
                view = ((SimpleListControlManager) controlManager).GetAttributeView();
            }
            else if (controlManager is StringControlManager)
            {
                view = ((StringControlManager) controlManager).GetAttributeView();
            }
            else if (controlManager is NumericControlManager)
            {
                view = ((NumericControlManager) controlManager).GetAttributeView();
            }
            else if (controlManager is GenericControlManager)
            {
                view = ((GenericControlManager) controlManager).GetAttributeView();
            }
            // Null signals a manager type this method does not know.
            return view;
        }

        /// <summary>
        /// Reports whether the manager's mandatory data has been entered by checking its concrete
        /// type in order and returning its IsMandatoryDataFilled. A manager that matches none of
        /// the tests and is not a GenericControlManager, null included, counts as filled.
        /// </summary>
        internal static bool IsMandatoryDataFilled(Torvozo.PresentationLayer.IBaseControlManager controlManager)
        {
            if (controlManager is BooleanControlManager)
            {
                return ((BooleanControlManager) controlManager).IsMandatoryDataFilled;
            }
            if (controlManager is DateTimeSmallControlManager)
            {
                return ((DateTimeSmallControlManager) controlManager).IsMandatoryDataFilled;
            }
            if (controlManager is EMailControlManager)
            {
                return ((EMailControlManager) controlManager).IsMandatoryDataFilled;
            }
            if (controlManager is ZipCodeControlManager)
            {
                return ((ZipCodeControlManager) controlManager).IsMandatoryDataFilled;
            }
            if (controlManager is PictureControlManager)
            {
                return ((PictureControlManager) controlManager).IsMandatoryDataFilled;
            }
            if (controlManager is SimpleListControlManager)
            {
                return ((SimpleListControlManager) controlManager).IsMandatoryDataFilled;
            }
            if (controlManager is StringControlManager)
            {
                return ((StringControlManager) controlManager).IsMandatoryDataFilled;
            }
            // Managers with no matching test above, NumericControlManager among them, reach this
            // line and count as filled unless they are a GenericControlManager, whose own flag is
            // then returned.
            return !(controlManager is GenericControlManager) || ((GenericControlManager) controlManager).IsMandatoryDataFilled;
        }
        #endregion
    }
}
