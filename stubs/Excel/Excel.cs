/*
 * Stand-in for Microsoft Excel's automation types (Microsoft.Office.Interop.Excel), in stubs/ because
 * Excel is a host program that cannot run here and no package serves its interop types. It holds only
 * the members that 001_FenroVel's ManageModelData export (ExporttoExcelFile) calls. Application carries
 * the ProgId "Excel.Application", so CreateObject("Excel.Application") makes it when this assembly lies
 * beside the program. The cells it is given are kept in a ClosedXML workbook and SaveAs writes that
 * workbook to the file. ClosedXML writes only the Open XML format, so every FileFormat (51 .xlsx,
 * 52 .xlsm, 56 .xls) is written as an Open XML workbook under the name given.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using ClosedXML.Excel;

namespace Microsoft.Office.Interop.Excel
{
    [ProgId("Excel.Application")]
    public class Application
    {
        public Application()
        {
            Workbooks = new Workbooks();
        }

        public Workbooks Workbooks { get; private set; }

        public bool Visible { get; set; }

        /// <summary>Closes every open workbook; unsaved changes are dropped.</summary>
        public void Quit()
        {
            Workbooks.CloseAll();
        }
    }

    public class Workbooks
    {
        private readonly List<Workbook> books = new List<Workbook>();

        public int Count
        {
            get { return books.Count; }
        }

        /// <summary>A new workbook with one empty sheet, which is its active sheet.</summary>
        public Workbook Add(object Template = null)
        {
            var book = new Workbook();
            books.Add(book);
            return book;
        }

        internal void CloseAll()
        {
            foreach (Workbook book in books)
                book.Book.Dispose();
            books.Clear();
        }
    }

    public class Workbook
    {
        internal readonly XLWorkbook Book = new XLWorkbook();
        private readonly Worksheet sheet;

        internal Workbook()
        {
            sheet = new Worksheet(this, Book.AddWorksheet("Sheet1"));
        }

        public object ActiveSheet
        {
            get { return sheet; }
        }
    }

    public class Worksheet
    {
        private readonly Workbook book;
        internal readonly IXLWorksheet Sheet;

        internal Worksheet(Workbook book, IXLWorksheet sheet)
        {
            this.book = book;
            Sheet = sheet;
        }

        /// <summary>All cells of the sheet.</summary>
        public Range Cells
        {
            get { return new Range(this, 0, 0); }
        }

        /// <summary>Writes the sheet's workbook to Filename, replacing a file of that name.</summary>
        public void SaveAs(string Filename, object FileFormat = null)
        {
            using (var stream = new FileStream(Filename, FileMode.Create, FileAccess.Write))
                book.Book.SaveAs(stream);
        }
    }

    /// <summary>
    /// One cell (row and column set), one whole column (row 0), all cells (both 0), or the columns of
    /// a range (IsColumns), in which one index picks a column.
    /// </summary>
    public class Range
    {
        private readonly Worksheet sheet;
        private readonly int row;
        private readonly int column;
        private readonly bool isColumns;

        internal Range(Worksheet sheet, int row, int column, bool isColumns = false)
        {
            this.sheet = sheet;
            this.row = row;
            this.column = column;
            this.isColumns = isColumns;
        }

        /// <summary>The cell at 1-based RowIndex and ColumnIndex, or the column RowIndex of Columns.</summary>
        public Range this[object RowIndex, object ColumnIndex = null]
        {
            get
            {
                if (isColumns)
                    return new Range(sheet, 0, Convert.ToInt32(RowIndex));
                return new Range(sheet, Convert.ToInt32(RowIndex), Convert.ToInt32(ColumnIndex));
            }
        }

        public Range Columns
        {
            get { return new Range(sheet, 0, 0, true); }
        }

        public Range EntireColumn
        {
            get { return new Range(sheet, 0, column); }
        }

        /// <summary>The cell's value: null when blank, else a string, double, bool or DateTime.</summary>
        public object Value
        {
            get
            {
                XLCellValue value = Cell.Value;
                switch (value.Type)
                {
                    case XLDataType.Blank: return null;
                    case XLDataType.Boolean: return value.GetBoolean();
                    case XLDataType.Number: return value.GetNumber();
                    case XLDataType.DateTime: return value.GetDateTime();
                    default: return value.ToString();
                }
            }
            set
            {
                Cell.Value = XLCellValue.FromObject(value is DBNull ? null : value);
            }
        }

        /// <summary>Widens the column to its contents.</summary>
        public object AutoFit()
        {
            sheet.Sheet.Column(column).AdjustToContents();
            return true;
        }

        private IXLCell Cell
        {
            get { return sheet.Sheet.Cell(row, column); }
        }
    }
}
