// Stands in for Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml.Xlsx.XlsxFormatProvider:
// reads and writes XLSX files through ClosedXML.
using System.IO;
using ClosedXML.Excel;
using Telerik.Windows.Documents.Spreadsheet.Model;

namespace Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml.Xlsx
{
    public class XlsxFormatProvider : IWorkbookFormatProvider
    {
        public string Name => "XlsxFormatProvider";

        public Workbook Import(Stream input)
        {
            return new Workbook(new XLWorkbook(input));
        }

        public void Export(Workbook workbook, Stream output)
        {
            workbook.Book.SaveAs(output);
        }
    }
}
