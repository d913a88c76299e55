/*
 * Drives a zip code input for one zip code attribute type. It is set up from the type's id, label,
 * default value and restriction flags, and search is allowed only when the owning
 * GenericControlManager allows address search. Search hands the work to that owner, which updates
 * the address attribute from the zip code. Each value change recomputes whether a required value
 * is present and is forwarded to the base only after construction. ValidateValue and
 * GetAttributeView share the same helper-based validation: one warns and signals failure, the
 * other returns an attribute view with null for an invalid value.
 */
using System;
using TorvoZo.Windows.Forms;
using Torvozo.PresentationLayer;
using Torvozo.Services;

namespace Torvozo.Application
{
    internal class ZipCodeControlManager : Torvozo.PresentationLayer.ZipCodeControlManager
    {
        #region Members

        /// <summary>
        /// Set only at the end of the constructor; before that, OnValueChanged refreshes the flag
        /// but does not forward the event.
        /// </summary>
        bool _isInitialized = false;

        IWindowManager _windowManagerOwner = null;
        ZipCodeAttributeTypeView _zipCodeAttributeTypeView = null;
        GenericControlManager _genericControlManagerOwner = null;

        #endregion

        #region Constructor & Dispose

        public ZipCodeControlManager(IWindowManager windowManagerOwner, ZipCodeAttributeTypeView zipCodeAttributeTypeView, GenericControlManager genericControlManagerOwner)
        {
            // Starts true so the property reads as filled during construction; the real value is
            // computed at the end.
            _isMandatoryDataFilled = true;
            _windowManagerOwner = windowManagerOwner;
            _zipCodeAttributeTypeView = zipCodeAttributeTypeView;
            _genericControlManagerOwner = genericControlManagerOwner;

            if (_zipCodeAttributeTypeView != null)
            {
                SourceId = _zipCodeAttributeTypeView.Id;
                // Editable unless the ReadOnlyAttribute bit is set in the restriction flags.
                AllowUpdate = (AttributeValueRestrictionView.ReadOnlyAttribute != (_zipCodeAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionView.ReadOnlyAttribute));
                Text = _zipCodeAttributeTypeView.StringRepresentation;
                Value = _zipCodeAttributeTypeView.DefaultValue;

                // An owner that asks for the touch-screen extension turns it on outright;
                // otherwise the service's right decides, and a missing right counts as allowed.
                if ((_windowManagerOwner != null) && (_windowManagerOwner.UseTouchScreenExtension))
                {
                    UseTouchScreenExtension = true;
                }
                else
                {
                    ValidationView touchScreenRight = TouchScreenServiceManager.MyInstance.GetTouchScreenRight();

                    UseTouchScreenExtension = ((null == touchScreenRight) || touchScreenRight.Value);
                }

                DisplayAsMandatory = (AttributeValueRestrictionView.MandatoryAttribute == (_zipCodeAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionView.MandatoryAttribute));
                // MaxLength is fixed at 0 here instead of coming from the attribute type.
                MaxLength = 0;
                // Without an owner there is nothing to run the search, so searching is disabled.
                AllowSearch = (_genericControlManagerOwner != null) ? _genericControlManagerOwner.AllowAddressSearch : false;
            }

            // Runs after Value is assigned, so the flag reflects the default value.
            UpdateMandatoryDataFilled();

            _isInitialized = true;
        }

        #endregion

        #region Overrides

        /// <summary>
        /// Searches
        /// </summary>
        public override void Search()
        {
            // Also requires an owner, since AllowSearch alone does not ensure one exists.
            if (AllowSearch && (null != _genericControlManagerOwner))
            {
                _genericControlManagerOwner.UpdateAddressAttributeFromZipCodeSearch();
            }
        }


        /// <summary>
        /// Validates the manager
        /// </summary>
        /// <returns>True if the value is correct otherwise: False</returns>
        public override bool ValidateValue()
        {
            object valueToCheck = HelperClass.GetAttributeValueFrom(_zipCodeAttributeTypeView, this);
            ValidationView validation = HelperClass.ValidateValue(_zipCodeAttributeTypeView, valueToCheck);

            // On failure the message is shown first, and ValueCheckedFailed is raised after it.
            if ((null != validation) && (!validation.Value))
            {
                HelperClass.ShowValidationViewMessage(_windowManagerOwner, validation);
            }

            if ((null != validation) && (!validation.Value))
            {
                OnValueCheckedFailed(ValueCheckedFailedEventArgs.Empty);
            }

            // A null validation result counts as valid.
            return ((null == validation) || (validation.Value));
        }

        /// <summary>
        /// Handles the value changed event
        /// </summary>
        /// <param name="e">An System.EventArgs that contains no event data</param>
        protected override void OnValueChanged(ValueChangedEventArgs e)
        {
            // The flag is refreshed even during construction, while forwarding waits for
            // _isInitialized.
            UpdateMandatoryDataFilled();

            if (_isInitialized)
            {
                base.OnValueChanged(e);
            }
        }

        #endregion

        #region Public

        public AttributeView GetAttributeView()
        {
            // Still not assigned
            if (null == _zipCodeAttributeTypeView)
            {
                return null;
            }

            // Gets the user value
            object userValue = HelperClass.GetAttributeValueFrom(_zipCodeAttributeTypeView, this);
            ValidationView validation = HelperClass.ValidateValue(_zipCodeAttributeTypeView, userValue);

            // WHen there is information message, that means the value is not valid
            if ((null != validation) && (!validation.Value))
            {
                // A value that fails validation becomes null, but a view is still returned; each
                // call gets a new Guid as its id.
                userValue = null;
            }

            // Creates and returns the attribute to set
            return new AttributeView(Guid.NewGuid().ToString(), _zipCodeAttributeTypeView.StringRepresentation, _zipCodeAttributeTypeView.Id, userValue, 0);
        }

        /// <summary>
        /// Specifies if all mandatory data are filled
        /// </summary>
        public bool IsMandatoryDataFilled
        {
            get
            {
                return _isMandatoryDataFilled;
            }
        }

        /// <summary>
        /// Updates
        /// </summary>
        void UpdateMandatoryDataFilled()
        {
            // Only editable attributes marked mandatory are checked; all others count as filled.
            // For a mandatory editable zip code, null or a value whose string form is empty sets
            // false, and anything else sets true.
            if ((null != _zipCodeAttributeTypeView) &&
                    (AttributeValueRestrictionView.ReadOnlyAttribute != (_zipCodeAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionView.ReadOnlyAttribute)) &&
                    (AttributeValueRestrictionView.MandatoryAttribute == (_zipCodeAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionView.MandatoryAttribute)))
            {
                object userValue = HelperClass.GetAttributeValueFrom(_zipCodeAttributeTypeView, this);

                if ((null == userValue) || (userValue.ToString() == string.Empty))
                {
                    _isMandatoryDataFilled = false;
                    return;
                }

                _isMandatoryDataFilled = true;
            }
            else
            {
                _isMandatoryDataFilled = true;
            }
        }
        #endregion

        #region Private & protected

        /// <summary>
        /// Declared false, but the constructor sets it to true before any other step and then
        /// recomputes it.
        /// </summary>
        bool _isMandatoryDataFilled = false;

        #endregion
    }
}
