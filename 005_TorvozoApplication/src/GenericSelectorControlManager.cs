/*
 * Wraps a list of displayer control managers as a selector with add, quick add and delete turned
 * off. It keeps IsMandatoryDataFilled true only while every sub-manager is a
 * GenericDisplayerControlManager that reports its own mandatory data as filled. The flag is
 * recomputed on every value change and on construction. Change notifications reach the base class
 * only once the constructor has finished. Sub-managers can be looked up by SourceId.
 */
using Torvozo.PresentationLayer;
using TorvoZo.Windows.Forms;
using System.Collections.Generic;

namespace Torvozo.Application
{
    public class GenericSelectorControlManager :
        Torvozo.PresentationLayer.GenericSelectorControlManager
    {
        #region Attributes
        private IWindowManager _windowManagerOwner;
        /// <summary>
        /// The same list is also handed to the base ControlManagers property in the constructor.
        /// </summary>
        private List<Torvozo.PresentationLayer.IGenericDisplayerControlManager> _controlManagers;

        /// <summary>
        /// Set true only as the last constructor step, so any OnOneValueChanged call made while the
        /// constructor sets base properties updates the flag but is not forwarded to the base
        /// class.
        /// </summary>
        private bool _isInitialized = false;
        #endregion

        public GenericSelectorControlManager(
            IWindowManager windowManagerOwner,
            List<Torvozo.PresentationLayer.IGenericDisplayerControlManager> controlManagers,
            string defaultGroupText)
        {
            _windowManagerOwner = windowManagerOwner;
            _controlManagers = controlManagers;

            this.ControlManagers = _controlManagers;

            DefaultGroupText = defaultGroupText;

            AllowManagement = false;

            // No Management
            this.CustomAddWithSearchToolTipText = null;
            this.CustomAddFastToolTipText = null;
            this.CustomDeleteToolTipText = null;

            // Computed once here so the property holds a real value before the first value change
            // arrives.
            UpdateMandatoryDataFilled();

            _isInitialized = true;
        }

        #region Eigenschaften
        public bool IsMandatoryDataFilled { get; private set; }
        #endregion

        #region Interface-Operationen
        /// <summary>
        /// Returns the first sub-manager whose SourceId matches. A null or empty id, a null or
        /// empty list, or no match all give null. It reads the ControlManagers property rather than
        /// the field.
        /// </summary>
        public Torvozo.PresentationLayer.IGenericDisplayerControlManager GetSpecificSubControlManager(string controlManagerSourceId)
        {
            if (!string.IsNullOrEmpty(controlManagerSourceId))
            {
                List<Torvozo.PresentationLayer.IGenericDisplayerControlManager> controlManagers =
                    this.ControlManagers;
                if (controlManagers != null
                    && controlManagers.Count > 0)
                {
                    foreach (Torvozo.PresentationLayer.IGenericDisplayerControlManager genericDisplayerControlManager in controlManagers)
                    {
                        if (genericDisplayerControlManager.SourceId == controlManagerSourceId)
                        {
                            return genericDisplayerControlManager;
                        }
                    }
                }
            }

            return null;
        }

        protected override void OnOneValueChanged(Torvozo.PresentationLayer.ValueChangedEventArgs e)
        {
            // Recomputed before the base call so anything the base call triggers sees the updated
            // flag.
            UpdateMandatoryDataFilled();

            if (_isInitialized)
            {
                base.OnOneValueChanged(e);
            }
        }

        /// <summary>
        /// Starts true, so a null or empty list counts as filled. Any entry that is not a
        /// GenericDisplayerControlManager counts as unfilled, and the loop stops at the first
        /// false. For example, entries reporting true, false, true end the loop at the second entry
        /// with false.
        /// </summary>
        private void UpdateMandatoryDataFilled()
        {
            IsMandatoryDataFilled = true;

            List<Torvozo.PresentationLayer.IGenericDisplayerControlManager> controlManagers =
                    this.ControlManagers;
            if (controlManagers != null
                && controlManagers.Count > 0)
            {
                foreach (Torvozo.PresentationLayer.IGenericDisplayerControlManager genericDisplayerControlManager in controlManagers)
                {
                    if (genericDisplayerControlManager is GenericDisplayerControlManager)
                    {
                        this.IsMandatoryDataFilled = ((GenericDisplayerControlManager)
                            genericDisplayerControlManager).IsMandatoryDataFilled;
                    }
                    else
                    {
                        this.IsMandatoryDataFilled = false;
                    }

                    if (IsMandatoryDataFilled == false)
                    {
                        break;
                    }
                }
            }
        }

        #endregion
    }
}
