/*
 * Tests the shared grid helpers against a small bound grid. They read ticked, selected and current
 * rows, keep column settings per list form, export only the visible columns to Excel and print
 * over several pages. Each test starts from Ui.Reset, which empties the databases and closes any
 * open forms.
 */
using System;
using System.Data;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Bank;
using ClosedXML.Excel;
using CommonAll.GridTools;
using Xunit;

public class FrameworkTests
{
    public FrameworkTests() { Ui.Reset(); }

    /// <summary>
    /// Rows are named 人员1, 人员2 and so on, with amounts of i * 1.5. The view is the source, not the
    /// table, so a test can set RowFilter later. With AllowUserToAddRows off, no blank new row is
    /// counted.
    /// </summary>
    static DataGridView Grid(int rows)
    {
        var table = new DataTable();
        table.Columns.Add("c_Name");
        table.Columns.Add("Amount", typeof(double));
        table.Columns.Add("Hidden");
        for (int i = 1; i <= rows; i++) table.Rows.Add("人员" + i, i * 1.5, "x");
        var grid = new DataGridView { Dock = DockStyle.Fill, AllowUserToAddRows = false };
        // The grid joins a shown form before it is bound, so its columns already exist when the
        // Hidden column is looked up.
        var form = Ui.Show(new Form { Text = "测试" });
        form.Controls.Add(grid);
        grid.DataSource = table.DefaultView;
        grid.Columns["Hidden"].Visible = false;
        return grid;
    }

    [Theory]
    [InlineData("12", 12)]
    [InlineData("", 0)]
    [InlineData("12a", 0)]
    public void ToIntIsZeroForEmptyOrNonNumbers(string value, int expected)
    {
        // Only a whole number converts, so "12a" gives 0 and not 12.
        Assert.Equal(expected, xx.O.ObjectConvert.ToInt(value));
    }

    [Fact]
    public void TickedRowsAndTheSelectedOrCurrentRowAreRead()
    {
        var grid = Grid(3);
        BizCommon.AddColumnChk_IsSelect(grid);
        grid.Rows[0].Cells["IsSelect"].Value = true;
        grid.Rows[2].Cells["IsSelect"].Value = true;
        // Ticked rows come back in grid order, and the unticked 人员2 is skipped.
        Assert.Equal(new object[] { "人员1", "人员3" }, BizCommon.GetSelectRowList(grid).Select(r => r["c_Name"]));
        grid.CurrentCell = grid.Rows[1].Cells["c_Name"];
        grid.ClearSelection();
        // When no row is selected, GridSelectRow falls back to the current row.
        Assert.Equal("人员2", BizCommon.GridSelectRow(grid)["c_Name"]);
        grid.Rows[2].Selected = true;
        // A selected row takes precedence over the current row, which is still 人员2.
        Assert.Equal("人员3", BizCommon.GridSelectRow(grid)["c_Name"]);
        ((DataView)grid.DataSource).RowFilter = "c_Name = 'nobody'";
        // Once the filter hides every row, there is no row to return.
        Assert.Null(BizCommon.GridSelectRow(grid));
    }

    [Fact]
    public void ColumnSettingsAreSavedUnderTheTagAndAppliedOnReopening()
    {
        var list = Ui.Show(new Frm_RY_List());
        // The settings dialog is modal, so its handler is registered before the click. It renames
        // and widens c_Code, then presses the dialog's only button.
        Ui.When<Form>(dialog =>
        {
            var table = (DataTable)dialog.Controls.OfType<DataGridView>().Single().DataSource;
            DataRow code = table.Select("列 = 'c_Code'")[0];
            code["标题"] = "银行账号";
            code["宽度"] = 222;
            dialog.Controls.OfType<Button>().Single().PerformClick();
        }, "列表设置");
        Ui.Click(list, "列表设置");
        list.Close();
        list = Ui.Show(new Frm_RY_List());
        DataGridViewColumn column = Ui.Field<DataGridView>(list, "grdList").Columns["c_Code"];
        Assert.Equal("银行账号", column.HeaderText);
        Assert.Equal(222, column.Width);
        // The settings sit in a per-user file named after the form's full type name. Deleting it
        // puts later tests back on the default columns.
        File.Delete(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Bank", "GridStyle", "Bank.Frm_RY_List.txt"));
    }

    [Fact]
    public void TheGridIsWrittenToExcelWithItsVisibleColumns()
    {
        var grid = Grid(2);
        string file = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".xlsx");
        CommonAll.CommonFun.GridActions.WriteExcel(grid, file);
        using (var book = new XLWorkbook(file))
        {
            IXLWorksheet sheet = book.Worksheet(1);
            Assert.Equal("c_Name", sheet.Cell(1, 1).GetString());
            Assert.Equal("Amount", sheet.Cell(1, 2).GetString());
            Assert.True(sheet.Cell(1, 3).IsEmpty());
            Assert.Equal("人员2", sheet.Cell(3, 1).GetString());
            // Row 1 holds the headers, so the second data row is sheet row 3, with 2 * 1.5 = 3.
            Assert.Equal(3.0, sheet.Cell(3, 2).GetDouble());
        }
    }

    [Fact]
    public void ThePrintRunsOverPagesAndKeepsItsPageSettings()
    {
        var grid = Grid(120);
        int portraitPages = PreviewPages(CommonAll.CommonFun.GridActions.Document(grid));
        Assert.True(portraitPages > 1);
        // Page hands back settings that the next Document call uses. A landscape page fits fewer
        // rows, so the page count goes up.
        CommonAll.CommonFun.GridActions.Page(grid).Landscape = true;
        Assert.True(PreviewPages(CommonAll.CommonFun.GridActions.Document(grid)) > portraitPages);
    }

    static int PreviewPages(PrintDocument doc)
    {
        // The preview controller draws pages in memory instead of on a printer, and it records one
        // page info per page.
        doc.PrintController = new PreviewPrintController();
        doc.Print();
        return ((PreviewPrintController)doc.PrintController).GetPreviewPageInfo().Length;
    }
}
