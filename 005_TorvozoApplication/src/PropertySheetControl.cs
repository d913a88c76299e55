/*
 * Adds to the base property sheet control by offering report sheets only when the logged-in user
 * holds the ReportSheets right, and fetches a report for the current working object through the
 * service manager. The right is read once in the constructor, so an existing control never sees
 * later changes to it.
 */
using System.ComponentModel;
using CrystalDecisions.CrystalReports.Engine;
using Torvozo.PresentationLayer;
using Torvozo.Services;
using TorvoZo.Windows.Forms;
using TorvoZo.Windows.Forms.CrystalReportControls;

namespace Torvozo.Application
{
    public class PropertySheetControl : TorvoZo.Windows.Forms.PropertySheetControl
    {
        private LoginView _login;
        private readonly ObjectPadServiceManager _serviceInstance;
        private bool _allowReportSheet;

        /// <summary>
        /// With this constructor the service manager stays null, so AllowReportSheet stays false.
        /// </summary>
        protected PropertySheetControl()
        {
            InitializeComponent();
        }

        public PropertySheetControl(LoginView login, ObjectPadServiceManager serviceInstance,
            TypeDisplay typeDisplay)
            : base(typeDisplay)
        {
            InitializeComponent();
            _login = login;
            _serviceInstance = serviceInstance;

            if (_serviceInstance is not null)
            {
                var reportSheetRight = _serviceInstance.GetObjectPadRight(_login, ObjectPadFunctionEnum.ReportSheets);
                // A null right counts as denied; only an explicit true enables report sheets.
                _allowReportSheet = reportSheetRight is not null && reportSheetRight.Value;
            }
        }

        public override bool AllowReportSheet => _allowReportSheet;

        public override ReportDocument GetReportSheet()
        {
            // All four checks must pass; if the id's ToString is empty, null is returned and the
            // service is not called.
            if (AllowReportSheet &&
                WorkingObject is not null &&
                WorkingObject.UniqueId is not null &&
                !string.IsNullOrEmpty(WorkingObject.UniqueId.ToString()))
                return _serviceInstance.GetReportSheet(_login, WorkingObject.UniqueId.ToString());

            return null;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components is not null) components.Dispose();
            base.Dispose(disposing);
        }

        /// <summary>
        /// Places the inherited user panel 34 pixels below the top and enables both navigation
        /// buttons.
        /// </summary>
        private void InitializeComponent()
        {
            SuspendLayout();

            panelUserControl.Location = new System.Drawing.Point(0, 34);
            panelUserControl.Size = new System.Drawing.Size(512, 350);

            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit;

            Name = nameof(PropertySheetControl);

            NextEnabled = true;
            PreviousEnabled = true;

            ResumeLayout(false);
        }
        #region Fields

        private IContainer components;

        #endregion
    }
}
