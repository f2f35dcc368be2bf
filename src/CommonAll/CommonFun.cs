/*
 * Builds tool-bar buttons that act on a DataGridView: select all, export to an xlsx workbook,
 * filter, print, preview, page settings and column layout. BizToolBar.AddButton wires each click
 * to one GridActions method. Most of these methods work on the visible columns in display order
 * and on the visible rows that are not the new row. Page settings are kept per grid in a weak
 * table, so landscape, paper and page setup carry from one print to the next. Each print or
 * preview builds a fresh PrintDocument whose pages are drawn through a doubled bitmap, and column
 * settings are written back to the grid and saved under its Tag.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using ClosedXML.Excel;
using DevComponents.DotNetBar;

namespace CommonAll.CommonFun
{
    /// <summary>
    /// CtData keeps these values in CtValueType and UStyleVersion as plain settings.
    /// </summary>
    public enum DataValueType { String, sTring }
    public enum StyleVersion { V3, Single }
    /// <summary>
    /// Each kind needs an entry in Captions: AddButton looks its caption up by key and throws
    /// KeyNotFoundException for a kind that has none.
    /// </summary>
    public enum ToolBarButtons { 输出excel, 列表设置, 打印预览, 打印, SelectAll_List, ExcelDrp_List, Filter_List, Print_List, PageChange_List, PageSize_List, PageSet_List }

    public static class BizToolBar
    {
        static readonly Dictionary<ToolBarButtons, string> Captions = new Dictionary<ToolBarButtons, string>
        {
            { ToolBarButtons.输出excel, "输出excel" }, { ToolBarButtons.列表设置, "列表设置" },
            { ToolBarButtons.打印预览, "打印预览" }, { ToolBarButtons.打印, "打印" },
            { ToolBarButtons.SelectAll_List, "全选" }, { ToolBarButtons.ExcelDrp_List, "导出Excel" },
            { ToolBarButtons.Filter_List, "过滤" }, { ToolBarButtons.Print_List, "打印" },
            { ToolBarButtons.PageChange_List, "横向/纵向" }, { ToolBarButtons.PageSize_List, "纸张" },
            { ToolBarButtons.PageSet_List, "页面设置" },
        };

        /// <summary>
        /// Appends a plain button with the given picture (null for none) and caption to the bar;
        /// the caller attaches the click handler.
        /// </summary>
        public static ButtonItem AddButton(Bar bar, Image image, string text)
        {
            var button = new ButtonItem(text, image);
            bar.Items.Add(button);
            return button;
        }

        /// <summary>A button that does its named work on the grid.</summary>
        public static ButtonItem AddButton(Bar bar, ToolBarButtons kind, DataGridView grid)
        {
            // The click handler captures kind and grid, so each button keeps acting on the grid it
            // was made for; pairs such as 打印 and Print_List share one branch.
            ButtonItem button = AddButton(bar, null, Captions[kind]);
            button.Click += (s, e) =>
            {
                switch (kind)
                {
                    case ToolBarButtons.SelectAll_List: GridActions.SelectAll(grid); break;
                    case ToolBarButtons.输出excel:
                    case ToolBarButtons.ExcelDrp_List:
                        // The suggested file name is the owning form's title plus .xlsx; nothing
                        // is written when the dialog is cancelled.
                        using (var dialog = new SaveFileDialog { Filter = "Excel (*.xlsx)|*.xlsx", FileName = grid.FindForm().Text + ".xlsx" })
                        {
                            if (dialog.ShowDialog() == DialogResult.OK) GridActions.WriteExcel(grid, dialog.FileName);
                        }
                        break;
                    case ToolBarButtons.Filter_List:
                        string text;
                        // Filter runs only on OK; an empty answer clears the filter, since Filter
                        // treats an empty text as show all.
                        if (GridActions.Ask("过滤", "包含:", out text)) GridActions.Filter(grid, text);
                        break;
                    case ToolBarButtons.打印:
                    case ToolBarButtons.Print_List:
                        // Each print builds a new PrintDocument from the grid's current rows and
                        // its kept page settings; UseEXDialog asks for the newer style of print
                        // dialog.
                        using (var dialog = new PrintDialog { Document = GridActions.Document(grid), UseEXDialog = true })
                        {
                            if (dialog.ShowDialog() == DialogResult.OK) dialog.Document.Print();
                        }
                        break;
                    case ToolBarButtons.打印预览:
                        using (var dialog = new PrintPreviewDialog { Document = GridActions.Document(grid), Width = 900, Height = 700 })
                        {
                            dialog.ShowDialog();
                        }
                        break;
                    case ToolBarButtons.PageChange_List:
                        // Flips landscape on the kept settings, so the next print, preview or page
                        // setup of this grid starts from it.
                        PageSettings page = GridActions.Page(grid);
                        page.Landscape = !page.Landscape;
                        break;
                    case ToolBarButtons.PageSize_List: GridActions.ChoosePaper(grid); break;
                    case ToolBarButtons.PageSet_List:
                        // The dialog edits the new document's settings, which come from the grid's
                        // kept PageSettings.
                        using (var dialog = new PageSetupDialog { Document = GridActions.Document(grid) })
                        {
                            dialog.ShowDialog();
                        }
                        break;
                    case ToolBarButtons.列表设置: GridActions.ColumnSettings(grid); break;
                }
            };
            return button;
        }
    }

    /// <summary>The work behind the grid buttons, on the grid's visible columns and rows.</summary>
    internal static class GridActions
    {
        /// <summary>
        /// Holds one PageSettings per grid; the weak table lets an entry go when its grid is
        /// collected, so the table never keeps a grid alive.
        /// </summary>
        static readonly ConditionalWeakTable<DataGridView, PageSettings> Pages = new ConditionalWeakTable<DataGridView, PageSettings>();

        static List<DataGridViewColumn> VisibleColumns(DataGridView grid)
        {
            // Returns columns in the order the user sees them (DisplayIndex), not their position
            // in Columns; hidden columns are left out of export, filter and print.
            return grid.Columns.Cast<DataGridViewColumn>().Where(c => c.Visible).OrderBy(c => c.DisplayIndex).ToList();
        }

        static List<DataGridViewRow> VisibleRows(DataGridView grid)
        {
            // Skips the blank new row and any row set invisible.
            return grid.Rows.Cast<DataGridViewRow>().Where(r => r.Visible && !r.IsNewRow).ToList();
        }

        /// <summary>Ticks IsSelect on every row, or unticks them all when all are ticked.</summary>
        internal static void SelectAll(DataGridView grid)
        {
            // Commits a check box that is still being edited, so its value counts in the test
            // below.
            grid.EndEdit();
            List<DataGridViewRow> rows = VisibleRows(grid);
            // If every row is ticked, all are unticked; otherwise all are ticked, so one unticked
            // box among ten makes all ten ticked. With no rows, All is true and tick is false, but
            // there is nothing to set.
            bool tick = !rows.All(r => Equals(r.Cells["IsSelect"].Value, true));
            foreach (DataGridViewRow row in rows) row.Cells["IsSelect"].Value = tick;
        }

        internal static void WriteExcel(DataGridView grid, string file)
        {
            List<DataGridViewColumn> columns = VisibleColumns(grid);
            using (var book = new XLWorkbook())
            {
                IXLWorksheet sheet = book.AddWorksheet("Sheet1");
                for (int c = 0; c < columns.Count; c++) sheet.Cell(1, c + 1).Value = columns[c].HeaderText;
                int r = 2;
                foreach (DataGridViewRow row in VisibleRows(grid))
                {
                    for (int c = 0; c < columns.Count; c++)
                    {
                        object value = row.Cells[columns[c].Index].Value;
                        // Numbers go in as numbers, so the sheet can sum them. Anything else,
                        // dates and booleans included, is written as the text the grid shows, for
                        // example with a column's N2 format.
                        sheet.Cell(r, c + 1).Value = value is double || value is decimal || value is int || value is long
                            ? XLCellValue.FromObject(value)
                            : (XLCellValue)Convert.ToString(row.Cells[columns[c].Index].FormattedValue);
                    }
                    r++;
                }
                book.SaveAs(file);
            }
        }

        /// <summary>Shows only the rows where a visible column contains the text; empty shows all.</summary>
        internal static void Filter(DataGridView grid, string text)
        {
            // The grid must be bound to a DataView, or the cast throws; the filter is set on that
            // view, so rows it rejects leave the grid.
            var view = (DataView)grid.DataSource;
            // Escapes the text for a RowFilter LIKE: a quote is doubled, and [, * and % are
            // wrapped in brackets so they match literally. For example, a*b becomes LIKE
            // '%a[*]b%'.
            string escaped = text.Replace("'", "''").Replace("[", "[[]").Replace("*", "[*]").Replace("%", "[%]");
            // Each visible column bound to a field of the table adds one OR'd test on its value as
            // text; unbound columns such as IsSelect are skipped. When no column qualifies, the
            // joined filter is empty and all rows show.
            view.RowFilter = text == "" ? "" : string.Join(" OR ", VisibleColumns(grid)
                .Where(c => c.DataPropertyName != "" && view.Table.Columns.Contains(c.DataPropertyName))
                .Select(c => "CONVERT([" + c.DataPropertyName + "], 'System.String') LIKE '%" + escaped + "%'"));
        }

        internal static bool Ask(string caption, string prompt, out string text)
        {
            // A small modal input box: Enter or 確定 returns true, and closing it any other way
            // returns false. In both cases text holds what was typed.
            using (var form = new Form { Text = caption, Width = 320, Height = 130, FormBorderStyle = FormBorderStyle.FixedDialog, StartPosition = FormStartPosition.CenterParent })
            {
                var box = new TextBox { Left = 70, Top = 12, Width = 220 };
                var ok = new Button { Text = "确定", Left = 214, Top = 48, DialogResult = DialogResult.OK };
                form.Controls.AddRange(new Control[] { new Label { Text = prompt, Left = 8, Top = 15, Width = 60 }, box, ok });
                form.AcceptButton = ok;
                bool answered = form.ShowDialog() == DialogResult.OK;
                text = box.Text;
                return answered;
            }
        }

        internal static void ChoosePaper(DataGridView grid)
        {
            // Offers five paper choices, each a PaperSize carrying its own width and height.
            PaperSize[] sizes = { new PaperSize("A4", 827, 1169), new PaperSize("A3", 1169, 1654), new PaperSize("A5", 583, 827), new PaperSize("Letter", 850, 1100), new PaperSize("Legal", 850, 1400) };
            using (var form = new Form { Text = "纸张", Width = 260, Height = 130, FormBorderStyle = FormBorderStyle.FixedDialog, StartPosition = FormStartPosition.CenterParent })
            {
                var list = new ComboBox { Left = 8, Top = 12, Width = 220, DropDownStyle = ComboBoxStyle.DropDownList, DisplayMember = "PaperName" };
                list.Items.AddRange(sizes);
                // The first size is preselected, and DropDownList allows only these five.
                list.SelectedIndex = 0;
                var ok = new Button { Text = "确定", Left = 152, Top = 48, DialogResult = DialogResult.OK };
                form.Controls.AddRange(new Control[] { list, ok });
                // Stores the choice on the grid's kept settings, which the next print or preview
                // uses.
                if (form.ShowDialog() == DialogResult.OK) Page(grid).PaperSize = (PaperSize)list.SelectedItem;
            }
        }

        /// <summary>The grid's page settings, kept with the grid between prints.</summary>
        internal static PageSettings Page(DataGridView grid)
        {
            // Creates empty PageSettings the first time a grid asks, then returns that same object
            // on every later call.
            return Pages.GetValue(grid, g => new PageSettings());
        }

        /// <summary>A new print of the grid for each print and preview, on the grid's page settings.</summary>
        internal static PrintDocument Document(DataGridView grid)
        {
            // Each call gives a fresh document. Its name comes from the owning form's title and is
            // also the title drawn at the top of each page.
            var doc = new PrintDocument { DocumentName = grid.FindForm() == null ? "" : grid.FindForm().Text };
            doc.DefaultPageSettings = Page(grid);
            // next (the first row of the coming page) and size (the text size) are shared, through
            // the closures below, by all pages of one print.
            int next = 0;
            float size = 0;
            // Both values are reset when each print begins, so a second print or a preview of the
            // same document starts again at row 0 and measures the text size again.
            doc.BeginPrint += (s, e) => { next = 0; size = 0; };
            doc.PrintPage += (s, e) =>
            {
                // The page is drawn on a picture first: text drawn straight onto Mono's printer
                // page lands out of place.
                Rectangle area = e.MarginBounds;
                // The bitmap has twice the pixels of the margin area. With the scale of 2, drawing
                // uses margin-area units at double detail, and DrawImage fits the result back into
                // the margins; a 650 by 950 area gives a 1300 by 1900 picture.
                using (var picture = new Bitmap(area.Width * 2, area.Height * 2))
                using (Graphics graphics = Graphics.FromImage(picture))
                {
                    graphics.ScaleTransform(2, 2);
                    graphics.Clear(Color.White);
                    bool more;
                    // Draws rows starting at next; the returned index is where the following page
                    // begins.
                    next = PrintPage(grid, doc.DocumentName, graphics, new Rectangle(0, 0, area.Width, area.Height), next, ref size, out more);
                    e.Graphics.DrawImage(picture, area);
                    e.HasMorePages = more;
                }
            };
            return doc;
        }

        // Draws the title, the header row and as many rows as fit from row 'first'; returns the next row.
        // 'size' is the text size, worked out on the first page of a print (0 until then).
        static int PrintPage(DataGridView grid, string title, Graphics graphics, Rectangle area, int first, ref float size, out bool more)
        {
            // Both lists are read anew for every page of the print.
            List<DataGridViewColumn> columns = VisibleColumns(grid);
            List<DataGridViewRow> rows = VisibleRows(grid);
            // Shrinks all columns together when their total width exceeds the area, and never
            // widens them: columns totalling 1000 on a 650 area give a scale of 0.65. Max(1, …)
            // keeps a grid with no visible columns from dividing by zero.
            float scale = Math.Min(1f, area.Width / (float)Math.Max(1, columns.Sum(c => c.Width)));
            // The text shrinks until the widest value fits its column, so each value prints whole.
            if (size == 0)
            {
                // Each text, header included, is measured in 9pt bold, so bold headers fit too,
                // and caps the size at 9 × usable width / measured width. The 4 matches the inset
                // DrawLine leaves. For example, a 100-wide column at scale 0.65 has 61 usable, so
                // a value 122 wide at 9pt gives 4.5pt.
                size = 9f;
                using (var probe = new Font(grid.Font.FontFamily, 9f, FontStyle.Bold))
                    foreach (DataGridViewColumn c in columns)
                        foreach (string text in rows.Select(r => Convert.ToString(r.Cells[c.Index].FormattedValue)).Concat(new[] { c.HeaderText }))
                            size = Math.Min(size, 9f * (c.Width * scale - 4) / Math.Max(1f, graphics.MeasureString(text, probe).Width));
            }
            using (var font = new Font(grid.Font.FontFamily, size))
            using (var bold = new Font(grid.Font.FontFamily, size, FontStyle.Bold))
            {
                // Each line is the font height plus 6 for the border and text inset; every page
                // repeats the title and the header row.
                float lineHeight = font.GetHeight(graphics) + 6, y = area.Top;
                graphics.DrawString(title, bold, Brushes.Black, area.Left, y);
                y += lineHeight;
                DrawLine(graphics, columns.Select(c => c.HeaderText), columns, bold, area.Left, ref y, lineHeight, scale);
                int i = first;
                // Draws a row only if it fits wholly above the bottom margin; the remaining rows
                // wait for the next page.
                while (i < rows.Count && y + lineHeight <= area.Bottom)
                {
                    DataGridViewRow row = rows[i++];
                    DrawLine(graphics, columns.Select(c => Convert.ToString(row.Cells[c.Index].FormattedValue)), columns, font, area.Left, ref y, lineHeight, scale);
                }
                // more makes the document ask for another page while rows remain.
                more = i < rows.Count;
                return i;
            }
        }

        /// <summary>
        /// Pairs texts with columns by position, so texts must follow VisibleColumns order.
        /// </summary>
        static void DrawLine(Graphics g, IEnumerable<string> texts, List<DataGridViewColumn> columns, Font font, float x, ref float y, float height, float scale)
        {
            int c = 0;
            foreach (string text in texts)
            {
                // Each cell is the column width times scale, with a gray border; the text is set 2
                // in from the left and 3 down and kept inside the cell.
                var cell = new RectangleF(x, y, columns[c++].Width * scale, height);
                g.DrawRectangle(Pens.Gray, cell.X, cell.Y, cell.Width, cell.Height);
                g.DrawString(text, font, Brushes.Black, new RectangleF(cell.X + 2, cell.Y + 3, cell.Width - 4, cell.Height - 3));
                x += cell.Width;
            }
            y += height;
        }

        /// <summary>Lets the user set each column's header, visibility and width, and saves them under the grid's Tag.</summary>
        internal static void ColumnSettings(DataGridView grid)
        {
            // Builds one row per grid column, hidden ones included, for the user to edit in a grid
            // of its own.
            var table = new DataTable();
            table.Columns.Add("列", typeof(string));
            table.Columns.Add("标题", typeof(string));
            table.Columns.Add("显示", typeof(bool));
            table.Columns.Add("宽度", typeof(int));
            foreach (DataGridViewColumn c in grid.Columns) table.Rows.Add(c.Name, c.HeaderText, c.Visible, c.Width);
            using (var form = new Form { Text = "列表设置", Width = 480, Height = 400, StartPosition = FormStartPosition.CenterParent })
            {
                var list = new DataGridView { Dock = DockStyle.Fill, DataSource = table, AllowUserToAddRows = false, AllowUserToDeleteRows = false };
                var ok = new Button { Text = "确定", Dock = DockStyle.Bottom, DialogResult = DialogResult.OK };
                form.Controls.Add(list);
                form.Controls.Add(ok);
                // Locks the name column once the form loads, because each row finds its grid
                // column by that name when the changes are written back.
                form.Load += (s, e) => list.Columns[0].ReadOnly = true;
                // Cancelling or closing the form leaves the grid unchanged and saves nothing.
                if (form.ShowDialog() != DialogResult.OK) return;
                // Commits a cell that is still being edited, so its value is in the table before
                // the loop reads it.
                list.EndEdit();
            }
            foreach (DataRow row in table.Rows)
            {
                DataGridViewColumn column = grid.Columns[(string)row[0]];
                column.HeaderText = (string)row[1];
                column.Visible = (bool)row[2];
                // Raises any width under 5 to 5.
                column.Width = Math.Max(5, (int)row[3]);
            }
            // Saves the layout under the grid's Tag text, the key StyleLoad reads back.
            GridTools.BizCommon.StyleSave(grid, Convert.ToString(grid.Tag));
        }
    }
}
