// Stand-in for Excel's interop assembly (Microsoft.Office.Interop.Excel, which drives Excel through COM):
// the members the project calls. A workbook keeps the values put in its cells; SaveAs writes them to the
// file as text, one line a row, cells separated by tabs; colours are kept but not written.
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace Microsoft.Office.Interop.Excel
{
    public enum XlFileFormat { xlOpenXMLWorkbook = 51 }

    public class Application : ApplicationBase
    {
        public bool Visible;
        public Workbooks Workbooks = new Workbooks();
        public void Quit() { }
    }
    public class ApplicationBase
    {
        public Application Application { get { return (Application)this; } }
    }

    public class Workbooks
    {
        public Workbook Add() { return new Workbook(); }
    }

    public class Workbook
    {
        readonly List<Worksheet> m_listSheet = new List<Worksheet> { new Worksheet() };
        public Worksheet this[int i] { get { return m_listSheet[i - 1]; } }
        public Workbook Sheets { get { return this; } }

        public void SaveAs(string strPath, XlFileFormat eFormat)
        {
            Dictionary<int, Dictionary<int, object>> cells = m_listSheet[0].m_dicCell;
            int iCols = cells.Count == 0 ? 0 : cells.Values.Max(r => r.Keys.Max());
            File.WriteAllLines(strPath, cells.Keys.OrderBy(r => r).Select(r => string.Join("\t",
                Enumerable.Range(1, iCols).Select(c => cells[r].ContainsKey(c) ? cells[r][c] as string ?? "" : ""))));
        }
        public void Close(bool bSave) { }
    }

    public class Worksheet
    {
        internal readonly Dictionary<int, Dictionary<int, object>> m_dicCell = new Dictionary<int, Dictionary<int, object>>();
        public Range UsedRange { get { return new Range(this, 1, 1); } }
        public Range Cells { get { return new Range(this, 1, 1); } }
        public Worksheet Range { get { return this; } }
        public Range this[object from, object to] { get { return (Range)from; } }
    }

    /// <summary>A cell of a sheet; indexing it gives the cell that many rows and columns on, as in Excel.</summary>
    public class Range
    {
        readonly Worksheet m_Sheet;
        readonly int m_iRow, m_iCol;
        public Interior Interior = new Interior();
        public Font Font = new Font();
        internal Range(Worksheet sheet, int iRow, int iCol) { m_Sheet = sheet; m_iRow = iRow; m_iCol = iCol; }
        public Range Cells { get { return this; } }

        public object this[object row, object col]
        {
            get { return new Range(m_Sheet, m_iRow + (int)row - 1, m_iCol + (int)col - 1); }
            set
            {
                int r = m_iRow + (int)row - 1;
                if (!m_Sheet.m_dicCell.ContainsKey(r)) m_Sheet.m_dicCell[r] = new Dictionary<int, object>();
                m_Sheet.m_dicCell[r][m_iCol + (int)col - 1] = value;
            }
        }
    }

    public class Interior { public object Color; }
    public class Font { public object Color; }
}
