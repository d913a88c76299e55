/*
 * Turns attribute type views for boolean, date, e-mail, numeric, picture and object reference
 * values into presentation-layer control managers that show and edit one attribute value each.
 * Each constructor copies the view's id, caption, default value, restriction flags and limits onto
 * the base manager, and takes touch-screen mode from the owning window manager or else from
 * TouchScreenServiceManager. While the user edits, OnValueChanged keeps an IsMandatoryDataFilled
 * flag current and ValidateValue checks the value through HelperClass and reports failures.
 * GetAttributeView packs the value into a new AttributeView and drops the value when validation
 * fails. The e-mail, picture and object pad managers add actions that open a secondary window to
 * compose a message, capture a photo or pick a referenced object.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Net.Mail;
using System.Windows.Forms;

using Torvozo.AddOnCGL;
using Torvozo.PresentationLayer;
using Torvozo.Services;

using TorvoZo.Windows.Forms;

namespace Torvozo.Application
{
    #region ObjectPadDataControlManager ¦

    /// <summary>
    /// Fills its value by letting the user pick an object in a child object pad window, instead of
    /// by typing.
    /// </summary>
    internal class ObjectPadDataControlManager : Torvozo.PresentationLayer.ObjectPadDataControlManager
    {
        /// <summary>
        /// Read only to check whether the owner is an ObjectPadWindowManager that can supply a
        /// child window, and to show that window.
        /// </summary>
        private IWindowManager _windowManagerOwner;
        /// <summary>
        /// Passed to the owner to find the child object pad window that matches this attribute.
        /// </summary>
        private ObjectPadAttributeTypeView _objectPadAttributeTypeView;

        /// <summary>
        /// The constructor arguments after the first two go straight to the base manager; this
        /// class only keeps the owner and the attribute view for later selection.
        /// </summary>
        public ObjectPadDataControlManager(IWindowManager windowManagerOwner, ObjectPadAttributeTypeView objectPadAttributeTypeView, string name, object value, bool modified, bool useTouchScreenExtension, bool allowNullItem)
            : base(name, value, modified, useTouchScreenExtension, allowNullItem)
        {
            _windowManagerOwner = windowManagerOwner;
            _objectPadAttributeTypeView = objectPadAttributeTypeView;
        }

        /// <summary>
        /// Opens the object pad window for this attribute and, if the user confirms a selection,
        /// replaces Value with a ListItem built from the first selected object.
        /// </summary>
        public override void SelectNewValue()
        {
            // Any other kind of owner cannot supply a child window, so for such owners only the
            // base behaviour below runs.
            if (_windowManagerOwner is ObjectPadWindowManager)
            {
                // A null result means the owner has no object pad window for this attribute, and
                // the value stays unchanged.
                var objectPadWindowManager = ((ObjectPadWindowManager)_windowManagerOwner).GetObjectPadWindowManagerFromAttribute(_objectPadAttributeTypeView);
                if (objectPadWindowManager != null)
                {
                    // DialogResult and SelectedIds are read as soon as this call returns, so the
                    // user's choice must be known by then.
                    PresentationLayerHelper.ShowSecondaryWindow(_windowManagerOwner, new SecondaryWindowEventArgs(objectPadWindowManager, null));
                    // The value changes only on OK with at least one selected id; Cancel or an
                    // empty selection keeps the previous value.
                    if (objectPadWindowManager.DialogResult == DialogResult.OK && objectPadWindowManager.SelectedIds != null && objectPadWindowManager.SelectedIds.Length > 0)
                    {
                        // Only the first id is used, even when several objects are selected; the
                        // cast assumes the ids are strings.
                        var selectedId = (string)objectPadWindowManager.SelectedIds[0];
                        var selectedShortView = objectPadWindowManager.FirstSelectedObjectShortView;
                        // The display text comes from the short view when one exists, so the list
                        // item shows a readable caption next to the id.
                        if (selectedShortView != null)
                        {
                            this.Value = new ListItem(selectedId, selectedShortView.StringRepresentation);
                        }
                        else
                        {
                            // With no short view, the id is used as both key and caption, e.g. id
                            // "42" gives ListItem("42", "42").
                            this.Value = new ListItem(selectedId, selectedId);
                        }
                    }
                }
            }
            // Runs on every path, whether or not a new value was picked, so the base behaviour is
            // never skipped.
            base.SelectNewValue();
        }
    }

    #endregion ObjectPadDataControlManager
    #region BooleanControlManager ¦
    /// <summary>
    /// Control manager for boolean values to display a checkbox control.
    /// </summary>
    internal class BooleanControlManager : Torvozo.PresentationLayer.BooleanControlManager
    {
        /// <summary>
        /// Stays false until the constructor ends, so that value changes made while configuring are
        /// not passed on to the base OnValueChanged.
        /// </summary>
        private Boolean _isInitialized = false;
        private IWindowManager _windowManagerOwner;
        private BooleanAttributeTypeView _booleanAttributeTypeView;
        private GenericControlManager _genericControlManagerOwner;

        /// <summary>
        /// Initializes a new instance of the <see cref="BooleanControlManager"/> class with
        /// such title and value.
        /// </summary>
        public BooleanControlManager(IWindowManager windowManagerOwner, BooleanAttributeTypeView booleanAttributeTypeView, GenericControlManager genericControlManagerOwner)
        {
            // Starts as filled, so the flag has a defined value before UpdateMandatoryDataFilled
            // computes it at the end of the constructor.
            _isMandatoryDataFilled = true;
            _windowManagerOwner = windowManagerOwner;
            _booleanAttributeTypeView = booleanAttributeTypeView;
            _genericControlManagerOwner = genericControlManagerOwner;

            if (_booleanAttributeTypeView != null)
            {
                this.SourceId = _booleanAttributeTypeView.Id;
                // Restrictions are bit flags: masking with IsOnlyDisplayable gives that flag back
                // only when it is set, so a view flagged as IsOnlyDisplayable plus IsMandatory
                // gets AllowUpdate false.
                this.AllowUpdate = !(AttributeValueRestrictionsEnum.IsOnlyDisplayable == (_booleanAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionsEnum.IsOnlyDisplayable));
                this.Text = _booleanAttributeTypeView.StringRepresentation;
                this.Value = _booleanAttributeTypeView.DefaultValue;

                // The owner's touch-screen setting wins when it is on; only when it is off or
                // there is no owner is the user's right asked for.
                if (_windowManagerOwner != null && _windowManagerOwner.UseTouchScreenExtension)
                {
                    this.UseTouchScreenExtension = true;
                }
                else
                {
                    var validationView = TouchScreenServiceManager.MyInstance.GetTouchScreenRight();
                    // A missing right counts as allowed, so a null answer from the service also
                    // turns touch-screen mode on.
                    this.UseTouchScreenExtension = (validationView == null || validationView.Value);
                }

                this.BooleanText = _booleanAttributeTypeView.BooleanText;
            }
            // Computed after Value holds the default, so a mandatory checkbox starts out marked as
            // filled or unfilled according to that default.
            UpdateMandatoryDataFilled();
            // From here on, value changes reach the base OnValueChanged and its listeners.
            _isInitialized = true;
        }
        /// <summary>
        /// Read through IsMandatoryDataFilled and kept current by UpdateMandatoryDataFilled on each
        /// value change.
        /// </summary>
        private Boolean _isMandatoryDataFilled;

        /// <inheritdoc />
        public override Boolean ValidateValue()
        {
            // Converts the control's value to an attribute value and checks it against the
            // attribute's rules; a null result from ValidateValue counts as valid.
            var attributeValue = HelperClass.GetAttributeValueFrom(_booleanAttributeTypeView, this);
            var validationView = HelperClass.ValidateValue(_booleanAttributeTypeView, attributeValue);
            if (validationView != null && !validationView.Value)
            {
                HelperClass.ShowValidationViewMessage(_windowManagerOwner, validationView);
            }

            // The failure is first shown to the user through the owner and then raised as an
            // event, in that order.
            if (validationView != null && !validationView.Value)
            {
                this.OnValueCheckedFailed(ValueCheckedFailedEventArgs.Empty);
            }
            // Returns true when there is no validation result or the result passed, and false only
            // for a failed result.
            return (validationView == null || validationView.Value);
        }

        /// <inheritdoc />
        protected override void OnValueChanged(ValueChangedEventArgs e)
        {
            // The mandatory flag is refreshed even during construction, while listeners are told
            // of the change only after initialization.
            UpdateMandatoryDataFilled();
            if (_isInitialized)
            {
                base.OnValueChanged(e);
            }
        }

        /// <summary>
        /// Returns null when no attribute view was given; otherwise a new AttributeView with a
        /// fresh GUID id on every call.
        /// </summary>
        public AttributeView GetAttributeView()
        {
            if (_booleanAttributeTypeView == null)
            {
                return null;
            }

            var attributeValue = HelperClass.GetAttributeValueFrom(_booleanAttributeTypeView, this);
            var validationView = HelperClass.ValidateValue(_booleanAttributeTypeView, attributeValue);
            // A value that fails validation is replaced by null rather than left out, so the
            // caller still gets an AttributeView for the attribute.
            if (validationView != null && !validationView.Value)
            {
                attributeValue = null;
            }

            // The caption and attribute id come from the type view, so the result refers back to
            // the attribute this control edits.
            return new AttributeView(Guid.NewGuid().ToString(), _booleanAttributeTypeView.StringRepresentation, _booleanAttributeTypeView.Id, attributeValue, 0);
        }

        public Boolean IsMandatoryDataFilled
        {
            get
            {
                return _isMandatoryDataFilled;
            }
        }

        /// <summary>
        /// An attribute can be unfilled only when it is editable and mandatory; every other case,
        /// including a missing view, counts as filled.
        /// </summary>
        private void UpdateMandatoryDataFilled()
        {
            // Both flags are tested by masking: IsOnlyDisplayable must be absent and IsMandatory
            // present for the value to be checked at all.
            if (_booleanAttributeTypeView != null
                && !(AttributeValueRestrictionsEnum.IsOnlyDisplayable == (_booleanAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionsEnum.IsOnlyDisplayable))
                && AttributeValueRestrictionsEnum.IsMandatory == (_booleanAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionsEnum.IsMandatory))
            {
                var attributeValue = HelperClass.GetAttributeValueFrom(_booleanAttributeTypeView, this);
                // An empty string counts as missing, so a mandatory value that converts to ""
                // leaves the flag false.
                if (attributeValue == null || attributeValue.ToString() == String.Empty)
                {
                    _isMandatoryDataFilled = false;
                }
                else
                {
                    _isMandatoryDataFilled = true;
                }
            }
            else
            {
                // Read-only, optional or unconfigured attributes never block the mandatory check.
                _isMandatoryDataFilled = true;
            }
        }
    }
    #endregion BooleanControlManager
    #region DateTimeSmallControlManager ¦
    /// <summary>
    /// Control manager for date values to display a date texbox control.
    /// </summary>
    internal class DateTimeSmallControlManager : Torvozo.PresentationLayer.DateTimeSmallControlManager
    {
        /// <summary>
        /// Stays false until the constructor ends, so configuring the control does not notify the
        /// base OnValueChanged.
        /// </summary>
        private Boolean _isInitialized = false;
        private IWindowManager _windowManagerOwner;
        private DateAttributeTypeView _dateAttributeTypeView;
        private GenericControlManager _genericControlManagerOwner;

        /// <summary>
        /// Initializes a new instance of the <see cref="DateTimeSmallControlManager"/> class with
        /// such title and value.
        /// </summary>
        public DateTimeSmallControlManager(IWindowManager windowManagerOwner, DateAttributeTypeView dateAttributeTypeView, GenericControlManager genericControlManagerOwner)
        {
            _isMandatoryDataFilled = true;
            _windowManagerOwner = windowManagerOwner;
            _dateAttributeTypeView = dateAttributeTypeView;
            _genericControlManagerOwner = genericControlManagerOwner;

            if (_dateAttributeTypeView != null)
            {
                // Maps the attribute's date kind onto the control's display kind; any other value
                // leaves DateType as the base set it.
                switch (_dateAttributeTypeView.DateType)
                {
                    case DateAttributeTypeEnum.DateTime:
                        this.DateType = DateTypeEnum.DateTime;
                        break;
                    case DateAttributeTypeEnum.Date:
                        this.DateType = DateTypeEnum.Date;
                        break;
                    case DateAttributeTypeEnum.Time:
                        this.DateType = DateTypeEnum.Time;
                        break;
                }

                this.SourceId = _dateAttributeTypeView.Id;
                // Unlike the boolean manager, this control receives IsMandatory itself, so it can
                // show the requirement while editing.
                this.IsMandatory = (AttributeValueRestrictionsEnum.IsMandatory == (_dateAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionsEnum.IsMandatory));
                this.AllowUpdate = !(AttributeValueRestrictionsEnum.IsOnlyDisplayable == (_dateAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionsEnum.IsOnlyDisplayable));
                this.Text = _dateAttributeTypeView.StringRepresentation;
                // Value is set before the limits below are assigned, so the default is stored
                // without those limits in place.
                this.Value = _dateAttributeTypeView.DefaultValue;

                if (_windowManagerOwner != null && _windowManagerOwner.UseTouchScreenExtension)
                {
                    this.UseTouchScreenExtension = true;
                }
                else
                {
                    // A null right means touch-screen mode is on, the same rule as in the other
                    // managers.
                    var validationView = TouchScreenServiceManager.MyInstance.GetTouchScreenRight();
                    this.UseTouchScreenExtension = (validationView == null || validationView.Value);
                }

                // The attribute's limits bound the dates the control accepts.
                this.MaxDateTime = _dateAttributeTypeView.MaxValue;
                this.MinDateTime = _dateAttributeTypeView.MinValue;
            }

            // Runs once the default value is in place, so the initial flag reflects that default.
            UpdateMandatoryDataFilled();
            _isInitialized = true;
        }
        private Boolean _isMandatoryDataFilled;

        /// <inheritdoc />
        public override Boolean ValidateValue()
        {
            // Same flow as the boolean manager: validate through HelperClass, show the message and
            // raise OnValueCheckedFailed on failure, and return false only then.
            var attributeValue = HelperClass.GetAttributeValueFrom(_dateAttributeTypeView, this);
            var validationView = HelperClass.ValidateValue(_dateAttributeTypeView, attributeValue);
            if (validationView != null && !validationView.Value)
            {
                HelperClass.ShowValidationViewMessage(_windowManagerOwner, validationView);
            }

            if (validationView != null && !validationView.Value)
            {
                this.OnValueCheckedFailed(ValueCheckedFailedEventArgs.Empty);
            }
            return (validationView == null || validationView.Value);
        }


        /// <inheritdoc /> 
        protected override void OnValueChanged(ValueChangedEventArgs e)
        {
            // Refreshes the mandatory flag first, so listeners notified by the base already see
            // the current state.
            UpdateMandatoryDataFilled();
            if (_isInitialized)
            {
                base.OnValueChanged(e);
            }
        }

        /// <summary>
        /// Returns null without a type view; an invalid date is sent as a null value inside a new
        /// AttributeView.
        /// </summary>
        public AttributeView GetAttributeView()
        {
            if (_dateAttributeTypeView == null)
            {
                return null;
            }

            var attributeValue = HelperClass.GetAttributeValueFrom(_dateAttributeTypeView, this);
            var validationView = HelperClass.ValidateValue(_dateAttributeTypeView, attributeValue);
            if (validationView != null && !validationView.Value)
            {
                attributeValue = null;
            }

            return new AttributeView(Guid.NewGuid().ToString(), _dateAttributeTypeView.StringRepresentation, _dateAttributeTypeView.Id, attributeValue, 0);
        }

        public Boolean IsMandatoryDataFilled
        {
            get
            {
                return _isMandatoryDataFilled;
            }
        }

        /// <summary>
        /// A mandatory, editable date with no value or an empty text form is reported as not
        /// filled; any other case counts as filled.
        /// </summary>
        private void UpdateMandatoryDataFilled()
        {
            if (_dateAttributeTypeView != null
                && !(AttributeValueRestrictionsEnum.IsOnlyDisplayable == (_dateAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionsEnum.IsOnlyDisplayable))
                && AttributeValueRestrictionsEnum.IsMandatory == (_dateAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionsEnum.IsMandatory))
            {
                var attributeValue = HelperClass.GetAttributeValueFrom(_dateAttributeTypeView, this);
                if (attributeValue == null || attributeValue.ToString() == String.Empty)
                {
                    _isMandatoryDataFilled = false;
                }
                else
                {
                    _isMandatoryDataFilled = true;
                }
            }
            else
            {
                _isMandatoryDataFilled = true;
            }
        }

    }
    #endregion DateTimeSmallControlManager
    #region EMailControlManager ¦
    /// <summary>
    /// Control manager for e-mail values to display an e-mail texbox control.
    /// </summary>
    internal class EMailControlManager : Torvozo.PresentationLayer.EMailControlManager
    {
        private Boolean _isInitialized = false;
        private IWindowManager _windowManagerOwner;
        private EMailAttributeTypeView _eMailAttributeTypeView;
        private GenericControlManager _genericControlManagerOwner;

        /// <summary>
        /// Initializes a new instance of the <see cref="EMailControlManager"/> class with
        /// such title and value.
        /// </summary>
        public EMailControlManager(IWindowManager windowManagerOwner, EMailAttributeTypeView eMailAttributeTypeView, GenericControlManager genericControlManagerOwner)
        {
            // Starts as filled so the flag is defined before the check at the end of the
            // constructor.
            _isMandatoryDataFilled = true;
            _windowManagerOwner = windowManagerOwner;
            _eMailAttributeTypeView = eMailAttributeTypeView;
            _genericControlManagerOwner = genericControlManagerOwner;

            if (_eMailAttributeTypeView != null)
            {

                this.SourceId = _eMailAttributeTypeView.Id;
                this.AllowUpdate = !(AttributeValueRestrictionsEnum.IsOnlyDisplayable == (_eMailAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionsEnum.IsOnlyDisplayable));
                this.Text = _eMailAttributeTypeView.StringRepresentation;
                this.Value = _eMailAttributeTypeView.DefaultValue;

                if (_windowManagerOwner != null && _windowManagerOwner.UseTouchScreenExtension)
                {
                    this.UseTouchScreenExtension = true;
                }
                else
                {
                    var validationView = TouchScreenServiceManager.MyInstance.GetTouchScreenRight();
                    this.UseTouchScreenExtension = (validationView == null || validationView.Value);
                }

                // The requirement is only shown here; unlike the date manager, IsMandatory on the
                // control is not set.
                this.DisplayAsMandatory = (AttributeValueRestrictionsEnum.IsMandatory == (_eMailAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionsEnum.IsMandatory));
                this.MaxLength = 0;
            }

            UpdateMandatoryDataFilled();
            _isInitialized = true;
        }
        private Boolean _isMandatoryDataFilled;

        /// <inheritdoc />
        public override void SendEMail()
        {
            // The SMTP configuration is loaded and checked on each call, so changes to it apply to
            // the next message.
            EMailConfigurationView eMailConfigurationView = EMailServiceManager.MyInstance.GetEMailConfiguration();
            ValidationView validationView = HelperClass.ValidateEMailConfiguration(eMailConfigurationView);
            // A failed check shows its message and stops; a null check result is treated as
            // passing.
            if (validationView != null)
            {
                if (!validationView.Value)
                {
                    HelperClass.ShowValidationViewMessage(_windowManagerOwner, validationView);
                    return;
                }
            }

            // Without a configuration, or when Value is not a non-empty string, nothing happens
            // and no message is shown.
            if (eMailConfigurationView != null && this.Value != null && this.Value is String && !String.IsNullOrEmpty(this.Value.ToString()))
            {
                // The e-mail window manager is disposed when this block ends, so the secondary
                // window must be finished with it before OnSecondaryWindowRequired returns.
                using (var eMailWindowManager = new PresentationLayer.EMailWindowManager())
                {
                    //set desired e-Mail sender and recipient
                    eMailWindowManager.EMail.AddressFrom = eMailConfigurationView.ShipperAddress;
                    // The control's current value becomes the only recipient; it is not validated
                    // again here.
                    eMailWindowManager.EMail.AddAddressTo(this.Value.ToString());
                    //set desired SMTP server
                    eMailWindowManager.EMail.SmtpClient.Host = eMailConfigurationView.SMTPServerAddress;

                    // A port of 0 in the configuration means none was given, so the SmtpClient is
                    // built with the host alone and keeps its default port.
                    if (eMailConfigurationView.SMTPPortNumber == 0)
                    {
                        eMailWindowManager.EMail.SmtpClient = new SmtpClient(eMailConfigurationView.SMTPServerAddress);
                    }
                    else
                    {
                        eMailWindowManager.EMail.SmtpClient = new SmtpClient(eMailConfigurationView.SMTPServerAddress, eMailConfigurationView.SMTPPortNumber);
                    }

                    // An empty login uses the credentials of the current Windows user; otherwise
                    // the stored login and password are sent.
                    if (String.IsNullOrEmpty(eMailConfigurationView.Login))
                    {
                        eMailWindowManager.EMail.SmtpClient.Credentials = System.Net.CredentialCache.DefaultNetworkCredentials;
                    }
                    else
                    {
                        eMailWindowManager.EMail.SmtpClient.Credentials = new System.Net.NetworkCredential(eMailConfigurationView.Login, eMailConfigurationView.Password);
                    }

                    // Mail is sent over the network to the configured server, with SSL only when
                    // the configuration asks for it.
                    eMailWindowManager.EMail.SmtpClient.DeliveryMethod = SmtpDeliveryMethod.Network;
                    eMailWindowManager.EMail.SmtpClient.EnableSsl = eMailConfigurationView.UseSSLEncryption;

                    // set fields visibility set to false, because it is a fix mail irritate with the tablet keyboard
                    eMailWindowManager.EMail.AddressFromEnabled = false;
                    // The sender and recipient stay visible but cannot be edited, while CC, BCC
                    // and attachments are hidden.
                    eMailWindowManager.EMail.AddressesToEnabled = false;
                    eMailWindowManager.EMail.AddressesCCVisible = false;
                    eMailWindowManager.EMail.AddressesBCCVisible = false;
                    eMailWindowManager.EMail.AttachmentsVisible = false;

                    // The compose window follows the touch-screen mode this control already
                    // resolved.
                    eMailWindowManager.UseTouchScreenExtension = this.UseTouchScreenExtension;

                    // The owner shows the compose window through this event; this method does not
                    // send the mail itself.
                    this.OnSecondaryWindowRequired(new SecondaryWindowEventArgs(eMailWindowManager, null));
                }
            }
        }

        /// <inheritdoc />
        public override Boolean ValidateValue()
        {
            // Validation and reporting follow the same steps as the other managers, so an invalid
            // address raises OnValueCheckedFailed after the message is shown.
            var attributeValue = HelperClass.GetAttributeValueFrom(_eMailAttributeTypeView, this);
            var validationView = HelperClass.ValidateValue(_eMailAttributeTypeView, attributeValue);
            if (validationView != null && !validationView.Value)
            {
                HelperClass.ShowValidationViewMessage(_windowManagerOwner, validationView);
            }

            if (validationView != null && !validationView.Value)
            {
                this.OnValueCheckedFailed(ValueCheckedFailedEventArgs.Empty);
            }
            return (validationView == null || validationView.Value);
        }

        /// <inheritdoc />
        protected override void OnValueChanged(ValueChangedEventArgs e)
        {
            // Listeners are told only after construction, while the mandatory flag is refreshed on
            // every change.
            UpdateMandatoryDataFilled();
            if (_isInitialized)
            {
                base.OnValueChanged(e);
            }
        }

        /// <summary>
        /// A fresh GUID is used as id on each call, and an address that fails validation is sent as
        /// null.
        /// </summary>
        public AttributeView GetAttributeView()
        {
            if (_eMailAttributeTypeView == null)
            {
                return null;
            }

            var attributeValue = HelperClass.GetAttributeValueFrom(_eMailAttributeTypeView, this);
            var validationView = HelperClass.ValidateValue(_eMailAttributeTypeView, attributeValue);
            if (validationView != null && !validationView.Value)
            {
                attributeValue = null;
            }

            return new AttributeView(Guid.NewGuid().ToString(), _eMailAttributeTypeView.StringRepresentation, _eMailAttributeTypeView.Id, attributeValue, 0);
        }

        public Boolean IsMandatoryDataFilled
        {
            get
            {
                return _isMandatoryDataFilled;
            }
        }

        /// <summary>
        /// A mandatory, editable e-mail whose value is null or "" gives false; a read-only or
        /// optional one always counts as filled.
        /// </summary>
        private void UpdateMandatoryDataFilled()
        {
            if (_eMailAttributeTypeView != null
                && !(AttributeValueRestrictionsEnum.IsOnlyDisplayable == (_eMailAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionsEnum.IsOnlyDisplayable))
                && AttributeValueRestrictionsEnum.IsMandatory == (_eMailAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionsEnum.IsMandatory))
            {
                var attributeValue = HelperClass.GetAttributeValueFrom(_eMailAttributeTypeView, this);
                if (attributeValue == null || attributeValue.ToString() == String.Empty)
                {
                    _isMandatoryDataFilled = false;
                }
                else
                {
                    _isMandatoryDataFilled = true;
                }
            }
            else
            {
                _isMandatoryDataFilled = true;
            }
        }
    }
    #endregion EMailControlManager
    #region NumericControlManager ¦
    /// <summary>
    /// Control manager for numeric values to display a numerical texbox control.
    /// </summary>
    internal class NumericControlManager : Torvozo.PresentationLayer.NumericControlManager
    {
        private Boolean _isInitialized = false;
        private IWindowManager _windowManagerOwner;
        private NumericAttributeTypeView _numericAttributeTypeView;
        private GenericControlManager _genericControlManagerOwner;

        /// <summary>
        /// Initializes a new instance of the <see cref="NumericControlManager"/> class with
        /// such title and value.
        /// </summary> 
        public NumericControlManager(IWindowManager windowManagerOwner, NumericAttributeTypeView numericAttributeTypeView, GenericControlManager genericControlManagerOwner)
        {
            // Starts as filled so the flag is defined before the check at the end of the
            // constructor.
            _isMandatoryDataFilled = true;
            _windowManagerOwner = windowManagerOwner;
            _numericAttributeTypeView = numericAttributeTypeView;
            _genericControlManagerOwner = genericControlManagerOwner;

            // Only integer and decimal attributes configure the control; for any other numeric
            // type the view is still kept, so validation and GetAttributeView still use it.
            if (_numericAttributeTypeView != null
                && (_numericAttributeTypeView.NumericType == NumericAttributeTypeEnum.Integer || _numericAttributeTypeView.NumericType == NumericAttributeTypeEnum.Decimal))
            {
                this.SourceId = _numericAttributeTypeView.Id;
                // Decimals are allowed only for the Decimal type, so an Integer attribute limits
                // input to whole numbers.
                this.DecimalAllowed = _numericAttributeTypeView.NumericType == NumericAttributeTypeEnum.Decimal;
                // The control receives the mandatory flag itself, as with the date manager.
                this.IsMandatory = (AttributeValueRestrictionsEnum.IsMandatory == (_numericAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionsEnum.IsMandatory));
                this.AllowUpdate = !(AttributeValueRestrictionsEnum.IsOnlyDisplayable == (_numericAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionsEnum.IsOnlyDisplayable));
                this.Text = _numericAttributeTypeView.StringRepresentation;
                this.Value = _numericAttributeTypeView.DefaultValue;

                if (_windowManagerOwner != null && _windowManagerOwner.UseTouchScreenExtension)
                {
                    this.UseTouchScreenExtension = true;
                }
                else
                {
                    var validationView = TouchScreenServiceManager.MyInstance.GetTouchScreenRight();
                    this.UseTouchScreenExtension = (validationView == null || validationView.Value);
                }

                // The attribute's bounds are copied onto the control and applied to what it
                // accepts.
                this.MaxValue = _numericAttributeTypeView.MaxValue;
                this.MinValue = _numericAttributeTypeView.MinValue;
            }

            // Runs after the default value is set, so a mandatory field with no default starts as
            // not filled.
            UpdateMandatoryDataFilled();
            _isInitialized = true;
        }
        private Boolean _isMandatoryDataFilled;

        /// <inheritdoc />
        public override Boolean ValidateValue()
        {
            // Same validation flow as the other managers: a null result counts as valid and a
            // failed one is shown and then raised as an event.
            var attributeValue = HelperClass.GetAttributeValueFrom(_numericAttributeTypeView, this);
            var validationView = HelperClass.ValidateValue(_numericAttributeTypeView, attributeValue);
            if (validationView != null && !validationView.Value)
            {
                HelperClass.ShowValidationViewMessage(_windowManagerOwner, validationView);
            }

            if (validationView != null && !validationView.Value)
            {
                this.OnValueCheckedFailed(ValueCheckedFailedEventArgs.Empty);
            }
            return (validationView == null || validationView.Value);
        }

        /// <inheritdoc /> 
        protected override void OnValueChanged(ValueChangedEventArgs e)
        {
            // The mandatory flag is refreshed before listeners run, and listeners are skipped
            // while the constructor is still running.
            UpdateMandatoryDataFilled();
            if (_isInitialized)
            {
                base.OnValueChanged(e);
            }
        }

        /// <summary>
        /// An invalid number is sent as null; without a type view the method returns null.
        /// </summary>
        public AttributeView GetAttributeView()
        {
            if (_numericAttributeTypeView == null)
            {
                return null;
            }

            var attributeValue = HelperClass.GetAttributeValueFrom(_numericAttributeTypeView, this);
            var validationView = HelperClass.ValidateValue(_numericAttributeTypeView, attributeValue);
            if (validationView != null && !validationView.Value)
            {
                attributeValue = null;
            }

            return new AttributeView(Guid.NewGuid().ToString(), _numericAttributeTypeView.StringRepresentation, _numericAttributeTypeView.Id, attributeValue, 0);
        }

        public Boolean IsMandatoryDataFilled
        {
            get
            {
                return _isMandatoryDataFilled;
            }
        }

        /// <summary>
        /// Only editable, mandatory numeric attributes can be unfilled, namely when the value is
        /// null or converts to an empty string.
        /// </summary>
        private void UpdateMandatoryDataFilled()
        {
            if (_numericAttributeTypeView != null
                && !(AttributeValueRestrictionsEnum.IsOnlyDisplayable == (_numericAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionsEnum.IsOnlyDisplayable))
                && AttributeValueRestrictionsEnum.IsMandatory == (_numericAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionsEnum.IsMandatory))
            {
                var attributeValue = HelperClass.GetAttributeValueFrom(_numericAttributeTypeView, this);
                if (attributeValue == null || attributeValue.ToString() == String.Empty)
                {
                    _isMandatoryDataFilled = false;
                }
                else
                {
                    _isMandatoryDataFilled = true;
                }
            }
            else
            {
                _isMandatoryDataFilled = true;
            }
        }
    }
    #endregion NumericControlManager
    #region PictureControlManager ¦
    /// <summary>
    /// Control manager for picture values to display a picture texbox control.
    /// </summary>
    internal class PictureControlManager : Torvozo.PresentationLayer.PictureControlManager
    {
        private Boolean _isInitialized = false;
        private IWindowManager _windowManagerOwner;
        private PictureAttributeTypeView _pictureAttributeTypeView;
        private GenericControlManager _genericControlManagerOwner;

        /// <summary>
        /// Initializes a new instance of the <see cref="PictureControlManager"/> class with
        /// such title and value.
        /// </summary> 
        public PictureControlManager(IWindowManager windowManagerOwner, PictureAttributeTypeView pictureAttributeTypeView, GenericControlManager genericControlManagerOwner)
        {
            // Starts as filled so the flag is defined before the check at the end of the
            // constructor.
            _isMandatoryDataFilled = true;
            _windowManagerOwner = windowManagerOwner;
            _pictureAttributeTypeView = pictureAttributeTypeView;
            _genericControlManagerOwner = genericControlManagerOwner;

            if (_pictureAttributeTypeView != null)
            {
                this.SourceId = _pictureAttributeTypeView.Id;
                this.AllowUpdate = !(AttributeValueRestrictionsEnum.IsOnlyDisplayable == (_pictureAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionsEnum.IsOnlyDisplayable));
                this.Text = _pictureAttributeTypeView.StringRepresentation;
                this.Value = _pictureAttributeTypeView.DefaultValue;

                if (_windowManagerOwner != null && _windowManagerOwner.UseTouchScreenExtension)
                {
                    this.UseTouchScreenExtension = true;
                }
                else
                {
                    var validationView = TouchScreenServiceManager.MyInstance.GetTouchScreenRight();
                    this.UseTouchScreenExtension = (validationView == null || validationView.Value);
                }

                // The requirement is shown on the control, and the check itself happens in
                // UpdateMandatoryDataFilled.
                this.DisplayAsMandatory = (AttributeValueRestrictionsEnum.IsMandatory == (_pictureAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionsEnum.IsMandatory));
                // The folder that holds the photo files; Value holds only the file name inside it.
                this.PicturePath =  _pictureAttributeTypeView.PicturePath;
            }

            UpdateMandatoryDataFilled();
            _isInitialized = true;
        }
        private Boolean _isMandatoryDataFilled;

        /// <inheritdoc />
        public override void CapturePhoto()
        {
            // Value is a file name that is combined with PicturePath, e.g. "photos" and
            // "item1.jpg" give "photos\item1.jpg".
            String filePath = null;
            if (!String.IsNullOrEmpty(this.PicturePath) && !String.IsNullOrEmpty((String)this.Value))
            {
                filePath = Path.Combine(this.PicturePath, (String)this.Value);
            }

            // Without both a folder and a file name there is nowhere to load or save, so no
            // capture window opens.
            if (String.IsNullOrEmpty(filePath))
            {
                return;
            }

            Image img = null;
            // A missing file or a failed load leaves img null, and the capture window then opens
            // without a photo.
            if (!String.IsNullOrEmpty(filePath) && File.Exists(filePath))
            {
                try
                {
                    using (FileStream fs = new FileStream(filePath, FileMode.Open))
                    {
                        // The image is copied out of the stream, so it stays usable once the
                        // stream is closed when the block ends.
                        using (Image loadedImage = Image.FromStream(fs))
                        {
                            img = new Bitmap(loadedImage);
                        }
                        fs.Close();
                    }
                }
                catch
                {
                    //just don't load the photo
                }
            }

            // The existing photo, if any, is handed to the photo control so the user sees it
            // before taking a new one.
            using (ControlPhoto controlPhoto = new ControlPhoto(img))
            using (var photoWindowManager = new PhotoWindowManager())
            {
                this.OnSecondaryWindowRequired(new SecondaryWindowEventArgs(photoWindowManager, controlPhoto));
                // Compares references: a confirmed dialog that still holds the very image that was
                // loaded writes nothing.
                if (photoWindowManager.DialogResult == DialogResult.OK && img != controlPhoto.Photo)
                {
                    //save captured photo to filesystem
                    Bitmap bitmapToSave = null;
                    // The captured photo is copied into a new Bitmap before saving, so the file is
                    // written from that copy.
                    if (controlPhoto.Photo != null)
                    {
                        bitmapToSave = new Bitmap(controlPhoto.Photo);
                    }
                    if (bitmapToSave != null)
                    {
                        // Sets 96 dpi on the copy and overwrites the file at filePath as JPEG
                        // under the same name, so Value itself does not change.
                        bitmapToSave.SetResolution(96, 96);
                        bitmapToSave.Save(filePath, System.Drawing.Imaging.ImageFormat.Jpeg);
                    }
                    else
                    {
                        // A confirmed dialog with no photo means the photo was removed, so the
                        // file is deleted; a failed delete is ignored.
                        try
                        {
                            File.Delete(filePath);
                        }
                        catch (Exception)
                        {
                            //swallow file deleting errors
                        }
                    }
                    //notify that Value changed
                    this.OnPropertyChanged(new PropertyChangedEventArgs("Value"));
                    // Value and mandatory state are refreshed and listeners are told, because the
                    // file behind the unchanged name is now different.
                    OnValueChanged(ValueChangedEventArgs.Empty);
                }
            }
            // The loaded copy is released only after the capture window and its control have been
            // disposed.
            if (img != null)
            {
                img.Dispose();
            }
        }

        /// <inheritdoc />
        public override Boolean ValidateValue()
        {
            // Validation follows the shared flow: show the message, raise OnValueCheckedFailed,
            // and return false only for a failed result.
            var attributeValue = HelperClass.GetAttributeValueFrom(_pictureAttributeTypeView, this);
            var validationView = HelperClass.ValidateValue(_pictureAttributeTypeView, attributeValue);
            if (validationView != null && !validationView.Value)
            {
                HelperClass.ShowValidationViewMessage(_windowManagerOwner, validationView);
            }

            if (validationView != null && !validationView.Value)
            {
                this.OnValueCheckedFailed(ValueCheckedFailedEventArgs.Empty);
            }
            return (validationView == null || validationView.Value);
        }

        /// <inheritdoc /> 
        protected override void OnValueChanged(ValueChangedEventArgs e)
        {
            // Refreshes the mandatory flag, then passes the change on once construction has
            // finished.
            UpdateMandatoryDataFilled();
            if (_isInitialized)
            {
                base.OnValueChanged(e);
            }
        }

        /// <summary>
        /// The attribute value is the photo's file name; it becomes null when validation fails.
        /// </summary>
        public AttributeView GetAttributeView()
        {
            if (_pictureAttributeTypeView == null)
            {
                return null;
            }

            var attributeValue = HelperClass.GetAttributeValueFrom(_pictureAttributeTypeView, this);
            var validationView = HelperClass.ValidateValue(_pictureAttributeTypeView, attributeValue);
            if (validationView != null && !validationView.Value)
            {
                attributeValue = null;
            }

            return new AttributeView(Guid.NewGuid().ToString(), _pictureAttributeTypeView.StringRepresentation, _pictureAttributeTypeView.Id, attributeValue, 0);
        }

        public Boolean IsMandatoryDataFilled
        {
            get
            {
                return _isMandatoryDataFilled;
            }
        }

        /// <summary>
        /// A mandatory, editable picture with no file name counts as unfilled; the file itself is
        /// not checked for existence here.
        /// </summary>
        private void UpdateMandatoryDataFilled()
        {
            if (_pictureAttributeTypeView != null
                && !(AttributeValueRestrictionsEnum.IsOnlyDisplayable == (_pictureAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionsEnum.IsOnlyDisplayable))
                && AttributeValueRestrictionsEnum.IsMandatory == (_pictureAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionsEnum.IsMandatory))
            {
                var attributeValue = HelperClass.GetAttributeValueFrom(_pictureAttributeTypeView, this);
                if (attributeValue == null || attributeValue.ToString() == String.Empty)
                {
                    _isMandatoryDataFilled = false;
                }
                else
                {
                    _isMandatoryDataFilled = true;
                }
            }
            else
            {
                _isMandatoryDataFilled = true;
            }
        }
    }
    #endregion PictureControlManager
}
