/*
 * Builds one child control manager for each attribute type view it is given, shows them together,
 * and collects their entered values back as attribute views keyed by attribute type id. The
 * constructor creates the children through HelperClass. It keeps them both as the displayed
 * ControlManagers and in a private list that Dispose walks, and then computes the mandatory-data
 * flag. Each later value change from a child re-runs that computation before the change is
 * forwarded, and forwarding is held back until construction has finished.
 * GetSpecificSubControlManager and GetAttributeViews both read ControlManagers, so they see
 * whatever list the base currently holds.
 */
using System;

using System.Collections.Generic;

using TorvoZo.Windows.Forms;

using Torvozo.PresentationLayer;
using Torvozo.Services;

namespace Torvozo.Application
{
    public class GenericDisplayerControlManager : Torvozo.PresentationLayer.GenericDisplayerControlManager
    {
        #region Members

        IWindowManager _windowManagerOwner = null;
        Dictionary<string, AttributeTypeView> _attributeTypeViews = null;

        /// <summary>
        /// Set only as the last constructor step; until then OnOneValueChanged still updates the
        /// flag but does not pass the event on to the base.
        /// </summary>
        bool _isInitialized = false;

        #endregion

        #region Constructor & Dispose
        /// <summary>
        /// Delegates to the full constructor with a null name and a null source id.
        /// </summary>
        public GenericDisplayerControlManager(IWindowManager windowManagerOwner, Dictionary<string, AttributeTypeView> attributeTypeViews)
              : this(windowManagerOwner, attributeTypeViews, null, null)
        {
        }

        /// <summary>
        /// Holds the children this instance created so Dispose can release them, even if
        /// ControlManagers is later given another list; the initializer runs before the constructor
        /// body, so the list exists when children are added.
        /// </summary>
        System.Collections.Generic.List<IBaseControlManager> _createdBaseControlManager = new System.Collections.Generic.List<IBaseControlManager>();

        /// <summary>
        /// GenericDisplayerControlManager
        /// </summary>
        public GenericDisplayerControlManager(IWindowManager windowManagerOwner, Dictionary<string, AttributeTypeView> attributeTypeViews, string name, string sourceId)
        {
            _windowManagerOwner = windowManagerOwner;
            _attributeTypeViews = attributeTypeViews;

            // Creates the controls
            List<IBaseControlManager> listOfControl = null;

            // Creates all controls
            if ((_attributeTypeViews != null) && (0 < _attributeTypeViews.Count))
            {
                // Null or empty input skips this block, so ControlManagers ends up null rather
                // than an empty list.
                listOfControl = new List<IBaseControlManager>();

                // Goes throught the list
                foreach (AttributeTypeView currentAttributeTypeView in _attributeTypeViews.Values)
                {
                    IBaseControlManager currentControlManager = HelperClass.CreateBaseControlManager(_windowManagerOwner, currentAttributeTypeView, null);

                    // Views for which the helper returns null are dropped, so three type views can
                    // yield fewer than three children.
                    if (currentControlManager != null)
                    {
                        _createdBaseControlManager.Add(currentControlManager);
                        listOfControl.Add(currentControlManager);
                    }
                }
            }

            ControlManagers = listOfControl;
            Name = name;
            SourceId = sourceId;

            AllowFastPicture = true;
            MaximumHeight = 0;

            AllowSelection = false;
            EnabledSelection = false;
            CustomSelectionToolTipText = null;

            // Gives the flag its starting value from the children's current values before any
            // change arrives; with no children it stays true.
            UpdateMandatoryDataFilled();

            _isInitialized = true;
        }

        #endregion

        #region Properties"

        /// <summary>
        /// Gets if the data are filled
        /// </summary>
        public bool IsMandatoryDataFilled
        {
            // Written only by UpdateMandatoryDataFilled, at construction and on each child value
            // change.
            get;
            private set;
        }
        #endregion

        #region Public
        /// <summary>
        /// Gets the attribute view
        /// </summary>
        public Dictionary<string, AttributeView> GetAttributeViews()
        {
            // Checks if there are attribute types
            if ((null == _attributeTypeViews) || (0 == _attributeTypeViews.Count))
            {
                // Returns null when no attribute types were given, even if ControlManagers holds
                // controls.
                return null;
            }

            List<IBaseControlManager> listOfControl = this.ControlManagers;

            // Checks if there are controls
            if ((null != listOfControl) && (0 < listOfControl.Count))
            {
                // Children for which the helper gives no view are skipped; if none gives one, null
                // is returned instead of an empty dictionary.
                Dictionary<string, AttributeView> attributeViews = new Dictionary<string, AttributeView>();

                // Goes through the control managers to create and assign the attributes
                foreach (IBaseControlManager controlManager in listOfControl)
                {
                    AttributeView currentAttributeView = HelperClass.GetAttributeViewFromBaseControlManager(controlManager);

                    if (null != currentAttributeView)
                    {
                        // Keyed by AttributeTypeId, so if two children report the same id, the
                        // later one in list order overwrites the earlier.
                        attributeViews[currentAttributeView.AttributeTypeId] = currentAttributeView;
                    }
                }

                // Returns the attributes
                return (attributeViews.Count > 0) ? attributeViews : null;
            }

            return null;
        }

        /// <summary>
        /// Gets the control manager corresponding to the attribute type view id specified
        /// </summary>
        public IBaseControlManager GetSpecificSubControlManager(string attributeTypeViewId)
        {
            if (!string.IsNullOrEmpty(attributeTypeViewId))
            {
                List<IBaseControlManager> listOfControl = this.ControlManagers;

                // Checks if there are controls
                if ((null != listOfControl) && (0 < listOfControl.Count))
                {
                    // Goes through the control managers to find the matching one
                    foreach (IBaseControlManager controlManager in listOfControl)
                    {
                        // Matches on SourceId and returns the first hit in list order; a null or
                        // empty id returns null without searching.
                        if (controlManager.SourceId == attributeTypeViewId)
                        {
                            return controlManager;
                        }
                    }
                }
            }

            return null;
        }
        #endregion

        #region Private & protected

        /// <summary>
        /// The flag is refreshed before forwarding, so anything the base notifies already reads the
        /// new IsMandatoryDataFilled.
        /// </summary>
        protected override void OnOneValueChanged(ValueChangedEventArgs e)
        {
            UpdateMandatoryDataFilled();

            if (_isInitialized)
            {
                base.OnOneValueChanged(e);
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (_createdBaseControlManager != null && _createdBaseControlManager.Count > 0)
            {
                // Disposes every child this instance created, whatever the disposing argument,
                // before the base cleans up.
                foreach (var controlManager in _createdBaseControlManager)
                {
                    controlManager.Dispose();
                }
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Starts true and combines the children's results in list order, stopping at the first
        /// child that is not filled; for example, children reporting true, false, true leave it
        /// false after the second, and the third is never asked.
        /// </summary>
        private void UpdateMandatoryDataFilled()
        {
            IsMandatoryDataFilled = true;

            // Checks if there are controls
            List<IBaseControlManager> listOfControl = this.ControlManagers;

            if (null != listOfControl)
            {
                if (listOfControl.Count > 0)
                {
                    foreach (IBaseControlManager control in listOfControl)
                    {
                        IsMandatoryDataFilled = HelperClass.IsMandatoryDataFilled(control);

                        if (!IsMandatoryDataFilled)
                        {
                            return;
                        }
                    }
                }
            }
        }

        #endregion
    }
}
