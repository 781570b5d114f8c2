/*
 * Stand-in for HiExcel.ClassExcel, the maker's COM wrapper around Microsoft Excel, as the viewer's
 * table (001: open a table in Excel), report (008: daily/monthly/yearly reports from templates, CSV
 * output, sample templates) and viewer (014) call it. Excel is a host program that this machine has
 * not: the workbook work is handed on to NPOI (.xls/.xlt and .xlsx/.xltx), and what needs Excel itself
 * reports failure through GetLastErrorMessage: running a template's macro, and showing a book in
 * Excel's window (OpenCSVFile writes the book beside the CSV and says so).
 *
 * Cells: a template sheet is read from A1 to its last used cell. A written value that is Nothing or
 * empty leaves the cell as it is, except that a report tag (<<...>>) left in it is cleared; a value
 * that reads as a number becomes a number, as Excel takes a typed entry, and any other value is text.
 */
using System;
using System.Globalization;
using System.IO;
using System.IO.Compression;
using System.Text;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;
using NPOI.XSSF.UserModel;

namespace HiExcel
{
    /// <summary>The class name that callers create with New (the COM class of ClassExcel).</summary>
    public class ClassExcelClass : ClassExcel
    {
    }

    public class ClassExcel
    {
        private IWorkbook templete;
        private IWorkbook reportBook;
        private string reportFile;
        private string lastError = string.Empty;
        private bool visible;

        /// <summary>0: no Excel, 1: a new instance, 2: an instance already running (not closed at the end).</summary>
        public int CreateExcelObject(bool fNewInstance)
        {
            return 1;
        }

        public void DisposeExcelObject(bool fClose)
        {
            templete = null;
            reportBook = null;
            reportFile = null;
        }

        /// <summary>True: the 2007 formats (.xlsx, .xltx) can be read and written.</summary>
        public bool IsExcel2007()
        {
            return true;
        }

        public void ExcelVisible(bool fVisible)
        {
            visible = fVisible;
        }

        /// <summary>The message of the last failure, once; empty when there was none.</summary>
        public string GetLastErrorMessage()
        {
            string s = lastError;
            lastError = string.Empty;
            return s;
        }

        /// <summary>
        /// Excel opens the CSV as a book in its window. Here the CSV is turned into a workbook beside it,
        /// and False tells that no Excel window can show it.
        /// </summary>
        public bool OpenCSVFile(string FileName)
        {
            try
            {
                IWorkbook book = new XSSFWorkbook();
                ISheet sheet = book.CreateSheet(Path.GetFileNameWithoutExtension(FileName));
                string[] lines = File.ReadAllLines(FileName, Encoding.GetEncoding("shift_jis"));
                string[][] rows = new string[lines.Length][];
                int cols = 1;
                for (int r = 0; r < lines.Length; r++)
                {
                    rows[r] = SplitCsvLine(lines[r]);
                    cols = Math.Max(cols, rows[r].Length);
                }
                string[,] cells = new string[Math.Max(lines.Length, 1), cols];
                for (int r = 0; r < lines.Length; r++)
                    for (int c = 0; c < rows[r].Length; c++)
                        cells[r, c] = rows[r][c];
                WriteCells(sheet, cells);
                string xlsx = Path.ChangeExtension(FileName, ".xlsx");
                SaveBook(book, xlsx);
                lastError = "Microsoft Excel is not available here to show the data. It was written to the workbook " + xlsx;
            }
            catch (Exception ex)
            {
                lastError = ex.Message;
            }
            return false;
        }

        public bool OpenTemplete(string FileName)
        {
            templete = LoadBook(FileName);
            return templete != null;
        }

        public int GetTempleteSheetCount()
        {
            return templete == null ? 0 : templete.NumberOfSheets;
        }

        /// <summary>The cell texts of template sheet SheetNo (from 1), as String(row, column) from A1.</summary>
        public object GetTempleteSheetArea(int SheetNo)
        {
            ISheet sheet = TempleteSheet(SheetNo);
            return sheet == null ? null : ReadCells(sheet);
        }

        public void SetTempleteSheetName(int SheetNo, string Name)
        {
            try
            {
                templete.SetSheetName(SheetNo - 1, Name);
            }
            catch (Exception ex)
            {
                lastError = ex.Message;
            }
        }

        public void WriteTempleteAllCell(int SheetNo, string[,] Cells)
        {
            ISheet sheet = TempleteSheet(SheetNo);
            if (sheet != null) WriteCells(sheet, Cells);
        }

        public void SetTempleteColumnAutoFit(int SheetNo)
        {
            ISheet sheet = TempleteSheet(SheetNo);
            if (sheet != null) AutoFit(sheet);
        }

        /// <summary>Moves the first SheetCount sheets of the template to the end of the report book; a sheet of the same name there is replaced.</summary>
        public void MoveTemplete(int SheetCount)
        {
            if (templete == null || reportBook == null)
            {
                lastError = "No template or report book is open.";
                return;
            }
            try
            {
                int n = Math.Min(SheetCount, templete.NumberOfSheets);
                for (int i = 0; i < n; i++)
                {
                    ISheet sheet = templete.GetSheetAt(0);
                    int old = reportBook.GetSheetIndex(sheet.SheetName);
                    if (old >= 0) reportBook.RemoveSheetAt(old);
                    sheet.CopyTo(reportBook, sheet.SheetName, true, true);
                    templete.RemoveSheetAt(0);
                }
            }
            catch (Exception ex)
            {
                lastError = ex.Message;
            }
        }

        public void CloseTemplete()
        {
            templete = null;
        }

        /// <summary>Saves the template's sheets from FirstSheet on as CSV: FileName.csv, then FileName (n).csv for sheet n.</summary>
        public Array SaveTempleteToCSV(string FileName, int FirstSheet)
        {
            return SaveCsv(templete, FileName, FirstSheet);
        }

        /// <summary>Opens the report book, or starts a new one that is saved under this name.</summary>
        public bool OpenReportBook(string FileName)
        {
            if (File.Exists(FileName))
            {
                reportBook = LoadBook(FileName);
                if (reportBook == null) return false;
            }
            else
            {
                reportBook = IsXml(FileName) ? (IWorkbook)new XSSFWorkbook() : new HSSFWorkbook();
            }
            reportFile = FileName;
            return true;
        }

        /// <summary>True when the report book's file cannot be written (read-only, or open elsewhere).</summary>
        public bool IsReportBookReadOnly()
        {
            if (reportFile == null || !File.Exists(reportFile)) return false;
            if ((File.GetAttributes(reportFile) & FileAttributes.ReadOnly) != 0) return true;
            try
            {
                using (new FileStream(reportFile, FileMode.Open, FileAccess.ReadWrite, FileShare.None))
                {
                }
                return false;
            }
            catch (IOException)
            {
                return true;
            }
        }

        public bool IsExistInReportBook(string SheetName)
        {
            return reportBook != null && reportBook.GetSheet(SheetName) != null;
        }

        public object GetReportSheetArea(string SheetName)
        {
            ISheet sheet = ReportSheet(SheetName);
            return sheet == null ? null : ReadCells(sheet);
        }

        public void WriteReportAllCell(string SheetName, string[,] Cells)
        {
            ISheet sheet = ReportSheet(SheetName);
            if (sheet != null) WriteCells(sheet, Cells);
        }

        public void SetReportColumnAutoFit(string SheetName)
        {
            ISheet sheet = ReportSheet(SheetName);
            if (sheet != null) AutoFit(sheet);
        }

        public void MoveReportSheetToEnd(string SheetName)
        {
            if (ReportSheet(SheetName) != null) reportBook.SetSheetOrder(SheetName, reportBook.NumberOfSheets - 1);
        }

        /// <summary>Saves the report book (one with no sheet is not written); fClose closes it then.</summary>
        public void SaveReoprtBook(bool fClose)
        {
            if (reportBook == null) return;
            try
            {
                if (reportBook.NumberOfSheets > 0)
                {
                    reportBook.SetActiveSheet(0);
                    reportBook.SetSelectedTab(0);
                    SaveBook(reportBook, reportFile);
                }
            }
            catch (Exception ex)
            {
                lastError = ex.Message;
            }
            if (fClose) CloseReportBook();
        }

        public void CloseReportBook()
        {
            reportBook = null;
            reportFile = null;
        }

        /// <summary>Saves the report book's sheets from FirstSheet on as CSV, as SaveTempleteToCSV does; fClose closes the book then.</summary>
        public Array SaveBookToCSV(string FileName, int FirstSheet, bool fClose)
        {
            Array files = SaveCsv(reportBook, FileName, FirstSheet);
            if (fClose) CloseReportBook();
            return files;
        }

        /// <summary>A template's macro runs only in Excel itself.</summary>
        public bool ExecUserFuncMacro(DateTime DateFrom, DateTime DateTo)
        {
            lastError = "The template's macro was not run: running a macro needs Microsoft Excel, which is not available here.";
            return false;
        }

        /// <summary>Writes a template of one sheet holding these cells (.xltx/.xlsx in the 2007 format, else .xlt).</summary>
        public void MakeSampleTemplete(string FileName, string[,] Cells)
        {
            try
            {
                IWorkbook book = IsXml(FileName) ? (IWorkbook)new XSSFWorkbook() : new HSSFWorkbook();
                WriteCells(book.CreateSheet("Sheet1"), Cells);
                SaveBook(book, FileName);
                if (string.Equals(Path.GetExtension(FileName), ".xltx", StringComparison.OrdinalIgnoreCase))
                    MarkAsTemplete(FileName);
            }
            catch (Exception ex)
            {
                lastError = ex.Message;
            }
        }

        private ISheet TempleteSheet(int SheetNo)
        {
            if (templete == null || SheetNo < 1 || SheetNo > templete.NumberOfSheets)
            {
                lastError = "Template sheet " + SheetNo + " is not open.";
                return null;
            }
            return templete.GetSheetAt(SheetNo - 1);
        }

        private ISheet ReportSheet(string SheetName)
        {
            ISheet sheet = reportBook == null ? null : reportBook.GetSheet(SheetName);
            if (sheet == null) lastError = "Sheet " + SheetName + " is not in the report book.";
            return sheet;
        }

        private static bool IsXml(string FileName)
        {
            string ext = Path.GetExtension(FileName).ToLowerInvariant();
            return ext == ".xlsx" || ext == ".xltx" || ext == ".xlsm" || ext == ".xltm";
        }

        private IWorkbook LoadBook(string FileName)
        {
            try
            {
                using (MemoryStream ms = new MemoryStream(File.ReadAllBytes(FileName)))
                {
                    return WorkbookFactory.Create(ms);
                }
            }
            catch (Exception ex)
            {
                lastError = FileName + ": " + ex.Message;
                return null;
            }
        }

        private static void SaveBook(IWorkbook book, string FileName)
        {
            for (int i = 0; i < book.NumberOfSheets; i++) book.GetSheetAt(i).ForceFormulaRecalculation = true;
            using (MemoryStream ms = new MemoryStream())
            {
                book.Write(ms, true);
                File.WriteAllBytes(FileName, ms.ToArray());
            }
        }

        /// <summary>An .xltx is a template package: its workbook part has the template's content type.</summary>
        private static void MarkAsTemplete(string FileName)
        {
            using (ZipArchive zip = ZipFile.Open(FileName, ZipArchiveMode.Update))
            {
                ZipArchiveEntry entry = zip.GetEntry("[Content_Types].xml");
                string xml;
                using (StreamReader sr = new StreamReader(entry.Open())) xml = sr.ReadToEnd();
                entry.Delete();
                entry = zip.CreateEntry("[Content_Types].xml");
                using (StreamWriter sw = new StreamWriter(entry.Open()))
                    sw.Write(xml.Replace("spreadsheetml.sheet.main+xml", "spreadsheetml.template.main+xml"));
            }
        }

        private static string[,] ReadCells(ISheet sheet)
        {
            int rows = sheet.LastRowNum + 1;
            int cols = 1;
            for (int r = 0; r < rows; r++)
            {
                IRow row = sheet.GetRow(r);
                if (row != null) cols = Math.Max(cols, (int)row.LastCellNum);
            }
            DataFormatter fmt = new DataFormatter(CultureInfo.CurrentCulture);
            IFormulaEvaluator ev = sheet.Workbook.GetCreationHelper().CreateFormulaEvaluator();
            string[,] cells = new string[rows, cols];
            for (int r = 0; r < rows; r++)
            {
                IRow row = sheet.GetRow(r);
                if (row == null) continue;
                for (int c = 0; c < cols; c++)
                {
                    ICell cell = row.GetCell(c);
                    if (cell == null || cell.CellType == CellType.Blank) continue;
                    string s;
                    try
                    {
                        s = fmt.FormatCellValue(cell, ev);
                    }
                    catch (Exception)
                    {
                        s = fmt.FormatCellValue(cell);
                    }
                    if (s.Length > 0) cells[r, c] = s;
                }
            }
            return cells;
        }

        private static void WriteCells(ISheet sheet, string[,] Cells)
        {
            for (int r = 0; r <= Cells.GetUpperBound(0); r++)
            {
                IRow row = sheet.GetRow(r);
                for (int c = 0; c <= Cells.GetUpperBound(1); c++)
                {
                    string v = Cells[r, c];
                    ICell cell = row == null ? null : row.GetCell(c);
                    if (string.IsNullOrEmpty(v))
                    {
                        if (cell != null && cell.CellType == CellType.String && cell.StringCellValue.StartsWith("<<") && cell.StringCellValue.EndsWith(">>"))
                            cell.SetBlank();
                        continue;
                    }
                    if (row == null) row = sheet.CreateRow(r);
                    if (cell == null) cell = row.CreateCell(c);
                    double d;
                    if (double.TryParse(v, NumberStyles.Float, CultureInfo.CurrentCulture, out d))
                        cell.SetCellValue(d);
                    else
                        cell.SetCellValue(v);
                }
            }
        }

        private void AutoFit(ISheet sheet)
        {
            try
            {
                int cols = 0;
                for (int r = 0; r <= sheet.LastRowNum; r++)
                {
                    IRow row = sheet.GetRow(r);
                    if (row != null) cols = Math.Max(cols, (int)row.LastCellNum);
                }
                for (int c = 0; c < cols; c++) sheet.AutoSizeColumn(c);
            }
            catch (Exception ex)
            {
                lastError = ex.Message;
            }
        }

        private Array SaveCsv(IWorkbook book, string FileName, int FirstSheet)
        {
            if (book == null)
            {
                lastError = "No book is open.";
                return null;
            }
            try
            {
                int n = book.NumberOfSheets - Math.Max(FirstSheet, 1) + 1;
                string[] files = new string[Math.Max(n, 0)];
                for (int i = 0; i < files.Length; i++)
                {
                    int sheetNo = FirstSheet + i;
                    files[i] = FileName + (i == 0 ? "" : " (" + sheetNo + ")") + ".csv";
                    string[,] cells = ReadCells(book.GetSheetAt(sheetNo - 1));
                    StringBuilder sb = new StringBuilder();
                    for (int r = 0; r <= cells.GetUpperBound(0); r++)
                    {
                        for (int c = 0; c <= cells.GetUpperBound(1); c++)
                        {
                            if (c > 0) sb.Append(',');
                            string s = cells[r, c] ?? string.Empty;
                            if (s.IndexOfAny(new[] { ',', '"', '\r', '\n' }) >= 0) s = "\"" + s.Replace("\"", "\"\"") + "\"";
                            sb.Append(s);
                        }
                        sb.Append("\r\n");
                    }
                    File.WriteAllText(files[i], sb.ToString(), Encoding.GetEncoding("shift_jis"));
                }
                return files;
            }
            catch (Exception ex)
            {
                lastError = ex.Message;
                return null;
            }
        }

        private static string[] SplitCsvLine(string line)
        {
            var fields = new System.Collections.Generic.List<string>();
            StringBuilder sb = new StringBuilder();
            bool quoted = false;
            for (int i = 0; i < line.Length; i++)
            {
                char ch = line[i];
                if (quoted)
                {
                    if (ch == '"' && i + 1 < line.Length && line[i + 1] == '"') { sb.Append('"'); i++; }
                    else if (ch == '"') quoted = false;
                    else sb.Append(ch);
                }
                else if (ch == '"') quoted = true;
                else if (ch == ',') { fields.Add(sb.ToString()); sb.Clear(); }
                else sb.Append(ch);
            }
            fields.Add(sb.ToString());
            return fields.ToArray();
        }
    }
}
