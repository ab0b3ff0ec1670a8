// Stands in for DataStreams.Xls.XlsReader of the DataStreams library: reads an Excel 97-2003
// workbook through ExcelDataReader (see Common/ExcelSheetReader.cs).
namespace DataStreams.Xls
{
    public class XlsReader : DataStreams.Common.ExcelSheetReader
    {
        public XlsReader(string fileName) : base(fileName, false) { }
    }
}
