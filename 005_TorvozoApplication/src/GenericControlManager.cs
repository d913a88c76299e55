using System;

using TorvoZo.Windows.Forms;

using Torvozo.PresentationLayer;
using Torvozo.Services;

namespace Torvozo.Application
{
    /// <summary>
    /// Composite address manager: holds one child manager per address sub-attribute, plus an
    /// optional "unknown value" checkbox when the address is not mandatory, and owns every child it
    /// creates.
    /// </summary>
    internal class GenericControlManager : Torvozo.PresentationLayer.GenericControlManager
    {
        #region Members

        bool _isInitialized = false;

        IWindowManager _windowManagerOwner = null;
        AttributeTypeView _attributeTypeView = null;

        #endregion

        #region Constructor & Dispose

        public GenericControlManager(IWindowManager windowManagerOwner, AddressAttributeTypeView addressAttributeTypeView)
        {
            _isMandatoryDataFilled = true;
            // Created before any child is built, because RefreshAddressSubAttributes and the
            // unknown-value code add to it during construction.
            _createdBaseControlManagers = new System.Collections.Generic.List<IBaseControlManager>();
            _windowManagerOwner = windowManagerOwner;
            _attributeTypeView = addressAttributeTypeView;

            // Defaults to false so a null address view never enables the postal-code search.
            AllowAddressSearch = false;

            // Checks if the address object is assigned
            if (_attributeTypeView != null)
            {
                SourceId = _attributeTypeView.Id;
                AllowUpdate = (AttributeValueRestrictionView.ReadOnlyAttribute != (_attributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionView.ReadOnlyAttribute));

                if ((_windowManagerOwner != null) && (_windowManagerOwner.UseTouchScreenExtension))
                {
                    UseTouchScreenExtension = true;
                }
                else
                {
                    ValidationView touchScreenRight = Torvozo.Services.TouchScreenServiceManager.MyInstance.GetTouchScreenRight();

                    UseTouchScreenExtension = ((null == touchScreenRight) || touchScreenRight.Value);
                }
            }
            else
            {
                // Without a type view nothing can be edited.
                AllowUpdate = false;
            }

            // Checks if the address object is assigned
            if (addressAttributeTypeView != null)
            {
                // Sets the AddressSearch flag
                ValidationView allowAddressSearchRight = Torvozo.Services.ApplicationServiceManager.MyInstance.GetAddressSearchRight(addressAttributeTypeView);
                // The search is allowed only when the right is present and true; a null right
                // disables it, unlike the touch-screen right.
                AllowAddressSearch = (null != allowAddressSearchRight) && allowAddressSearchRight.Value;

                // Gets the default value of the unknown value boolean, default: True
                bool defaultUknownValue = true;

                // The address default is read as the "unknown" flag; any non-bool default leaves
                // it at true, so the address starts out marked unknown.
                if ((null != addressAttributeTypeView.DefaultValue) && (addressAttributeTypeView.DefaultValue is bool))
                {
                    defaultUknownValue = (bool)addressAttributeTypeView.DefaultValue;
                }

                // Creates the boolean control manager which specifies if the value is known or not when the value is not mandatory
                if (AttributeValueRestrictionView.MandatoryAttribute != (addressAttributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionView.MandatoryAttribute))
                {
                    // Assigns the "Unknown value" boolean
                    BooleanAttributeTypeView unknownValueBooleanAttributeTypeView = new BooleanAttributeTypeView()
                    {
                        AttributeValueRestrictions = addressAttributeTypeView.AttributeValueRestrictions,
                        BooleanText = addressAttributeTypeView.UnknownText,
                        DefaultValue = defaultUknownValue,
                        Id = addressAttributeTypeView.Id,
                        StringRepresentation = addressAttributeTypeView.StringRepresentation
                    };

                    // The checkbox reuses the address's Id and restrictions, so it is identified
                    // with the address attribute itself.
                    IBooleanControlManager unknownValueBooleanControlManager = (IBooleanControlManager)(HelperClass.CreateBaseControlManager(_windowManagerOwner, unknownValueBooleanAttributeTypeView, this));

                    if (unknownValueBooleanControlManager != null)
                    {
                        _createdBaseControlManagers.Add(unknownValueBooleanControlManager);
                        UnknownValueManager = unknownValueBooleanControlManager;
                    }
                }

                // Refresh the sub attribute
                RefreshAddressSubAttributes(addressAttributeTypeView);

                // Modifies the default value
                Value = defaultUknownValue;
            }

            UpdateMandatoryDataFilled();

            _isInitialized = true;
        }

        #endregion

        #region Overrides

        /// <summary>
        /// Checks the value of the manager
        /// </summary>
        /// <returns>False if the right data aren't not verified, otherwise, True</returns>
        public override bool ValidateValue()
        {
            IBooleanControlManager unknownValueManager = UnknownValueManager;

            // Checks if the unknown value is checked
            if ((null != unknownValueManager) && (unknownValueManager.Value is bool) && ((bool)unknownValueManager.Value))
            {
                return true;
            }

            System.Collections.Generic.List<IBaseControlManager> list = this.ControlManagers;

            // Checks the sub controls manager
            if (null != list)
            {
                if (list.Count > 0)
                {
                    foreach (IBaseControlManager control in list)
                    {
                        // Stops at the first child that fails, so only that child shows its
                        // warning.
                        if (!control.ValidateValue())
                        {
                            return false;
                        }
                    }
                }
            }

            return true;
        }

        /// <summary>
        /// Proceeds when the value of the generic control manager has changed
        /// </summary>
        /// <param name="e">An System.EventArgs that contains no event data.</param>
        protected override void OnValueChanged(ValueChangedEventArgs e)
        {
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
        System.Collections.Generic.List<IBaseControlManager> _createdBaseControlManagers = null;

        #endregion

        protected override void Dispose(bool disposing)
        {
            // Disposes every child this manager created, including children from earlier refreshes
            // that are no longer in ControlManagers.
            if (_createdBaseControlManagers != null && _createdBaseControlManagers.Count > 0)
            {
                foreach (var controlManager in _createdBaseControlManagers)
                {
                    controlManager.Dispose();
                }
            }
            base.Dispose(disposing);
        }

        #endregion

        #region Public

        /// <summary>
        /// Gets the attribute view corresponding to the each child
        /// </summary>
        public AttributeView GetAttributeView()
        {
            // Still not assigned
            if (null == _attributeTypeView)
            {
                return null;
            }

            // A fresh Guid is generated on every call, so repeated calls never return the same
            // attribute Id.
            AttributeView attributeView = new AttributeView(Guid.NewGuid().ToString(), _attributeTypeView.StringRepresentation, _attributeTypeView.Id, null, 0);

            // When there is the unknow value checked, the value of the attribute will be null
            IBooleanControlManager booleanControlManager = this.UnknownValueManager;

            if ((booleanControlManager != null) && (booleanControlManager.Value is bool) && ((bool)booleanControlManager.Value))
            {
                // Checked "unknown" yields the address attribute with a null value.
                return attributeView;
            }

            // When there is just one sub control: no child
            if ((null != this.ControlManagers) && (1 == this.ControlManagers.Count))
            {
                AttributeView childAttributeView = HelperClass.GetAttributeViewFromBaseControlManager(this.ControlManagers[0]);

                if (null != childAttributeView)
                {
                    attributeView.Value = childAttributeView.Value;
                    return attributeView;
                }
            }

            // Creates the list of the information
            System.Collections.Generic.List<AttributeView> addressAttributeView = new System.Collections.Generic.List<AttributeView>();

            // Gets all attributes, the value will be null if all values are not valid
            if ((null != this.ControlManagers) && (0 < this.ControlManagers.Count))
            {
                foreach (IBaseControlManager control in this.ControlManagers)
                {
                    AttributeView childAttributeView = HelperClass.GetAttributeViewFromBaseControlManager(control);

                    if (null != childAttributeView)
                    {
                        addressAttributeView.Add(childAttributeView);
                    }
                }

                // Children returning null are skipped; if none return a view, the value is null
                // rather than an empty array.
                attributeView.Value = ((0 < addressAttributeView.Count) ? addressAttributeView.ToArray() : null);

                // Returns the attribute
                return attributeView;
            }

            // Reached when there are no children; the caller then receives no attribute.
            return null;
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
        /// Fixed at construction; zip-code children copy it into their own AllowSearch flag when
        /// they are built.
        /// </summary>
        internal bool AllowAddressSearch { get; private set; }

        /// <summary>
        /// Updates the attribute of the address component
        /// </summary>
        internal void UpdateAddressAttributeFromZipCodeSearch()
        {
            // Updates the object thanks to the zip code
            if (AllowAddressSearch && (_attributeTypeView is AddressAttributeTypeView))
            {
                AddressAttributeTypeView addressAttributeTypeView = (AddressAttributeTypeView)_attributeTypeView;
                // The service receives the current entries, and on success the children are
                // rebuilt from the view's Data, which the service is expected to have filled.
                ValidationView updateValidationView = ApplicationServiceManager.MyInstance.UpdateAddressAttribute(addressAttributeTypeView, GetAttributeView());

                // Checks if the value is valid
                if ((null != updateValidationView) && updateValidationView.Value)
                {
                    // Refreshes the view
                    RefreshAddressSubAttributes(addressAttributeTypeView);

                    // Calls the value changed when it has been updated
                    OnValueChanged(ValueChangedEventArgs.Empty);
                }
            }
        }

        /// <summary>
        /// Updates
        /// </summary>
        void UpdateMandatoryDataFilled()
        {
            // Gets the unknown value mandatory boolean manager
            IBooleanControlManager unknownValueManager = this.UnknownValueManager;

            // Checks if the unknown value is checked
            if ((null != unknownValueManager) && (unknownValueManager.Value is bool) && ((bool)unknownValueManager.Value))
            {
                _isMandatoryDataFilled = true;
                return;
            }

            // Even when the CheckBox is visible but the address is not mandatory, it will be possible to have all information without any subinformation selected
            if (((_attributeTypeView != null) &&
                (AttributeValueRestrictionView.ReadOnlyAttribute != (_attributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionView.ReadOnlyAttribute)) &&
                (AttributeValueRestrictionView.MandatoryAttribute == (_attributeTypeView.AttributeValueRestrictions & AttributeValueRestrictionView.MandatoryAttribute))) ||
                ((null == unknownValueManager) || ((unknownValueManager.Value is bool) && (!(bool)unknownValueManager.Value))))
            {
                System.Collections.Generic.List<IBaseControlManager> list = this.ControlManagers;

                // Checks the sub controls manager
                if (null != list)
                {
                    if (list.Count > 0)
                    {
                        // Checks each sub control manager
                        foreach (IBaseControlManager control in list)
                        {
                            // Every child is asked in order and the first unfilled one ends the
                            // check with false.
                            _isMandatoryDataFilled = HelperClass.IsMandatoryDataFilled(control);

                            if (!_isMandatoryDataFilled)
                            {
                                return;
                            }
                        }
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
            else
            {
                _isMandatoryDataFilled = true;
            }
        }

        /// <summary>
        /// Refreshes the sub attributes of the address
        /// </summary>
        private void RefreshAddressSubAttributes(AddressAttributeTypeView addressAttributeTypeView)
        {
            // New managers are appended to the owned list rather than replacing it, so earlier
            // children are still disposed with this manager.
            System.Collections.Generic.List<IBaseControlManager> list = new System.Collections.Generic.List<IBaseControlManager>();

            // Refresh the attribute values for the tree
            if ((addressAttributeTypeView != null) && (addressAttributeTypeView.Data != null) && (0 < addressAttributeTypeView.Data.Count))
            {
                // Goes throught the list
                foreach (AttributeTypeView currentAttributeTypeView in addressAttributeTypeView.Data.Values)
                {
                    IBaseControlManager currentControlManager = HelperClass.CreateBaseControlManager(_windowManagerOwner, currentAttributeTypeView, this);

                    if (currentControlManager != null)
                    {
                        list.Add(currentControlManager);
                        _createdBaseControlManagers.Add(currentControlManager);
                    }
                }
            }

            // No sub-attributes gives null, not an empty list, which the callers treat as having
            // no children.
            this.ControlManagers = ((list.Count > 0) ? list : null);
        }

        #endregion
    }
}
