/*
 * Builds a one-table DataSet with a text column and a decimal column, then exports it to a
 * temporary file through ExcelSummary.ExportToExcel_Fast. It then checks the file line by line:
 * the bracketed sheet name, the tab-separated header, and each row written as given.
 */
using System;
using System.Data;
using System.IO;
using Xunit;

namespace Excel.Tests
{
    public class ExportTests
    {
        [Fact]
        public void ExportToExcel_Fast_WritesSheetHeaderAndCellsAsTheyAre()
        {
            var ds = new DataSet();
            var dt = ds.Tables.Add("Data");
            dt.Columns.Add("Name");
            dt.Columns.Add("Amount", typeof(decimal));
            dt.Rows.Add("Smith, John", 1250.5m);
            dt.Rows.Add("Panadol", 12m);
            var path = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".xls");
            // The finally block deletes the temporary file even when an assert fails.
            try
            {
                ExcelSummary.ExportToExcel_Fast(ds, path);
                var lines = File.ReadAllLines(path);
                Assert.Equal("[Data]", lines[0]);
                Assert.Equal("Name\tAmount", lines[1]);
                Assert.Equal("Smith, John\t1250.5", lines[2]);
                Assert.Equal("Panadol\t12", lines[3]);
            }
            finally { File.Delete(path); }
        }
    }
}
