/*
 * Drives the personnel list through its tool bar in the same way a user would. Modal dialogs such
 * as Frm_Set are answered by handlers from Ui.When, which must be registered before the click that
 * opens them. Message boxes are answered with the answer passed to Ui.Reset, and their texts are
 * collected in Ui.Messages. The checks then read the grid back, or query B_Info_RY directly.
 */
using System;
using System.Data;
using System.IO;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using System.Linq;
using System.Windows.Forms;
using Bank;
using DevComponents.DotNetBar;
using Xunit;

public class PersonnelTests
{
    public PersonnelTests() { Ui.Reset(); }

    static void AddPerson(Frm_RY_List list, string name, string code)
    {
        // The click below blocks until Frm_Set closes. The handler therefore depends on a
        // successful save closing the dialog; without that, the click would never return.
        Ui.When<Frm_Set>(set =>
        {
            set.txtName.CtValue = name;
            set.txtCode.CtValue = code;
            set.btnSave.PerformClick();
        });
        Ui.Click(list, "新建");
    }

    static string[] Names(Frm_RY_List list)
    {
        // Reads the c_Name cells of the grid rows, in display order.
        return Ui.Field<DataGridView>(list, "grdList").Rows.Cast<DataGridViewRow>().Select(r => r.Cells["c_Name"].Value.ToString()).ToArray();
    }

    [Fact]
    public void TheMainWindowOpensPersonnelAndPaymentModally()
    {
        var main = Ui.Show(new FrmM());
        string opened = null;
        // Each handler records the title and then closes the form, so the modal PerformClick can
        // return.
        Ui.When<Frm_RY_List>(f => { opened = f.Text; f.Close(); });
        ((ButtonX)main.Controls["btnSZ"]).PerformClick();
        Assert.Equal("人员列表", opened);
        Ui.When<FrmPZ>(f => { opened = f.Text; f.Close(); });
        ((ButtonX)main.Controls["btnFK"]).PerformClick();
        Assert.Equal("凭证导出", opened);
    }

    [Fact]
    public void PeopleAreAddedFilteredAndDeleted()
    {
        var list = Ui.Show(new Frm_RY_List());
        AddPerson(list, "王小明", "6222001");
        AddPerson(list, "李四", "6222002");
        var grid = Ui.Field<DataGridView>(list, "grdList");
        Assert.Equal(new[] { "王小明", "李四" }, Names(list));
        Assert.Equal(new[] { "人员", "账号" }, grid.Columns.Cast<DataGridViewColumn>().Where(c => c.Visible).Select(c => c.HeaderText));
        // The top-left header cell shows the row count, which is "2" here for two people.
        Assert.Equal("2", grid.TopLeftHeaderCell.Value);

        Ui.Field<CommonAll.MyControl.CtData_Txt>(list, "txtRY").CtValue = "小明";
        // After the refresh, the filter text "小明" keeps only 王小明.
        Ui.Click(list, "刷新");
        Assert.Equal(new[] { "王小明" }, Names(list));

        Ui.Click(list, "删除");
        // The first message box is confirmed with OK, and a second message reports that the delete
        // is done.
        Assert.Equal(new[] { "是否确认删除?", "操作完成!" }, Ui.Messages);
        Assert.Empty(Names(list));
        // Checking the database shows that the delete removed only the filtered row, and that 李四
        // is still stored.
        Assert.Equal(1, (int)xx.SqlData.SqlHelper.getds("SELECT COUNT(*) FROM B_Info_RY WHERE c_Name = '李四'").Tables[0].Rows[0][0]);
    }

    [Fact]
    public void DeletingWithNoRowSelectedOrCancelledDeletesNothing()
    {
        var list = Ui.Show(new Frm_RY_List());
        Ui.Click(list, "删除");
        // With an empty list, only the confirmation appears and no completion message follows.
        Assert.Equal(new[] { "是否确认删除?" }, Ui.Messages);

        AddPerson(list, "李四", "6222002");
        // Reset also empties B_Info_RY and closes the list. The person is therefore inserted again
        // through SQL and the list is reopened, and from here each message box is cancelled.
        Ui.Reset(DialogResult.Cancel);
        Ui.Sql("PaymentTest", "INSERT INTO B_Info_RY (c_Name, c_Code) VALUES ('李四', '6222002')");
        list = Ui.Show(new Frm_RY_List());
        Ui.Click(list, "删除");
        Assert.Equal(new[] { "李四" }, Names(list));
    }

    [Fact]
    public void AListThatCannotBeReadSaysWhy()
    {
        // The next Reset recreates the table from Schema.sql, so dropping it here does not affect
        // later tests.
        Ui.Sql("PaymentTest", "DROP TABLE B_Info_RY");
        var list = Ui.Show(new Frm_RY_List());
        // The list loads on Load and again on Shown, so each load says it.
        Assert.NotEmpty(Ui.Messages);
        Assert.All(Ui.Messages, message => Assert.Contains("B_Info_RY", message));
        Assert.Empty(Ui.Field<DataGridView>(list, "grdList").Rows);
    }

    [Fact]
    public void AnEmptyNameSavesNothingAndSaysSo()
    {
        var list = Ui.Show(new Frm_RY_List());
        Ui.When<Frm_Set>(set =>
        {
            set.txtCode.CtValue = "6222003";
            set.btnSave.PerformClick();
            // A save that is rejected leaves the dialog open, so the handler closes it itself;
            // otherwise the click would never return.
            set.Close();
        });
        Ui.Click(list, "新建");
        Assert.Equal(new[] { "人员不能为空!" }, Ui.Messages);
        Assert.Empty(Names(list));
    }

    [Fact]
    public void APrintAfterAPreviewReachesThePrinterWithTheGridsRows()
    {
        // Eighty rows are enough to run past one printed page.
        for (int i = 1; i <= 80; i++) Ui.Sql("PaymentTest", "INSERT INTO B_Info_RY (c_Name, c_Code) VALUES ('人员" + i + "', '6222" + i + "')");
        var list = Ui.Show(new Frm_RY_List());
        Ui.When<PrintPreviewDialog>(preview =>
        {
            // Refreshing makes the preview render its pages before the dialog closes.
            preview.PrintPreviewControl.Refresh();
            preview.Close();
        });
        Ui.Click(list, "打印预览");
        // The printer is cups-pdf (README), which writes each job to ~/PDF.
        string folder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF");
        Directory.CreateDirectory(folder);
        // Files written before the job are recorded here, so only the new PDF is counted.
        string[] before = Directory.GetFiles(folder, "*.pdf");
        // The print dialog is found by its "Print" title and accepted.
        Ui.When<Form>(dialog => ((Button)dialog.AcceptButton).PerformClick(), "Print");
        Ui.Click(list, "打印");
        int pages = 0;
        // Polls for up to 300 × 100 ms, which is 30 s, until a new PDF shows at least two pages.
        for (int wait = 0; wait < 300 && pages < 2; wait++)
        {
            Thread.Sleep(100);
            pages = Directory.GetFiles(folder, "*.pdf").Except(before)
                .Select(pdf => Regex.Matches(File.ReadAllText(pdf, Encoding.ASCII), @"/Type\s*/Page[^s]").Count).DefaultIfEmpty(0).Max();
        }
        Assert.True(pages > 1);
    }

    [Fact]
    public void Form1OpensOnTheSharedListLayout()
    {
        var form = Ui.Show(new Form1());
        Assert.True(form.Visible);
        // Field searches base types as well, so grdList is found even if a base form declares it.
        Assert.True(Ui.Field<DataGridView>(form, "grdList").Visible);
    }
}
