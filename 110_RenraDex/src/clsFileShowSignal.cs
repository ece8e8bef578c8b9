/*
 * Writes string items to a timestamped text file as a grid of 16 columns under a header labelled
 * 00 to 0F. Rows are grouped into numbered sections of eight, with a dashed rule before each
 * section's fifth row. The constructor creates the file and writes the header. Each AddItem call
 * then writes one cell, and Close must be called to finish the file.
 */
using System;
using System.IO;
using System.Windows.Forms;

namespace RenraDex
{
    class clsFileShowSignal
    {
        string m_strFileName;
        StreamWriter m_Writer;

        /// <summary>
        /// Column of the next item (0–15). m_iLine is the row within the section (0–7), and
        /// m_iSection is the next section label.
        /// </summary>
        int m_iItem = 0;
        int m_iLine = 0;
        int m_iSection = 0;
        public clsFileShowSignal(string strDirectory, string strName)
        {
            string strTarget = "";
            if (strDirectory.Length == 0)
            {
                // An empty directory means a ShowSignal folder beside the executing assembly.
                strTarget = GetTarget() + "ShowSignal\\";
            }
            else
            {
                strTarget = strDirectory;
            }
            if (!Directory.Exists(strTarget))
            {
                Directory.CreateDirectory(strTarget);
            }

            // The name is directory + yyyyMMdd_HHmmss_ + strName + .txt.
            m_strFileName = strTarget +
                DateTime.Now.Year.ToString("0000") + DateTime.Now.Month.ToString("00") + DateTime.Now.Day.ToString("00") + "_" +
                DateTime.Now.Hour.ToString("00") + DateTime.Now.Minute.ToString("00") + DateTime.Now.Second.ToString("00") + "_" + strName + ".txt";
            m_Writer = new StreamWriter(m_strFileName);

            AddHeader();
        }

        void AddHeader()
        {
            m_Writer.WriteLine("             00   01   02   03   04   05   06   07   08   09   0A   0B   0C   0D   0E   0F");
            m_Writer.WriteLine("             -----------------------------------------------------------------------------");
        }

        public void AddItem(string str)
        {
            // Column 0 opens a new row first. Every item is right-aligned in 5 characters,
            // matching the header's spacing.
            switch (m_iItem)
            {
                case 0:
                    NewLine();
                    m_Writer.Write(string.Format("{0, 5}", str));
                    m_iItem++;
                    break;
                case 15:
                    m_Writer.Write(string.Format("{0, 5}", str));
                    // The 16th item wraps the count, so the next call starts a new row.
                    m_iItem = 0;
                    break;
                default:
                    m_Writer.Write(string.Format("{0, 5}", str));
                    m_iItem++;
                    break;
            }
        }

        void NewLine()
        {
            m_Writer.WriteLine();

            // Rows 0 to 7 form one section. Row 0 adds two blank lines and the section number, row
            // 4 is preceded by a dashed rule, and row 7 resets the count to 0.
            switch (m_iLine)
            {
                case 0:
                    m_Writer.WriteLine();
                    m_Writer.WriteLine();
                    // Two spaces plus 8 characters match the 10-space indent of the other rows.
                    m_Writer.Write("  " + string.Format("{0,-8}", m_iSection.ToString()));
                    m_iSection++;
                    m_iLine++;
                    break;
                case 4:
                    m_Writer.WriteLine();
                    m_Writer.WriteLine("             -----------------------------------------------------------------------------");
                    m_Writer.Write("          ");
                    m_iLine++;
                    break;
                case 7:
                    m_Writer.WriteLine();
                    m_Writer.Write("          ");
                    m_iLine = 0;
                    break;
                default:
                    m_Writer.WriteLine();
                    m_Writer.Write("          ");
                    m_iLine++;
                    break;
            }

        }
        public void Close()
        {
            // Call this once the items are written so the writer releases the file.
            m_Writer.Close();
        }

        string GetTarget()
        {
            string strDirectory = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location);
            // The trailing backslash lets "ShowSignal\\" be appended directly.
            if (strDirectory[strDirectory.Length - 1] != '\\')
            {
                strDirectory += "\\";
            }
            return strDirectory;
        }

    }
}
