/*
 * Tests the voucher export against the U9ZS ledger tables. The constructor seeds two payees, two
 * audited vouchers and one unaudited voucher, together with their entry lines. FrmPZ lists the
 * audited vouchers and writes every ticked one to its own DocNo.xlsx in the chosen folder.
 * BizPrint_Excel.Create_Excel does the same for a single voucher and returns "" on success or a
 * message on failure.
 */
using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Bank;
using ClosedXML.Excel;
using CommonAll.MyControl;
using Xunit;

public class VoucherExportTests
{
    const string Account = "1002201040720380";
    /// <summary>
    /// Each test gets a fresh folder, so files from another run cannot satisfy its checks.
    /// </summary>
    readonly string folder = Path.Combine(Path.GetTempPath(), "vouchers-" + Guid.NewGuid().ToString("N"));

    public VoucherExportTests()
    {
        Ui.Reset();
        Directory.CreateDirectory(folder);
        Ui.Sql("PaymentTest", "INSERT INTO B_Info_RY (c_Name, c_Code) VALUES ('王小明', '6222001'), ('李四', '6222002')");
        string today = DateTime.Today.ToString("yyyy-MM-dd");
        Voucher(1, "记-0001", "张三", today, today);
        Voucher(2, "记-0002", "赵六", today, today);
        // Voucher 3 has no AuditDate, which keeps it out of the list while Create_Excel can still
        // be called for it directly.
        Voucher(3, "记-0003", "张三", today, null);
        Line(11, 1, 1, Account, 0, 100.5, "付王小明差旅费");
        // This line is on account 6602 rather than Account, so it never reaches a workbook.
        Line(12, 1, 2, "6602", 100.5, 0, "差旅费");
        // This line carries both a debit of 30 and a credit of 200, which lets the direction
        // choose between them.
        Line(21, 2, 1, Account, 30, 200, "付李四运费");
        Line(31, 3, 1, Account, 0, 50, "付李四货款");
    }

    static void Voucher(int id, string docNo, string by, string created, string audited)
    {
        Ui.Sql("U9ZS", string.Format("INSERT INTO GL_Voucher (ID, DocNo, CreateDate, CreatedBy, AuditDate) VALUES ({0}, '{1}', '{2}', '{3}', {4})",
            id, docNo, created, by, audited == null ? "NULL" : "'" + audited + "'"));
    }

    static void Line(int id, int voucher, int serial, string account, double dr, double cr, string text)
    {
        Ui.Sql("U9ZS", string.Format("INSERT INTO GL_Entry (ID, Voucher, SerialNo, Account, AccountedDr, AccountedCr) VALUES ({0}, {1}, {2}, '{3}', {4}, {5})", id, voucher, serial, account, dr, cr));
        // The entry and its text row share one ID.
        Ui.Sql("U9ZS", string.Format("INSERT INTO GL_Entry_Trl (ID, AccountDisplayName, Abstracts) VALUES ({0}, '银行存款', '{1}')", id, text));
    }

    static string[] DocNos(FrmPZ form)
    {
        return Ui.Field<DataGridView>(form, "grdList").Rows.Cast<DataGridViewRow>().Select(r => r.Cells["DocNo"].Value.ToString()).ToArray();
    }

    static string[][] Rows(string file)
    {
        using (var book = new XLWorkbook(file))
        {
            // Only the first four columns are read, as formatted text, so 100.5 is compared as
            // "100.5".
            return book.Worksheet(1).RowsUsed().Select(r => Enumerable.Range(1, 4).Select(c => r.Cell(c).GetFormattedString()).ToArray()).ToArray();
        }
    }

    [Fact]
    public void AuditedVoucherLinesAreListedAndEachTickedVoucherIsWrittenToItsWorkbook()
    {
        var form = Ui.Show(new FrmPZ());
        // 记-0003 is missing from the list because it is unaudited.
        Assert.Equal(new[] { "记-0001", "记-0002" }, DocNos(form));
        Ui.Field<CtData_Txt>(form, "txtDCDZ").CtValue = folder;
        Ui.Click(form, "全选");
        Ui.Click(form, "生成Excel");
        Assert.Equal(new[] { "操作完成!" }, Ui.Messages);
        // Each workbook has a header row followed by one row per Account line. The amounts are the
        // credits, 100.5 and 200 rather than 30, and the summary is the form's own text, not the
        // line's abstract.
        Assert.Equal(new[] { new[] { "户名", "账号", "金额", "摘要" }, new[] { "王小明", "6222001", "100.5", "费用报销" } }, Rows(Path.Combine(folder, "记-0001.xlsx")));
        Assert.Equal(new[] { "李四", "6222002", "200", "费用报销" }, Rows(Path.Combine(folder, "记-0002.xlsx"))[1]);
    }

    [Theory]
    [InlineData("", "", "", new[] { "记-0001", "记-0002" })]
    [InlineData("2", "", "", new[] { "记-0002" })]
    [InlineData("1", "2", "", new[] { "记-0001", "记-0002" })]
    [InlineData("", "2", "", new string[0])]
    [InlineData("", "", "张", new[] { "记-0001" })]
    public void NumberRangeAndPreparerFilterTheVouchers(string from, string to, string preparer, string[] expected)
    {
        var form = Ui.Show(new FrmPZ());
        Ui.Field<CtData_Txt>(form, "txtPZH1").CtValue = from;
        Ui.Field<CtData_Txt>(form, "txtPZH2").CtValue = to;
        Ui.Field<CtData_Txt>(form, "txtZDR").CtValue = preparer;
        Ui.Click(form, "刷新");
        Assert.Equal(expected, DocNos(form));
    }

    [Fact]
    public void TheDirectionPicksTheDebitOrCreditAmountAndSkipsLinesWithNone()
    {
        // With 借 the debit of 30 is used, and the summary is the argument "运费".
        Assert.Equal("", new BizPrint_Excel().Create_Excel(folder, "记-0002", "借", Account, "运费"));
        Assert.Equal(new[] { "李四", "6222002", "30", "运费" }, Rows(Path.Combine(folder, "记-0002.xlsx"))[1]);
        Line(13, 1, 3, Account, 40, 0, "李四退款");
        Assert.Equal("", new BizPrint_Excel().Create_Excel(folder, "记-0001", "贷", Account, "差旅费"));
        // The new line has no credit, so under 贷 only the header and the 100.5 line remain.
        Assert.Equal(2, Rows(Path.Combine(folder, "记-0001.xlsx")).Length);
        // Voucher 3 has no debit amount, so nothing is written and the message explains why.
        Assert.Contains("没有科目", new BizPrint_Excel().Create_Excel(folder, "记-0003", "借", Account, ""));
    }

    [Fact]
    public void AVoucherWithAnUnknownPayeeOrNoLineIsReportedAndTheOthersAreStillWritten()
    {
        // 无名氏 is not in B_Info_RY, so this line has no known payee.
        Line(13, 1, 3, Account, 0, 9, "付无名氏");
        var form = Ui.Show(new FrmPZ());
        Ui.Field<CtData_Txt>(form, "txtDCDZ").CtValue = folder;
        Ui.Click(form, "全选");
        Ui.Click(form, "生成Excel");
        // Only the failing voucher is reported, and it gets no file, while 记-0002 is still
        // written.
        Assert.Contains("记-0001", Assert.Single(Ui.Messages));
        Assert.False(File.Exists(Path.Combine(folder, "记-0001.xlsx")));
        Assert.True(File.Exists(Path.Combine(folder, "记-0002.xlsx")));
        // A voucher number that does not exist gives a message naming that number.
        Assert.Contains("记-0009", new BizPrint_Excel().Create_Excel(folder, "记-0009", "贷", Account, ""));
    }
}
