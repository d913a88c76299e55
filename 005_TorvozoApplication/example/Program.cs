/*
 * Runs a console walk-through of the framework from one Main method. It first sets the shared
 * application services and builds attribute editors for a customer, fills them and prints their
 * values. It then pages, sorts, filters and selects rows in a pad backed by a generated 120-row
 * table. Last, it picks a sponsor in a real picker window, which the Idle handler answers by
 * clicking the second row and OK.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using Torvozo.Application;
using Torvozo.PresentationLayer;
using Torvozo.Services;
using TorvoZo.Windows.Forms;
using GenericDisplayerControlManager = Torvozo.Application.GenericDisplayerControlManager;
using ListWindowManager = Torvozo.Application.ListWindowManager;
using ObjectPadWindowManager = Torvozo.Application.ObjectPadWindowManager;
using PropertySheetControl = Torvozo.Application.PropertySheetControl;

namespace TorvozoApplicationExample
{
    /// <summary>
    /// Plays the host of the plug-in: sets the framework's services, shows a customer's attribute
    /// editors and collects their values, then pages, sorts and filters a pad of customers.
    /// </summary>
    internal static class Program
    {
        /// <summary>
        /// Windows Forms windows, such as the picker opened near the end, need the single-threaded
        /// apartment.
        /// </summary>
        [STAThread]
        private static int Main()
        {
            // If the framework fails to start, the program exits with code 1 before anything else
            // runs.
            if (!GBasic.GBGlobal.GB.Init()) return 1;
            ApplicationServiceManager.MyInstance.ApplicationTitle = "Ski pass";
            ApplicationServiceManager.MyInstance.AddressSearchRight = new ValidationView(true);
            // Maps the zip code 74400 to a City field. The address editor below is given the same
            // zip and then searched.
            ApplicationServiceManager.MyInstance.ZipCodes["74400"] = new Dictionary<string, object> { { "City", "Chamonix" } };

            TypeDisplay customers = new TypeDisplay { SingularText = "Customer", PluralText = "Customers" };
            ListWindowManager owner = new ListWindowManager(customers, null);
            owner.StandardMessageBoxRequired += (sender, e) => Console.WriteLine("  message box: " + e.Message.Text.Replace("\n", " / "));

            Console.WriteLine("Attribute editors of a customer");
            // The editors are keyed by their Id. ToDictionary throws ArgumentException if two
            // views share an Id.
            Dictionary<string, AttributeTypeView> views = new AttributeTypeView[]
            {
                new StringAttributeTypeView { Id = "Name", StringRepresentation = "Name", MaxLength = 20, AttributeValueRestrictions = AttributeValueRestrictionsEnum.Mandatory },
                new EMailAttributeTypeView { Id = "Mail", StringRepresentation = "E-mail" },
                new NumericAttributeTypeView { Id = "Age", StringRepresentation = "Age", NumericType = NumericAttributeTypeEnum.Integer, MinValue = 0, MaxValue = 120 },
                new BooleanAttributeTypeView { Id = "Newsletter", StringRepresentation = "Newsletter", DefaultValue = false },
                new AddressAttributeTypeView
                {
                    Id = "Address", StringRepresentation = "Address", AttributeValueRestrictions = AttributeValueRestrictionsEnum.Mandatory,
                    Data = new Dictionary<string, AttributeTypeView>
                    {
                        { "Zip", new ZipCodeAttributeTypeView { Id = "Zip", StringRepresentation = "Zip code" } },
                        { "City", new StringAttributeTypeView { Id = "City", StringRepresentation = "City" } }
                    }
                }
            }.ToDictionary(view => view.Id);
            GenericDisplayerControlManager displayer = new GenericDisplayerControlManager(owner, views);
            // Printed before any value is set, while the mandatory Name and Address are still
            // empty.
            Console.WriteLine("  mandatory data filled: " + displayer.IsMandatoryDataFilled);
            displayer.GetSpecificSubControlManager("Name").Value = "Ann Martin";
            // This first address has no @ sign. The printed result shows how the check treats it
            // before the well-formed address replaces it.
            displayer.GetSpecificSubControlManager("Mail").Value = "ann.example.com";
            Console.WriteLine("  e-mail valid: " + displayer.GetSpecificSubControlManager("Mail").ValidateValue());
            displayer.GetSpecificSubControlManager("Mail").Value = "ann@example.com";
            // 34m is a decimal literal, not an int.
            displayer.GetSpecificSubControlManager("Age").Value = 34m;
            // The next line casts ControlManagers[0] to a zip-code manager, so it must be the Zip
            // sub-editor, or the cast throws InvalidCastException.
            Torvozo.PresentationLayer.GenericControlManager address = (Torvozo.PresentationLayer.GenericControlManager)displayer.GetSpecificSubControlManager("Address");
            address.ControlManagers[0].Value = "74400";
            ((Torvozo.PresentationLayer.ZipCodeControlManager)address.ControlManagers[0]).Search();
            Console.WriteLine("  mandatory data filled: " + displayer.IsMandatoryDataFilled);
            foreach (AttributeView value in displayer.GetAttributeViews().Values)
                Console.WriteLine("  " + value.StringRepresentation + " = " + Text(value.Value));

            Console.WriteLine("Object pad of 120 customers");
            LoginView login = new LoginView("ann", "IndividualOpen", "IndividualRemove", "Remove", "ReportSheet");
            ObjectPadServiceManager service = new ObjectPadServiceManager(Customers());
            ObjectPadWindowManager pad = new ObjectPadWindowManager(login, service, null);
            Console.WriteLine("  columns: " + string.Join(", ", pad.GetColumnsToDisplay().Select(column => column.Caption)) + "; pages: " + pad.TotalPagesNumber);
            // Zero-padded names make string order match number order, so the descending sort
            // starts at "Customer 120".
            pad.ApplySort(new[] { new ColumnSort("Name", ListSortDirection.Descending) });
            pad.GoToNextPage();
            Console.WriteLine("  page " + pad.CurrentPage + " sorted by name descending starts with " + pad.ObjectTable.Rows[0]["Name"]);
            // Town is Chamonix only for ids divisible by 3 (3, 6, … 120), which is 40 of the 120
            // rows.
            pad.ApplyFilter(new[] { new ColumnFilter("Town", new OneToOneRelationStruct(new ShortView("Chamonix", "Chamonix"), "Chamonix")) });
            Console.WriteLine("  filtered on Chamonix: " + pad.FilteredObjectsNumber + " of " + pad.TotalObjectsNumber + ", " + pad.TotalPagesNumber + " page(s)");
            // Ids are strings in the table, so "3" is used, not 3. Customer 3 lies inside the
            // Chamonix filter.
            pad.SelectedIds = new object[] { "3" };
            Console.WriteLine("  customer 3 selected: open " + pad.OpenEnabled + ", add " + pad.AddEnabled + ", duplicate " + pad.DuplicateEnabled + ", delete " + pad.DeleteEnabled);
            // Single throws unless exactly one stored sort comes back for this login.
            Console.WriteLine("  settings saved: " + pad.FinishProcess() + ", sort kept: " + service.RetrieveSorts(login).Single().Id);

            PropertySheetControl sheet = new PropertySheetControl(login, service, customers) { WorkingObject = new Storable("3") };
            Console.WriteLine("  report sheet of customer 3: " + sheet.GetReportSheet().ReportTitle);

            Console.WriteLine("Sponsor picked in the object pad's window");
            // The picker gets its own table and service, so the sort and filter applied above do
            // not carry over to it.
            PickingPad picking = new PickingPad(login, service) { Picker = new ObjectPadWindowManager(login, new ObjectPadServiceManager(Customers()), null) };
            // SelectNewValue opens a lookup only when its owner is an ObjectPadWindowManager.
            // PickingPad is one, and it supplies the window through
            // GetObjectPadWindowManagerFromAttribute.
            HelperClass.GetControlFromAttributeType(picking, new ObjectPadAttributeTypeView { Id = "Sponsor", StringRepresentation = "Sponsor" }, out IDataControlManager sponsor);
            // SelectNewValue reads the picker's DialogResult right after showing it, so the window
            // must be answered inside that call. This handler, attached first, does the answering.
            Application.Idle += PickSecondRow;
            ((IObjectPadDataControlManager)sponsor).SelectNewValue();
            // Without an OK result and a selected id the value stays as it was, and "none" is
            // printed.
            Console.WriteLine("  Sponsor = " + (sponsor.Value is ListItem picked ? picked.Id + " " + picked.Name : "none"));
            return 0;
        }

        /// <summary>
        /// The user's part in the picker window: a click on the second row, then OK.
        /// </summary>
        private static void PickSecondRow(object sender, EventArgs e)
        {
            // Idle fires many times. Until the picker window exists, the handler just returns.
            Form window = Application.OpenForms.OfType<SecondaryWindowForm>().FirstOrDefault();
            if (window == null) return;
            // The handler detaches before clicking, so later Idle events cannot act on the window
            // a second time.
            Application.Idle -= PickSecondRow;
            // Single throws if the window holds no grid or more than one.
            DataGridView grid = window.Controls.OfType<DataGridView>().Single();
            // Row index 1 is the second row, so the grid needs at least two rows.
            grid.CurrentCell = grid.Rows[1].Cells[0];
            ((Button)window.AcceptButton).PerformClick();
        }

        /// <summary>
        /// Address parts are flattened, for example Zip code 74400 and City Chamonix give "Zip code
        /// 74400, City Chamonix". Convert.ToString turns null into an empty string.
        /// </summary>
        private static string Text(object value)
            => value is AttributeView[] parts ? string.Join(", ", parts.Select(part => part.StringRepresentation + " " + part.Value)) : Convert.ToString(value);

        /// <summary>
        /// Each call builds a fresh table, so two pads never share rows.
        /// </summary>
        private static DataTable Customers()
        {
            DataTable table = new DataTable("Customers");
            table.Columns.Add("Id", typeof(string));
            table.Columns.Add("Name", typeof(string));
            table.Columns.Add("Town", typeof(string));
            // The "000" format pads the number, so n = 7 gives "Customer 007".
            for (int n = 1; n <= 120; n++) table.Rows.Add(n.ToString(), "Customer " + n.ToString("000"), n % 3 == 0 ? "Chamonix" : "Megeve");
            return table;
        }

        /// <summary>
        /// The host's pad whose object-pad attributes are picked in a pad of customers.
        /// </summary>
        private class PickingPad : ObjectPadWindowManager
        {
            public PickingPad(LoginView login, ObjectPadServiceManager service) : base(login, service, null) { }
            public ObjectPadWindowManager Picker { get; set; }
            /// <summary>
            /// The attribute is ignored and Picker is returned as-is. A null Picker means no window
            /// opens and the value stays unchanged.
            /// </summary>
            public override ObjectPadWindowManager GetObjectPadWindowManagerFromAttribute(ObjectPadAttributeTypeView objectPadAttribute) => Picker;
        }

        /// <summary>
        /// Only UniqueId is provided, fixed by the constructor, which is enough to point the
        /// property sheet at customer 3.
        /// </summary>
        private class Storable : IStorableObject
        {
            public Storable(object id) { UniqueId = id; }
            public object UniqueId { get; }
        }
    }
}
