// Stand-in for Microsoft's ReportViewer (Microsoft.Reporting.WebForms), which renders report
// templates and sends them to a printer; neither is available here. It keeps only the members
// that JackPot calls. PrintToPrinter reads the template, checks that every DataSet it declares
// has a data source, and writes each row's declared fields as text lines on standard output:
// that text is the printed slip.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Linq;

namespace Microsoft.Reporting.WebForms
{
    public class ReportDataSource
    {
        public string Name { get; set; }
        public object Value { get; set; }
    }

    public class LocalReport
    {
        public List<ReportDataSource> DataSources { get; } = new List<ReportDataSource>();
        public string ReportPath { get; set; }

        public void PrintToPrinter(int rows)
        {
            XDocument template = XDocument.Load(ReportPath);
            Console.WriteLine("== " + Path.GetFileNameWithoutExtension(ReportPath.Replace('\\', '/')));
            foreach (XElement dataSet in template.Descendants().Where(e => e.Name.LocalName == "DataSet"))
            {
                string name = (string)dataSet.Attribute("Name");
                ReportDataSource source = DataSources.FirstOrDefault(s => s.Name == name);
                if (source == null)
                    throw new InvalidOperationException("A data source instance has not been supplied for the data source '" + name + "'.");
                string[] fields = dataSet.Descendants().Where(e => e.Name.LocalName == "Field").Select(e => (string)e.Attribute("Name")).ToArray();
                foreach (object row in (IEnumerable)source.Value ?? new object[0])
                    Console.WriteLine(string.Join("  ", fields.Select(f => f + ": " + row.GetType().GetProperty(f)?.GetValue(row))));
            }
        }
    }
}
