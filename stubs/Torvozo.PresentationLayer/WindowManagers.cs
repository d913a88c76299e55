// Stands in for the Torvozo presentation framework's windows (Torvozo.PresentationLayer): the object pad, list, property sheet and e-mail windows, and the helper showing secondary windows and message boxes.
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Net.Mail;
using System.Threading;
using System.Windows.Forms;
using CrystalDecisions.CrystalReports.Engine;
using TorvoZo.Windows.Forms;
using TorvoZo.Windows.Forms.GridControls;

namespace Torvozo.PresentationLayer
{
    public static class PresentationLayerHelper
    {
        public static readonly Size cStandardWindowSize = new Size(800, 600);
        public static readonly Point cStandardWindowLocation = new Point(40, 40);

        /// <summary>
        /// Asks the owner's host to show the window; with no host to ask, shows it modally.
        /// </summary>
        public static void ShowSecondaryWindow(IWindowManager owner, SecondaryWindowEventArgs e)
        {
            if (owner is SecondaryWindowManager manager && manager.RequestSecondaryWindow(e)) return;
            using (SecondaryWindowForm form = new SecondaryWindowForm(e)) form.ShowDialog();
        }

        /// <summary>
        /// Result starts as the default button; the owner's host, or the stand-in's own box, answers.
        /// </summary>
        public static void ShowStandardMessageBox(IWindowManager owner, StandardMessageBoxBaseEventArgs e)
        {
            e.AnswerDefault();
            if (owner is SecondaryWindowManager manager && manager.RequestStandardMessageBox(e)) return;
            using (StandardMessageBoxForm form = new StandardMessageBoxForm(e)) form.ShowDialog();
        }
    }

    /// <summary>
    /// A window listing objects.
    /// </summary>
    public abstract class ListWindowManager : SecondaryWindowManager
    {
        public abstract object[] Objects { get; }

        public override Control CreateControl()
        {
            ListBox list = new ListBox();
            if (Objects != null) list.Items.AddRange(Objects);
            return list;
        }
    }

    /// <summary>
    /// The window of an object's property sheet (a PropertySheetControl).
    /// </summary>
    public class PropertySheetWindowManager : SecondaryWindowManager { }

    /// <summary>
    /// A mail to write and send; the window sends it when closed with OK.
    /// </summary>
    public class EMailMessage
    {
        private readonly List<string> _addressesTo = new List<string>();

        public string AddressFrom { get; set; }
        public IReadOnlyList<string> AddressesTo => _addressesTo;
        public string AddressesCC { get; set; }
        public string AddressesBCC { get; set; }
        public string Subject { get; set; }
        public string Body { get; set; }
        public SmtpClient SmtpClient { get; set; } = new SmtpClient();
        public bool AddressFromEnabled { get; set; } = true;
        public bool AddressesToEnabled { get; set; } = true;
        public bool AddressesCCVisible { get; set; } = true;
        public bool AddressesBCCVisible { get; set; } = true;
        public bool AttachmentsVisible { get; set; } = true;

        public void AddAddressTo(string address) => _addressesTo.Add(address);

        public void Send()
        {
            using (MailMessage mail = new MailMessage { From = new MailAddress(AddressFrom), Subject = Subject ?? string.Empty, Body = Body ?? string.Empty })
            {
                _addressesTo.ForEach(address => mail.To.Add(address));
                if (AddressesCCVisible && !string.IsNullOrEmpty(AddressesCC)) mail.CC.Add(AddressesCC);
                if (AddressesBCCVisible && !string.IsNullOrEmpty(AddressesBCC)) mail.Bcc.Add(AddressesBCC);
                SmtpClient.Send(mail);
            }
        }
    }

    public class EMailWindowManager : SecondaryWindowManager
    {
        public EMailMessage EMail { get; } = new EMailMessage();

        /// <summary>
        /// From, To (CC and BCC when visible), subject and body.
        /// </summary>
        public override Control CreateControl()
        {
            TableLayoutPanel fields = new TableLayoutPanel { ColumnCount = 2 };
            void Add(string label, string text, bool enabled, Action<string> take, bool multiline = false)
            {
                TextBox box = new TextBox { Text = text, Enabled = enabled, Multiline = multiline, Width = 400, Height = multiline ? 200 : 20 };
                box.TextChanged += (sender, e) => take(box.Text);
                fields.Controls.Add(new Label { Text = label, AutoSize = true });
                fields.Controls.Add(box);
            }
            Add("From", EMail.AddressFrom, EMail.AddressFromEnabled, text => EMail.AddressFrom = text);
            Add("To", string.Join("; ", EMail.AddressesTo), false, text => { });
            if (EMail.AddressesCCVisible) Add("CC", EMail.AddressesCC, true, text => EMail.AddressesCC = text);
            if (EMail.AddressesBCCVisible) Add("BCC", EMail.AddressesBCC, true, text => EMail.AddressesBCC = text);
            Add("Subject", EMail.Subject, true, text => EMail.Subject = text);
            Add("Message", EMail.Body, true, text => EMail.Body = text, true);
            return fields;
        }

        public override bool FinishProcess()
        {
            if (DialogResult != DialogResult.OK) return true;
            try
            {
                EMail.Send();
                return true;
            }
            catch (Exception exception)
            {
                PresentationLayerHelper.ShowStandardMessageBox(this, new StandardMessageBoxEventArgs { Parameters = { Caption = TitleText, Text = exception.Message, StandardMessageBoxButtons = StandardMessageBoxButtons.OK } });
                return false;
            }
        }
    }

    /// <summary>
    /// A pad of objects shown one page at a time in a grid: what the grid asks of its manager.
    /// </summary>
    public abstract class ObjectPadWindowManager : SecondaryWindowManager
    {
        public string WaitingMessage { get; set; } = "Please wait...";

        public abstract string ObjectIdProperty { get; }
        public abstract TypeDisplay[] HandledTypes { get; }
        public abstract TypeDisplay MyTypeDisplay { get; }
        public abstract bool AllowMassiveEdition { get; }
        public abstract bool AllowNavigation { get; }
        public abstract string AcceptButtonText { get; }
        public abstract IStorableObject GetObject(object id);
        public abstract IStorableObject AddNewObject(Type objectType);
        public abstract PropertySheetControl GetPropertySheetControl(object id, out Size propertySheetSize);

        public abstract DataTable ObjectTable { get; }
        public abstract bool ObjectTableCancelRefreshEnabled { get; }
        public abstract void RefreshData();
        public abstract int TotalObjectsNumber { get; }
        public abstract int FilteredObjectsNumber { get; }
        public abstract object[] SelectedIds { get; set; }
        public abstract object FocusedId { get; set; }
        public abstract IStorableObject FocusedObject { get; }
        public abstract Point PropertySheetLocation { get; }

        public abstract ColumnFilter[] DefaultColumnFilters { get; }
        public abstract AdditionalFilter[] DefaultAdditionalFilters { get; }
        public abstract void ApplySort(ColumnSort[] columnSortObjects);
        public abstract FilterDialogBase GetFilterDialog(string columnName);
        public virtual void ApplyFilter(ColumnFilter[] columnFilters) => ApplyFilter(columnFilters, out bool _);
        public abstract void ApplyFilter(ColumnFilter[] columnFilters, out bool cancelledByUser);
        public abstract void ApplyFilter(ColumnFilter[] columnFilters, AdditionalFilter[] additionalFilters, out bool cancelledByUser);
        public abstract UserControl GetAdditionalFiltersControl();
        public abstract AdditionalFilter[] GetUpdatedAdditionalFilters();
        public abstract string GetAdditionalFiltersString(AdditionalFilter[] additionalFilters);

        public abstract List<OneToOneRelationStruct> AdditionalReports { get; }
        public abstract bool AllowGridReport { get; }
        public abstract bool AllowReportSheet { get; }
        public abstract ReportDocument GetGridReport();
        public abstract ReportDocument GetAdditionalReport(OneToOneRelationStruct additionalReport);
        public abstract ReportDocument GetReportSheet(object objectId);

        public abstract bool OpenEnabled { get; }
        public abstract bool AddEnabled { get; }
        public abstract bool DuplicateEnabled { get; }
        public abstract bool DeleteEnabled { get; }
        public abstract bool AllowAdditionalFilters { get; }
        public abstract bool AllowMultiSort { get; }

        public abstract int CurrentPage { get; }
        public abstract int TotalPagesNumber { get; }
        public abstract void GoToFirstPage();
        public abstract void GoToLastPage();
        public abstract void GoToNextPage();
        public abstract void GoToPreviousPage();
        public abstract ColumnDisplay[] GetColumnsToDisplay();
        public abstract ColumnSort[] GetDefaultColumnsToSort();

        public event EventHandler SelectedIdsChanged;
        public event EventHandler FocusedIdChanged;
        public event EventHandler ObjectTableRefreshing;
        public event EventHandler ObjectTableRefreshedChanged;

        protected virtual void OnSelectedIdsChanged(EventArgs e) => SelectedIdsChanged?.Invoke(this, e);
        protected virtual void OnFocusedIdChanged(EventArgs e) => FocusedIdChanged?.Invoke(this, e);
        protected virtual void OnObjectTableRefreshing(EventArgs e) => ObjectTableRefreshing?.Invoke(this, e);
        protected virtual void OnObjectTableRefreshedChanged(EventArgs e) => ObjectTableRefreshedChanged?.Invoke(this, e);

        public override Control CreateControl() => new ObjectPadGrid(this);

        /// <summary>
        /// Runs the refresh; when it may be cancelled, behind a waiting window that the user can
        /// close, cancelledByUser then telling so.
        /// </summary>
        protected void DoRefresh(ThreadStart refresh, ref bool cancelledByUser)
        {
            if (!ObjectTableCancelRefreshEnabled)
            {
                refresh();
                return;
            }
            AbortableTask task = new AbortableTask { WaitingFormCaption = TitleText ?? string.Empty, WaitingFormMessage = WaitingMessage ?? string.Empty, WaitingFormIcon = TitleIcon };
            cancelledByUser = task.DoAbortableWork(refresh, 0, true, true);
        }
    }
}
