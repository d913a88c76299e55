/*
 * Exercises the attribute editors end to end through GenericDisplayerControlManager and
 * GenericSelectorControlManager: each test builds attribute views, sets values through the
 * sub-managers looked up by attribute name, and checks what GetAttributeViews, ValidateValue and
 * IsMandatoryDataFilled report. Owner, Messages, View, Views and Customers are inherited from
 * Host, and the assertions read user-facing messages from Messages in the order they were raised.
 * Secondary windows are handled in code. For photo and e-mail, a SecondaryWindowRequired handler
 * fills or captures the window manager. For the object pad, a real modal form is driven from
 * Application.Idle.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Torvozo.AddOnCGL;
using Torvozo.Application;
using Torvozo.PresentationLayer;
using Torvozo.Services;
using TorvoZo.Windows.Forms;
using Xunit;
using GenericDisplayerControlManager = Torvozo.Application.GenericDisplayerControlManager;
using GenericSelectorControlManager = Torvozo.Application.GenericSelectorControlManager;
using ObjectPadWindowManager = Torvozo.Application.ObjectPadWindowManager;

namespace TorvozoApplication.Tests
{
    public class AttributeEditorTests : Host
    {
        /// <summary>
        /// Short alias so the View calls below can pass the mandatory restriction, alone or
        /// combined with other flags.
        /// </summary>
        private const AttributeValueRestrictionsEnum Mandatory = AttributeValueRestrictionsEnum.Mandatory;

        /// <summary>
        /// Sets one value per editor type and checks that GetAttributeViews returns it. This
        /// includes a list editor that accepts free text outside its items.
        /// </summary>
        [Fact]
        public void T1_Editors_collect_their_values()
        {
            ListAttributeTypeView size = View(new ListAttributeTypeView
            {
                List = new[] { new ListItemView("S", "Small"), new ListItemView("M", "Medium") },
                ValueOutsideListAuthorized = true,
                ValueOutsideList = View(new StringAttributeTypeView { MaxLength = 5 }, "SizeText")
            }, "Size", defaultValue: new ListItemView("m", "Medium"));
            GenericDisplayerControlManager displayer = new GenericDisplayerControlManager(Owner, Views(
                View(new BooleanAttributeTypeView(), "Newsletter", defaultValue: false),
                View(new DateAttributeTypeView { DateType = DateAttributeTypeEnum.Date }, "Birth"),
                View(new EMailAttributeTypeView(), "Mail"),
                View(new NumericAttributeTypeView { NumericType = NumericAttributeTypeEnum.Integer, MinValue = 0, MaxValue = 120 }, "Age"),
                View(new StringAttributeTypeView { MaxLength = 20 }, "Name"),
                size));

            // The default was given with id "m", but the collected item carries the list's own id
            // "M". The default therefore resolves to the list entry rather than being kept as
            // passed.
            Assert.Equal("M", ((ListItemView)displayer.GetAttributeViews()["Size"].Value).Id);
            displayer.GetSpecificSubControlManager("Newsletter").Value = true;
            displayer.GetSpecificSubControlManager("Birth").Value = new DateTime(1990, 5, 1);
            displayer.GetSpecificSubControlManager("Mail").Value = "ann@example.com";
            displayer.GetSpecificSubControlManager("Age").Value = 34m;
            displayer.GetSpecificSubControlManager("Name").Value = "Ann";
            ((SimpleListControManager)displayer.GetSpecificSubControlManager("Size")).StringValueManager.Value = "XS";

            Dictionary<string, AttributeView> values = displayer.GetAttributeViews();
            Assert.Equal(true, values["Newsletter"].Value);
            Assert.Equal(new DateTime(1990, 5, 1), values["Birth"].Value);
            Assert.Equal("ann@example.com", values["Mail"].Value);
            Assert.Equal(34m, values["Age"].Value);
            Assert.Equal("Ann", values["Name"].Value);
            // A free-text entry is collected as the plain string "XS", not as a ListItemView.
            Assert.Equal("XS", values["Size"].Value);
            // No message was raised, so every value set above passed its editor's checks.
            Assert.Empty(Messages);
        }

        /// <summary>
        /// Sets one out-of-range value per editor and checks each error message, the null that an
        /// invalid field collects, and an inclusive bound.
        /// </summary>
        [Fact]
        public void Validation_shows_why_and_collects_null()
        {
            GenericDisplayerControlManager displayer = new GenericDisplayerControlManager(Owner, Views(
                View(new StringAttributeTypeView { MaxLength = 5 }, "Name"),
                View(new EMailAttributeTypeView(), "Mail"),
                View(new NumericAttributeTypeView { NumericType = NumericAttributeTypeEnum.Integer, MinValue = 0, MaxValue = 120 }, "Age"),
                View(new DateAttributeTypeView { DateType = DateAttributeTypeEnum.Date, MinValue = new DateTime(2000, 1, 1) }, "Start")));
            IBaseControlManager name = displayer.GetSpecificSubControlManager("Name");
            IBaseControlManager age = displayer.GetSpecificSubControlManager("Age");

            // "Annabel" has 7 characters, more than MaxLength 5.
            name.Value = "Annabel";
            displayer.GetSpecificSubControlManager("Mail").Value = "ann.example.com";
            // 130 is above MaxValue 120.
            age.Value = 130m;
            // 1999-12-31 is one day before MinValue 2000-01-01.
            displayer.GetSpecificSubControlManager("Start").Value = new DateTime(1999, 12, 31);

            // Assert.All walks the managers in declaration order, so Messages[0..3] match Name,
            // Mail, Age and Start in that order.
            Assert.All(displayer.ControlManagers, manager => Assert.False(manager.ValidateValue()));
            Assert.Equal("Incorrect value: Name\nMax length: 5", Messages[0]);
            Assert.Contains("Expected format: ", Messages[1]);
            Assert.Equal("Incorrect value: Age\nMin value: 0 - Max value: 120", Messages[2]);
            // The date bound is shown in the current culture's short date format ("d"), so the
            // expected text is built the same way.
            Assert.Contains("Min value: " + new DateTime(2000, 1, 1).ToString("d"), Messages[3]);
            // A value that failed validation is collected as null, not as the rejected text.
            Assert.Null(displayer.GetAttributeViews()["Name"].Value);

            // 120 equals MaxValue and passes, so the numeric range is inclusive.
            age.Value = 120m;
            Assert.True(age.ValidateValue());
        }

        [Fact]
        public void Picture_is_taken_and_deleted()
        {
            // A new folder under the temp path, named by a GUID, keeps the picture file apart from
            // other runs.
            string folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName;
            GenericDisplayerControlManager displayer = new GenericDisplayerControlManager(Owner, Views(
                View(new PictureAttributeTypeView { PicturePath = folder }, "Photo", Mandatory, "ann.jpg")));
            Torvozo.PresentationLayer.PictureControlManager picture = (Torvozo.PresentationLayer.PictureControlManager)displayer.GetSpecificSubControlManager("Photo");
            Image next = null;
            // Stands in for the photo dialog: it hands back whatever image `next` holds and
            // confirms with OK.
            picture.SecondaryWindowRequired += (sender, e) =>
            {
                ((ControlPhoto)e.Control).Photo = next;
                ((SecondaryWindowManager)e.WindowManager).DialogResult = DialogResult.OK;
            };
            // The attribute names "ann.jpg", but no file exists yet, so the mandatory photo counts
            // as not filled.
            Assert.False(displayer.IsMandatoryDataFilled);

            // A 40×30 bitmap is saved under the attribute's file name, and Width reads back 40
            // from disk.
            next = new Bitmap(40, 30);
            picture.CapturePhoto();
            Assert.Equal(40, Width(Path.Combine(folder, "ann.jpg")));
            Assert.True(displayer.IsMandatoryDataFilled);

            // Confirming the dialog with no photo deletes the stored file and makes the mandatory
            // value unfilled again.
            next = null;
            picture.CapturePhoto();
            Assert.False(File.Exists(Path.Combine(folder, "ann.jpg")));
            Assert.False(displayer.IsMandatoryDataFilled);
        }

        [Fact]
        public void EMail_window_is_set_up_from_the_settings()
        {
            GenericDisplayerControlManager displayer = new GenericDisplayerControlManager(Owner, Views(View(new EMailAttributeTypeView(), "Mail")));
            Torvozo.PresentationLayer.EMailControlManager mail = (Torvozo.PresentationLayer.EMailControlManager)displayer.GetSpecificSubControlManager("Mail");
            EMailWindowManager window = null;
            mail.SecondaryWindowRequired += (sender, e) => window = (EMailWindowManager)e.WindowManager;
            mail.Value = "ann@example.com";

            // With no SMTP server or sender configured, SendEMail raises exactly one message and
            // no window.
            mail.SendEMail();
            Assert.Null(window);
            Assert.Equal("The e-mail settings are incomplete: an SMTP server and a sender address are needed.", Messages.Single());

            // The configuration goes on the shared EMailServiceManager instance, which the second
            // SendEMail reads.
            EMailServiceManager.MyInstance.EMailConfiguration = new EMailConfigurationView
            {
                SMTPServerAddress = "smtp.example.com", SMTPPortNumber = 587, ShipperAddress = "desk@example.com", Login = "desk", Password = "pw", UseSSLEncryption = true
            };
            mail.SendEMail();
            // The window is prefilled from the configuration (sender, host, port, SSL), and the
            // recipient is the field's value. The sender field is locked, and CC and attachments
            // are hidden.
            Assert.Equal("desk@example.com", window.EMail.AddressFrom);
            Assert.Equal(new[] { "ann@example.com" }, window.EMail.AddressesTo);
            Assert.Equal("smtp.example.com:587", window.EMail.SmtpClient.Host + ":" + window.EMail.SmtpClient.Port);
            Assert.True(window.EMail.SmtpClient.EnableSsl);
            Assert.False(window.EMail.AddressFromEnabled || window.EMail.AddressesCCVisible || window.EMail.AttachmentsVisible);
        }

        /// <summary>
        /// Covers an address filled by zip-code lookup, and an address with an "unknown" switch
        /// that suppresses its value.
        /// </summary>
        [Fact]
        public void Address_is_filled_by_zip_code_or_left_unknown()
        {
            // Grants the search right and seeds the zip-code table that
            // ZipCodeControlManager.Search reads from.
            ApplicationServiceManager.MyInstance.AddressSearchRight = new ValidationView(true);
            ApplicationServiceManager.MyInstance.ZipCodes["74400"] = new Dictionary<string, object> { { "City", "Chamonix" } };
            AddressAttributeTypeView address = View(new AddressAttributeTypeView
            {
                Data = Views(View(new ZipCodeAttributeTypeView(), "Zip"), View(new StringAttributeTypeView(), "City", Mandatory))
            }, "Address", Mandatory);
            GenericDisplayerControlManager displayer = new GenericDisplayerControlManager(Owner, Views(address));
            Torvozo.PresentationLayer.GenericControlManager parts = (Torvozo.PresentationLayer.GenericControlManager)displayer.GetSpecificSubControlManager("Address");
            // Without UnknownText the address has no unknown-value manager.
            Assert.Null(parts.UnknownValueManager);
            // City is mandatory and still empty, so the nested mandatory field counts for the
            // whole displayer.
            Assert.False(displayer.IsMandatoryDataFilled);

            // ControlManagers follow the Data order: [0] is Zip and [1] is City. Search copies the
            // "City" entry of the matching zip record into the City field.
            parts.ControlManagers[0].Value = "74400";
            ((Torvozo.PresentationLayer.ZipCodeControlManager)parts.ControlManagers[0]).Search();

            Assert.Equal("Chamonix", parts.ControlManagers[1].Value);
            Assert.True(displayer.IsMandatoryDataFilled);
            // An address is collected as an AttributeView[] of its parts, in Data order.
            AttributeView[] collected = (AttributeView[])displayer.GetAttributeViews()["Address"].Value;
            Assert.Equal(new object[] { "74400", "Chamonix" }, collected.Select(part => part.Value));

            AddressAttributeTypeView unknown = View(new AddressAttributeTypeView
            {
                UnknownText = "Unknown",
                Data = Views(View(new StringAttributeTypeView(), "Street"), View(new StringAttributeTypeView(), "City"))
            }, "Address");
            displayer = new GenericDisplayerControlManager(Owner, Views(unknown));
            parts = (Torvozo.PresentationLayer.GenericControlManager)displayer.GetSpecificSubControlManager("Address");
            // With UnknownText set, the unknown switch starts on and the address collects null.
            Assert.Equal(true, parts.UnknownValueManager.Value);
            Assert.Null(displayer.GetAttributeViews()["Address"].Value);

            // Turning the switch off lets the parts be collected again. Index 1 is City.
            parts.UnknownValueManager.Value = false;
            parts.ControlManagers[1].Value = "Megeve";
            Assert.Equal("Megeve", ((AttributeView[])displayer.GetAttributeViews()["Address"].Value)[1].Value);
        }

        /// <summary>
        /// Opens a real modal object-pad window and picks the second row. Application.Idle is used
        /// because it fires while the modal loop runs.
        /// </summary>
        [Fact]
        public void T2_Object_pad_picker_takes_the_object_picked_in_its_window()
        {
            LoginView login = new LoginView("ann");
            PickingPad owner = new PickingPad(login, new ObjectPadServiceManager(Customers(3))) { Picker = new ObjectPadWindowManager(login, new ObjectPadServiceManager(Customers(3)), null) };
            // Declared null first so the lambda can refer to itself and unsubscribe.
            EventHandler pick = null;
            pick = (sender, e) =>
            {
                Form window = Application.OpenForms.OfType<SecondaryWindowForm>().FirstOrDefault();
                // Idle can fire before the dialog exists, so the handler waits until a
                // SecondaryWindowForm is open.
                if (window == null) return;
                // Unsubscribing before clicking keeps the handler from acting twice on later idle
                // events.
                Application.Idle -= pick;
                DataGridView grid = window.Controls.OfType<DataGridView>().Single();
                // Row index 1 is the second customer, which the assertion expects as id 2.
                grid.CurrentCell = grid.Rows[1].Cells[0];
                ((Button)window.AcceptButton).PerformClick();
            };
            Application.Idle += pick;
            // HelperClass picks the control type from the attribute type and returns its data
            // manager through the out parameter. The owner's override supplies the picker window.
            Control control = HelperClass.GetControlFromAttributeType(owner, View(new ObjectPadAttributeTypeView(), "Customer", Mandatory), out IDataControlManager manager);
            Assert.IsType<ControlObjectPadData>(control);

            ((IObjectPadDataControlManager)manager).SelectNewValue();

            ListItem picked = (ListItem)manager.Value;
            Assert.Equal("2 Customer 002", picked.Id + " " + picked.Name);
        }

        /// <summary>
        /// Checks a selector over two displayers, keyed "P" and "O": a nested value change raises
        /// one OneValueChanged and satisfies the mandatory check.
        /// </summary>
        [Fact]
        public void T3_Mandatory_values_are_checked_across_groups()
        {
            GenericDisplayerControlManager person = new GenericDisplayerControlManager(Owner, Views(
                View(new StringAttributeTypeView(), "Name", Mandatory),
                View(new StringAttributeTypeView(), "Code", Mandatory | AttributeValueRestrictionsEnum.IsOnlyDisplayable)), "Person", "P");
            GenericDisplayerControlManager other = new GenericDisplayerControlManager(Owner, Views(View(new StringAttributeTypeView(), "Note")), "Other", "O");
            GenericSelectorControlManager selector = new GenericSelectorControlManager(Owner, new List<IGenericDisplayerControlManager> { person, other }, "Customer");
            int changes = 0;
            selector.OneValueChanged += (sender, e) => changes++;
            Assert.False(selector.IsMandatoryDataFilled);

            ((GenericDisplayerControlManager)selector.GetSpecificSubControlManager("P")).GetSpecificSubControlManager("Name").Value = "Ann";

            Assert.True(selector.IsMandatoryDataFilled);
            // One value set through the nested manager raises exactly one change event on the
            // selector.
            Assert.Equal(1, changes);
            Assert.Equal("Ann", person.GetAttributeViews()["Name"].Value);
        }

        /// <summary>
        /// Reading the bytes first means no file handle stays open, so the following CapturePhoto
        /// can delete the file.
        /// </summary>
        private static int Width(string file)
        {
            using (Image image = Image.FromStream(new MemoryStream(File.ReadAllBytes(file)))) return image.Width;
        }

        /// <summary>
        /// Returns a preset window manager for any object-pad attribute, so the test decides which
        /// window and customer list the picker opens.
        /// </summary>
        private class PickingPad : ObjectPadWindowManager
        {
            public PickingPad(LoginView login, ObjectPadServiceManager service) : base(login, service, null) { }
            public ObjectPadWindowManager Picker { get; set; }
            public override ObjectPadWindowManager GetObjectPadWindowManagerFromAttribute(ObjectPadAttributeTypeView objectPadAttribute) => Picker;
        }
    }
}
