/*
 * Drives a text input for one string attribute type. The constructor copies the type's id, label,
 * default value, maximum length, editability and mandatory flag onto the base control, and decides
 * whether to use the touch-screen extension. Each value change recomputes whether a required value
 * is present, and the change is forwarded to the base only once construction is done.
 * ValidateValue and GetAttributeView read the current value through HelperClass and run the same
 * validation: the first warns the user and signals failure, the second returns an attribute view
 * that holds null for an invalid value.
 */
using System;

using TorvoZo.Windows.Forms;

using Torvozo.PresentationLayer;
using Torvozo.Services;

namespace Torvozo.Application
{
    internal class StringControlManager : Torvozo.PresentationLayer.StringControlManager
    {
        #region Members

        /// <summary>
        /// Set only at the end of the constructor; before that, OnValueChanged refreshes the flag
        /// but does not forward the event.
        /// </summary>
        bool _isInitialized = false;

        IWindowManager _windowManagerOwner = null;
        StringAttributeTypeView _stringAttributeTypeView = null;
        GenericControlManager _genericControlManagerOwner = null;

        #endregion

        #region Constructor & Dispose

        public StringControlManager(IWindowManager windowManagerOwner, StringAttributeTypeView stringAttributeTypeView, GenericControlManager genericControlManagerOwner)
        {
            // Starts true so the property reads as filled during construction; the real value is
            // computed at the end.
            _isMandatoryDataFilled = true;
            _windowManagerOwner = windowManagerOwner;
            _stringAttributeTypeView = stringAttributeTypeView;
            _genericControlManagerOwner = genericControlManagerOwner;

            if (_stringAttributeTypeView != null)
            {
                SourceId = _stringAttributeTypeView.Id;
                // Editable unless the ReadOnlyAttribute bit is set in the restriction flags.
                AllowUpdate = (AttributeValueRestrictionView.ReadOnlyAttribute != (_stringAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionView.ReadOnlyAttribute));
                Text = _stringAttributeTypeView.StringRepresentation;
                Value = _stringAttributeTypeView.DefaultValue;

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

                DisplayAsMandatory = (AttributeValueRestrictionView.MandatoryAttribute == (_stringAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionView.MandatoryAttribute));
                // The length limit comes straight from the attribute type.
                MaxLength = _stringAttributeTypeView.MaxLength;
            }

            // Runs after Value is assigned, so the flag reflects the default value.
            UpdateMandatoryDataFilled();

            _isInitialized = true;
        }

        #endregion

        #region Overrides

        /// <summary>
        /// Checks the value of the object
        /// </summary>
        /// <returns>False if the right data aren't not verified, otherwise, True</returns>
        public override bool ValidateValue()
        {
            object valueToCheck = HelperClass.GetAttributeValueFrom(_stringAttributeTypeView, this);
            ValidationView validation = HelperClass.ValidateValue(_stringAttributeTypeView, valueToCheck);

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

        #region Private & protected

        bool _isMandatoryDataFilled = false;

        #endregion

        #region Public

        public AttributeView GetAttributeView()
        {
            // Still not assigned
            if (null == _stringAttributeTypeView)
            {
                return null;
            }

            // Gets the user value
            object userValue = HelperClass.GetAttributeValueFrom(_stringAttributeTypeView, this);
            ValidationView validation = HelperClass.ValidateValue(_stringAttributeTypeView, userValue);

            // WHen there is information message, that means the value is not valid
            if ((null != validation) && (!validation.Value))
            {
                // A value that fails validation becomes null, but a view is still returned; each
                // call gets a new Guid as its id.
                userValue = null;
            }

            // Creates and returns the attribute to set
            return new AttributeView(Guid.NewGuid().ToString(), _stringAttributeTypeView.StringRepresentation, _stringAttributeTypeView.Id, userValue, 0);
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
            // For a mandatory editable string, null or "" sets false, and any other value sets
            // true.
            if ((null != _stringAttributeTypeView) &&
                    (AttributeValueRestrictionView.ReadOnlyAttribute != (_stringAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionView.ReadOnlyAttribute)) &&
                    (AttributeValueRestrictionView.MandatoryAttribute == (_stringAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionView.MandatoryAttribute)))
            {
                object userValue = HelperClass.GetAttributeValueFrom(_stringAttributeTypeView, this);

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
    }
}
