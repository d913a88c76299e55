/*
 * Drives the object pad, list, property-sheet and helper window managers against
 * ObjectPadServiceManager, which is filled from the Customers table. The object pad tests check
 * paging, sorting, command enabling and filtering. They also check that FinishProcess writes the
 * sort and additional filters back to the service, where a new pad or a later query reads them.
 * The remaining tests cover list headers, report sheets, message-box answers given through the
 * owner's event, and the controls built from attribute types.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using CrystalDecisions.CrystalReports.Engine;
using Torvozo.Application;
using Torvozo.PresentationLayer;
using Torvozo.Services;
using TorvoZo.Windows.Forms;
using TorvoZo.Windows.Forms.GridControls;
using Xunit;
using ListWindowManager = Torvozo.Application.ListWindowManager;
using ObjectPadWindowManager = Torvozo.Application.ObjectPadWindowManager;
using PropertySheetControl = Torvozo.Application.PropertySheetControl;
using PropertySheetWindowManager = Torvozo.Application.PropertySheetWindowManager;

namespace TorvozoApplication.Tests
{
    public class WindowTests : Host
    {
        /// <summary>
        /// A login made with only a name gets no report sheet (see T5), while this one gets one.
        /// </summary>
        private readonly LoginView _login = new LoginView("ann", "IndividualOpen", "IndividualRemove", "Remove", "ReportSheet", "IndividualDuplicate", "Duplicate");

        [Fact]
        public void T4_Object_pad_pages_sorts_enables_and_saves()
        {
            // 120 customers on pages of 50 make three pages of 50, 50 and 20 rows.
            ObjectPadServiceManager service = new ObjectPadServiceManager(Customers(120));
            ObjectPadWindowManager pad = new ObjectPadWindowManager(_login, service, null);
            // Id is kept as the key and is not shown as a column.
            Assert.Equal(new[] { "Name", "Born", "Points", "Town" }, pad.GetColumnsToDisplay().Select(column => column.ColumnName));
            Assert.Equal(3, pad.TotalPagesNumber);
            Assert.Equal(50, pad.ObjectTable.Rows.Count);
            // On the first page, going back stays on page 1.
            pad.GoToPreviousPage();
            Assert.Equal(1, pad.CurrentPage);

            pad.GoToLastPage();
            // On the last page, going forward stays on page 3, which starts with row 101.
            pad.GoToNextPage();
            Assert.Equal(3, pad.CurrentPage);
            Assert.Equal("Customer 101", pad.ObjectTable.Rows[0]["Name"]);
            Assert.Equal(20, pad.ObjectTable.Rows.Count);

            // Chamonix sorts before Megeve, and within Chamonix the names run descending, so the
            // highest multiple of 3, Customer 120, comes first; applying a sort returns to page 1.
            pad.ApplySort(new[] { new ColumnSort("Town", ListSortDirection.Ascending), new ColumnSort("Name", ListSortDirection.Descending) });
            Assert.Equal(1, pad.CurrentPage);
            Assert.Equal("Customer 120", pad.ObjectTable.Rows[0]["Name"]);

            // With nothing selected, Open is disabled and Add is off.
            Assert.False(pad.OpenEnabled || pad.AddEnabled);
            pad.SelectedIds = new object[] { "5", "6" };
            Assert.True(pad.OpenEnabled && pad.DeleteEnabled);
            Assert.False(pad.DuplicateEnabled);
            // An id that is not in the table ("999") disables Delete for the whole selection.
            pad.SelectedIds = new object[] { "5", "999" };
            Assert.False(pad.DeleteEnabled);
            // Duplicate was off with two ids and is on with one selected id that is also focused.
            pad.SelectedIds = new object[] { "7" };
            pad.FocusedId = "7";
            Assert.True(pad.DuplicateEnabled);

            Assert.True(pad.FinishProcess());
            // A second pad on the same service reads the sort that FinishProcess saved.
            ColumnSort[] saved = new ObjectPadWindowManager(_login, service, null).GetDefaultColumnsToSort();
            Assert.Equal("Town Ascending, Name Descending", string.Join(", ", saved.Select(sort => sort.ColumnName + " " + sort.SortDirection)));
        }

        [Fact]
        public void Column_and_additional_filters_reach_the_service()
        {
            ObjectPadServiceManager service = new ObjectPadServiceManager(Customers(120))
            {
                AdditionalFiltersAttributeTypes = new AttributeTypeView[]
                {
                    View(new ListAttributeTypeView { List = new[] { new ListItemView("Chamonix", "Chamonix"), new ListItemView("Megeve", "Megeve") } }, "Town")
                }
            };
            // This login carries "AdditionalFilters", which this test needs in order to get the
            // filter control.
            LoginView login = new LoginView("ann", "AdditionalFilters");
            ObjectPadWindowManager pad = new ObjectPadWindowManager(login, service, null);
            // The dialog follows the column: DateTime Born gets a time period, int Points a range,
            // and Town an object dialog.
            Assert.IsType<TimePeriodFilterDialog>(pad.GetFilterDialog("Born"));
            Assert.IsType<IntRangeFilterDialog>(pad.GetFilterDialog("Points"));
            Assert.IsType<ObjectFilterDialog>(pad.GetFilterDialog("Town"));

            pad.ApplyFilter(new[]
            {
                new ColumnFilter("Town", new OneToOneRelationStruct(new ShortView("Chamonix", "Chamonix"), "Chamonix")),
                new ColumnFilter("Points", new IntRangeFilterDialog.IntRange(0, 4))
            });
            // The expected count comes from the same rule: multiples of 3 whose Points are 0 to 4,
            // such as 3, 12, 21, 24 and 30.
            Assert.Equal(Enumerable.Range(1, 120).Count(n => n % 3 == 0 && n % 10 <= 4), pad.FilteredObjectsNumber);
            // The total ignores filters.
            Assert.Equal(120, pad.TotalObjectsNumber);

            UserControl filters = pad.GetAdditionalFiltersControl();
            // There is one additional filter type, so exactly one control is built.
            ControlListData town = Assert.IsType<ControlListData>(filters.Controls.Cast<Control>().Single());
            town.Manager.Value = new ListItem("Megeve", "Megeve");
            AdditionalFilter[] additionalFilters = pad.GetUpdatedAdditionalFilters();
            // Passing null column filters drops the earlier Town and Points filters, so only the
            // additional filter applies: 80 Megeve customers.
            pad.ApplyFilter(null, additionalFilters, out bool cancelled);

            Assert.Equal(80, pad.FilteredObjectsNumber);
            Assert.Equal("Town: Megeve", pad.GetAdditionalFiltersString(additionalFilters));
            // The value reaches the service when the filter is applied and is still there after
            // FinishProcess.
            Assert.Equal(additionalFilters[0].FilterValue, service.RetrieveAdditionalFiltersAttributes(login)[0].Value);
            Assert.True(pad.FinishProcess());
            Assert.Equal(additionalFilters[0].FilterValue, service.RetrieveAdditionalFiltersAttributes(login)[0].Value);
        }

        [Fact]
        public void Strongest_settings_level_gives_the_sort_and_receives_the_new_one()
        {
            ObjectPadServiceManager service = new ObjectPadServiceManager(Customers(10));
            // Three levels are stored; the pad takes its sort from the Operator entry, and after
            // FinishProcess the new sort replaces that same entry.
            service.Settings.Add(new ObjectPadSettingsView { Level = SettingsLevelEnum.Application, Sorts = new[] { new SortView("Points", SortEnum.Ascending) } });
            service.Settings.Add(new ObjectPadSettingsView { Level = SettingsLevelEnum.Operator, Sorts = new[] { new SortView("Town", SortEnum.Descending) } });
            service.Settings.Add(new ObjectPadSettingsView { Level = SettingsLevelEnum.Computer, Sorts = new[] { new SortView("Name", SortEnum.Ascending) } });
            ObjectPadWindowManager pad = new ObjectPadWindowManager(_login, service, null);
            Assert.Equal("Town", pad.GetDefaultColumnsToSort().Single().ColumnName);

            pad.ApplySort(new[] { new ColumnSort("Born", ListSortDirection.Descending) });
            pad.FinishProcess();

            SortView operatorSort = service.Settings.Single(setting => setting.Level == SettingsLevelEnum.Operator).Sorts.Single();
            Assert.Equal("Born Descending", operatorSort.Id + " " + operatorSort.SortDirection);
        }

        [Fact]
        public void T5_List_window_property_sheet_window_and_control()
        {
            TypeDisplay customers = new TypeDisplay { SingularText = "Customer", PluralText = "Customers" };
            // A false right turns off the touch-screen extension; Host sets it back to null for
            // the next test.
            TouchScreenServiceManager.MyInstance.TouchScreenRight = new ValidationView(false);
            ListWindowManager list = new ListWindowManager(customers, new object[] { "Ann", "Bob", "Eve" });
            Assert.Equal("Customers: 3", list.ControlHeader);
            Assert.False(list.UseTouchScreenExtension);
            Assert.Equal(3, ((ListBox)list.CreateControl()).Items.Count);
            // A null item list counts as 0.
            Assert.Equal("Customers: 0", new ListWindowManager(customers, null).ControlHeader);

            PropertySheetWindowManager sheetWindow = new PropertySheetWindowManager(_login, list);
            // The sheet window takes its title from SingularText.
            Assert.Equal("Customer", sheetWindow.TitleText);

            ObjectPadServiceManager service = new ObjectPadServiceManager(Customers(10));
            // The working object's id 7 gives the report its title from that row's Name and its Id
            // parameter.
            PropertySheetControl sheet = new PropertySheetControl(_login, service, customers) { WorkingObject = new Customer("7") };
            ReportDocument report = sheet.GetReportSheet();
            Assert.Equal("Customer 007", report.ReportTitle);
            Assert.Equal("7", report.ParameterValues["Id"]);
            Assert.Null(new PropertySheetControl(new LoginView("bob"), service, customers) { WorkingObject = new Customer("7") }.GetReportSheet());
        }

        [Fact]
        public void T6_Helper_boxes_labels_values_and_factories()
        {
            // This handler runs alongside the one Host adds; it answers Yes only for Ann, and the
            // other question returns No.
            Owner.StandardMessageBoxRequired += (sender, e) =>
            {
                Assert.Equal("Ski pass", e.Message.Caption);
                if (e.Message.Text == "Delete Ann?") e.Answer(StandardMessageBoxButtons.Yes);
            };
            Assert.Equal(StandardMessageBoxButtons.Yes, HelperClass.ShowQuestionMessageBox(Owner, "Delete Ann?", "Customers"));
            Assert.Equal(StandardMessageBoxButtons.No, HelperClass.ShowQuestionMessageBox(Owner, "Delete Bob?", "Customers"));
            // With no owner there is nobody to ask, so the answer is None.
            Assert.Equal(StandardMessageBoxButtons.None, HelperClass.ShowQuestionMessageBox(null, "Delete Eve?", "Customers"));

            Assert.Equal("Name (Min length: 2 - Max length: 10 - skipped)",
                HelperClass.GetAttributeTypeViewLabel(View(new StringAttributeTypeView { MinLength = 2, MaxLength = 10 }, "Name"), true));

            NumericAttributeTypeView points = View(new NumericAttributeTypeView { MinValue = 5, MaxValue = 20 }, "Points");
            Assert.IsType<ControlNumericData>(HelperClass.GetControlFromAttributeType(Owner, points, out IDataControlManager manager));
            // A new numeric control starts at MinValue, 5.
            Assert.Equal(5m, HelperClass.GetAttributeValueFrom(points, manager));
            manager.Value = 12m;
            Assert.Equal(12m, HelperClass.GetAttributeValueFrom(points, manager));
            // A Skipped attribute gets no control.
            Assert.Null(HelperClass.GetControlFromAttributeType(Owner, View(new StringAttributeTypeView(), "Hidden", AttributeValueRestrictionsEnum.Skipped), out manager));
            Assert.IsType<ControlPictureData>(HelperClass.GetControlFromAttributeType(Owner, View(new PictureAttributeTypeView(), "Photo"), out manager));
            // The picture manager's value is built from the id, "Photo" giving "Photo_.jpg".
            Assert.Equal("Photo_.jpg", manager.Value);

            // A server address alone fails; adding ShipperAddress makes the configuration valid.
            Assert.False(HelperClass.ValidateEMailConfiguration(new EMailConfigurationView { SMTPServerAddress = "smtp.example.com" }).Value);
            Assert.True(HelperClass.ValidateEMailConfiguration(new EMailConfigurationView { SMTPServerAddress = "smtp.example.com", ShipperAddress = "desk@example.com" }).Value);
        }

        /// <summary>
        /// The smallest storable object, holding only the id that the property sheet reads.
        /// </summary>
        private class Customer : IStorableObject
        {
            public Customer(string id) { UniqueId = id; }
            public object UniqueId { get; }
        }
    }
}
