/*
 * Drives a list-choice input for one list attribute type. The constructor turns the type's items
 * into choices and maps its default value onto the matching choice. It also sets editability,
 * mandatory display and touch-screen use, and may attach a free-text child for values outside the
 * list. Each value change recomputes whether a required value is present and is forwarded to the
 * base only after construction. ValidateValue and GetAttributeView both read the current value
 * through HelperClass and run the same validation: the first warns and signals failure, the second
 * builds an attribute view that carries null when validation fails.
 */
using System;
using System.Collections.Generic;

using TorvoZo.Windows.Forms;

using Torvozo.PresentationLayer;
using Torvozo.Services;

namespace Torvozo.Application
{
    internal class SimpleListControlManager : SimpleListControManager
    {
        #region Members

        /// <summary>
        /// Becomes true only at the end of the constructor; before that, OnValueChanged updates the
        /// flag but does not forward the event.
        /// </summary>
        bool _isInitialized = false;

        IWindowManager _windowManagerOwner = null;
        ListAttributeTypeView _listAttributeTypeView = null;
        GenericControlManager _genericControlManagerOwner = null;

        #endregion

        #region Constructor & Dispose

        public SimpleListControlManager(IWindowManager windowManagerOwner, ListAttributeTypeView listAttributeTypeView, GenericControlManager genericControlManagerOwner)
        {
            // Starts true so the property reads as filled during construction;
            // UpdateMandatoryDataFilled sets the real value at the end.
            _isMandatoryDataFilled = true;
            _windowManagerOwner = windowManagerOwner;
            _listAttributeTypeView = listAttributeTypeView;
            _genericControlManagerOwner = genericControlManagerOwner;

            if (_listAttributeTypeView != null)
            {
                SourceId = _listAttributeTypeView.Id;
                // Editable unless the ReadOnlyAttribute bit is set in the restriction flags.
                AllowUpdate = (AttributeValueRestrictionView.ReadOnlyAttribute != (_listAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionView.ReadOnlyAttribute));
                Text = _listAttributeTypeView.StringRepresentation;

                // Gets the default value
                object defaultValue = _listAttributeTypeView.DefaultValue;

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

                // Shown as required exactly when the MandatoryAttribute bit is set.
                DisplayAsMandatory = (AttributeValueRestrictionView.MandatoryAttribute == (_listAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionView.MandatoryAttribute));

                if ((null != _listAttributeTypeView.List) && (0 < _listAttributeTypeView.List.Length))
                {
                    List<ListItem> listItems = new List<ListItem>();

                    // Creates the choices
                    foreach (ListItemView currentListItemView in _listAttributeTypeView.List)
                    {
                        // Each choice keeps the item's Id as its key and its display string as its
                        // text.
                        ListItem currentListItem = new ListItem(currentListItemView.Id, currentListItemView.StringRepresentation);

                        listItems.Add(currentListItem);

                        // Modifies the default value is there is an item corresponds to it
                        if ((null != defaultValue) && (defaultValue is ListItemView) && (currentListItemView.Id.ToLowerInvariant() == ((ListItemView)defaultValue).Id.ToLowerInvariant()))
                        {
                            // A ListItemView default whose Id matches case-insensitively, such as
                            // "ABC" against "abc", is swapped for the new choice, so Value holds
                            // an item from List; once swapped it is no longer a ListItemView, so
                            // only the first matching item counts.
                            defaultValue = currentListItem;
                        }
                    }

                    List = listItems.ToArray();
                }
                else
                {
                    // With no items, List is null rather than an empty array.
                    List = null;
                }

                // A default that matched no choice is assigned unchanged.
                Value = defaultValue;

                _createdStringControlManager = null;

                // Creates the control manager of the ValueOutsideList if need
                if (_listAttributeTypeView.ValueOutsideListAuthorized)
                {
                    // Built only when outside values are authorized, and passed this control's
                    // owner; a null from the helper passes through the cast unchanged.
                    _createdStringControlManager = (IStringControlManager)HelperClass.CreateBaseControlManager(_windowManagerOwner, _listAttributeTypeView.ValueOutsideList, _genericControlManagerOwner);
                }

                StringValueManager = _createdStringControlManager;
                // An empty choice is offered only when the attribute is not mandatory.
                WithNullObject = (AttributeValueRestrictionView.MandatoryAttribute != (_listAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionView.MandatoryAttribute));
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
            // Validates the value, displays a warning message if necessary
            object valueToCheck = HelperClass.GetAttributeValueFrom(_listAttributeTypeView, this);
            ValidationView listValidationView = HelperClass.ValidateValue(_listAttributeTypeView, valueToCheck);

            // On failure the message is shown first, and ValueCheckedFailed is raised after it.
            if ((null != listValidationView) && (!listValidationView.Value))
            {
                HelperClass.ShowValidationViewMessage(_windowManagerOwner, listValidationView);
            }

            // When need, notifies the failure
            if ((null != listValidationView) && (!listValidationView.Value))
            {
                OnValueCheckedFailed(ValueCheckedFailedEventArgs.Empty);
            }

            // A null validation result counts as valid.
            return ((null == listValidationView) || (listValidationView.Value));
        }

        /// <summary>
        /// Proceeds when the value has been changed
        /// </summary>
        /// <param name="e">An System.EventArgs that contains no event data.</param>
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

        #region Members

        bool _isMandatoryDataFilled = false;
        /// <summary>
        /// Holds the free-text child made in the constructor so Dispose can release it; it is null
        /// when outside values are not authorized.
        /// </summary>
        private IStringControlManager _createdStringControlManager;

        #endregion

        protected override void Dispose(bool disposing)
        {
            // Disposes that child whatever the disposing argument, then lets the base clean up.
            _createdStringControlManager?.Dispose();
            base.Dispose(disposing);
        }

        #endregion

        #region Public

        public AttributeView GetAttributeView()
        {
            // Still not assigned
            if (null == _listAttributeTypeView)
            {
                // Without an attribute type there is no id or label to build a view from.
                return null;
            }

            // Gets the user value
            object userValue = HelperClass.GetAttributeValueFrom(_listAttributeTypeView, this);
            ValidationView listValidationView = HelperClass.ValidateValue(_listAttributeTypeView, userValue);

            // WHen there is information message, that means the value is not valid
            if ((null != listValidationView) && (!listValidationView.Value))
            {
                // A value that fails validation is replaced with null, but a view is still
                // returned; each call gets a new Guid as its id, so repeated calls give different
                // ids.
                userValue = null;
            }

            // Creates and returns the attribute to set
            return new AttributeView(Guid.NewGuid().ToString(), _listAttributeTypeView.StringRepresentation, _listAttributeTypeView.Id, userValue, 0);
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
            // For a mandatory editable list, a null value or one whose string form is empty sets
            // false, and any other value sets true.
            if ((null != _listAttributeTypeView) &&
                (AttributeValueRestrictionView.ReadOnlyAttribute != (_listAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionView.ReadOnlyAttribute)) &&
                (AttributeValueRestrictionView.MandatoryAttribute == (_listAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionView.MandatoryAttribute)))
            {
                object userValue = HelperClass.GetAttributeValueFrom(_listAttributeTypeView, this);

                // Gets the user value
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
