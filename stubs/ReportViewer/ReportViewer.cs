// Stand-in for the report viewer (Microsoft.Reporting.WinForms): a plain control holding the report
// the program names, its data sources and print settings. It renders nothing (no report definition
// is read, so no subreport asks for data) and Render hands back an empty document, so the code
// around it runs.
using System;
using System.Collections.ObjectModel;
using System.Drawing.Printing;
using System.Windows.Forms;

namespace Microsoft.Reporting.WinForms
{
    public enum DisplayMode { Normal, PrintLayout }
    public enum ProcessingMode { Local, Remote }

    public class ReportViewer : UserControl
    {
        public ReportViewer() { LocalReport = new LocalReport(); PrinterSettings = new PrinterSettings(); }
        public LocalReport LocalReport { get; private set; }
        public PrinterSettings PrinterSettings { get; set; }
        public ProcessingMode ProcessingMode { get; set; }
        public DisplayMode DisplayMode { get; private set; }
        public void SetDisplayMode(DisplayMode mode) { DisplayMode = mode; }
        public void RefreshReport() { }
        public void Reset() { LocalReport = new LocalReport(); }
    }

    public class LocalReport
    {
        public string ReportEmbeddedResource { get; set; }
        public bool EnableExternalImages { get; set; }
        public ReportDataSourceCollection DataSources { get; } = new ReportDataSourceCollection();
        /// <summary>
        /// Handlers are dropped and never raised, unlike the real LocalReport, which raises this
        /// event when a subreport needs data.
        /// </summary>
        public event SubreportProcessingEventHandler SubreportProcessing { add { } remove { } }

        /// <summary>
        /// Returns no bytes, and an empty MIME type for formats other than PDF; the real
        /// LocalReport renders the report in that format.
        /// </summary>
        public byte[] Render(string format, string deviceInfo, out string mimeType, out string encoding,
                             out string fileNameExtension, out string[] streams, out Warning[] warnings)
        {
            mimeType = format == "PDF" ? "application/pdf" : "";
            encoding = "";
            fileNameExtension = format == null ? "" : format.ToLowerInvariant();
            streams = new string[0];
            warnings = new Warning[0];
            return new byte[0];
        }
    }

    public class ReportDataSource
    {
        public ReportDataSource() { }
        public ReportDataSource(string name, object dataSourceValue) { Name = name; Value = dataSourceValue; }
        public string Name { get; set; }
        public object Value { get; set; }
    }

    public class ReportDataSourceCollection : Collection<ReportDataSource> { }

    public class Warning
    {
        public string Message { get; set; }
    }

    public delegate void SubreportProcessingEventHandler(object sender, SubreportProcessingEventArgs e);

    public class SubreportProcessingEventArgs : EventArgs
    {
        public ReportDataSourceCollection DataSources { get; } = new ReportDataSourceCollection();
    }
}
