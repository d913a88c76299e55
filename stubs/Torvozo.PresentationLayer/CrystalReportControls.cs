// Stands in for the Torvozo framework's report controls (TorvoZo.Windows.Forms.CrystalReportControls): a window previewing a report.
using System.Drawing;
using System.Windows.Forms;
using CrystalDecisions.CrystalReports.Engine;

namespace TorvoZo.Windows.Forms.CrystalReportControls
{
    public class ReportViewerForm : Form
    {
        public ReportViewerForm(ReportDocument report)
        {
            Text = report.ReportTitle;
            ClientSize = new Size(640, 480);
            Controls.Add(new CrystalDecisions.Windows.Forms.CrystalReportViewer { Dock = DockStyle.Fill, ReportSource = report });
        }
    }
}
