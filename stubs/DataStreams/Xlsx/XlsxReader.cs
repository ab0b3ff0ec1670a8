// Stands in for DataStreams.Xlsx.XlsxReader of the DataStreams library: reads an Excel 2007 and
// later workbook through ExcelDataReader (see Common/ExcelSheetReader.cs).
namespace DataStreams.Xlsx
{
    public class XlsxReader : DataStreams.Common.ExcelSheetReader
    {
        public XlsxReader(string fileName) : base(fileName, true) { }
    }
}
