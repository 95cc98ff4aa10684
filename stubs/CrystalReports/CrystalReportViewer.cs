// Stand-in for the Crystal Reports Windows Forms viewer (CrystalDecisions.Windows.Forms), which no
// package registry serves: only the members 005_ReportCreator sets. It shows the tables bound to
// its ReportSource in order on one scrollable page, each with its name, columns and rows, images
// drawn in their cells; the export button saves the tables as an XML file.
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using CrystalDecisions.CrystalReports.Engine;

namespace CrystalDecisions.Windows.Forms
{
    public class CrystalReportViewer : Control
    {
        private readonly ToolStrip toolbar = new ToolStrip();
        private readonly ToolStripButton exportButton = new ToolStripButton("Export...");
        private readonly ReportPage page = new ReportPage();
        private object reportSource;

        public CrystalReportViewer()
        {
            page.Dock = DockStyle.Fill;
            toolbar.Dock = DockStyle.Top;
            toolbar.Items.Add(exportButton);
            exportButton.Click += (sender, e) => Export();
            Controls.Add(page);
            Controls.Add(toolbar);
        }

        /// <summary>
        /// Only a ReportDocument is shown in this stub, and it is shown from the tables bound to
        /// it, not from a layout. Any other value leaves the page empty, including the report-file
        /// path that the Crystal Reports viewer also accepts.
        /// </summary>
        public object ReportSource
        {
            get { return reportSource; }
            set
            {
                reportSource = value;
                page.ShowReport(value as ReportDocument);
            }
        }

        public bool ShowExportButton
        {
            get { return exportButton.Available; }
            set { exportButton.Available = value; }
        }

        public BorderStyle BorderStyle
        {
            get { return page.BorderStyle; }
            set { page.BorderStyle = value; }
        }

        /// <summary>
        /// In this stub these properties are only stored and change nothing on screen, unlike the
        /// Crystal Reports viewer, where they change its toolbar, its group tree or the records
        /// shown.
        /// </summary>
        public int ActiveViewIndex { get; set; }
        public bool DisplayGroupTree { get; set; }
        public string SelectionFormula { get; set; }
        public string ViewTimeSelectionFormula { get; set; }
        public bool ShowCloseButton { get; set; }
        public bool ShowGroupTreeButton { get; set; }
        public bool ShowRefreshButton { get; set; }
        public bool EnableDrillDown { get; set; }

        /// <summary>
        /// This stub writes each table bound to a DataTable, with its schema, into one XML file and
        /// skips any other data source. The Crystal Reports viewer exports the formatted report
        /// instead, to formats such as PDF or Word.
        /// </summary>
        private void Export()
        {
            var report = reportSource as ReportDocument;
            if (report == null) return;
            using (var dialog = new SaveFileDialog { Filter = "XML file (*.xml)|*.xml", FileName = "report.xml" })
            {
                if (dialog.ShowDialog(this) != DialogResult.OK) return;
                var data = new DataSet("Report");
                foreach (Table table in report.Database.Tables)
                {
                    var dt = table.DataSource as DataTable;
                    if (dt == null) continue;
                    DataTable copy = dt.Copy();
                    copy.TableName = table.Name;
                    data.Tables.Add(copy);
                }
                data.WriteXml(dialog.FileName, XmlWriteMode.WriteSchema);
            }
        }

        // The page: every table one under another, drawn only where it is in view.
        private class ReportPage : Panel
        {
            private const int Gap = 12, Pad = 4, ImageHeight = 150;
            private readonly List<Block> blocks = new List<Block>();
            private readonly Font titleFont;

            private class Block
            {
                public string Name;
                public DataTable Data;
                public int Top, TitleHeight, HeaderHeight;
                public int[] Widths, RowHeights;
                public Image[,] Images;
            }

            public ReportPage()
            {
                AutoScroll = true;
                BackColor = Color.White;
                DoubleBuffered = true;
                titleFont = new Font(Font.FontFamily, Font.Size + 3, FontStyle.Bold);
            }

            public void ShowReport(ReportDocument report)
            {
                blocks.Clear();
                int top = Gap, width = 0;
                if (report != null)
                {
                    using (Graphics g = CreateGraphics())
                    {
                        foreach (Table table in report.Database.Tables)
                        {
                            var dt = table.DataSource as DataTable;
                            if (dt == null) continue;
                            Block block = Measure(g, table.Name, dt);
                            block.Top = top;
                            top += block.TitleHeight + block.HeaderHeight + block.RowHeights.Sum() + 2 * Gap;
                            width = Math.Max(width, block.Widths.Sum());
                            blocks.Add(block);
                        }
                    }
                }
                AutoScrollPosition = Point.Empty;
                AutoScrollMinSize = new Size(width + 2 * Gap, top);
                Invalidate();
            }

            private Block Measure(Graphics g, string name, DataTable dt)
            {
                int columns = dt.Columns.Count, rows = dt.Rows.Count;
                var block = new Block
                {
                    Name = name, Data = dt, Widths = new int[columns], RowHeights = new int[rows],
                    Images = new Image[rows, columns],
                    TitleHeight = (int)g.MeasureString(name, titleFont).Height + 2 * Pad,
                    HeaderHeight = Font.Height + 2 * Pad
                };
                for (int c = 0; c < columns; c++)
                    block.Widths[c] = (int)g.MeasureString(dt.Columns[c].ColumnName, Font).Width + 2 * Pad;
                for (int r = 0; r < rows; r++)
                {
                    block.RowHeights[r] = Font.Height + 2 * Pad;
                    for (int c = 0; c < columns; c++)
                    {
                        object value = dt.Rows[r][c];
                        Size size;
                        if (value is byte[] bytes)
                        {
                            Image image = Image.FromStream(new MemoryStream(bytes));
                            block.Images[r, c] = image;
                            size = new Size(image.Width * ImageHeight / Math.Max(image.Height, 1), ImageHeight);
                        }
                        else
                        {
                            size = g.MeasureString(CellText(value), Font).ToSize();
                        }
                        block.Widths[c] = Math.Max(block.Widths[c], size.Width + 2 * Pad);
                        block.RowHeights[r] = Math.Max(block.RowHeights[r], size.Height + 2 * Pad);
                    }
                }
                return block;
            }

            private static string CellText(object value) => value == DBNull.Value ? "" : Convert.ToString(value);

            protected override void OnScroll(ScrollEventArgs se)
            {
                base.OnScroll(se);
                Invalidate();
            }

            protected override void OnMouseWheel(MouseEventArgs e)
            {
                base.OnMouseWheel(e);
                Invalidate();
            }

            protected override void OnPaint(PaintEventArgs e)
            {
                base.OnPaint(e);
                Graphics g = e.Graphics;
                Point offset = AutoScrollPosition;
                Rectangle view = e.ClipRectangle;
                view.Offset(-offset.X, -offset.Y);
                g.TranslateTransform(offset.X, offset.Y);
                foreach (Block block in blocks)
                {
                    int y = block.Top;
                    if (y > view.Bottom) break;
                    g.DrawString(block.Name, titleFont, Brushes.Black, Gap, y + Pad);
                    y += block.TitleHeight;
                    int x = Gap;
                    for (int c = 0; c < block.Widths.Length; c++)
                    {
                        var cell = new Rectangle(x, y, block.Widths[c], block.HeaderHeight);
                        g.FillRectangle(Brushes.Gainsboro, cell);
                        g.DrawRectangle(Pens.Gray, cell);
                        g.DrawString(block.Data.Columns[c].ColumnName, Font, Brushes.Black, x + Pad, y + Pad);
                        x += block.Widths[c];
                    }
                    y += block.HeaderHeight;
                    for (int r = 0; r < block.RowHeights.Length && y <= view.Bottom; r++)
                    {
                        int height = block.RowHeights[r];
                        if (y + height >= view.Top) DrawRow(g, block, r, y, height);
                        y += height;
                    }
                }
            }

            private void DrawRow(Graphics g, Block block, int r, int y, int height)
            {
                int x = Gap;
                for (int c = 0; c < block.Widths.Length; c++)
                {
                    var cell = new Rectangle(x, y, block.Widths[c], height);
                    g.DrawRectangle(Pens.LightGray, cell);
                    Image image = block.Images[r, c];
                    if (image != null)
                        g.DrawImage(image, x + Pad, y + Pad, image.Width * ImageHeight / Math.Max(image.Height, 1), ImageHeight);
                    else
                        g.DrawString(CellText(block.Data.Rows[r][c]), Font, Brushes.Black, x + Pad, y + Pad);
                    x += block.Widths[c];
                }
            }
        }
    }
}
