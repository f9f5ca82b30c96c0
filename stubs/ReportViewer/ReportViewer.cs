// Stand-in for Microsoft.Reporting.WinForms (the report renderer is not served): it shows the rows of the
// report's data source in a grid under the report's title, and a message where the report can't be shown.
using System;
using System.Collections.ObjectModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using System.Xml.Linq;

namespace Microsoft.Reporting.WinForms
{
    public class ReportDataSource
    {
        public ReportDataSource() { }
        public ReportDataSource(string name, object value) { Name = name; Value = value; }
        public string Name { get; set; }
        public object Value { get; set; }
    }

    public class ReportDataSourceCollection : Collection<ReportDataSource> { }

    public class LocalReport
    {
        private string embedded;
        private Assembly owner;

        public ReportDataSourceCollection DataSources { get; } = new ReportDataSourceCollection();
        /// <summary>
        /// Never read in this stub, so it has no effect, unlike the real LocalReport, where it
        /// decides whether the report may load external images.
        /// </summary>
        public bool EnableExternalImages { get; set; }

        // Like the renderer, the name is looked up in the assembly that set it.
        public string ReportEmbeddedResource
        {
            get { return embedded; }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set { embedded = value; owner = Assembly.GetCallingAssembly(); }
        }

        internal XDocument LoadDefinition()
        {
            if (string.IsNullOrEmpty(embedded)) throw new InvalidOperationException("The report definition has not been specified.");
            var asm = new[] { owner }.Concat(AppDomain.CurrentDomain.GetAssemblies())
                .FirstOrDefault(a => a != null && !a.IsDynamic && a.GetManifestResourceNames().Contains(embedded));
            if (asm == null) throw new InvalidOperationException("The report definition for report '" + embedded + "' has not been specified.");
            using (Stream s = asm.GetManifestResourceStream(embedded)) return XDocument.Load(s);
        }
    }

    public class ReportViewer : UserControl
    {
        public LocalReport LocalReport { get; } = new LocalReport();

        /// <summary>
        /// Runs at once on the calling thread, unlike the real viewer, which processes the report
        /// in the background; each data set needs a matching source, but only the first is shown.
        /// </summary>
        public void RefreshReport()
        {
            Controls.Clear();
            try
            {
                XDocument rdl = LocalReport.LoadDefinition();
                var dataSets = rdl.Descendants().Where(x => x.Name.LocalName == "DataSet").Select(x => (string)x.Attribute("Name")).ToList();
                ReportDataSource first = null;
                foreach (string name in dataSets)
                {
                    var ds = LocalReport.DataSources.FirstOrDefault(d => d.Name == name);
                    if (ds == null) throw new InvalidOperationException("A data source instance has not been supplied for the data source '" + name + "'.");
                    if (first == null) first = ds;
                }
                var grid = new DataGridView { Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false, AllowUserToDeleteRows = false, DataSource = first?.Value };
                var title = rdl.Descendants().FirstOrDefault(x => x.Name.LocalName == "Textbox")?.Elements().FirstOrDefault(x => x.Name.LocalName == "Paragraphs")?.Descendants().FirstOrDefault(x => x.Name.LocalName == "Value");
                Controls.Add(grid);
                Controls.Add(new Label { Dock = DockStyle.Top, AutoSize = false, Height = 28, Font = new Font(Font.FontFamily, 12, FontStyle.Bold), Text = title?.Value ?? LocalReport.ReportEmbeddedResource });
            }
            catch (Exception ex)
            {
                Controls.Add(new Label { Dock = DockStyle.Fill, ForeColor = Color.DarkRed, Text = ex.Message });
            }
        }
    }
}
