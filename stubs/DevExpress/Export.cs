// Stand-in for the DevExpress WinForms controls (third-party, not available from any registry here).
// Grid export to Excel: writes the view's visible columns and rows through NPOI (.xls: HSSF, .xlsx: XSSF).
using System;
using System.IO;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;
using NPOI.XSSF.UserModel;
using DevExpress.XtraGrid.Views.Base;

namespace DevExpress.XtraGrid
{
    internal static class Export_
    {
        public static void Write(ColumnView view, string path, bool xlsx)
        {
            IWorkbook book = xlsx ? (IWorkbook)new XSSFWorkbook() : new HSSFWorkbook();
            var sheet = book.CreateSheet(string.IsNullOrEmpty(view.ViewCaption) ? "Hoja1" : Safe(view.ViewCaption));
            var bold = book.CreateFont(); bold.IsBold = true;
            var head = book.CreateCellStyle(); head.SetFont(bold);
            // Every date cell gets this fixed format whatever the column's DisplayFormat says,
            // whereas the data-aware export in DevExpress carries each column's format into the
            // sheet.
            var date = book.CreateCellStyle(); date.DataFormat = book.CreateDataFormat().GetFormat("dd/mm/yyyy hh:mm");
            var (cols, rows) = view.Snapshot();
            var hr = sheet.CreateRow(0);
            for (int i = 0; i < cols.Count; i++)
            {
                var c = hr.CreateCell(i);
                c.SetCellValue(string.IsNullOrEmpty(cols[i].Caption) ? cols[i].FieldName : cols[i].Caption);
                c.CellStyle = head;
            }
            int r = 1;
            foreach (var values in rows)
            {
                var row = sheet.CreateRow(r++);
                for (int i = 0; i < cols.Count; i++)
                {
                    var v = values[i];
                    if (v == null || v is DBNull || v is System.Drawing.Image) continue;
                    var cell = row.CreateCell(i);
                    switch (v)
                    {
                        case bool b: cell.SetCellValue(b); break;
                        case DateTime d: cell.SetCellValue(d); cell.CellStyle = date; break;
                        case byte _: case short _: case int _: case long _: case float _: case double _: case decimal _:
                            cell.SetCellValue(Convert.ToDouble(v)); break;
                        default: cell.SetCellValue(ColumnView.DisplayText(cols[i], v)); break;
                    }
                }
            }
            using (var fs = new FileStream(path, FileMode.Create, FileAccess.Write)) book.Write(fs);
        }

        static string Safe(string name)
        {
            foreach (var ch in new[] { '\\', '/', '?', '*', '[', ']', ':' }) name = name.Replace(ch, ' ');
            return name.Length > 31 ? name.Substring(0, 31) : name;
        }
    }
}
