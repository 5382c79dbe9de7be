// Stand-in for Microsoft ReportViewer (WinForms): a plain viewer that lists a report's parameters
// and the rows of its data sources as text tables, and writes the same tables to an HTML file.
// No report layout (.rdlc) is read; only the members the project's forms use are here.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Net;
using System.Reflection;
using System.Text;
using System.Windows.Forms;

namespace Microsoft.Reporting.WinForms
{
    public enum PageCountMode { Estimate, Actual }

    public class ReportParameter
    {
        public ReportParameter() { Values = new List<string>(); }
        public ReportParameter(string name, string value) : this() { Name = name; Values.Add(value); }
        public string Name { get; set; }
        public List<string> Values { get; private set; }
    }

    public class ReportDataSource
    {
        public ReportDataSource() { }
        public ReportDataSource(string name) { Name = name; }
        public ReportDataSource(string name, object value) { Name = name; Value = value; }
        public string Name { get; set; }
        /// <summary>A list (IEnumerable) or a BindingSource.</summary>
        public object Value { get; set; }
    }

    public class ReportDataSourceCollection : Collection<ReportDataSource>
    {
        /// <summary>The data source of that name, or null when there is none.</summary>
        public ReportDataSource this[string name]
        {
            get { return this.FirstOrDefault(d => d.Name == name); }
        }
    }

    public class LocalReport
    {
        private readonly List<ReportParameter> _parameters = new List<ReportParameter>();
        private readonly ReportDataSourceCollection _dataSources = new ReportDataSourceCollection();

        /// <summary>
        /// Only used as the report's title here; no layout is loaded from it, unlike the real
        /// LocalReport, which reads the embedded .rdlc definition it names.
        /// </summary>
        public string ReportEmbeddedResource { get; set; }
        public bool EnableExternalImages { get; set; }
        public ReportDataSourceCollection DataSources { get { return _dataSources; } }

        public void SetParameters(ReportParameter parameter) { SetParameters(new[] { parameter }); }

        /// <summary>A parameter set again replaces its earlier value.</summary>
        public void SetParameters(IEnumerable<ReportParameter> parameters)
        {
            // Any parameter name is accepted; the real LocalReport throws when a parameter is not
            // defined in the report.
            foreach (var p in parameters)
            {
                int i = _parameters.FindIndex(q => q.Name == p.Name);
                if (i >= 0) _parameters[i] = p; else _parameters.Add(p);
            }
        }

        /// <summary>Writes the report as the viewer shows it, as plain HTML tables.</summary>
        public void Export(string path)
        {
            // The real LocalReport produces output by rendering its layout through Render, not by
            // listing parameters and data rows as tables as done here.
            var sb = new StringBuilder("<!DOCTYPE html>\n<html><head><meta charset=\"utf-8\"><title>")
                .Append(Enc(ReportEmbeddedResource)).Append("</title></head><body>\n<h1>Report: ")
                .Append(Enc(ReportEmbeddedResource)).Append("</h1>\n");
            foreach (var t in Tables())
            {
                sb.Append("<h2>").Append(Enc(t.Key)).Append("</h2>\n<table border=\"1\">\n");
                for (int r = 0; r < t.Value.Count; r++)
                {
                    string cell = r == 0 ? "th" : "td";
                    sb.Append("<tr>");
                    foreach (var c in t.Value[r]) sb.Append('<').Append(cell).Append('>').Append(Enc(c)).Append("</").Append(cell).Append('>');
                    sb.Append("</tr>\n");
                }
                sb.Append("</table>\n");
            }
            File.WriteAllText(path, sb.Append("</body></html>\n").ToString(), new UTF8Encoding(false));
        }

        /// <summary>The shown text: each table with its columns aligned.</summary>
        internal string ToText()
        {
            var sb = new StringBuilder();
            sb.Append("Report: ").Append(ReportEmbeddedResource).Append("\r\n");
            foreach (var t in Tables())
            {
                sb.Append("\r\n").Append(t.Key).Append("\r\n");
                var rows = t.Value;
                int n = rows[0].Length;
                var widths = Enumerable.Range(0, n).Select(c => rows.Max(r => r[c].Length)).ToArray();
                rows.Insert(1, widths.Select(w => new string('-', w)).ToArray());
                foreach (var r in rows)
                    sb.Append(string.Join("  ", r.Select((c, i) => c.PadRight(widths[i]))).TrimEnd()).Append("\r\n");
            }
            return sb.ToString();
        }

        // Title and rows of each table; the first row holds the column names.
        private List<KeyValuePair<string, List<string[]>>> Tables()
        {
            var tables = new List<KeyValuePair<string, List<string[]>>>();
            var prows = new List<string[]> { new[] { "Parameter", "Value" } };
            prows.AddRange(_parameters.Select(p => new[] { p.Name ?? "", string.Join(", ", p.Values.Select(v => v ?? "")) }));
            tables.Add(new KeyValuePair<string, List<string[]>>("Parameters", prows));
            foreach (var ds in _dataSources)
            {
                var bs = ds.Value as BindingSource;
                var list = (bs != null ? bs.List : ds.Value as IEnumerable) ?? new object[0];
                var items = list.Cast<object>().ToList();
                Type type = items.Where(o => o != null).Select(o => o.GetType()).FirstOrDefault()
                    ?? list.GetType().GetInterfaces().Concat(new[] { list.GetType() })
                        .Where(i => i.IsGenericType && i.GetGenericTypeDefinition() == typeof(IEnumerable<>))
                        .Select(i => i.GetGenericArguments()[0]).FirstOrDefault();
                var props = type == null ? new PropertyInfo[0]
                    : type.GetProperties(BindingFlags.Public | BindingFlags.Instance).Where(p => p.CanRead && p.GetIndexParameters().Length == 0).ToArray();
                var rows = new List<string[]> { props.Select(p => p.Name).ToArray() };
                foreach (var o in items)
                    rows.Add(props.Select(p => { object v = o == null ? null : p.GetValue(o, null); return v == null ? "" : v.ToString(); }).ToArray());
                tables.Add(new KeyValuePair<string, List<string[]>>(ds.Name + " (" + items.Count + " rows)", rows));
            }
            return tables;
        }

        private static string Enc(string s) { return WebUtility.HtmlEncode(s ?? ""); }
    }

    public class ReportViewer : UserControl
    {
        private readonly TextBox _text = new TextBox
        {
            Multiline = true, ReadOnly = true, WordWrap = false, ScrollBars = ScrollBars.Both,
            Dock = DockStyle.Fill, Font = new Font(FontFamily.GenericMonospace, 9f)
        };
        private readonly LocalReport _localReport = new LocalReport();

        public ReportViewer()
        {
            PageCountMode = PageCountMode.Estimate;
            // These flags and PageCountMode are only stored, since this stub draws no toolbar and
            // pages nothing; in the real viewer they show or hide buttons and change page
            // counting.
            ShowBackButton = ShowDocumentMapButton = ShowFindControls = ShowPromptAreaButton = ShowRefreshButton = ShowStopButton = true;
            Controls.Add(_text);
        }

        public LocalReport LocalReport { get { return _localReport; } }
        public PageCountMode PageCountMode { get; set; }
        public bool ShowBackButton { get; set; }
        public bool ShowDocumentMapButton { get; set; }
        public bool ShowFindControls { get; set; }
        public bool ShowPromptAreaButton { get; set; }
        public bool ShowRefreshButton { get; set; }
        public bool ShowStopButton { get; set; }

        /// <summary>Shows the report's parameters and data as text tables.</summary>
        public void RefreshReport() { _text.Text = _localReport.ToText(); }
    }
}
