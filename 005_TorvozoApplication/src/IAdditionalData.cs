/*
 * Defines a data page that supplies its own icon, title, definition image and text and a WinForms
 * control, raises property and value change notifications, and reports whether it was modified,
 * has mandatory data filled and passes validation.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Torvozo.PresentationLayer;

namespace Torvozo.Application
{
    public interface IAdditionalData : INotifyPropertyChanged, IDisposable
    {
        Icon Icon { get; }
        string Title { get; }
        string ControlHeader { get; }
        Image DefinitionImage { get; }
        string DefinitionText { get; }
        Control Control { get; }
        bool ControlMustBeShow { get; }
        bool FirstPresentation { get; set; }
        /// <summary>
        /// Modified can be set by callers, while IsMandatoryDataFilled is read-only.
        /// </summary>
        bool Modified { get; set; }

        bool IsMandatoryDataFilled { get; }

        void CreateControl();
        bool ValidateValues();

        #region Events

        event ValueChangedEventHandler ValueChanged;

        #endregion
    }
}
