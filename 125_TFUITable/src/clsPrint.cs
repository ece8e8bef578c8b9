/*
 * Prints a range of DataTable rows as a ruled grid through PrintDocument. Print stores the
 * columns, data, row range, title and font, then shows a print dialog. On OK it starts the job,
 * which raises BeginPrint once and then PrintPage once per page. BeginPrint resets the layout
 * state and sets the row cursor to the start index. The first PrintPage splits the margin width
 * equally among the user-visible columns, and later pages reuse those positions. Each page draws
 * the title, the current date and time, and a header row, then draws rows until the next one would
 * cross the bottom margin, and sets HasMorePages so that the job continues.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using System.Windows.Forms;

namespace TFUITable
{
    class clsPrint
    {
        /// <summary>
        /// Set by Print. Every MeasureString and DrawString call depends on it, so Print must set
        /// it before a job starts.
        /// </summary>
        Font m_Font;
        PrintDocument m_PrintDocument;

        StringFormat strFormat;
        /// <summary>
        /// arrColumnLefts and arrColumnWidths are parallel lists with one entry per user-visible
        /// column, in m_listColumn order. They are filled only while bFirstPage is true.
        /// </summary>
        ArrayList arrColumnLefts = new ArrayList();
        ArrayList arrColumnWidths = new ArrayList();
        int iCellHeight = 0;
        int iTotalWidth = 0;
        /// <summary>
        /// The index of the next DataTable row to print. It carries over between PrintPage calls,
        /// which lets each page continue where the previous one stopped.
        /// </summary>
        int iRow = 0;
        /// <summary>
        /// bFirstPage stays true only until the first page break and controls the column layout.
        /// bNewPage asks for the title and header row to be drawn.
        /// </summary>
        bool bFirstPage = false;
        bool bNewPage = false;
        int iHeaderHeight = 0;

        private string m_strTableName = "";
        private List<clsColumn> m_listColumn = new List<clsColumn>();
        private DataTable m_dt = new DataTable();
        private int m_iSatrtIndex = 0;
        private int m_iCount = 0;

        public clsPrint()
        {
            m_PrintDocument = new PrintDocument();
            m_PrintDocument.BeginPrint += new PrintEventHandler(m_PrintDocument_BeginPrint);
            m_PrintDocument.PrintPage += new PrintPageEventHandler(m_PrintDocument_PrintPage);
        }
        /// <summary>
        /// Runs once per job before the first page. It clears the column layout and resets the
        /// cursor and flags, so the same instance can print again.
        /// </summary>
        private void m_PrintDocument_BeginPrint(object sender, PrintEventArgs e)
        {
            try
            {
                strFormat = new StringFormat();
                strFormat.Alignment = StringAlignment.Near;
                strFormat.LineAlignment = StringAlignment.Center;
                strFormat.Trimming = StringTrimming.EllipsisCharacter;

                arrColumnLefts.Clear();
                arrColumnWidths.Clear();
                iCellHeight = 0;
                iRow = m_iSatrtIndex;

                bFirstPage = true;
                bNewPage = true;

                iTotalWidth = 0;
                foreach (clsColumn column in m_listColumn)
                {
                    if (column.m_bShowInTableByUser)
                    {
                        // Each visible column counts 100 units, so iTotalWidth is 100 times the
                        // number of visible columns.
                        iTotalWidth += 100;
                    }
                    
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        private void m_PrintDocument_PrintPage(object sender, PrintPageEventArgs e)
        {
            try
            {
                int iLeft = e.MarginBounds.Left;
                int iTop = e.MarginBounds.Top;
                bool bMorePagesToPrint = false;
                int iTmpWidth = 0;

                if (bFirstPage)
                {
                    foreach (clsColumn column in m_listColumn)
                    {
                        if (column.m_bShowInTableByUser)
                        {
                            // This simplifies to MarginBounds.Width * 100 / iTotalWidth, an equal
                            // share for each column. With 4 visible columns (iTotalWidth 400) and
                            // a margin width of 700: 100/400 * 400 * 700/400 = 175.
                            iTmpWidth = (int)(((double)(100) / iTotalWidth) * iTotalWidth * ((double)e.MarginBounds.Width / iTotalWidth));

                            // The table UI name is measured wrapped at the column width, and 11 is
                            // added. The variable is overwritten for each visible column, so the
                            // value from the last visible column is the one kept.
                            iHeaderHeight = (int)(e.Graphics.MeasureString(column.m_strTableUIName,
                            m_Font,
                            iTmpWidth).Height) + 11;

                            arrColumnLefts.Add(iLeft);
                            arrColumnWidths.Add(iTmpWidth);
                            iLeft += iTmpWidth;
                        }
                        
                    }
                }
                // Rows m_iSatrtIndex up to m_iSatrtIndex + m_iCount - 1 are printed. That end must
                // not pass dt.Rows.Count, otherwise Rows[iRow] throws and a message box shows the
                // error.
                while (iRow < m_iSatrtIndex + m_iCount)
                {
                    DataRow row = m_dt.Rows[iRow];

                    // Every row is 35 units high. Text that does not fit is cut with an ellipsis
                    // by strFormat.
                    iCellHeight = 35;
                    int iCount = 0;
                    
                    // When the row's bottom would reach the bottom margin, the loop stops before
                    // drawing and without advancing iRow. That row then starts the next page.
                    if (iTop + iCellHeight >= e.MarginBounds.Height + e.MarginBounds.Top)
                    {
                        bNewPage = true;
                        bFirstPage = false;
                        bMorePagesToPrint = true;
                        break;
                    }
                    else
                    {
                        // The title is drawn above the top margin at Top minus its height minus
                        // 13. The date and time go on the same line, right-aligned.
                        if (bNewPage)
                        {
                            //Draw Header
                            e.Graphics.DrawString(m_strTableName, new System.Drawing.Font(m_Font, FontStyle.Bold),
                            Brushes.Black, e.MarginBounds.Left, e.MarginBounds.Top - e.Graphics.MeasureString(m_strTableName, new Font(m_Font, FontStyle.Bold), e.MarginBounds.Width).Height - 13);

                            // x = Left + (Width - measured width), which puts the end of the text
                            // at the right margin.
                            string strDate = DateTime.Now.ToLongDateString() + " " + DateTime.Now.ToShortTimeString();
                            e.Graphics.DrawString(strDate, new System.Drawing.Font(m_Font, FontStyle.Bold),
                                Brushes.Black,
                                e.MarginBounds.Left + (e.MarginBounds.Width - e.Graphics.MeasureString(strDate,
                                                                                    new Font(m_Font, FontStyle.Bold),
                                e.MarginBounds.Width).Width),
                                e.MarginBounds.Top - e.Graphics.MeasureString(m_strTableName,
                                                                                    new Font(new Font(m_Font, FontStyle.Bold), FontStyle.Bold),
                                                                                    e.MarginBounds.Width).Height - 13 );


                            // The header row starts at the top margin, and rows follow below it
                            // after iTop moves down by iHeaderHeight.
                            iTop = e.MarginBounds.Top;

                            foreach (clsColumn column in m_listColumn)
                            {
                                if (column.m_bShowInTableByUser)
                                {
                                    // Each header cell gets a light gray fill, a black border and
                                    // the column's UI name, all in the layout rectangle chosen for
                                    // it.
                                    e.Graphics.FillRectangle(new SolidBrush(Color.LightGray), new Rectangle((int)arrColumnLefts[iCount], iTop, (int)arrColumnWidths[iCount], iHeaderHeight));

                                    e.Graphics.DrawRectangle(Pens.Black, new Rectangle((int)arrColumnLefts[iCount], iTop, (int)arrColumnWidths[iCount], iHeaderHeight));

                                    e.Graphics.DrawString(column.m_strUIName, m_Font, new SolidBrush(Color.Black), new RectangleF((int)arrColumnLefts[iCount], iTop, (int)arrColumnWidths[iCount], iHeaderHeight), strFormat);
                                    iCount++;
                                }
                                
                            }
                            bNewPage = false;
                            iTop += iHeaderHeight;
                        }
                        // iCount indexes the layout lists. It advances only for visible columns,
                        // so it matches the entries built on the first page, as long as the
                        // visibility flags do not change during the job.
                        iCount = 0;
                        for(int i = 0; i < m_listColumn.Count; i++)
                        {
                            if (m_listColumn[i].m_bShowInTableByUser)
                            {
                                // A DBNull cell gets no text, but its border is still drawn, which
                                // keeps the grid whole.
                                if (row[m_listColumn[i].m_strName] != DBNull.Value)
                                {
                                    e.Graphics.DrawString(row[m_listColumn[i].m_strName].ToString(),
                                    m_Font,
                                    new SolidBrush(Color.Black),
                                    new RectangleF((int)arrColumnLefts[iCount], iTop, (int)arrColumnWidths[iCount], iCellHeight),
                                    strFormat);
                                }
                                e.Graphics.DrawRectangle(Pens.Black,
                                new Rectangle((int)arrColumnLefts[iCount], iTop,
                                (int)arrColumnWidths[iCount], iCellHeight));
                                iCount++;
                            }
                            
                        }
                    }
                    // The cursor moves on and the next row is placed 35 units lower.
                    iRow++;
                    iTop += iCellHeight;
                }
                // HasMorePages is true only when the loop stopped for lack of space. PrintDocument
                // then calls PrintPage again for the rest of the rows.
                if (bMorePagesToPrint)
                    e.HasMorePages = true;
                else
                    e.HasMorePages = false;

            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Stores the job data, then shows a modal print dialog. Cancel prints nothing. On OK the
        /// table name becomes the document name and printing starts, which raises BeginPrint and
        /// then PrintPage.
        /// </summary>
        public void Print(List<clsColumn> listColumn, DataTable dt, int iStartIndex, int iCount, string strTableName, Font font)
        {
            m_listColumn = listColumn;
            m_Font = font;
            m_strTableName = strTableName;
            m_dt = dt;
            m_iSatrtIndex = iStartIndex;
            m_iCount = iCount;
            iRow = m_iSatrtIndex;

            PrintDialog MyPrintDialog = new PrintDialog();
            MyPrintDialog.Document = m_PrintDocument;
            MyPrintDialog.UseEXDialog = true;
            if (System.Windows.Forms.DialogResult.OK == MyPrintDialog.ShowDialog())
            {
                m_PrintDocument.DocumentName = strTableName;
                m_PrintDocument.Print();
            }
        }
    }
}
