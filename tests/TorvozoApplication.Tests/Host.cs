/*
 * Gives every test a shared copy of the site folder and fresh settings on the service-manager
 * singletons. The first Host constructed copies the site folder, found five directories above the
 * test binaries, into a new temp folder without its .db files. It then sets GPATH to that copy and
 * runs GB.Init. Each Host instance then resets the singletons and creates an owner window whose
 * message-box texts are collected in Messages. Static helpers build attribute type views and a
 * predictable Customers table.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using Torvozo.PresentationLayer;
using Torvozo.Services;
using Xunit;

// The framework's service managers are one per process.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace TorvozoApplication.Tests
{
    /// <summary>
    /// The host's part: a site copy (GPATH), fresh service settings, an owner window whose message
    /// boxes are recorded, and the objects of a pad.
    /// </summary>
    public abstract class Host
    {
        /// <summary>
        /// Stays null until the first Host runs its constructor, so the copy and Init happen once
        /// and later instances reuse the same folder.
        /// </summary>
        private static string _site;

        protected readonly List<string> Messages = new List<string>();
        protected readonly Torvozo.Application.ListWindowManager Owner;

        protected Host()
        {
            if (_site == null)
            {
                string source = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../site"));
                _site = Path.Combine(Path.GetTempPath(), "site-" + Guid.NewGuid().ToString("N"));
                // Files ending in .db are left out, so the copy holds no databases.
                foreach (string file in Directory.GetFiles(source, "*", SearchOption.AllDirectories).Where(file => !file.EndsWith(".db")))
                {
                    // Replacing the source prefix with _site maps each file to its place in the
                    // copy, creating subfolders as needed.
                    Directory.CreateDirectory(Path.GetDirectoryName(file.Replace(source, _site)));
                    File.Copy(file, file.Replace(source, _site));
                }
                // GPATH must be set before Init so that Init reads the copy.
                Environment.SetEnvironmentVariable("GPATH", _site);
                GBasic.GBGlobal.GB.Init();
            }
            // The singletons keep their values between tests, so a test that changes one (T5 sets
            // TouchScreenRight) does not affect the next.
            TouchScreenServiceManager.MyInstance.TouchScreenRight = null;
            ApplicationServiceManager.MyInstance.ApplicationTitle = "Ski pass";
            ApplicationServiceManager.MyInstance.AddressSearchRight = null;
            EMailServiceManager.MyInstance.EMailConfiguration = null;
            Owner = new Torvozo.Application.ListWindowManager();
            Owner.StandardMessageBoxRequired += (sender, e) => Messages.Add(e.Message.Text);
        }

        /// <summary>
        /// Id and StringRepresentation both get the id, so labels and messages show that id.
        /// </summary>
        protected static T View<T>(T view, string id, AttributeValueRestrictionsEnum restrictions = AttributeValueRestrictionsEnum.NotMandatory, object defaultValue = null) where T : AttributeTypeView
        {
            view.Id = id;
            view.StringRepresentation = id;
            view.AttributeValueRestrictions = restrictions;
            view.DefaultValue = defaultValue;
            return view;
        }

        /// <summary>
        /// ToDictionary throws if two views share an Id.
        /// </summary>
        protected static Dictionary<string, AttributeTypeView> Views(params AttributeTypeView[] views) => views.ToDictionary(view => view.Id);

        /// <summary>
        /// Customers 1..count: Name "Customer 001", Born, Points = n mod 10, Town Chamonix for multiples of 3, else Megeve.
        /// </summary>
        protected static DataTable Customers(int count)
        {
            DataTable table = new DataTable("Customers");
            table.Columns.Add("Id", typeof(string));
            table.Columns.Add("Name", typeof(string));
            table.Columns.Add("Born", typeof(DateTime));
            table.Columns.Add("Points", typeof(int));
            table.Columns.Add("Town", typeof(string));
            // For n = 12 this gives "Customer 012", born 1200 days after 1 January 1950, Points 2,
            // Chamonix; 120 customers give 40 in Chamonix and 80 in Megeve.
            for (int n = 1; n <= count; n++)
                table.Rows.Add(n.ToString(), "Customer " + n.ToString("000"), new DateTime(1950, 1, 1).AddDays(n * 100), n % 10, n % 3 == 0 ? "Chamonix" : "Megeve");
            return table;
        }
    }
}
