/*
 * Writes each table of a DataSet to its own sheet of a new Excel workbook through Office interop,
 * then saves it to the given path. The file extension picks both the starting workbook and the
 * save format: ".xls" starts from a blank workbook and saves in the old binary format, while
 * anything else opens the Empty.xlsx template from the application folder and saves as Open XML.
 * Each table becomes a header row plus its data, and is written in one range assignment.
 */
using Microsoft.Office.Interop.Excel;
using System;
using System.Data;
using System.Windows.Forms;

namespace Excel
{
    public class ExcelSummary
    {
        public static string GetApplicationPath()
        {
            // Strips the build output folder, e.g. "C:\App\bin\Debug" becomes "C:\App".
            var strParentDir = System.Windows.Forms.Application.StartupPath;
            strParentDir = strParentDir.Replace("\\bin\\Debug", "").Replace("\\bin\\Release", "").Replace("\\bin", "");
            return strParentDir;
        }

        public static void ExportToExcel_Fast(DataSet dataSet, string outputPath)
        {
            Microsoft.Office.Interop.Excel.Application app = new Microsoft.Office.Interop.Excel.Application();
            Microsoft.Office.Interop.Excel.Workbook workbook = null;
            // The check is case-insensitive, so ".XLS" also counts.
            if (outputPath.ToLower().EndsWith(".xls"))
            {
                workbook = app.Workbooks.Add();
            }
            else
            {
                workbook = app.Workbooks.Open(String.Format(@"{0}\Empty.xlsx", ExcelSummary.GetApplicationPath()));
            }
            int i = 0;
            foreach (DataTable dt in dataSet.Tables)
            {
                // One extra row holds the column names.
                int rowCount = dt.Rows.Count + 1;
                int colCount = dt.Columns.Count;
                object[,] dataArr = new object[rowCount, colCount];

                for (int col = 0; col < colCount; col++)
                {
                    dataArr[0, col] = dt.Columns[col].ColumnName; //строка заголовка
                }
                for (int col = 0; col < colCount; col++)
                {
                    for (int row = 0; row < rowCount - 1; row++)
                    {
                        // Values are written as they are, so numbers stay numeric; nulls become empty text.
                        dataArr[row + 1, col] = dt.Rows[row].ItemArray[col] == DBNull.Value ? String.Empty : dt.Rows[row].ItemArray[col]; //данные
                    }
                }

                string colLetter = String.Empty;
                string colCharset = "ABCDEFGHIJKLMNOPQRSTUVWXYZ";
                int colCharsetLen = colCharset.Length;
                // For two-letter columns the first letter comes from the quotient, e.g. 28 columns
                // gives (27/26)-1=0 "A" plus 27%26=1 "B", so "AB".
                if (colCount > colCharsetLen)
                {
                    colLetter = colCharset.Substring((colCount - 1) / colCharsetLen - 1, 1);
                }
                colLetter += colCharset.Substring((colCount - 1) % colCharsetLen, 1);

                // Each new sheet goes before sheet i, so the tables keep their DataSet order.
                Microsoft.Office.Interop.Excel.Worksheet worksheet = (Microsoft.Office.Interop.Excel.Worksheet)workbook.Sheets.Add(workbook.Sheets[++i], Type.Missing, 1, XlSheetType.xlWorksheet);
                worksheet.Name = dt.TableName;

                // The range matches the array size, e.g. 3 columns and 10 rows gives "A1:C11".
                worksheet.get_Range(String.Format("A1:{0}{1}", colLetter, rowCount)).Value2 = dataArr;

                ((Microsoft.Office.Interop.Excel.Range)worksheet.Rows[1]).Font.Bold = true;
            }
            // Turning alerts off stops Excel from prompting, such as before overwriting an
            // existing file.
            app.Application.DisplayAlerts = false;
            workbook.SaveAs(outputPath, (outputPath.ToLower().EndsWith(".xls") ? XlFileFormat.xlWorkbookNormal : XlFileFormat.xlOpenXMLWorkbook), Type.Missing, Type.Missing, Type.Missing, Type.Missing, XlSaveAsAccessMode.xlNoChange);
            workbook.Close(true);
            workbook = null;
            app.Application.DisplayAlerts = true;
            app.Quit();
            app = null;
            // Forcing collection and finalization releases the COM wrappers so the Excel process
            // can exit.
            GC.Collect();
            GC.WaitForPendingFinalizers();
        }
    }
}
