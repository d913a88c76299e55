// Stands in for the Torvozo presentation framework's attribute editors (Torvozo.PresentationLayer): the control managers that hold an attribute's value, and the displayer and selector that group them.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using TorvoZo.Windows.Forms;

namespace Torvozo.PresentationLayer
{
    #region Events and items

    public class ValueChangedEventArgs : EventArgs
    {
        public static new readonly ValueChangedEventArgs Empty = new ValueChangedEventArgs();
    }

    public delegate void ValueChangedEventHandler(object sender, ValueChangedEventArgs e);

    public class ValueCheckedFailedEventArgs : EventArgs
    {
        public static new readonly ValueCheckedFailedEventArgs Empty = new ValueCheckedFailedEventArgs();
    }

    /// <summary>
    /// A choice of a list: its key and the text shown; two items with the same key are equal.
    /// </summary>
    public class ListItem
    {
        public ListItem(string id, string name) { Id = id; Name = name; }
        public string Id { get; }
        public string Name { get; }
        public override string ToString() => Name;
        public override bool Equals(object obj) => obj is ListItem item && item.Id == Id;
        public override int GetHashCode() => Id?.GetHashCode() ?? 0;
    }

    #endregion

    #region Control managers

    public interface IBaseControlManager : IDisposable
    {
        string SourceId { get; }
        object Value { get; set; }
        bool ValidateValue();
        event ValueChangedEventHandler ValueChanged;
    }

    public interface IBooleanControlManager : IBaseControlManager { }

    public interface IStringControlManager : IBaseControlManager { }

    public interface IPictureControlManager : IBaseControlManager
    {
        string PicturePath { get; }
    }

    /// <summary>
    /// Holds the value of one attribute editor; setting another value raises PropertyChanged and
    /// ValueChanged. A secondary window the editor needs is asked of SecondaryWindowRequired's
    /// handler, or shown by the stand-in when there is none.
    /// </summary>
    public abstract class BaseControlManager : IBaseControlManager, INotifyPropertyChanged
    {
        private object _value;

        public string SourceId { get; set; }
        public string Text { get; set; }
        public bool AllowUpdate { get; set; } = true;
        public bool UseTouchScreenExtension { get; set; }

        public object Value
        {
            get => _value;
            set
            {
                if (Equals(_value, value)) return;
                _value = value;
                OnPropertyChanged(new PropertyChangedEventArgs(nameof(Value)));
                OnValueChanged(ValueChangedEventArgs.Empty);
            }
        }

        public event ValueChangedEventHandler ValueChanged;
        public event EventHandler<ValueCheckedFailedEventArgs> ValueCheckedFailed;
        public event EventHandler<SecondaryWindowEventArgs> SecondaryWindowRequired;
        public event PropertyChangedEventHandler PropertyChanged;

        public virtual bool ValidateValue() => true;

        protected virtual void OnValueChanged(ValueChangedEventArgs e) => ValueChanged?.Invoke(this, e);
        protected virtual void OnValueCheckedFailed(ValueCheckedFailedEventArgs e) => ValueCheckedFailed?.Invoke(this, e);
        protected virtual void OnPropertyChanged(PropertyChangedEventArgs e) => PropertyChanged?.Invoke(this, e);

        protected virtual void OnSecondaryWindowRequired(SecondaryWindowEventArgs e)
        {
            if (SecondaryWindowRequired != null) SecondaryWindowRequired(this, e);
            else PresentationLayerHelper.ShowSecondaryWindow(null, e);
        }

        public void Dispose() => Dispose(true);

        protected virtual void Dispose(bool disposing) { }
    }

    public abstract class BooleanControlManager : BaseControlManager, IBooleanControlManager
    {
        public string BooleanText { get; set; }
    }

    public enum DateTypeEnum { DateTime, Date, Time }

    public abstract class DateTimeSmallControlManager : BaseControlManager
    {
        public DateTypeEnum DateType { get; set; }
        public bool IsMandatory { get; set; }
        public DateTime MinDateTime { get; set; } = DateTime.MinValue;
        public DateTime MaxDateTime { get; set; } = DateTime.MaxValue;
    }

    public abstract class NumericControlManager : BaseControlManager
    {
        public bool DecimalAllowed { get; set; }
        public bool IsMandatory { get; set; }
        public decimal MinValue { get; set; } = decimal.MinValue;
        public decimal MaxValue { get; set; } = decimal.MaxValue;
    }

    public abstract class StringControlManager : BaseControlManager, IStringControlManager
    {
        public bool DisplayAsMandatory { get; set; }
        public int MaxLength { get; set; }
    }

    public abstract class EMailControlManager : StringControlManager
    {
        /// <summary>
        /// Opens the e-mail window to the address of the value.
        /// </summary>
        public abstract void SendEMail();
    }

    public abstract class ZipCodeControlManager : StringControlManager
    {
        public bool AllowSearch { get; set; }

        /// <summary>
        /// Fills the rest of the address from the zip code.
        /// </summary>
        public abstract void Search();
    }

    public abstract class PictureControlManager : BaseControlManager, IPictureControlManager
    {
        public bool DisplayAsMandatory { get; set; }

        /// <summary>
        /// The folder of the picture files; Value is a file name in it.
        /// </summary>
        public string PicturePath { get; set; }

        /// <summary>
        /// Takes, replaces or deletes the photo.
        /// </summary>
        public abstract void CapturePhoto();
    }

    /// <summary>
    /// A list whose Value is a ListItem of List, or the text of StringValueManager (a value outside the list).
    /// </summary>
    public abstract class SimpleListControManager : BaseControlManager
    {
        private IStringControlManager _stringValueManager;

        public bool DisplayAsMandatory { get; set; }
        public ListItem[] List { get; set; }
        public bool WithNullObject { get; set; }

        public IStringControlManager StringValueManager
        {
            get => _stringValueManager;
            set
            {
                if (_stringValueManager != null) _stringValueManager.ValueChanged -= OnStringValueChanged;
                _stringValueManager = value;
                if (_stringValueManager != null) _stringValueManager.ValueChanged += OnStringValueChanged;
            }
        }

        private void OnStringValueChanged(object sender, ValueChangedEventArgs e)
        {
            if (!string.IsNullOrEmpty(_stringValueManager.Value as string)) Value = _stringValueManager.Value;
        }
    }

    /// <summary>
    /// An attribute made of parts (an address): a change of a part or of the "unknown" box is a change of the whole.
    /// </summary>
    public abstract class GenericControlManager : BaseControlManager
    {
        private List<IBaseControlManager> _controlManagers;
        private IBooleanControlManager _unknownValueManager;

        public List<IBaseControlManager> ControlManagers
        {
            get => _controlManagers;
            set
            {
                _controlManagers?.ForEach(manager => manager.ValueChanged -= OnPartChanged);
                _controlManagers = value;
                _controlManagers?.ForEach(manager => manager.ValueChanged += OnPartChanged);
            }
        }

        public IBooleanControlManager UnknownValueManager
        {
            get => _unknownValueManager;
            set
            {
                if (_unknownValueManager != null) _unknownValueManager.ValueChanged -= OnPartChanged;
                _unknownValueManager = value;
                if (_unknownValueManager != null) _unknownValueManager.ValueChanged += OnPartChanged;
            }
        }

        private void OnPartChanged(object sender, ValueChangedEventArgs e) => OnValueChanged(e);
    }

    public abstract class ObjectPadDataControlManager : DataControlManager, IObjectPadDataControlManager
    {
        protected ObjectPadDataControlManager(string name, object value, bool modified, bool useTouchScreenExtension, bool allowNullItem)
            : base(name, value, modified, useTouchScreenExtension)
        {
            AllowNullItem = allowNullItem;
        }

        public bool AllowNullItem { get; }

        /// <summary>
        /// Offers the user a new value. The base has no lookup of its own: derived managers open
        /// one, set Value, then call the base.
        /// </summary>
        public virtual void SelectNewValue() { }
    }

    #endregion

    #region Displayer and selector

    public interface IGenericDisplayerControlManager : IDisposable
    {
        string SourceId { get; }
        List<IBaseControlManager> ControlManagers { get; }
        event ValueChangedEventHandler OneValueChanged;
    }

    /// <summary>
    /// A group of attribute editors shown together; a change of one editor raises OneValueChanged.
    /// </summary>
    public abstract class GenericDisplayerControlManager : IGenericDisplayerControlManager
    {
        private List<IBaseControlManager> _controlManagers;

        public List<IBaseControlManager> ControlManagers
        {
            get => _controlManagers;
            set
            {
                _controlManagers?.ForEach(manager => manager.ValueChanged -= OnManagerValueChanged);
                _controlManagers = value;
                _controlManagers?.ForEach(manager => manager.ValueChanged += OnManagerValueChanged);
            }
        }

        public string Name { get; set; }
        public string SourceId { get; set; }
        public bool AllowFastPicture { get; set; }
        public int MaximumHeight { get; set; }
        public bool AllowSelection { get; set; }
        public bool EnabledSelection { get; set; }
        public string CustomSelectionToolTipText { get; set; }

        public event ValueChangedEventHandler OneValueChanged;

        protected virtual void OnOneValueChanged(ValueChangedEventArgs e) => OneValueChanged?.Invoke(this, e);

        private void OnManagerValueChanged(object sender, ValueChangedEventArgs e) => OnOneValueChanged(e);

        public void Dispose() => Dispose(true);

        protected virtual void Dispose(bool disposing) => ControlManagers = null;
    }

    /// <summary>
    /// Several displayers, one per group; a change in any of them raises OneValueChanged.
    /// </summary>
    public abstract class GenericSelectorControlManager : IDisposable
    {
        private List<IGenericDisplayerControlManager> _controlManagers;

        public List<IGenericDisplayerControlManager> ControlManagers
        {
            get => _controlManagers;
            set
            {
                _controlManagers?.ForEach(manager => manager.OneValueChanged -= OnManagerValueChanged);
                _controlManagers = value;
                _controlManagers?.ForEach(manager => manager.OneValueChanged += OnManagerValueChanged);
            }
        }

        public string DefaultGroupText { get; set; }
        public bool AllowManagement { get; set; }
        public string CustomAddWithSearchToolTipText { get; set; }
        public string CustomAddFastToolTipText { get; set; }
        public string CustomDeleteToolTipText { get; set; }

        public event ValueChangedEventHandler OneValueChanged;

        protected virtual void OnOneValueChanged(ValueChangedEventArgs e) => OneValueChanged?.Invoke(this, e);

        private void OnManagerValueChanged(object sender, ValueChangedEventArgs e) => OnOneValueChanged(e);

        public void Dispose() => ControlManagers = null;
    }

    #endregion
}
