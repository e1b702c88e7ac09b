/*
 * Prints the list view's columns and rows as a table, through a print dialog. Print sets up a
 * PrintDocument whose BeginPrint resets the row cursor and whose PrintPage handler draws each
 * page. Each page repeats the title and the bold header, then fills rows down to the page bottom
 * and asks for another page while rows remain. The cursor m_NextRow is the only state carried from
 * one page call to the next, and PrintLine draws one row of cells at the columns' widths.
 */
using System;
using System.Drawing;
using System.Drawing.Printing;
using System.Windows.Forms;

namespace PrintableListView
{
    /// <summary>
    /// A ListView that prints its rows as a table, under Title, page after page. FitToPage scales
    /// the columns down to the page width.
    /// </summary>
    public class listviewprinter : ListView
    {
        private int m_NextRow;

        public bool FitToPage { get; set; }

        public string Title { get; set; }

        public listviewprinter()
        {
            Title = string.Empty;
        }

        /// <summary>
        /// Asks for the printer, then prints every row. A machine with no printer is told so.
        /// </summary>
        public void Print()
        {
            using (PrintDocument doc = new PrintDocument())
            using (PrintDialog dlg = new PrintDialog())
            {
                doc.DocumentName = Title;
                // Resetting here, not in Print, makes each print run of the document start at the
                // first row.
                doc.BeginPrint += delegate { m_NextRow = 0; };
                doc.PrintPage += PrintPage;
                dlg.Document = doc;
                dlg.UseEXDialog = true;
                try
                {
                    if (dlg.ShowDialog(this) == DialogResult.OK)
                    {
                        doc.Print();
                    }
                }
                catch (InvalidPrinterException er)
                {
                    MessageBox.Show(er.Message, "Print");
                }
            }
        }

        private void PrintPage(object sender, PrintPageEventArgs e)
        {
            Graphics g = e.Graphics;
            Rectangle bounds = e.MarginBounds;
            int nWidth = 0;
            foreach (ColumnHeader column in Columns)
            {
                nWidth += column.Width;
            }
            float fScale = 1;
            if (FitToPage && nWidth > bounds.Width)
            {
                // For example, columns totalling 1000 on a 650-wide margin give 0.65; narrower
                // tables keep scale 1.
                fScale = (float)bounds.Width / nWidth;
            }
            // Translate comes before scale, so the margin offset stays in page units while
            // everything drawn after it is scaled.
            g.TranslateTransform(bounds.Left, bounds.Top);
            g.ScaleTransform(fScale, fScale);
            // The page bottom in scaled units: a 900-high margin at 0.65 scale leaves about 1385
            // units.
            float fBottom = bounds.Height / fScale;
            float fLine = Font.GetHeight(g) + 4;
            float y = 0;

            if (Title.Length > 0)
            {
                using (Font titleFont = new Font(Font, FontStyle.Bold))
                {
                    g.DrawString(Title, titleFont, Brushes.Black, 0, y);
                    y += titleFont.GetHeight(g) + 8;
                }
            }
            using (Font headerFont = new Font(Font, FontStyle.Bold))
            {
                PrintLine(g, headerFont, y, fLine, delegate(int i) { return Columns[i].Text; });
            }
            y += fLine;
            g.DrawLine(Pens.Black, 0, y, nWidth, y);

            // A row prints only if its whole line fits above the bottom.
            while (m_NextRow < Items.Count && y + fLine <= fBottom)
            {
                ListViewItem item = Items[m_NextRow++];
                PrintLine(g, Font, y, fLine, delegate(int i) { return i < item.SubItems.Count ? item.SubItems[i].Text : string.Empty; });
                y += fLine;
            }
            e.HasMorePages = m_NextRow < Items.Count;
        }

        private void PrintLine(Graphics g, Font font, float y, float fLine, Func<int, string> cellText)
        {
            float x = 0;
            for (int i = 0; i < Columns.Count; i++)
            {
                // Cells are 4 narrower than their column to leave a gap, and the text starts 2
                // below the line's top.
                RectangleF cell = new RectangleF(x, y + 2, Columns[i].Width - 4, fLine);
                g.DrawString(cellText(i), font, Brushes.Black, cell);
                x += Columns[i].Width;
            }
        }
    }
}
