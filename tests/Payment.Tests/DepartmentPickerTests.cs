/*
 * Drives the department picker form FrmS_PZ through the Ui helpers after seeding three departments
 * and one index row. It then checks the candidate order, the name search, picking by double-click
 * with repeats ignored, removing by double-click, the count label and the OK result.
 */
using System.Linq;
using System.Windows.Forms;
using Bank.BaseInfo;
using DevComponents.DotNetBar;
using Xunit;

public class DepartmentPickerTests
{
    public DepartmentPickerTests()
    {
        Ui.Reset();
        Ui.Sql("PaymentTest", "INSERT INTO V_UF_Dep (c_Code, c_Name) VALUES ('01', '财务部'), ('02', '销售部'), ('03', '销售二部')");
        Ui.Sql("PaymentTest", "INSERT INTO B_Info_DepIndex (c_Code, i_Index) VALUES ('03', 1)");
    }

    static string[] Codes(DataGridView grid)
    {
        return grid.Rows.Cast<DataGridViewRow>().Select(r => r.Cells["c_Code"].Value.ToString()).ToArray();
    }

    static void DoubleClick(DataGridView grid, int row)
    {
        // OnCellDoubleClick is protected, so it is invoked by reflection to raise CellDoubleClick
        // without a mouse.
        typeof(DataGridView).GetMethod("OnCellDoubleClick", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)
            .Invoke(grid, new object[] { new DataGridViewCellEventArgs(0, row) });
    }

    [Fact]
    public void DepartmentsAreSearchedAndPickedOnceEach()
    {
        var picker = Ui.Show(new FrmS_PZ());
        var candidates = Ui.Field<DataGridView>(picker, "grdList1");
        var picked = Ui.Field<DataGridView>(picker, "grdList2");
        // 03 comes first although its code is the highest, because it alone has a B_Info_DepIndex
        // row.
        Assert.Equal(new[] { "03", "01", "02" }, Codes(candidates));

        Ui.Field<CommonAll.MyControl.CtData_Txt>(picker, "txtCode").CtValue = "销售";
        Ui.Click(picker, "查询");
        // The search text occurs in the names of 03 and 02 but not 01, and the index order still
        // holds.
        Assert.Equal(new[] { "03", "02" }, Codes(candidates));

        DoubleClick(candidates, 0);
        DoubleClick(candidates, 1);
        // The third double-click picks 03 again and adds nothing, so the list stays 03, 02 and the
        // count stays 2.
        DoubleClick(candidates, 0);
        Assert.Equal(new[] { "03", "02" }, Codes(picked));
        Assert.Equal("2", Ui.Field<LabelX>(picker, "lbCount").Text);
        Assert.Equal(new[] { "编号", "名称" }, picked.Columns.Cast<DataGridViewColumn>().Where(c => c.Visible).Select(c => c.HeaderText));

        // A double-click in the picked grid removes 03, leaving 02 and a count of 1.
        DoubleClick(picked, 0);
        Assert.Equal(new[] { "02" }, Codes(picked));
        Assert.Equal("1", Ui.Field<LabelX>(picker, "lbCount").Text);

        Ui.Click(picker, "确定");
        Assert.Equal(DialogResult.OK, picker.DialogResult);
    }
}
